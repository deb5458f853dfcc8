Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports SellaVia.Windows
Imports SellaVia.ExceptionHandling
Imports Xunit

''' <summary>
''' The SellaVia.Windows controls and the shared dialogs, driven the way the forms use them.
''' </summary>
Public Class ControlsTests

    ''' <summary>
    ''' Calls a protected On... method of a control, as the window messages would.
    ''' </summary>
    Friend Shared Sub Raise(target As Object, method As String, e As EventArgs)
        ' Walks up from the runtime type, asking each level only for non-public instance methods
        ' it declares itself. The most derived declaration is found first. If no level declares
        ' the name, t becomes Nothing and the next GetMethod throws.
        Dim t As Type = target.GetType()
        Dim m As MethodInfo = Nothing
        While m Is Nothing
            m = t.GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            t = t.BaseType
        End While
        m.Invoke(target, New Object() {e})
    End Sub

    ''' <summary>
    ''' ChrW(Keys.Enter) is character 13 and Escape is 27, the characters a real key press delivers.
    ''' </summary>
    Private Shared Sub Press(ne As NumEdit, key As Char)
        Raise(ne, "OnKeyPress", New KeyPressEventArgs(key))
    End Sub

    <Fact>
    Public Sub NumEditTakesANumberWithinMinMaxAndRaisesAfterChanged()
        Dim ne As New NumEdit With {.Min = 0, .Max = 500, .RangeOfValue = NumEdit.RangeValue.Exception}
        ' Value is set before the handler is attached, so the starting 100 is not recorded.
        ne.Value = 100
        Dim seen As New List(Of Double)
        AddHandler ne.AfterChanged, Sub(s, e) seen.Add(CType(s, NumEdit).Value)
        ne.Text = "250"
        Press(ne, ChrW(Keys.Enter))
        Assert.Equal(New Double() {250}, seen.ToArray())
        Assert.True(ne.NotError)
    End Sub

    <Fact>
    Public Sub NumEditRefusesTextOutOfRangeAndEscapeCancels()
        Dim ne As New NumEdit With {.Min = 0, .Max = 500, .RangeOfValue = NumEdit.RangeValue.Exception}
        ne.Value = 100
        Dim changed As Integer, cancelled As Integer
        AddHandler ne.AfterChanged, Sub(s, e) changed += 1
        AddHandler ne.Cancel, Sub(s, e) cancelled += 1
        ' 900 is above Max 500, so Enter raises no AfterChanged and NotError turns False.
        ne.Text = "900"
        Press(ne, ChrW(Keys.Enter))
        Assert.Equal(0, changed)
        Assert.False(ne.NotError)
        Dim validating As New System.ComponentModel.CancelEventArgs
        ' Cancel set by OnValidating keeps focus on the control while its text is out of range.
        Raise(ne, "OnValidating", validating)
        Assert.True(validating.Cancel)
        ' Escape gives the last good value back and tells the caller to cancel.
        Press(ne, ChrW(Keys.Escape))
        Assert.Equal(1, cancelled)
        ' The last good value is the 100 set before the bad text, not 900.
        Assert.Equal(100.0, ne.Value)
    End Sub

    <Fact>
    Public Sub NumEditWithMinMaxSetsTheBound()
        ' In MinMax mode an out-of-range entry is set to the bound: 45 above Max 30 becomes 30 and
        ' still raises AfterChanged.
        Dim ne As New NumEdit With {.Min = 0, .Max = 30, .RangeOfValue = NumEdit.RangeValue.MinMax}
        ne.Value = 10
        Dim seen As New List(Of Double)
        AddHandler ne.AfterChanged, Sub(s, e) seen.Add(CType(s, NumEdit).Value)
        ne.Text = "45"
        Press(ne, ChrW(Keys.Enter))
        Assert.Equal(New Double() {30}, seen.ToArray())
    End Sub

    <Fact>
    Public Sub ImageComboDrawsItsItemsAndHandsBackTheTag()
        Dim il As New ImageList With {.ImageSize = New Size(16, 16)}
        Dim red As New Bitmap(16, 16)
        Using g = Graphics.FromImage(red)
            g.Clear(Color.Red)
        End Using
        il.Images.Add(red)
        Dim combo As New ImageCombo With {.ImageList = il}
        ' as frmInput fills the norms: text, image index, tag
        combo.Items.Add(New ImageComboItem("DIN EN 1992 / NA", 0, 1))
        combo.Items.Add(New ImageComboItem("NF EN 1992 / NA", 0, 3))
        Dim picked As New List(Of Integer)
        AddHandler combo.SelectedIndexChanged, Sub(s, e) picked.Add(CInt(CType(combo.SelectedItem, ImageComboItem).Tag))
        ' Selecting index 1 fires SelectedIndexChanged once with that item's Tag, 3.
        combo.SelectedIndex = 1
        Assert.Equal(New Integer() {3}, picked.ToArray())
        Assert.Equal("NF EN 1992 / NA", combo.SelectedItem.ToString())

        Using bmp As New Bitmap(200, 20), g = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            ' Item 1 is drawn into a 200 × 20 rectangle. Pixel (8,10) lies inside the 16 × 16
            ' image at the left edge, so it must be the image's red.
            Raise(combo, "OnDrawItem", New DrawItemEventArgs(g, combo.Font, New Rectangle(0, 0, 200, 20), 1, DrawItemState.None, Color.Black, Color.White))
            Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(8, 10).ToArgb())
            ' the text is drawn right of the image
            Dim dark As Integer
            For x = 22 To 199
                For y = 0 To 19
                    If bmp.GetPixel(x, y).GetBrightness() < 0.5 Then dark += 1
                Next
            Next
            Assert.True(dark > 20)
        End Using
    End Sub

    ''' <summary>
    ''' DrawToBitmap renders the control at its own size without showing it; the caller owns the
    ''' bitmap.
    ''' </summary>
    Private Shared Function Snapshot(c As Control) As Bitmap
        Dim bmp As New Bitmap(c.Width, c.Height)
        c.DrawToBitmap(bmp, New Rectangle(0, 0, c.Width, c.Height))
        Return bmp
    End Function

    <Fact>
    Public Sub VisualStatusDrawsGreenForOkAndRedForNOK()
        Dim vs As New VisualStatus With {.Size = New Size(16, 16), .Status = VisualStatus.eVisualStatus.Ok}
        Dim p = Snapshot(vs).GetPixel(8, 8)
        Assert.True(p.G > 150 AndAlso p.R < 100, p.ToString())
        vs.Status = VisualStatus.eVisualStatus.NOK
        p = Snapshot(vs).GetPixel(8, 8)
        Assert.True(p.R > 200 AndAlso p.G < 50, p.ToString())
    End Sub

    <Fact>
    Public Sub CommentLineDrawsItsGradientAndText()
        ' as frmResult.Designer sets CommentLine1
        Dim cl As New CommentLine With {.Size = New Size(432, 13), .Color1 = Color.White, .Color2 = Color.Blue,
            .ForeColor = Color.Blue, .Text = "Nachweise"}
        Dim bmp = Snapshot(cl)
        ' x 430 of 432 is near the right end, where the gradient has reached Color2, blue.
        Dim right = bmp.GetPixel(430, 6)
        Assert.True(right.B > 200 AndAlso right.R < 40, right.ToString())
        Dim textPixels As Integer
        For x = 0 To 60
            For y = 0 To 12
                Dim c = bmp.GetPixel(x, y)
                ' Bluish pixels in the left 61 × 13 area are counted as text; R < 150 excludes the
                ' near-white start of the gradient.
                If c.B > 150 AndAlso c.R < 150 Then textPixels += 1
            Next
        Next
        Assert.True(textPixels > 10)
    End Sub

    <Fact>
    Public Sub ExceptionDialogShowsTheMessage()
        ' as [Global].GlobalExceptionHandler opens it
        Dim ex As New InvalidOperationException("Datei BRA.xml fehlt")
        Dim frm As New frmExceptionInfo(New ExceptionInfo(ex))
        frm.UnhandledException = True
        frm.ShowAppRestartCheckBox = True
        frm.ShowReportErrorLabel = True
        frm.ShowDebugButton = False
        frm.Show()
        Try
            ' Only the form's direct visible children are read.
            Dim texts = frm.Controls.Cast(Of Control).Where(Function(c) c.Visible).Select(Function(c) c.Text).ToList()
            Assert.Contains("Datei BRA.xml fehlt", texts)
            Assert.Contains(texts, Function(t) t.Contains("System.InvalidOperationException: Datei BRA.xml fehlt"))
            Assert.False(frm.ShowDebugButton)
            Assert.True(frm.ShowAppRestartCheckBox)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DataGridRowsGoToTheClipboardAsText()
        ' The table name matches the style's MappingName, so the header "h [mm]" replaces the
        ' column name "h".
        Dim table As New DataTable("ProfilGeo")
        table.Columns.Add("Name")
        table.Columns.Add("h", GetType(Double))
        table.Rows.Add("HEA 100", 96.0)
        table.Rows.Add("HEA 120", 114.0)
        Dim frm As New Form
        Dim grid As New DataGrid With {.Dock = DockStyle.Fill}
        frm.Controls.Add(grid)
        ' as frmBRAData formats the grid: a table style with header texts
        Dim style As New DataGridTableStyle With {.MappingName = "ProfilGeo"}
        style.GridColumnStyles.Add(New DataGridTextBoxColumn With {.MappingName = "Name", .HeaderText = "Name"})
        style.GridColumnStyles.Add(New DataGridTextBoxColumn With {.MappingName = "h", .HeaderText = "h [mm]"})
        grid.TableStyles.Add(style)
        grid.DataSource = table
        frm.Show()
        Try
            Dim obj As New UtilCSharp.DataGridToClipboard
            obj.CopyDGtoClipboard(grid)
            Dim text = CStr(Clipboard.GetDataObject().GetData(DataFormats.Text))
            ' A header row is followed by each data row, cells joined by tabs and every row, the
            ' last too, ending in CRLF; the double 96.0 appears as "96".
            Assert.Equal("Name" & vbTab & "h [mm]" & vbCrLf & "HEA 100" & vbTab & "96" & vbCrLf & "HEA 120" & vbTab & "114" & vbCrLf, text)
        Finally
            frm.Close()
        End Try
    End Sub

End Class
