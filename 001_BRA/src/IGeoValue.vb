''' <summary>
''' Geometry values common to every case; the plan drawing reads d from here to place the anchors.
''' </summary>
Public Interface IGeoValue

    Property hh() As Double

    Property d() As Double

    ReadOnly Property aB() As Double

    ReadOnly Property li0() As Double

    Property k() As Double

    ReadOnly Property AlfaLot() As Double

    ReadOnly Property y0() As Double
    Property h() As Double


End Interface
