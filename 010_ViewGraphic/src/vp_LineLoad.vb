' Draws a distributed line load: a rectangle over a span, evenly spaced vertical dividers, pairs
' of short strokes along the base, and a centred label. Each SetValue call rebuilds the drawing.
' It clears the part list, re-adds the rectangle and label, adds fresh lines, then rotates
' everything about the rectangle's first corner. It registers in the viewport click list like
' other click objects, but CheckClick returns False in every case, so it never reports a click.
' Hovering redraws the label underlined in blue.
Imports System.Windows.Forms

Public Class vp_LineLoad
    Inherits vp_PartPicture
    Implements IViewClickObject

    Private _Text_String As String
    Private _Text_Number As String
    Private _DLText As vp_Text

    Private _Poly As vp_RectangleP


    Public Sub New(ByRef _Viewport As vp_Viewport)
        MyBase.New(_Viewport)

        _Poly = New vp_RectangleP
        MyBase.Add(_Poly)

        _DLText = New vp_Text
        MyBase.Add(_DLText)
        _DLText.DXFColor = 7

    End Sub

    Public Sub SetValue(ByVal x0 As Double, ByVal y0 As Double, ByVal lenght As Double, ByVal height As Double, ByVal Angle As Double, ByVal Text As String, ByVal Number1 As Double, ByVal Number2 As Double)

        Dim MLenght As Double = Math.Abs(lenght)
        Dim StrText As String

        ' PLS starts as a target spacing of three quarters of the height and is later replaced by
        ' the actual spacing. HalfLS sets the stroke size.
        Dim PLS As Double = height / 4 * 3
        Dim ColCount As Integer
        Dim HalfLS As Double = height / 10

        ' Clearing drops the lines left from the previous call. The rectangle and label are
        ' re-added so they persist across calls.
        MyBase.Clear()
        MyBase.Add(Me._Poly)
        MyBase.Add(Me._DLText)

        ' The column count is length divided by target spacing, minus one, but at least 1. A zero
        ' height falls back to 2. For length 30 and height 4, PLS is 3, giving CInt(10 - 1) = 9
        ' columns and an actual spacing of 30/9 ≈ 3.33.
        If PLS <> 0.0 Then
            ColCount = Math.Max(1, CInt((MLenght / PLS) - 1))
        Else
            ColCount = 2
        End If

        PLS = MLenght / ColCount

        _Poly.SetValueC(x0, y0, MLenght, height)
        _Poly.LineColor = Color.Blue
        _Poly.DXFColor = 5

        Dim actX As Double = x0
        ' The loop visits ColCount+1 grid positions, including both ends. Dividers appear only at
        ' inner positions because the rectangle's sides cover the ends. Each position gets two
        ' strokes meeting at the base, each spreading HalfLS sideways and reaching y0 + height/5.
        For i As Integer = 0 To ColCount
            If i <> 0 And i <> ColCount Then
                Dim ll As vp_Line = New vp_Line
                MyBase.Add(ll)
                ll.LineColor = Color.Blue
                ll.DXFColor = 5
                ll.SetValue(actX, y0, actX, y0 + height)
            End If
            Dim l1 As vp_Line = New vp_Line
            MyBase.Add(l1)
            l1.LineColor = Color.Blue
            l1.DXFColor = 5

            Dim l2 As vp_Line = New vp_Line
            MyBase.Add(l2)
            l2.LineColor = Color.Blue
            l2.DXFColor = 5

            l1.SetValue(actX, y0, actX - HalfLS, y0 + 2 * HalfLS)
            l2.SetValue(actX, y0, actX + HalfLS, y0 + 2 * HalfLS)

            actX += PLS

        Next i

        _Text_String = Text
        _Text_Number = String.Format("{0} / {1}", Number1.ToString("N1"), Number2.ToString("N1"))

        ' In number mode the label is hidden only when both numbers are exactly zero. In text mode
        ' it is always shown.
        If Viewport.TextPortrayal = vp_Viewport.eTextPortrayal.Number Then
            StrText = _Text_Number
            _DLText.Visible = Not (((Number1 = 0.0) And (Number2 = 0.0)))
        Else
            _DLText.Visible = True
            StrText = _Text_String
        End If

        ' The label x is the midpoint of rectangle corners 0 and 1, and its y is taken from corner
        ' 2.
        _DLText.SetValue((_Poly(0).X + _Poly(1).X) / 2, _Poly(2).Y, StrText, Viewport.Font)
        ' The label angle is set directly because MyBase.Drive below bypasses this class's
        ' override, which is what adds rotation to the label.
        _DLText.Angle_DEG = Angle
        _DLText.HorizontalAlignment = StringAlignment.Center

        ' A zero angle skips rotation entirely. Any other angle turns the whole figure about
        ' rectangle corner 0.
        If Angle <> 0.0 Then
            MyBase.Drive(_Poly(0), Angle)

        End If

    End Sub

    Public Overloads Overrides Sub Drive(ByVal DrivePoint As vp_Point, ByVal Angle As Double)

        MyBase.Drive(DrivePoint, Angle)
        ' Degrees are converted to radians and added to the label's angle, so outside rotations
        ' turn the text with the shape.
        _DLText.Angle += Angle * Math.PI / 180

    End Sub

#Region "Click-Event"

    Public Sub AddClickList(ByVal ID As String) Implements IViewClickObject.AddClickList

        Viewport.ClickObjectList.Add(Me, ID)

    End Sub

    Public Function CheckClick(ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean Implements IViewClickObject.CheckClick

        If _Enabled And Visible Then
        End If
        Return False

    End Function

    Public Property Enabled() As Boolean Implements IViewClickObject.Enabled
        Get
            Return _Enabled
        End Get
        Set(ByVal value As Boolean)
            _Enabled = value
        End Set
    End Property

    Private _Enabled As Boolean = True

    Public Property ID() As String Implements IViewClickObject.ID
        Get
            Return _ID
        End Get
        Set(ByVal value As String)
            _ID = value
        End Set
    End Property

    Private _ID As String = ""

    Public Sub ShowMouseHover(ByVal objG As Graphics) Implements IViewClickObject.ShowMouseHover

        'Für Textanzeige wichtige. Weil das Portrait nicht gleich mit dem Hoverfont übereinstimten 
        'Darf, habe ich den Efekt einfach mit einen Unterstrichfont und blauer Schriftfarbe erzeugt
        Dim ldlcolor As System.Drawing.Color = _DLText.Color
        ' The font lives on the viewport and is shared, so the underlined copy replaces it only
        ' for this single Draw call. The copy is disposed before the original is restored.
        Dim ldlfont As System.Drawing.Font = _DLText.Viewport.Font
        _DLText.Viewport.Font = New Font(ldlfont.FontFamily, ldlfont.SizeInPoints, FontStyle.Underline)
        _DLText.Color = Color.Blue
        _DLText.Draw(objG)
        _DLText.Color = ldlcolor
        _DLText.Viewport.Font.Dispose()
        _DLText.Viewport.Font = ldlfont

    End Sub

#End Region

End Class
