' Lays out and draws printed report pages in millimetre units: a framed page with a header (logo,
' project, number, page and position cells), a footer (second logo, address, program title and
' date), and a row-based text cursor for the body. Init derives the body rectangle and the row
' height from the printer margins and the font, and from them how many rows fit on a page. Output
' works in passes: setting Page fixes the row range to draw and resets the row counter to 1, and
' the caller then replays all of its output. Each row method draws only when the counter lies in
' that range, but advances it either way, so rows of earlier pages are counted without being
' drawn. Current, Row and the widths measured after drawing let callers continue on the same row
' or place lines and images relative to the cursor.
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Text.RegularExpressions

''' <summary>
''' Init must run before any row arithmetic, because the rows-per-page count starts at zero and
''' PageOfRow, NewPage and the OutTextRow counters divide by it.
''' </summary>
Public Class PageFrame

#Region "Declarate"
    ''' <summary>
    ''' A 1×1 bitmap keeps the logo scaling in Draw working when no logo was assigned, since Draw
    ''' divides by the bitmap's size.
    ''' </summary>
    Private _LogoBitmap As Bitmap = New Bitmap(1, 1)
    ''' <summary>
    ''' Layout sizes below are in millimetres, because Draw and Init measure with
    ''' GraphicsUnit.Millimeter; the offsets inset the body from the frame.
    ''' </summary>
    Private _Offset_LeftRight As Single = 10
    Private _Offset_TopBottom As Single = 3
    Private _Logo_Width As Single = 45
    Private _BV_Width As Single = 75 'Thema/Bau-Vorhaben 
    Private _Pos_Width As Single = 60
    ''' <summary>
    ''' Recomputed by Draw from the title and date text widths, with 25 as the minimum.
    ''' </summary>
    Private _Date_Width As Single = 25
    Private _Header_Height As Single = 20
    Private _Footer_Height As Single = 10
    Private _Footer_LogoWidth As Single = 30
    ''' <summary>
    ''' Body rectangle set by Init: the margin box minus header, footer and offsets; every row
    ''' position is measured from its Top.
    ''' </summary>
    Private _ClientBounds As RectangleF = New RectangleF()
    Private _Printer As Print_PHYSICAL
    ''' <summary>
    ''' Heading fields are captured from the resources at construction; the heading properties
    ''' return them only after one heading has been set, see _useResources.
    ''' </summary>
    Private _Project_Heading As String = My.Resources.Development
    Private _ProNr_Heading As String = My.Resources.ProNr
    Private _Side_Heading As String = My.Resources.Side
    Private _Pos_Heading As String = My.Resources.Pos
    Private _Date_Heading As String = My.Resources.DateText
    Private _FileName As String = ""
    Private _addInfo As String = String.Empty
    Private _TextDALNONO_LANLADEX As String = String.Empty
    Private _Copyright As String = My.Resources.DALNONOCompany
    Private _Project As IStructureProject
    Private _Visible As Boolean = True
    ''' <summary>
    ''' _Page, _StartRow and _EndRow describe the page being drawn, _Row is the 1-based running row
    ''' counter over all pages, and _RowsPage is the row count per page from Init.
    ''' </summary>
    Private _Page As Integer
    Private _MaxPage As Integer
    Private _HeightRow As Single
    Private _RowsPage As Integer
    Private _Row As Integer
    Private _StartRow As Integer
    Private _EndRow As Integer
    Private _Font As New Font("Arial", 10)
    ''' <summary>
    ''' Used by the OutTextRowf overloads to draw text and report its width afterwards.
    ''' </summary>
    Private _fString As New FString()
    Private _Current As New PointF()
    ''' <summary>
    ''' Zero origin for the MeasureString overloads that take a StringFormat.
    ''' </summary>
    Private _ptf As New PointF(0, 0)
    Private _strfmt As StringFormat = StringFormat.GenericTypographic
    Private _ColorBlackWhite As Boolean = False
    ''' <summary>
    ''' Identity matrix by default; ColorBlackWhite swaps in a grayscale matrix that Draw and
    ''' DrawImage apply to images.
    ''' </summary>
    Private _ColorMatrix As New ColorMatrix()
    Private _useResources As Boolean = True

    ''' <summary>
    ''' Invariant culture, used to parse tab positions such as 12.5 with a dot whatever the thread
    ''' culture is.
    ''' </summary>
    Private _neutralCultur As New System.Globalization.CultureInfo("")

#Region "Wasserzeichen"
    Private _WaterMarkFontSize As Single = 20
    Private _WaterMarkVisible As Boolean = False
    Private _WaterMarkText As String = String.Empty
    Private _WaterMarkPenWidth As Single = 0.25
    Private _WaterMarkColor As Color = Color.Black
    ''' <summary>
    ''' When it has no value the watermark is drawn as an outline only.
    ''' </summary>
    Private _WaterMarkFillColor As Color?
#End Region

    Public ReadOnly Formulas As New PageFrameFormulas(Me)
#End Region

