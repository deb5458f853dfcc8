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
End Class
