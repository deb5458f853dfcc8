' Draws the front bearing as a base plate centred on x = 0 together with an adjusting screw child.
' NewCase must run before Modify, which reads the stored element without a null check.
Imports System.Drawing
Imports ViewGraphic
Public Class GraphicFontBearing
    Inherits vp_PartPicture
    Implements IBRAGraphic

    Private _DataElement As Data_Element
    Private _BasePlate As New vp_RectangleP
    Private _AdjustScrew As New Graphic_Screw
    Private _BasePlateData As BasePlate.BRARow


#Region "Constructor"

    Public Sub New()
        MyBase.New()
        _BasePlate.FillColor = Color.SteelBlue
    End Sub
#End Region


    Public Sub NewCase(ByVal GeoCase As Integer, ByVal DataElement As Data_Element) Implements IBRAGraphic.NewCase
        _DataElement = DataElement

        Clear()
        Add(_BasePlate)
        Add(_AdjustScrew)
        _AdjustScrew.NewCase(GeoCase, DataElement)
    End Sub

    Public Sub Modify() Implements IBRAGraphic.Modify

        ' With no selection, the first base plate row is used; otherwise row Selected - 1 is used.
        If _DataElement.BRA.Selected = Data_BRA.eBRA.BRA_NONE Then
            _BasePlateData = BRAData.Obj.BasePlate(0)

        Else
            _BasePlateData = BRAData.Obj.BasePlate(_DataElement.BRA.Selected - 1)

        End If

        Dim a As Single = _BasePlateData.a_Fp / 10
        Dim b As Single = _BasePlateData.t_Fp / 10

        ' For example, a_Fp = 120 gives a plate 12 wide that spans x = -6 to 6, with a height of
        ' t_Fp / 10.
        _BasePlate.SetValueC(-a / 2, CDbl(0), a, b)

        _AdjustScrew.Modify()

        ' Adjustable types show both plate and screw. Other types hide the screw and show the
        ' plate only if it is not cast into concrete.
        If _DataElement.BRA.Type = Data_BRA.eBRAType.Adjust Then
            _BasePlate.Visible = True
            _AdjustScrew.Visible = True
        Else
            _BasePlate.Visible = Not _DataElement.BRA.CastIntoConcrete
            _AdjustScrew.Visible = False
        End If

    End Sub

End Class