#Region "Properties"
    Public Property Copyright As String
        Get
            Return _Copyright
        End Get
        Set(value As String)
            _Copyright = value
        End Set
    End Property

    Public ReadOnly Property Printer As Print_PHYSICAL
        Get
            Return _Printer
        End Get
    End Property

    Public Property WaterMarkFontSize As Single
        Get
            Return _WaterMarkFontSize
        End Get
        Set(value As Single)
            _WaterMarkFontSize = value
        End Set
    End Property

    Public Property WaterMarkVisible As Boolean
        Get
            Return _WaterMarkVisible
        End Get
        Set(value As Boolean)
            _WaterMarkVisible = value
        End Set
    End Property

    Public Property WaterMarkText As String
        Get
            Return _WaterMarkText
        End Get
        Set(value As String)
            _WaterMarkText = value
        End Set
    End Property

    Public Property WaterMarkPenWidth As Single
        Get
            Return _WaterMarkPenWidth
        End Get
        Set(value As Single)
            _WaterMarkPenWidth = value
        End Set
    End Property


    Public Property WaterMarkColor As Color
        Get
            Return _WaterMarkColor
        End Get
        Set(value As Color)
            _WaterMarkColor = value
        End Set
    End Property


    Public Property WaterMarkFillColor As Color?
        Get
            Return _WaterMarkFillColor
        End Get
        Set(value As Color?)
            _WaterMarkFillColor = value
        End Set
    End Property

    Public Property ColorBlackWhite As Boolean
        Get
            Return _ColorBlackWhite
        End Get
        Set(Value As Boolean)
            ' The matrix is only rebuilt on a real change of the flag.
            If _ColorBlackWhite <> Value Then
                _ColorBlackWhite = Value
                If Value Then
                    ' Each output channel becomes 0.3 R + 0.59 G + 0.11 B, so every colour maps to
                    ' a gray of its weighted brightness and alpha passes through; pure red (1,0,0)
                    ' becomes gray 0.3.
                    _ColorMatrix = New ColorMatrix(New Single()() _
                    {New Single() {0.3F, 0.3F, 0.3F, 0, 0},
                    New Single() {0.59F, 0.59F, 0.59F, 0, 0},
                    New Single() {0.11F, 0.11F, 0.11F, 0, 0},
                    New Single() {0, 0, 0, 1, 0},
                    New Single() {0, 0, 0, 0, 1}})
                Else
                    _ColorMatrix = New ColorMatrix()
                End If
            End If
        End Set
    End Property

    Public Property ClientBound As RectangleF
        Get
            Return _ClientBounds
        End Get
        Set(Value As RectangleF)
            _ClientBounds = Value
        End Set
    End Property

    Public Property Header_Height As Single
        Get
            Return _Header_Height
        End Get
        Set(Value As Single)
            _Header_Height = Value
        End Set
    End Property

    Public Property Footer_Height As Single
        Get
            Return _Footer_Height
        End Get
        Set(Value As Single)
            _Footer_Height = Value
        End Set
    End Property

    Public Property Offset_LeftRight As Single
        Get
            Return _Offset_LeftRight
        End Get
        Set(Value As Single)
            _Offset_LeftRight = Value
        End Set
    End Property

    Public Property Offset_TopBottom As Single
        Get
            Return _Offset_TopBottom
        End Get
        Set(Value As Single)
            _Offset_TopBottom = Value
        End Set
    End Property

    Public Property LogoBitmap As Bitmap
        Get
            Return _LogoBitmap
        End Get
        Set(Value As Bitmap)
            _LogoBitmap = Value
        End Set
    End Property

    Public Property Data_Project As IStructureProject
        Get
            Return _Project
        End Get
        Set(Value As IStructureProject)
            _Project = Value
        End Set
    End Property

    Public Property FileName As String
        Get
            Return _FileName
        End Get
        Set(Value As String)
            _FileName = Value
        End Set
    End Property

    Public Property Page As Integer
        Get
            Return _Page
        End Get
        Set(value As Integer)
            _Page = value
            ' With 40 rows per page, Page 2 gives rows 41 to 80. The counter restarts at 1 so the
            ' caller can replay all output from the beginning, and only rows in this range are
            ' drawn.
            _StartRow = (_Page - 1) * _RowsPage + 1
            _EndRow = _Page * _RowsPage
            _Row = 1
        End Set
    End Property

    Default Public ReadOnly Property PageOfRow(ByVal Row As Integer) As Integer
        Get
            ' Rounds Row divided by rows per page upward: with 40 rows, row 40 is page 1 and row
            ' 41 is page 2, while row 0 gives page 0. DrawImage uses this through Me(Row).
            Dim Seite = Row \ _RowsPage
            If Row / _RowsPage - Seite > 0 Then Seite += 1
            Return Seite
        End Get
    End Property

    Public ReadOnly Property RowOfPage() As Integer
        Get
            ' 1-based position of the current row within its page: with 40 rows, row 41 gives 1
            ' and row 80 gives 40.
            Return _Row - ((_Row - 1) \ _RowsPage) * _RowsPage
        End Get
    End Property

    Public Property AddInfo As String
        Get
            Return _addInfo
        End Get
        Set(Value As String)
            _addInfo = Value
        End Set
    End Property

    Public Property Row As Integer
        Get
            Return _Row
        End Get
        Set(Value As Integer)
            _Row = Value
        End Set
    End Property

    Public ReadOnly Property HeightRow() As Single
        Get
            Return _HeightRow
        End Get
    End Property

    Public Property Font() As Font
        Get
            Return _Font
        End Get
        Set(Value As Font)
            _Font = Value
        End Set
    End Property

    Public ReadOnly Property Current() As PointF
        Get
            ' Y is the lower edge of the current row: body top plus its 1-based page position
            ' times the row height, so Top 30, row height 5 and the 3rd row on the page give 45. X
            ' is whatever the last draw call left.
            _Current.Y = _ClientBounds.Top + (_Row - ((_Row - 1) \ _RowsPage) * _RowsPage) * _HeightRow
            Return _Current
        End Get
    End Property

    Public Property TextDALNONO_LANLADEX As String
        Get
            Return _TextDALNONO_LANLADEX
        End Get
        Set(Value As String)
            _TextDALNONO_LANLADEX = Value
        End Set
    End Property

    Public Property Project_Heading() As String
        Get
            ' While no heading has been set, the resource text is resolved at call time, so it
            ' follows the current UI culture.
            If _useResources Then Return My.Resources.Development
            Return _Project_Heading
        End Get
        Set(Value As String)
            _Project_Heading = Value
            ' Setting any one heading switches all five getters to their fields, and the others
            ' then keep the text captured at construction.
            _useResources = False
        End Set
    End Property

    Public Property ProNr_Heading() As String
        Get
            If _useResources Then Return My.Resources.ProNr
            Return _ProNr_Heading
        End Get
        Set(Value As String)
            _ProNr_Heading = Value
            _useResources = False
        End Set
    End Property

    Public Property Side_Heading() As String
        Get
            If (_useResources) Then Return My.Resources.Side
            Return _Side_Heading
        End Get
        Set(Value As String)
            _Side_Heading = Value
            _useResources = False
        End Set
    End Property

    Public Property Pos_Heading() As String
        Get
            If _useResources Then Return My.Resources.Pos
            Return _Pos_Heading
        End Get
        Set(Value As String)
            _Pos_Heading = Value
            _useResources = False
        End Set
    End Property

    Public Property Date_Heading() As String
        Get
            If _useResources Then Return My.Resources.DateText
            Return _Date_Heading
        End Get
        Set(Value As String)
            _Date_Heading = Value
            _useResources = False
        End Set
    End Property

    Private _Date As Date

    Public Property [Date] As Date
        Get
            Return _Date
        End Get
        Set(value As Date)
            _Date = value

        End Set
    End Property

    Public Property AdditionalVersionInformation As String = String.Empty
