Imports System.Drawing
Imports System.Drawing.Printing
Imports SellaVia
Imports Xunit

''' <summary>
''' Printing pieces drawn on a bitmap: the page frame with its project header and the table.
''' </summary>
Public Class PrintingTests

    Private Shared Function DarkPixels(bmp As Bitmap, r As Rectangle) As Integer
        Dim n As Integer = 0
        For x As Integer = r.Left To r.Right - 1
            For y As Integer = r.Top To r.Bottom - 1
                If bmp.GetPixel(x, y).GetBrightness < 0.5 Then n += 1
            Next
        Next
        Return n
    End Function

    ''' <summary>
    ''' Mono has no printer measurement graphics (PrinterSettings.CreateMeasurementGraphics is not
    ''' implemented there), so Print_PHYSICAL cannot ask the printer. The printer is then given the
    ''' margin bounds that SetDefaultMarginBounds works out for A4 with the default margins.
    ''' </summary>
    Private Shared Function A4Printer() As Print_PHYSICAL
        Dim printer As New Print_PHYSICAL
        printer.SetDefaultMarginBounds(New PrintDocument)
        If printer.InvalidPrinterException Then
            printer.PrintDocument = New PrintDocument
            GetType(Print_PHYSICAL).GetField("m_MarginBounds", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(printer, New Rectangle(25, 10, 175, 267))
        End If
        Return printer
    End Function

    ''' <summary>
    ''' A4 at four pixels per millimetre: 25.4 dpi, so that a millimetre of the page is one pixel
    ''' (Mono's DrawString places text in pixels whatever the page unit), scaled by 4.
    ''' </summary>
    Private Shared Function DrawFrame(frame As PageFrame) As Bitmap
        Dim bmp As New Bitmap(840, 1188)
        bmp.SetResolution(25.4F, 25.4F)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            g.ScaleTransform(4, 4)
            frame.Draw(g, "1", "Pos. 1")
        End Using
        Return bmp
    End Function

    Private Shared Function Mm(r As RectangleF) As Rectangle
        Return Rectangle.Round(New RectangleF(r.X * 4, r.Y * 4, r.Width * 4, r.Height * 4))
    End Function

    <Fact>
    Public Sub PageFrameDrawsTheFrameWithTheProjectHeader()
        Dim printer As Print_PHYSICAL = A4Printer()
        Dim frame As New PageFrame
        frame.Init(printer, New Font("Arial", 10))
        ' frmMain gives the frame its logo; any 96 dpi bitmap serves here
        Dim logo As New Bitmap(300, 100)
        logo.SetResolution(96, 96)
        frame.LogoBitmap = logo
        Dim m As Rectangle = printer.MarginBounds
        ' cells: construction project (right of the 45 mm logo) and the address in the footer; the
        ' project number lies a text line below its heading in a cell that Mono's larger text
        ' overflows, so it is not looked for
        Dim projectCell = Mm(New RectangleF(m.Left + 46, m.Top + 4, 70, 14))
        Dim addressCell = Mm(New RectangleF(m.Left + 31, m.Bottom - 9, 60, 8))

        Dim empty As Bitmap = DrawFrame(frame)
        Dim project As New SellaVia.Data.StructureProject
        project.BP(0) = "Wohnanlage Am Hang"
        project.BP(1) = "Haus 3"
        project.BP(2) = "Balkone Süd"
        project.PrNr = "2024-117"
        project.Adr(0) = "Ingenieurbüro Muster"
        project.Adr(1) = "Hauptstraße 1, 12345 Musterstadt"
        frame.Data_Project = project
        Dim filled As Bitmap = DrawFrame(frame)

        ' the outer frame runs along the margin bounds
        Dim leftEdge = Mm(New RectangleF(m.Left - 0.5F, m.Top + 30, 1, 100))
        Assert.True(DarkPixels(empty, leftEdge) >= leftEdge.Height)
        For Each cell In {projectCell, addressCell}
            Assert.True(DarkPixels(filled, cell) > DarkPixels(empty, cell) + 20, cell.ToString)
        Next
    End Sub

    <Fact>
    Public Sub TableDrawsItsRowsAndCellTexts()
        Dim table As New Table
        table.Init(10, 10, 200, 100, 4, 5)
        table.Font = New Font("Arial", 10)
        Using bmp As New Bitmap(240, 130)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                table.Draw(g)
                table.fTextMatrix(g, 2, 1, "N</BOT/Ed/>")
            End Using
            ' a line at the top of every row and at the bottom of the last
            For row As Integer = 0 To 5
                Dim y As Integer = 10 + row * 20
                Assert.True(DarkPixels(bmp, New Rectangle(60, y - 1, 100, 3)) >= 100, "row line " & row)
            Next
            ' the fixed first row is shaded, the others are white
            Assert.Equal(Color.LightGray.ToArgb, bmp.GetPixel(100, 20).ToArgb)
            Assert.Equal(Color.White.ToArgb, bmp.GetPixel(100, 40).ToArgb)
            ' the text sits in cell (2, 1) only
            Assert.True(DarkPixels(bmp, New Rectangle(62, 52, 46, 16)) > 10)
            Assert.Equal(0, DarkPixels(bmp, New Rectangle(112, 52, 46, 16)))
        End Using
    End Sub

    <Fact>
    Public Sub TableWithAHeaderBandKeepsItsFirstRowOnEveryDraw()
        Dim table As New Table
        table.Init(10, 10, 200, 100, 4, 5)
        table.AddHeadColCombine(1, 2, "Band")
        Using bmp As New Bitmap(240, 130), g As Graphics = Graphics.FromImage(bmp)
            ' repaint, preview and print each draw the table again
            table.Draw(g)
            Dim FirstRow As Single = table(0)
            table.Draw(g)
            Assert.Equal(FirstRow, table(0))
        End Using
    End Sub

    <Fact>
    Public Sub TableDrawsAfterItsColumnCountChanges()
        Dim table As New Table
        table.Init(10, 10, 200, 100, 4, 5)
        Using bmp As New Bitmap(240, 130), g As Graphics = Graphics.FromImage(bmp)
            table.Cols = 3
            table.Draw(g)
            table.Cols = 5
            table.Draw(g)
        End Using
        Assert.Equal(50.0F, table.ColWidth(2))
    End Sub

    ''' <summary>
    ''' Page 1 of an A4 page frame; rows are written on a millimetre graphics.
    ''' </summary>
    Private Shared Function FirstPage() As PageFrame
        Dim frame As New PageFrame
        frame.Init(A4Printer(), New Font("Arial", 10))
        frame.Page = 1
        Return frame
    End Function

    Private Shared Sub WriteRows(Write As Action(Of Graphics))
        Using bmp As New Bitmap(10, 10), g As Graphics = Graphics.FromImage(bmp)
            g.PageUnit = GraphicsUnit.Millimeter
            Write(g)
        End Using
    End Sub

    <Fact>
    Public Sub MultiRowTextKeepsTheWordsAfterAWordLongerThanALine()
        Dim frame As PageFrame = FirstPage()
        ' the long word alone on row 1, then "and more" on row 2
        WriteRows(Sub(g) frame.OutTextMultiRowf(g, New String("x"c, 300) & " and more"))
        Assert.Equal(3, frame.Row)
    End Sub

    <Fact>
    Public Sub MultiRowTextWritesAnEmptyLineInChinese()
        Dim frame As PageFrame = FirstPage()
        Dim Culture As System.Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("zh-CN")
        Try
            WriteRows(Sub(g) frame.OutTextMultiRowf(g, "A" & vbCrLf & vbCrLf & "B"))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
        Assert.Equal(4, frame.Row)
    End Sub

    <Fact>
    Public Sub FormattedTextAtTheCurrentXEndsBehindIt()
        Dim frame As PageFrame = FirstPage()
        Dim X As Single
        ' as the result pages append a suffix to a caption
        WriteRows(Sub(g)
                      frame.OutTextRowf(g, "</UNL/Internal forces/>", False)
                      X = frame.Current.X
                      frame.OutTextRowf(g, X, frame.Row, " (2)", False)
                  End Sub)
        Assert.True(frame.Current.X > X, String.Format("{0} ends at {1}", X, frame.Current.X))
    End Sub

    <Fact>
    Public Sub RowAfterAnImageInTheLastRowOfAPageStaysOnThatPage()
        Dim frame As PageFrame = FirstPage()
        Dim RowsPage As Integer = CInt(Int(frame.ClientBound.Height / frame.HeightRow))
        frame.Row = RowsPage
        ' an image that ends inside the last row of page 1
        frame.SetRowAtCurrentY(frame.Current.Y - frame.HeightRow / 2)
        Assert.Equal(RowsPage, frame.Row)
    End Sub
End Class
