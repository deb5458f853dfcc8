' Draws an adjusting screw as a vertical stack of lower shaft, nut, upper shaft and head, sized
' from the base plate's screw designation and its matching ScrewGeo row. NewCase adds the four
' children, and Modify positions them and then offsets the group.
Imports ViewGraphic
Public Class Graphic_Screw
    Inherits vp_PartPicture
    Implements IBRAGraphic

    Private _DataElement As Data_Element
    Private _ScrewHead As New vp_RectangleP
    Private _Shaft_u As New vp_RectangleP
    Private _Shaft_o As New vp_RectangleP
    Private _ScrewNut As New GraphicScrewNut


    Public Overrides Property Viewport() As vp_Viewport
        Get
            Return MyBase.Viewport
        End Get
        Set(ByVal Value As vp_Viewport)
            MyBase.Viewport = Value
            ' Passes the viewport only to children already in the collection, so it should be set
            ' after NewCase.
            For i As Integer = 0 To Collection.Count - 1
                Collection.Item(i).Viewport = Value
            Next
        End Set
    End Property

    Public Sub NewCase(ByVal GeoCase As Integer, ByVal DataElement As Data_Element) Implements IBRAGraphic.NewCase
        _DataElement = DataElement

        Clear()
        Add(_ScrewHead)
        Add(_Shaft_u)
        Add(_Shaft_o)
        Add(_ScrewNut)
    End Sub

    Public Sub Modify() Implements IBRAGraphic.Modify
        If _DataElement IsNot Nothing Then

            Dim BRADataRow As BasePlate.BRARow
            If _DataElement.BRA.Selected = Data_BRA.eBRA.BRA_NONE Then
                BRADataRow = BRAData.Obj.BasePlate(0)
            Else
                BRADataRow = BRAData.Obj.BasePlate(_DataElement.BRA.Selected - 1)
            End If

            ' The text from "M" onward is the ScrewGeo key, and the digits after it divided by 10
            ' give the shaft width. For example, "M16" gives key "M16" and d = 1.6. If no row
            ' matches, nothing is changed.
            Dim ScrewGeo As ScrewGeo.ScrewRow = BRAData.Obj.ScrewGeo.Rows.Find(BRADataRow.Screw.Substring(BRADataRow.Screw.IndexOf("M")))
            If ScrewGeo IsNot Nothing Then
                Dim d As Single = CSng(BRADataRow.Screw.Substring(BRADataRow.Screw.IndexOf("M") + 1)) / 10
                Dim m As Single = ScrewGeo.m / 10
                Dim te As Single = BRADataRow.t_Fp / 10
                ' The lower shaft fills the joint minus the nut height m and the plate thickness
                ' te.
                Dim hs As Single = _DataElement.GetJoint - m - te                            ' Schraubenlänge
                Dim e As Single = ScrewGeo.min_e / 10
                Dim k As Single = ScrewGeo.k / 10
                Dim ShaftDia As Single = 3.0


                _ScrewNut.Modify(ScrewGeo)
                _ScrewNut.Reset()
                ' The nut and head are offset by (d - e)/2 so they centre over the shaft of width
                ' d.
                _ScrewNut.Move((d - e) / 2, hs + _ScrewNut.Bounds.Height)
                _Shaft_u.SetValueC(0, 0, d, hs + _ScrewNut.Bounds.Height)
                ' The upper shaft starts above the nut with a fixed length of 3.0, and the head of
                ' height k sits on top of it.
                _Shaft_o.SetValueC(0, hs + m, d, ShaftDia)

                _ScrewHead.SetValueC((d - e) / 2, hs + m + ShaftDia, e, k)

                ' Centres the screw on x = 0 and lifts it by the plate thickness so it stands on
                ' the base plate.
                Move(-d / 2, te)
            End If
        End If
    End Sub

End Class