#End Region

#Region "Public Function"
    Public Sub New()
        ' Trailing spaces are counted, so the widths measured after drawing, used for Current.X,
        ' include them.
        _strfmt.FormatFlags = StringFormatFlags.MeasureTrailingSpaces
        [Date] = Date.Today
    End Sub

    Public Sub Init(ByVal MainFont As Font)
        _Font = MainFont
        ' Re-runs the layout with the printer from an earlier Init, so this overload needs one to
        ' have been set.
        Init(_Printer)
    End Sub

    Public Sub Init(ByVal Printer As Print_PHYSICAL, ByVal MainFont As Font)
        _Font = MainFont
        Init(Printer)
    End Sub

    Public Sub Init(ByVal Printer As Print_PHYSICAL)
        Dim g As Graphics
        Dim r As Rectangle
        _Printer = Printer
        ' Draw uses this rectangle directly under millimetre page units, so it is taken as
        ' millimetres here as well.
        r = _Printer.MarginBounds
        ' The body is the margin box inset by the side offsets, and placed below the header and
        ' above the footer with the top/bottom offset on both sides; margin height 277, header 20,
        ' footer 10 and offset 3 give 241.
        _ClientBounds.X = r.Left + _Offset_LeftRight
        _ClientBounds.Y = r.Top + _Header_Height + _Offset_TopBottom
        _ClientBounds.Width = r.Width - 2 * _Offset_LeftRight
        _ClientBounds.Height = r.Height - _Header_Height - _Footer_Height - 2 * _Offset_TopBottom
        g = CreateMeasurementGraphics(_Printer.PrintDocument.PrinterSettings)
        g.PageUnit = GraphicsUnit.Millimeter
        g.PageScale = 1
        ' Row height is the line height of the main font measured in millimetres on graphics built
        ' from the printer settings, so the layout follows the printer rather than the screen.
        _HeightRow = g.MeasureString("ABC", _Font).Height
        g.Dispose()
        ' Whole rows only: 241 / 4.6 ≈ 52.4 gives 52.
        _RowsPage = Int(_ClientBounds.Height / _HeightRow)
    End Sub

    Friend Function IsPage() As Boolean
        ' True when the current row lies on the page being drawn; the drawing methods check this
        ' and otherwise only move the counter.
        Return _Row >= _StartRow And _Row <= _EndRow
    End Function

    Public Function RowDistanceToPageEnd() As Integer
        ' Rows left after the current one on its page: with 40 rows, row 35 gives 5, row 40 gives
        ' 0 and row 41 gives 39.
        Dim Page As Integer = Int(_Row / _RowsPage)
        If _Row / _RowsPage - Page > 0 Then Page += 1
        Return Page * _RowsPage - _Row
    End Function

    Public Sub OutTextRow(Optional forceBlankLine As Boolean = False)
        Dim Seite As Integer = Int(_Row / _RowsPage)
        If _Row / _RowsPage - Seite > 0 Then Seite += 1
        ' Advances one row unless the current row is the first on its page, so blank lines do not
        ' pile up at a page top; forceBlankLine overrides this. With 40 rows, row 41 stays, row 42
        ' moves to 43.
        If _Row - (_RowsPage * (Seite - 1)) > 1 OrElse forceBlankLine Then _Row += 1
    End Sub

    Public Sub OutTextRow(ByVal nLF As Integer)
        OutTextRow(nLF, False)
    End Sub

    Public Sub OutTextRow(ByVal nLF As Integer, Optional ByVal forceBlankLine As Boolean = False)
        ' Each step has the same page-top check, so at the top of a page no rows are added unless
        ' forced.
        For i As Integer = 1 To nLF
            OutTextRow(forceBlankLine)
        Next
    End Sub

    Public Sub OutTextRow(ByVal g As Graphics, ByVal Text As String, ByVal CrLf As Boolean)
        If IsPage() Then
            ' Placement is relative to the page's first row, so row StartRow is drawn at the body
            ' top.
            g.DrawString(Text, _Font, Brushes.Black, _ClientBounds.Left, _ClientBounds.Top + (CSng(_Row - _StartRow) * _HeightRow))
            ' Current.X becomes the right end of the drawn text, so callers can append more on the
            ' same row.
            _Current.X = _ClientBounds.Left + g.MeasureString(Text, _Font, _ptf, _strfmt).Width
        End If
        ' The counter moves even when nothing was drawn, keeping row numbering the same in every
        ' pass.
        If CrLf Then _Row += 1
    End Sub

    Public Sub OutTextRow(ByVal g As Graphics, ByVal Text As String)
        OutTextRow(g, Text, True)
    End Sub

    Public Sub OutTextRow(ByVal g As Graphics, ByVal x As Single, ByVal Row As Integer, ByVal Text As String)
        OutTextRow(g, x, Row, Text, True)
    End Sub

    Public Sub OutTextRow(ByVal g As Graphics, ByVal x As Single, ByVal Row As Integer, ByVal Text As String, ByVal CrLf As Boolean)
        If IsPage() Then
            ' Draws at the given row and x, but whether anything is drawn depends on the current
            ' counter, not on Row.
            g.DrawString(Text, _Font, Brushes.Black, x, _ClientBounds.Top + (CSng(Row - _StartRow) * _HeightRow))
            _Current.X = x + g.MeasureString(Text, _Font, _ptf, _strfmt).Width
        End If
        If CrLf Then _Row += 1
    End Sub

    Public Sub LineRow(ByVal g As Graphics)
        LineRow(g, 0, _ClientBounds.Width, True)
    End Sub

    Public Sub LineRow(ByVal g As Graphics, ByVal CrLf As Boolean)
        LineRow(g, 0, _ClientBounds.Width, CrLf)
    End Sub

    Public Sub LineRow(ByVal g As Graphics, ByVal x As Single, ByVal length As Single, ByVal CrLf As Boolean)
        If IsPage() Then
            ' Lines run through the vertical middle of the row; x and length are relative to the
            ' body's left edge.
            Dim t As Single = _ClientBounds.Top + (CSng(Row - _StartRow) * _HeightRow) + (0.5F * _HeightRow)
            Using pen = New Pen(Color.Black, 0.25)
                g.DrawLine(pen, _ClientBounds.Left + x, t, _ClientBounds.Left + x + length, t)
            End Using
            ' Records the end as x + length, without the body-left offset the text methods add.
            _Current.X = x + length
        End If
        If CrLf Then _Row += 1
    End Sub

    Public Sub LineRow(ByVal g As Graphics, ByVal penWidth As Single, ByVal penDashStyle As DashStyle, ByVal penColor As Color)
        LineRow(g, penWidth, penDashStyle, penColor, 0, _ClientBounds.Width, True)
    End Sub

    Public Sub LineRow(ByVal g As Graphics, ByVal penWidth As Single, ByVal penDashStyle As DashStyle, ByVal penColor As Color, ByVal x As Single, ByVal length As Single, ByVal CrLf As Boolean)
        If IsPage() Then
            Dim t As Single = _ClientBounds.Top + (CSng(Row - _StartRow) * _HeightRow) + (0.5F * _HeightRow)
            Using pen = New Pen(penColor, penWidth)
                pen.DashStyle = penDashStyle
                g.DrawLine(pen, _ClientBounds.Left + x, t, _ClientBounds.Left + x + length, t)
            End Using
            _Current.X = x + length
        End If
        If CrLf Then _Row += 1
    End Sub

    Public Sub LineRowPage(ByVal g As Graphics)
        LineRowPage(g, 0, _Printer.MarginBounds.Width, True)
    End Sub

    Public Sub LineRowPage(ByVal g As Graphics, ByVal CrLf As Boolean)
        LineRowPage(g, 0, _Printer.MarginBounds.Width, CrLf)
    End Sub

    Public Sub LineRowPage(ByVal g As Graphics, ByVal x As Single, ByVal length As Single, ByVal CrLf As Boolean)
        If IsPage() Then
            ' State is saved so that the clip to the margin box, which lets the line reach the
            ' frame but not go past it, is undone afterwards.
            Dim saveState = g.Save()
            g.SetClip(_Printer.MarginBounds)
            Dim t As Single = _ClientBounds.Top + (CSng(Row - _StartRow) * _HeightRow) + (0.5F * _HeightRow)
            Using pen = New Pen(Color.Black, 0.25)
                ' Measured from the printer's left margin rather than the body, so the default
                ' length spans the full frame width.
                g.DrawLine(pen, _Printer.Margins.Left + x, t, _Printer.Margins.Left + x + length, t)
            End Using
            _Current.X = x + length
            g.Restore(saveState)
        End If
        If CrLf Then _Row += 1
    End Sub

    Public Sub LineRowPage(ByVal g As Graphics, ByVal penWidth As Single, ByVal penDashStyle As DashStyle, ByVal penColor As Color)
        LineRowPage(g, penWidth, penDashStyle, penColor, 0, _Printer.MarginBounds.Width, True)
    End Sub

    Public Sub LineRowPage(ByVal g As Graphics, ByVal penWidth As Single, ByVal penDashStyle As DashStyle, ByVal penColor As Color, ByVal x As Single, ByVal length As Single, ByVal CrLf As Boolean)
        If IsPage() Then
            Dim saveState = g.Save()
            g.SetClip(_Printer.MarginBounds)
            Dim t As Single = _ClientBounds.Top + (CSng(Row - _StartRow) * _HeightRow) + (0.5F * _HeightRow)
            Using pen = New Pen(penColor, penWidth)
                pen.DashStyle = penDashStyle
                g.DrawLine(pen, _Printer.Margins.Left + x, t, _Printer.Margins.Left + x + length, t)
            End Using
            _Current.X = x + length
            g.Restore(saveState)
        End If
        If CrLf Then _Row += 1
    End Sub

    Public Sub OutTextRowf(ByVal g As Graphics, ByVal Text As String, ByVal CrLf As Boolean)
        If IsPage() Then
            ' Drawn through FString, whose TextWidth after drawing gives the width used for
            ' Current.X.
            _fString.Draw(Text, g, _Font, Brushes.Black, _ClientBounds.Left, _ClientBounds.Top + (CSng(_Row - _StartRow) * _HeightRow))
            _Current.X = _ClientBounds.Left + _fString.TextWidth
        End If
        If CrLf Then _Row += 1
    End Sub

    Public Sub OutTextRowf(ByVal g As Graphics, ByVal Text As String)
        OutTextRowf(g, Text, True)
    End Sub

    Public Sub OutTextRowf(ByVal g As Graphics, ByVal Text As String, ByVal FontColor As Color)
        OutTextRowf(g, Text, True, FontColor)
    End Sub

    Public Sub OutTextRowf(ByVal g As Graphics, ByVal Text As String, ByVal CrLf As Boolean, ByVal FontColor As Color)
        If IsPage() Then
            ' A brush is created for the colour on each call and disposed right after drawing.
            Using brush As New SolidBrush(FontColor)
                _fString.Draw(Text, g, _Font, brush, _ClientBounds.Left, _ClientBounds.Top + (CSng(_Row - _StartRow) * _HeightRow))
            End Using
            _Current.X = _ClientBounds.Left + _fString.TextWidth
        End If
        If CrLf Then _Row += 1
    End Sub

    Public Sub OutTextRowf(ByVal g As Graphics, ByVal x As Single, ByVal Row As Integer, ByVal Text As String)
        OutTextRowf(g, x, Row, Text, True)
    End Sub

    Public Sub OutTextRowf(ByVal g As Graphics, ByVal x As Single, ByVal Row As Integer, ByVal Text As String, ByVal CrLf As Boolean)
        If IsPage() Then
            _fString.Draw(Text, g, _Font, Brushes.Black, x, _ClientBounds.Top + (CSng(Row - _StartRow) * _HeightRow))
            _Current.X = x + _fString.TextWidth
        End If
        If CrLf Then _Row += 1
    End Sub

    Public Sub OutTextRowf(ByVal g As Graphics, ByVal x As Single, ByVal Row As Integer, ByVal Text As String, ByVal CrLf As Boolean, ByVal FontColor As Color)
        If IsPage() Then
            Using brush As New SolidBrush(FontColor)
                _fString.Draw(Text, g, _Font, brush, x, _ClientBounds.Top + (CSng(Row - _StartRow) * _HeightRow))
            End Using
            _Current.X = x + _fString.TextWidth
        End If
        If CrLf Then _Row += 1
    End Sub

    Public Sub OutTextMultiRowf(ByVal g As Graphics, ByVal text As String)
        OutTextMultiRowf(g, text, "{0}")
    End Sub
    Public Sub OutTextMultiRowf(ByVal g As Graphics, ByVal x As Double, ByVal text As String)
        ' Temporarily narrows the body, shifted right by x and shortened by x plus 5, so wrapping
        ' and indentation both use the narrower width; the old bounds are put back afterwards.
        Dim r = ClientBound
        Dim ix = CType(x, Single)
        ClientBound = New RectangleF(ClientBound.X + ix, ClientBound.Y,
                                     ClientBound.Width - ix - 5, ClientBound.Height)
        OutTextMultiRowf(g, text, "{0}")
        ClientBound = r
    End Sub

    Public Sub OutTextMultiRowf(ByVal g As Graphics, ByVal text As String, ByVal format As String)
        OutTextMultiRowf(g, text, format, True)
    End Sub
    Public Sub OutTextMultiRowf(ByVal g As Graphics, ByVal x As Double, ByVal text As String, ByVal format As String)
        Dim r = ClientBound
        Dim ix = CType(x, Single)
        ClientBound = New RectangleF(ClientBound.X + ix,
                                     ClientBound.Y,
                                     ClientBound.Width - ix - 5,
                                     ClientBound.Height)
        OutTextMultiRowf(g, text, format, True)
        ClientBound = r
    End Sub
    ''' <summary>
    ''' Word-wraps text into as many rows as needed, estimating a character limit per row from
    ''' measured widths instead of measuring each candidate line.
    ''' </summary>
    Public Sub OutTextMultiRowf(ByVal g As Graphics, ByVal text As String, ByVal format As String, ByVal CrLf As Boolean)
        'Abfrangen bzw. neutralisieren der Zeichen \r\n für den CRLF, da die Aufrufer des Öfteren ein Zeichen
        'für die Formatierung im Text verwenden
        If text Is Nothing OrElse text.Length = 0 Then
            ' Null or empty text adds at most one blank row, under the page-top rule of
            ' OutTextRow.
            OutTextRow(False)
            Return
        End If

        Dim maxStringLength As Integer

        ' A format containing BOLD is measured with a bold variant of the font, since bold glyphs
        ' are wider.
        If format.Contains("BOLD") Then
            Using fontBold As New Font(Font, FontStyle.Bold)
                ' Characters per row from a 10-letter sample: body width 180 and sample width 20
                ' give 90.
                maxStringLength = CInt(Fix(Me.ClientBound.Width / (g.MeasureString("abcdefghij", fontBold).Width) * 10))

                ' Markup is stripped and CRLF removed so that only visible characters count.
                Dim txt = Me.GetPurText(text)
                txt = txt.Replace(vbCrLf, String.Empty)

                If txt.Length > 10 Then
                    ' Texts longer than 10 characters use their own average character width
                    ' instead: width 180 and 300 mm measured for 150 characters give 90.
                    maxStringLength = CInt(Fix(Me.ClientBound.Width / (g.MeasureString(txt, fontBold).Width) * txt.Length))
                End If
                '4 Zeichen abziehen wegen der ...
                maxStringLength -= 4
            End Using
        Else
            ' Same estimate as the bold branch, with the regular font and without the reduction by
            ' 4.
            maxStringLength = CInt(Fix(Me.ClientBound.Width / (g.MeasureString("abcdefghij", Font).Width) * 10))

            Dim txt = Me.GetPurText(text)
            txt = txt.Replace(vbCrLf, String.Empty)

            If txt.Length > 10 Then
                maxStringLength = CInt(Fix(Me.ClientBound.Width / (g.MeasureString(txt, Font).Width) * txt.Length))
            End If
        End If
        ' Paragraphs are split on CR, and the LF of each CRLF is removed per line.
        Dim lines() As String = text.Split(ControlChars.Cr)
        For i As Integer = 0 To lines.Length - 1
            Dim line = lines(i)
            line = line.Replace(ControlChars.Lf, "")
            Dim words() As String
            'nicht nach Kommata splitten, da sonst False-positives
            'gefunden werden?!?
            If Threading.Thread.CurrentThread.CurrentCulture.Name <> "zh-CN" Then

                ' Words are split on spaces only, so punctuation stays attached to its word.
                words = line.Split(" "c)
            Else
                'für Chinesisch, einfach nur die chars im Array lassen
                words = (From n In line Select s = n.ToString).ToArray
            End If

            ' Greedy fill: a word is appended while the visible length of the line plus the word
            ' stays below the limit; an empty line always takes the next word, so a word longer
            ' than the limit gets a row of its own.
            Dim currentLine As String = If(words.Length > 0, words(0), String.Empty)
            For y As Integer = 1 To words.Length - 1
                If currentLine = String.Empty OrElse GetPurText(currentLine + words(y)).Length < maxStringLength Then
                    'String in currentLine übernehmen
                    If currentLine <> String.Empty AndAlso Threading.Thread.CurrentThread.CurrentCulture.Name <> "zh-CN" Then currentLine += " "
                    currentLine += words(y)
                Else
                    'die currentLine fertig ausgeben
                    OutTextRowf(g, String.Format(format, currentLine))
                    currentLine = String.Empty
                    ' Retries the same word on the now empty line.
                    y -= 1
                End If

            Next

            ' The last piece of each paragraph honours CrLf, while earlier pieces always advance
            ' the row; every piece goes through String.Format, so the format applies to each row.
            OutTextRowf(g, String.Format(format, currentLine), CrLf)
        Next

    End Sub
    Public Sub OutTextMultiRowf(ByVal g As Graphics, ByVal x As Double, ByVal text As String, ByVal format As String, ByVal CrLf As Boolean)
        Dim r = ClientBound
        Dim ix = CType(x, Single)
        ClientBound = New RectangleF(ClientBound.X + ix,
                                     ClientBound.Y,
                                     ClientBound.Width - ix - 5,
                                     ClientBound.Height)
        OutTextMultiRowf(g, text, format, CrLf)
        ClientBound = r
    End Sub

    Public Sub OutTextWatermark(ByVal g As Graphics)
        ' Draws the configured watermark only when it is visible and has text; the other overload
        ' draws any text unconditionally.
        If _WaterMarkVisible AndAlso _WaterMarkText.Length > 0 Then
            OutTextWatermark(g, WaterMarkText)
        End If
    End Sub

    Public Sub OutTextWatermark(ByVal g As Graphics, ByVal text As String)
        Dim saveState = g.Save()

        'Formatierung des Wasserzeichentextes
        Dim fontSizeWaterMark As Single = WaterMarkFontSize
        Dim WMFont As New Font("Arial", fontSizeWaterMark)
        Dim gPath As New GraphicsPath()
        ' The text becomes a path at the font size, so it can be outlined and optionally filled.
        gPath.AddString(text, WMFont.FontFamily, CInt(WMFont.Style), fontSizeWaterMark, New PointF(0, 0), New StringFormat())
        ' Path bounds do not start at 0,0 because of glyph spacing, hence Left and Top are
        ' subtracted when centring below.
        Dim rTextBounds = gPath.GetBounds()
        ' Offsets that centre the text bounds in the body; CInt rounds them to whole units.
        Dim nX = CInt(ClientBound.Left + ((ClientBound.Width - rTextBounds.Width) / 2) - rTextBounds.Left)
        Dim nY = CInt(ClientBound.Top + ((ClientBound.Height - rTextBounds.Height) / 2) - rTextBounds.Top)
        Dim matT As New Matrix()
        matT.Translate(nX, nY)

        Dim matR As New Matrix()
        ' Translate, rotate and translate back turn the text about its own centre.
        matR.Translate(CSng(0.5 * rTextBounds.Width), CSng(0.5 * rTextBounds.Height))
        Dim matR2 As New Matrix()
        ' The angle follows the page diagonal of body plus both offsets: 247 high and 200 wide
        ' give about 51 degrees, negative so the text rises from lower left to upper right in
        ' y-down page coordinates.
        matR2.Rotate(-CSng(Math.Atan((ClientBound.Height + 2 * _Offset_TopBottom) / (ClientBound.Width + 2 * _Offset_LeftRight)) * 180 / Math.PI))
        Dim matR3 As New Matrix()
        matR3.Translate(CSng(-0.5 * rTextBounds.Width), CSng(-0.5 * rTextBounds.Height))

        ' Multiply prepends by default, so points pass matR3 first, then the rotation, then matR,
        ' and finally the centring shift of matT.
        matT.Multiply(matR)
        matT.Multiply(matR2)
        matT.Multiply(matR3)

        Dim pen = New Pen(WaterMarkColor, WaterMarkPenWidth)

        ' Replaces the transform outright; the state saved at the start brings back the caller's
        ' transform.
        g.Transform = matT
        ' Filling comes first so the outline is drawn on top.
        If WaterMarkFillColor.HasValue Then
            Using fillBrush As New SolidBrush(WaterMarkFillColor.Value)
                g.FillPath(fillBrush, gPath)
            End Using
        End If
        g.DrawPath(pen, gPath)

        g.Restore(saveState)
        pen.Dispose()
        matR3.Dispose()
        matR2.Dispose()
        matR.Dispose()
        matT.Dispose()
        gPath.Dispose()
        WMFont.Dispose()
    End Sub

    Public Sub NewPage()
        ' Jumps to the first row of the next page: with 40 rows, rows 35 and 40 both give 41.
        Dim Seite As Integer = Int(_Row / _RowsPage)
        If _Row / _RowsPage - Seite > 0 Then Seite += 1
        _Row = Seite * _RowsPage + 1
        ' The Current property recalculates Y from the row anyway.
        _Current.Y = _ClientBounds.Top
    End Sub

    Public Sub Draw(ByVal g As Graphics)
        Draw(g, "", "")
    End Sub

    Public Sub Draw(ByVal g As Graphics, ByVal side As String)
        Draw(g, side, "")
    End Sub

    Public Sub Draw(ByVal g As Graphics, ByVal Side As String, ByVal Position As String)
        If _Visible Then
            Dim apen = New Pen(Color.Black, CSng(0.2))
            Dim afont = New Font("Arial", 8)
            ' Page units are set before the Save, so millimetres stay in effect for the caller
            ' after Draw.
            g.PageUnit = GraphicsUnit.Millimeter
            g.PageScale = 1
            Dim state As GraphicsState
            state = g.Save()
            Dim landscape As Boolean = _Printer.PrintDocument.DefaultPageSettings.Landscape
            'Landscape/Querformat wurde eingestellt
            'innerer Bereich des Ausdrucks ohne halme Ränder
            Dim r As Rectangle = _Printer.MarginBounds
            Dim bb As PointF
            Dim ee As PointF
            'Logo im Header einpassen - aus Bitmap erstellen
            Dim bmWidth As Single = CSng(_LogoBitmap.Width / _LogoBitmap.HorizontalResolution * 25.4)
            ' Logo size in millimetres: pixels divided by dpi times 25.4.
            Dim bmHeight As Single = CSng(_LogoBitmap.Height / _LogoBitmap.VerticalResolution * 25.4)
            ' Uniform scale that fits the logo into its header cell with 1 mm slack and keeps the
            ' aspect ratio: 600×200 px at 300 dpi is 50.8×16.9 mm, f = min(44/50.8, 19/16.9) ≈
            ' 0.87, giving about 44×14.7 mm.
            Dim f As Single = System.Math.Min((_Logo_Width - 1) / bmWidth, (_Header_Height - 1) / bmHeight)
            bmWidth *= f
            bmHeight *= f
            ' Centred in the logo cell at the left of the header.
            Dim recImage As New Rectangle(CInt(r.Left + (_Logo_Width - bmWidth) / 2), CInt(r.Top + ((_Header_Height - bmHeight) / 2)), CInt(bmWidth), CInt(bmHeight))
            Dim ia As New ImageAttributes()
            ' Carries the grayscale matrix when ColorBlackWhite is on, and is used for both logos.
            ia.SetColorMatrix(_ColorMatrix)
            g.DrawImage(_LogoBitmap, recImage, 0, 0, _LogoBitmap.Width, _LogoBitmap.Height, GraphicsUnit.Pixel, ia)
            'Ende Einpassung des Logos

            Dim footerLogo = My.Resources.Imagine_Model_Make_Meldator
            ' The footer logo is fitted the same way, with 2 mm slack in its own cell at the left
            ' of the footer.
            bmWidth = CSng(footerLogo.Width / footerLogo.HorizontalResolution * 25.4)
            bmHeight = CSng(footerLogo.Height / footerLogo.VerticalResolution * 25.4)
            f = System.Math.Min((_Footer_LogoWidth - 2) / bmWidth, (_Footer_Height - 2) / bmHeight)
            bmWidth *= f
            bmHeight *= f
            Dim rImage2 As New Rectangle(CInt(r.Left + (_Footer_LogoWidth - bmWidth) / 2), CInt(r.Top + r.Height - _Footer_Height + (_Footer_Height - bmHeight) / 2), CInt(bmWidth), CInt(bmHeight))
            g.DrawImage(footerLogo, rImage2, 0, 0, footerLogo.Width, footerLogo.Height, GraphicsUnit.Pixel, ia)
            ' Disposed after use; the next Draw fetches it from the resources again.
            footerLogo.Dispose()

            'äußeres Rechteck
            g.DrawRectangle(apen, _Printer.MarginBounds)
            ' The file name is printed just below the frame.
            g.DrawString(_FileName, afont, Brushes.Black, r.Left, CInt(r.Top + r.Height))
            ' The project cell width is what the margin width leaves after the logo and position
            ' cells.
            _BV_Width = r.Width - _Logo_Width - _Pos_Width
            'HEader --------------------------------------------
            'unterste horizontale
            bb = New PointF(r.Left, r.Top + _Header_Height)
            ' Header grid: bottom line of the header, vertical after the logo, vertical after the
            ' project cell, a half-height line across the position area, and a vertical that
            ' splits its upper half.
            ee = New PointF(bb.X + r.Width, bb.Y)
            g.DrawLine(apen, bb, ee)
            'erste vertikale
            bb.X += _Logo_Width
            bb.Y = r.Top
            ee.X = bb.X
            g.DrawLine(apen, bb, ee)
            'erste vertikale
            bb.X += _BV_Width
            ee.X = bb.X
            g.DrawLine(apen, bb, ee)
            'erste oberste horizontale 
            bb.Y += _Header_Height / 2
            ee.X += _Pos_Width
            ee.Y = bb.Y
            g.DrawLine(apen, bb, ee)
            'zweite vertikale
            bb.X += _Pos_Width / 2
            bb.Y = r.Top
            ee.X = bb.X
            g.DrawLine(apen, bb, ee)
            'header deckt ab


            'Footer-------------------------------------------------
            'erste vertikale
            bb.X = r.Left + _Footer_LogoWidth
            ' Footer grid: vertical after the footer logo, top line of the footer, and the
            ' vertical before the title/date cell.
            bb.Y = r.Top + r.Height - _Footer_Height
            ee.X = bb.X
            ee.Y = r.Top + r.Height
            g.DrawLine(apen, bb, ee)
            'oberste horizontale
            bb.X = r.Left
            bb.Y = r.Top + r.Height - _Footer_Height
            ee.X = bb.X + r.Width
            ee.Y = bb.Y
            g.DrawLine(apen, bb, ee)
            'zweite vertikale
            Dim titleText = ProgramTitle() 'Date_Heading langage resource
            Dim date_String = String.Format("{0}", [Date].ToShortDateString())

            ' The title/date cell is as wide as its longer text plus 2 mm, rounded to whole
            ' millimetres, and at least 25 mm.
            _Date_Width = CSng(System.Math.Max(25, 2 + System.Math.Round(System.Math.Max(g.MeasureString(
                        titleText, afont).Width,
                        g.MeasureString(date_String, afont).Width), 0)))
            bb.X += (r.Width - _Date_Width)
            ee.X = bb.X
            ee.Y = bb.Y + _Footer_Height
            g.DrawLine(apen, bb, ee)
            'Footer deckt ab
            Dim TitleHeight = g.MeasureString("ABC", afont)

            'Kopfzeile mit Inhalt
            Dim rCell As New RectangleF()
            'BV
            rCell.X = r.Left + _Logo_Width + 1

            ' Project cell with 1 mm padding; the clip cuts text that does not fit.
            rCell.Y = r.Top + 1
            rCell.Width = _BV_Width - 2
            rCell.Height = _Header_Height - 2
            g.SetClip(rCell)
            'Info-Daten unter BV
            'BV-Nr.
            g.DrawString(Project_Heading, afont, Brushes.Black, rCell.X, rCell.Y)
            If (_Project IsNot Nothing) Then
                g.DrawString(_Project(0), afont, Brushes.Black, rCell.X, rCell.Y + TitleHeight.Height)
            g.DrawString(_Project(1), afont, Brushes.Black, rCell.X, rCell.Y + 2 * TitleHeight.Height)
            g.DrawString(_Project(2), afont, Brushes.Black, rCell.X, rCell.Y + 3 * TitleHeight.Height)
            End If
            g.DrawString(_addInfo, afont, Brushes.Black, rCell.X, rCell.Y + 4 * TitleHeight.Height)


            rCell.X += _BV_Width
            ' Left half of the upper position area: project number.
            rCell.Width = _Pos_Width / 2 - 2
            rCell.Height = _Header_Height / 2 - 2
            g.SetClip(rCell)
            g.DrawString(ProNr_Heading, afont, Brushes.Black, rCell.X, rCell.Y)
            If (_Project IsNot Nothing) Then
            g.DrawString(_Project.PrNr, afont, Brushes.Black, rCell.X, rCell.Y + TitleHeight.Height)
            End If

            ' Right half of the upper position area: the page text passed as Side.
            rCell.X += _Pos_Width / 2
            g.SetClip(rCell)
            g.DrawString(Side_Heading, afont, Brushes.Black, rCell.X, rCell.Y)
            g.DrawString(Side, afont, Brushes.Black, rCell.X, rCell.Y + TitleHeight.Height)
            rCell.X -= _Pos_Width / 2
            ' The lower half spans the full position width and holds the Position text.
            rCell.Y += _Header_Height / 2
            rCell.Width = _Pos_Width - 2
            g.SetClip(rCell)
            g.DrawString(Pos_Heading, afont, Brushes.Black, rCell.X, rCell.Y)
            g.DrawString(Position, afont, Brushes.Black, rCell.X, rCell.Y + TitleHeight.Height)

            'Footer mit Inhalt
            'erste  Zeile Adressblock  (2 Zeilen)
            rCell.X = r.Left + _Footer_LogoWidth + 1
            ' Address cell between the footer logo and the title/date cell, with two lines from
            ' the project address.
            rCell.Y = (r.Top + r.Height) - _Footer_Height + 1
            rCell.Width = r.Width - _Date_Width - 2 - _Footer_LogoWidth
            rCell.Height = _Footer_Height - 2
            g.SetClip(rCell)
            If (_Project IsNot Nothing) Then
                g.DrawString(_Project.Adr(0), afont, Brushes.Black, rCell.X, rCell.Y)
                g.DrawString(_Project.Adr(1), afont, Brushes.Black, rCell.X, rCell.Y + TitleHeight.Height)
            End If
            'Produkthaus (Firma)
            rCell.X += (r.Width - _Date_Width - _Footer_LogoWidth)
            ' Title/date cell at the right end of the footer.
            rCell.Width = _Date_Width - 2
            g.SetClip(rCell)
            g.DrawString(titleText, afont, Brushes.Black, rCell.X, rCell.Y)
            ' With extra version info the date moves up to 0.8 lines, and the info goes below it
            ' in a 6 point font.
            If (Not String.IsNullOrEmpty(AdditionalVersionInformation)) Then
                'weitere Programmversionen
                g.DrawString(date_String, afont, Brushes.Black, rCell.X, rCell.Y + 0.8 * TitleHeight.Height)
                Using afontAdditionalInformation As New Font("Arial", 6)
                    g.DrawString(AdditionalVersionInformation, afontAdditionalInformation, Brushes.Black, rCell.X, rCell.Y + 1.55 * TitleHeight.Height)
                End Using
            Else
                'Datum
                g.DrawString(date_String, afont, Brushes.Black, rCell.X, rCell.Y + TitleHeight.Height)
            End If
            g.Restore(state)
            state = g.Save()
            g.TranslateTransform(r.Left - g.MeasureString("ABC", afont).Height, r.Top + r.Height)
            g.RotateTransform(-90)
            g.DrawString(_TextDALNONO_LANLADEX & _Copyright, afont, Brushes.Black, 0, 0)
            g.Restore(state)
            ia.Dispose()
            afont.Dispose()
            apen.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Joins title and description of the entry assembly with a space; falls back to the date
    ''' heading when either is empty or reading them fails, for example when an attribute is
    ''' missing.
    ''' </summary>
    Private Function ProgramTitle() As String
        Try
            Dim title As String = CType(System.Reflection.Assembly.GetEntryAssembly().GetCustomAttributes(GetType(System.Reflection.AssemblyTitleAttribute), False)(0), System.Reflection.AssemblyTitleAttribute).Title
            Dim Desc As String = CType(System.Reflection.Assembly.GetEntryAssembly().GetCustomAttributes(GetType(System.Reflection.AssemblyDescriptionAttribute), False)(0), System.Reflection.AssemblyDescriptionAttribute).Description
            If title.Length > 0 And Desc.Length > 0 Then
                Return String.Format("{0} {1}", title, Desc)
            Else
                Return Date_Heading
            End If
        Catch ex As Exception

        End Try
        Return Date_Heading
    End Function

    Public Sub SetRowAtCurrentY(ByVal Y As Double)
        ' Keeps the current page and moves to the row containing Y: Top 30, row height 5 and Y 47
        ' give 17/5 → 3, so row 4 of the page. Y above the body clamps to the first row.
        _Row = ((_Row - 1) \ _RowsPage) * _RowsPage + Int(Math.Max(0, Y - _ClientBounds.Top) / _HeightRow) + 1
    End Sub

    Friend Sub SetCurrentX(ByVal x As Double)
        _Current.X = CType(x, Single)
    End Sub

    Public Sub DrawImage(ByVal g As Graphics, ByVal image As Image, ByVal rect As RectangleF, Optional ByVal refreshRow As Boolean = True)

        ' Draws only when the current row is on the page being printed; rect is in page
        ' coordinates, not relative to the body.
        If Page = Me(Row) Then
            Using ia As New ImageAttributes()
                ia.SetColorMatrix(_ColorMatrix)
                g.DrawImage(image, New Rectangle(CInt(rect.X), CInt(rect.Y), CInt(rect.Width), CInt(rect.Height)), 0, 0, image.Width, image.Height, GraphicsUnit.Pixel, ia)
            End Using
        End If
        ' Moves the cursor to the row that holds the image's lower edge, so following text
        ' continues below it in every pass.
        If refreshRow Then SetRowAtCurrentY(rect.Y + rect.Height)
    End Sub


#End Region

#Region "Private Function"

    Private Function GetPurText(ByVal text As String) As String
        'alle Markups entfernen
        Dim mColl = Regex.Matches(text, "</ *\w* */( *[^/]* *)/>")
        For Each m As Match In mColl
            Dim tag = m.Value
            Dim repl = m.Groups.Item(1).Value
            If tag.Contains("TAB") Then repl = ""
            text = text.Replace(tag, repl)
        Next
        Return text
    End Function

    Public Function MeasureString(ByVal g As Graphics, ByVal text As String) As SizeF
        Return Me.MeasureString(g, text, _Font)
    End Function
    Public Function MeasureString(ByVal g As Graphics, ByVal text As String, ByVal font As Font) As SizeF
        ' Widths are of the visible text only, with trailing spaces counted.
        Return g.MeasureString(GetPurText(text), font, _ptf, _strfmt)
    End Function

    Public Function MeasureString(ByVal g As Graphics, ByVal text As String, ByVal measureWithTAB As Boolean) As SizeF
        Return Me.MeasureString(g, text, measureWithTAB, _Font)
    End Function
    Public Function MeasureString(ByVal g As Graphics, ByVal text As String, ByVal measureWithTAB As Boolean, ByVal font As Font) As SizeF
        ' Starts from the plain measurement; its height is kept either way.
        Dim ext = Me.MeasureString(g, text, font)
        Dim w As Double = 0
        If measureWithTAB Then
            'Reihenfolge RTF !
            Dim mColl = Regex.Matches(text, "</TAB/([0-9.]*)/>")
            Const c As Char = ChrW(&HFF)
            For Each m As Match In mColl
                ' Each tag becomes a single placeholder character so the text can be split at the
                ' tab stops.
                text = text.Replace(m.Value, CStr(c))
            Next
            Dim words() As String = text.Split(c)
            Dim i As Integer = 0
            For Each m As Match In mColl
                ' Segment i is the text after the i-th tab, and its end is the tab position plus
                ' its width: Name</TAB/40/>Value gives 40 plus the width of Value.
                Dim v As Double = Convert.ToDouble(m.Groups.Item(1).Value, _neutralCultur)
                i += 1
                w = Math.Max(w, v + g.MeasureString(words(i), font, _ptf, _strfmt).Width)
            Next
            ' The widest tab segment sets the width only when at least one tab was found, and the
            ' text before the first tab is then not counted.
            If i > 0 Then ext.Width = CType(w, Single)
        End If
        Return ext
    End Function


#End Region


End Class
