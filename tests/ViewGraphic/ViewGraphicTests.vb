Imports System.Drawing
Imports System.Windows.Forms
Imports ViewGraphic
Imports Xunit

''' <summary>
''' 010 ViewGraphic driven as 001 does it: a picture on a viewport bound to a picture box and its
''' back-buffer bitmap (frmSkizze), dimension lines that open the value editor (frmInput), DXF
''' export and the print-scale dialog (frmViewEdit).
''' </summary>
Public Class ViewGraphicTests

    ''' <summary>A picture box that a test can press a key on or paint.</summary>
    Private Class CoverBox
        Inherits PictureBox
        ''' <summary>
        ''' Calls the protected OnKeyDown directly, so the box's key handling runs without a window
        ''' message or focus; the zoom test shows the viewport reacts to keys pressed this way.
        ''' </summary>
        Public Sub Press(key As Keys)
            OnKeyDown(New KeyEventArgs(key))
        End Sub
        ''' <summary>
        ''' Runs OnPaint with a Graphics the caller supplies, covering the whole client rectangle,
        ''' so a box can be painted into a bitmap without being shown.
        ''' </summary>
        Public Sub PaintOn(g As Graphics)
            OnPaint(New PaintEventArgs(g, ClientRectangle))
        End Sub
    End Class

    Private Class Sketch
        Public ReadOnly Picture As New vp_Picture(New vp_Viewport)
        Public ReadOnly Box As New CoverBox With {.Size = New Size(400, 300)}
        Public ReadOnly Buffer As New Bitmap(400, 300)
        Public ReadOnly Line As vp_Line
        Public ReadOnly Rect As vp_RectangleP
        Public ReadOnly Circle As vp_Circle
        Public ReadOnly Label As vp_Text
        Public ReadOnly DimL As vp_Dimensional_Line

        Public Sub New()
            ' The measures and the controls are set before the viewport is sized, the objects are
            ' made with the viewport and then added, and Modify runs last so that the fit covers
            ' all five objects.
            Dim vp = Picture.Viewport
            vp.PrinterMeasure = vp_Viewport.eLongMeasure.e_MM
            vp.SecondaryLMeasure = vp_Viewport.eLongMeasure.e_MM
            ' The first test counts pixels in Buffer, not on the box, so drawing lands in this
            ' bitmap.
            vp.SetPictureControls(Box, Buffer)
            ' A margin of 20 on each side is why the tests expect screen points within 20..380
            ' horizontally and 20..280 vertically.
            vp.SetMargin(20, 20)
            vp.Size(0, 0, Box.Width, Box.Height, False)
            Line = New vp_Line(vp)
            Line.SetValue(0, 0, 1000, 0)
            Rect = New vp_RectangleP(vp)
            Rect.SetValue(0, 0, 1000, 500)
            Circle = New vp_Circle(vp)
            Circle.SetValue(500, 250, 100)
            Label = New vp_Text(vp)
            Label.SetValue(500, 600, "Balkon")
            DimL = New vp_Dimensional_Line(vp)
            ' The dimension's text is "L", but the DXF file carries its number "1000", the
            ' measured length.
            DimL.SetValue(0, 0, 1000, 0, "L")
            ' "DL_L" is the ID that a click on this dimension hands to the viewport's
            ' IViewClickHandle.
            DimL.AddClickList("DL_L")
            ' The array is typed as vp_ViewBase so that the five different kinds can be added in
            ' one loop.
            For Each o As vp_ViewBase In New vp_ViewBase() {Line, Rect, Circle, Label, DimL}
                Picture.Add(o)
            Next
            Modify()
        End Sub

        ''' <summary>
        ''' As IBRAGraphic.Modify: fit the drawing and redraw.
        ''' </summary>
        Public Sub Modify()
            Picture.Reset()
            ' The tests call Modify again after changing a value, so the fit follows the new
            ' extent.
            Picture.Viewport.ZoomAll()
        End Sub

        Public ReadOnly Property Scale As Double
            Get
                ' This is the reciprocal of how far X_phys moves between arguments 0 and 1. For
                ' example, a difference of 0.25 gives 4. Zooming in raises it by 4/3 in the tests,
                ' so it grows with magnification.
                Return 1 / (Picture.Viewport.X_phys(1) - Picture.Viewport.X_phys(0))
            End Get
        End Property

        ''' <summary>
        ''' The drawing point goes through the viewport's TransformPoint, and XDraw/YDraw are
        ''' rounded by CInt, which rounds .5 to the even integer.
        ''' </summary>
        Public Function Screen(x As Double, y As Double) As Point
            Dim p As New vp_Point With {.X = x, .Y = y}
            Picture.Viewport.TransformPoint(p)
            Return New Point(CInt(p.XDraw), CInt(p.YDraw))
        End Function
    End Class

    <Fact>
    Public Sub PictureIsDrawnIntoTheViewportAndZoomToFitFollowsItsSize()
        Dim s As New Sketch
        ' the dimension line (red) and the circle's outline are in the back buffer
        Dim red As Integer, dark As Integer
        ' Every pixel of the buffer is scanned. Strongly red pixels (R > 200, G and B < 80) and
        ' those with a brightness under 0.3 are counted apart, and each count must exceed 50.
        For x = 0 To 399
            For y = 0 To 299
                Dim c = s.Buffer.GetPixel(x, y)
                If c.R > 200 AndAlso c.G < 80 AndAlso c.B < 80 Then red += 1
                If c.GetBrightness() < 0.3 Then dark += 1
            Next
        Next
        Assert.True(red > 50, "red " & red)
        Assert.True(dark > 50, "dark " & dark)
        ' everything fits inside the margins
        Dim a = s.Screen(0, 0), b = s.Screen(1000, 600)
        Assert.InRange(a.X, 20, 380)
        Assert.InRange(b.X, 20, 380)
        Assert.InRange(b.Y, 20, 280)
        Dim first = s.Scale
        ' a three times longer part is fitted again at a smaller scale
        s.Line.SetValue(0, 0, 3000, 0)
        ' The dimension is stretched too, so both objects now reach 3000.
        s.DimL.SetValue(0, 0, 3000, 0, "L")
        s.Modify()
        ' A drawing three times as wide needs roughly a third of the scale; the check only asks
        ' for less than half.
        Assert.True(s.Scale < first * 0.5, s.Scale & " / " & first)
        Assert.InRange(s.Screen(3000, 0).X, 20, 380)
        ' the toolbar's zoom in enlarges by 1 / 0.75
        Dim fitted = s.Scale
        s.Picture.Viewport.ZoomPlus()
        ' One ZoomPlus multiplies the scale by 4/3, compared to 6 decimal places.
        Assert.Equal(fitted * 4 / 3, s.Scale, 6)
        ' the keypad's plus key zooms by the same one step
        s.Box.Press(Keys.Add)
        ' Two steps from the fit give 4/3 × 4/3 = 16/9, so the keypad plus uses the same step as
        ' ZoomPlus.
        Assert.Equal(fitted * 16 / 9, s.Scale, 6)
    End Sub

    <Fact>
    Public Sub ResizedWhileZoomedInAnotherViewTheNextZoomStepKeepsItsScale()
        Dim s As New Sketch
        Dim vp = s.Picture.Viewport
        ' This adds a view that SetView(1) then selects, so the zoom steps below run in a view
        ' other than the first.
        vp.AddView(New MyPointF With {.X = 0, .Y = 0}, New MyPointF With {.X = 100, .Y = 100}, New MyPointF With {.X = 20, .Y = 20})
        vp.SetView(1)
        vp.ZoomAll()
        vp.ZoomPlus()
        Dim zoomed = s.Scale
        ' The box is widened from 400 to 500 between two steps. The next ZoomPlus must give
        ' exactly 4/3 of the scale before the resize, so the resize leaves that view's scale as it
        ' was.
        s.Box.Size = New Size(500, 300)
        vp.ZoomPlus()
        Assert.Equal(zoomed * 4 / 3, s.Scale, 6)
    End Sub

    <Fact>
    Public Sub ABoxBoundWithoutItsBufferPaints()
        Dim vp As New vp_Viewport
        Dim box As New CoverBox With {.Size = New Size(40, 30)}
        ' Only the box is bound, with no buffer. The test has no assertion: it passes if painting
        ' raises no exception.
        vp.SetPictureControls(box)
        Using bmp As New Bitmap(40, 30), g = Graphics.FromImage(bmp)
            box.PaintOn(g)
        End Using
    End Sub

    ''' <summary>
    ''' Each ID passed to DoHandle is recorded in the order of the clicks.
    ''' </summary>
    Private Class ClickHandle
        Implements IViewClickHandle
        Public ReadOnly IDs As New List(Of String)
        Public Sub DoHandle(ID As String) Implements IViewClickHandle.DoHandle
            IDs.Add(ID)
        End Sub
    End Class

    <Fact>
    Public Sub AClickOnADimensionLineIsHandedToTheHandle()
        Dim s As New Sketch
        Dim handle As New ClickHandle
        s.Picture.Viewport.ViewClickHandle = handle
        ' Enabled is set so that mouse-downs are taken; the editor test shows Enabled turns False
        ' while a value is edited.
        s.Picture.Viewport.Enabled = True
        ' The dimension line lies ML_Abst + ML_lo = 300 mm below the measured edge.
        Dim onLine = s.Screen(500, -300)
        ' (500,250) is the rectangle's centre, inside the drawing but away from the dimension, so
        ' it must produce no ID.
        Dim offLine = s.Screen(500, 250)
        ' The pixel coordinates come from Screen, so the hit test works in the same pixel space
        ' the viewport drew in.
        ControlsTests.Raise(s.Box, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, offLine.X, offLine.Y, 0))
        Assert.Empty(handle.IDs)
        ControlsTests.Raise(s.Box, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, onLine.X, onLine.Y, 0))
        Assert.Equal(New String() {"DL_L"}, handle.IDs.ToArray())
    End Sub

    <Fact>
    Public Sub DxfExportWritesOneEntityPerVisibleObject()
        Dim s As New Sketch
        ' GetTempFileName creates an empty file, which DXF overwrites and the Finally deletes.
        Dim file = IO.Path.GetTempFileName()
        Try
            s.Picture.DXF(file)
            ' Lines are trimmed because DXF group codes may be padded with spaces.
            Dim lines = IO.File.ReadAllLines(file).Select(Function(l) l.Trim()).ToArray()
            ' In DXF each entity, like each section marker and the final EOF, follows group code
            ' 0. Checking the pairs (i − 1, i) for i from 1 lists these names in file order.
            Dim entities = Enumerable.Range(1, lines.Length - 1).Where(Function(i) lines(i - 1) = "0").Select(Function(i) lines(i)).ToList()
            ' the line and the five visible strokes of the dimension; its number and the label
            Assert.Equal(6, entities.Where(Function(e) e = "LINE").Count())
            Assert.Equal(2, entities.Where(Function(e) e = "TEXT").Count())
            Assert.Equal(1, entities.Where(Function(e) e = "CIRCLE").Count())
            ' The rectangle is written as one POLYLINE whose four VERTEX entities are its corners.
            Assert.Equal(1, entities.Where(Function(e) e = "POLYLINE").Count())
            Assert.Equal(4, entities.Where(Function(e) e = "VERTEX").Count())
            Assert.Equal("EOF", entities.Last())
            ' Searches start at the CIRCLE line, so group codes 10, 20 and 40 are its centre X,
            ' centre Y and radius. Val always reads a point as the decimal sign.
            Dim c = Array.IndexOf(lines, "CIRCLE")
            Dim value = Function(code As String) Val(lines(Array.IndexOf(lines, code, c) + 1))
            Assert.Equal(500.0, value("10"))
            Assert.Equal(250.0, value("20"))
            Assert.Equal(100.0, value("40"))
            ' Group code 1 carries a text's string. The range stops one line short of the end, so
            ' i + 1 stays in bounds.
            Dim texts = Enumerable.Range(0, lines.Length - 1).Where(Function(i) lines(i) = "1").Select(Function(i) lines(i + 1)).ToList()
            Assert.Contains("Balkon", texts)
            Assert.Contains("1000", texts)
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub DxfDimensionLineIsWrittenOnTheFilesLayer()
        Dim file = IO.Path.GetTempFileName()
        Try
            With clsDXF.Obj
                ' Start, Limiten, Layer, the dimension and Close are called in this order on the
                ' shared clsDXF.Obj.
                Assert.True(.DXF_Start(file, 1))
                .DXF_Limiten(0, 0, 100, 100)
                .DXF_Layer("BRA")
                ' This dimension from (0,0) to (1000,0) with the text "1000" is expected to give
                ' the same six LINE and TEXT entities as in the sketch test.
                .DXF_Maßlinie(1, 0, 0, 1000, 0, "1000")
                .DXF_Close()
            End With
            Dim lines = IO.File.ReadAllLines(file).Select(Function(l) l.Trim()).ToArray()
            ' The range ends at Length − 3 so that i + 2 stays in bounds. Two lines after each
            ' LINE or TEXT name lies the value that must equal the layer "BRA".
            Dim layers = Enumerable.Range(1, lines.Length - 3).Where(Function(i) lines(i - 1) = "0" AndAlso (lines(i) = "LINE" OrElse lines(i) = "TEXT")).Select(Function(i) lines(i + 2)).ToList()
            Assert.Equal(6, layers.Count)
            Assert.All(layers, Sub(l) Assert.Equal("BRA", l))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub DxfTextAngleIsWrittenWithAPointUnderAGermanCulture()
        ' The culture is restored in the Finally, so later tests on this thread keep theirs.
        Dim old = Threading.Thread.CurrentThread.CurrentCulture
        Dim file = IO.Path.GetTempFileName()
        Try
            ' de-DE writes decimals with a comma.
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            Dim s As New Sketch
            ' a sloped dimension: its number 1118 is turned by atan(1/2) = 26.565 degrees
            s.DimL.SetValue(0, 0, 1000, 500, "L")
            ' The sloped length is √(1000² + 500²) = 1118.03, written as "1118".
            s.Picture.DXF(file)
            Dim lines = IO.File.ReadAllLines(file).Select(Function(l) l.Trim()).ToArray()
            ' Group code 50 after the text "1118" holds its rotation. Parsing with the invariant
            ' culture means a comma-written angle would not give 26.565.
            Dim angle = lines(Array.IndexOf(lines, "50", Array.IndexOf(lines, "1118")) + 1)
            Assert.Equal(26.565, Double.Parse(angle, Globalization.CultureInfo.InvariantCulture), 3)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = old
            IO.File.Delete(file)
        End Try
    End Sub

    ''' <summary>
    ''' Depth first, each child is checked before its descendants and before the next sibling. The
    ''' first control of type T, also matching name when one is given, is returned; Nothing if none
    ''' matches.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(parent As Control, Optional name As String = Nothing) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T AndAlso (name Is Nothing OrElse c.Name = name) Then Return CType(c, T)
            Dim inner = Find(Of T)(c, name)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Stands for frmInput: a click on a dimension opens the editor of frmViewEdit with the value.
    ''' </summary>
    Private Class EditHandle
        Implements IViewClickHandle
        Public Editor As IViewClickEdit
        Public Sub DoHandle(ID As String) Implements IViewClickHandle.DoHandle
            ' Whatever the ID, the editor opens with "1000", range 100..5000 and the Exception
            ' mode; the test later types 1250, inside that range.
            Editor.DoEdit("L [mm] =", "1000", 100, 5000, SellaVia.Windows.NumEdit.RangeValue.Exception)
        End Sub
    End Class

    <Fact>
    Public Sub ViewEditWindowEditsTheClickedDimension()
        Dim s As New Sketch
        Dim frm As New frmViewEdit
        frm.Picture = s.Picture
        s.Picture.Viewport.ViewClickHandle = New EditHandle With {.Editor = frm}
        Dim results As New List(Of ViewClickEventArgs)
        AddHandler frm.ValidatedEdit, Sub(sender, e) results.Add(e)
        frm.Show()
        Try
            Dim onLine = s.Screen(500, -300)
            ' Here the mouse-down goes to the viewport's Cover rather than to the box itself.
            ControlsTests.Raise(s.Picture.Viewport.Cover, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, onLine.X, onLine.Y, 0))
            Dim ne = Find(Of SellaVia.Windows.NumEdit)(frm)
            Assert.True(ne.Parent.Visible)
            Assert.False(s.Picture.Viewport.Enabled)
            Assert.Equal(1000.0, ne.Value)
            ne.Text = "1250"
            ' Enter commits the text: one ValidatedEdit, not cancelled and carrying 1250, and the
            ' viewport is enabled again.
            ControlsTests.Raise(ne, "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Enter)))
            Assert.Single(results)
            Assert.False(results(0).Cancel)
            Assert.Equal(1250.0, CDbl(results(0).Value))
            Assert.True(s.Picture.Viewport.Enabled)
        Finally
            ' DoClose is set before Close inside the Finally, so it runs even after a failed
            ' assertion.
            frm.DoClose = True
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PrintScaleFromTheDialogIsAppliedToThePage()
        Dim s As New Sketch
        Dim printer As New SellaVia.Print_PHYSICAL
        printer.PrintDocument = New Printing.PrintDocument
        Dim dlg As New frmPrintScale
        Dim fitted As Decimal
        ' Display shows the dialog modally, so the handler reads the proposed scale, sets 20 and
        ' presses OK to let Display return.
        AddHandler dlg.Shown, Sub()
                                  Dim nud = Find(Of NumericUpDown)(dlg, "NUD_Scale")
                                  fitted = nud.Value
                                  nud.Value = 20
                                  Find(Of Button)(dlg, "Btn_ok").PerformClick()
                              End Sub
        Assert.Equal(DialogResult.OK, dlg.Display(s.Picture, printer))
        Assert.True(fitted >= 1)
        Assert.Equal(20.0F, s.Picture.Viewport.PrintScale)
        ' printed in millimetres: 1000 mm at 1:20 are 50 mm on the page
        Using page As New Bitmap(800, 1100), g = Graphics.FromImage(page)
            s.Picture.Print(printer, g)
        End Using
        ' Print updates the line's XDraw values, and their difference is checked to 3 decimals.
        Assert.Equal(50.0, s.Line.EndPoint.XDraw - s.Line.StartPoint.XDraw, 3)
    End Sub

    <Fact>
    Public Sub PrintScaleDialogKeepsTheBlackWhiteSetting()
        Dim s As New Sketch
        s.Picture.Viewport.ColorBlackWhite = True
        Dim printer As New SellaVia.Print_PHYSICAL
        printer.PrintDocument = New Printing.PrintDocument
        Dim dlg As New frmPrintScale
        ' OK is pressed at once, with nothing changed, so ColorBlackWhite must come through
        ' Display unchanged.
        AddHandler dlg.Shown, Sub() Find(Of Button)(dlg, "Btn_ok").PerformClick()
        Assert.Equal(DialogResult.OK, dlg.Display(s.Picture, printer))
        Assert.True(s.Picture.Viewport.ColorBlackWhite)
    End Sub

End Class
