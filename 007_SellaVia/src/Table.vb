' Draws a grid of rows and columns onto a Graphics at a set position, with shaded fixed rows and
' columns, an optional band of bold captions spanning column ranges above the grid, and cell text
' placed by cell index. Init must run first, because it fills the row height and column width
' lists that Draw and the text and selection methods index directly. Those methods find a cell's
' corner by summing the heights and widths before it, starting below the band once any caption
' exists. When captions exist, Draw shrinks row 0 by the band height and remembers how much it
' took, so repeated draws do not shrink it again.
Option Explicit On
#If CONFIG = "Debug" Then
Option Strict On
#Else
Option Strict Off
#End If


Imports System.Drawing.Font

Public Class Table
    '
    ' Minimal table class for creating inspection plan sheets.
    '
    ' Definitions:
    '
    ' Rows              Number of rows (ALL rows are displayed)
    ' Cols              Number of columns (ALL columns are displayed)
    ' FixedRows         Number of fixed rows (changes the look)
    ' FixedCols         Number of fixed columns (changes the look)
    ' Width             Total width of the table
    ' Height            Total height of the table
    ' ColWidth(Index)   Width of a specific column
    ' RowHeight(Index)  Height of a specific row
    '

    Private _Font As System.Drawing.Font = New System.Drawing.Font("Arial", 10)
    Private _Left As Single                             ' Left
    Private _Top As Single                              ' Top
    Private _Rows As Integer = 2                        ' Number of rows
    Private _Cols As Integer = 2                        ' Number of columns
    Private _FixedRows As Integer = 1                   ' Number of fixed rows
    Private _FixedCols As Integer = 1                   ' Number of fixed columns
    Private _LineWidth As Single = 1.0F                 ' Line width
    ''' <summary>
    ''' Holds one Single per row. It is empty until Init fills it, and again after any change of
    ''' Rows.
    ''' </summary>
    Private _RowHeight As New ArrayList                 ' Array with RowHeight (Single)
    Private _ColWidth As New ArrayList                  ' Array with ColWidth (Single)
    Private _HeadColCombineHeight As Single = 5.0F
    Private _Height As Single                           ' Total height
    Private _Width As Single                            ' Total width
    Private _ColorFixed As System.Drawing.Color = System.Drawing.Color.LightGray
    Private _ColorHeadColCombine As System.Drawing.Color = System.Drawing.Color.White

    Public Enum eAlignText
        LeftToRight
        TopToBottom
        BottomToTop
    End Enum
    Private _AlignText As eAlignText = eAlignText.LeftToRight   ' Alignment type
    Private _StringFormat As New StringFormat()                 ' Alignment

    ''' <summary>
    ''' Holds TableHeaderColCombine entries in the order added. Any entry makes Draw, the text
    ''' methods and SelectRow shift the grid down by the band height.
    ''' </summary>
    Private _HeadColCombineList As New ArrayList
    Private _HeadColCombineTaken As Single = 0                  ' Height Draw has taken from row 0

    Private _OptimizedForFax As Boolean = False
    Private _ColorBlackWhite As Boolean = False

    Public Property ColorBlackWhite As Boolean
        ' Some colors are visible on screen but hard to print
        ' and dest on fax. Parameter available to define custom colors.
        Get
            Return _ColorBlackWhite
        End Get
        Set(value As Boolean)
            _ColorBlackWhite = value
        End Set
    End Property
    Public Property OptimizedForFax As Boolean
        ' Some colors are visible on screen but hard to print
        ' and dest on fax. Parameter available to define custom colors.
        Get
            Return _OptimizedForFax
        End Get
        Set(value As Boolean)
            _OptimizedForFax = value
        End Set
    End Property
    Public Property Left As Single
        Get
            Return _Left
        End Get
        Set
            _Left = Value
        End Set
    End Property
    Public Property Top As Single
        Get
            Return _Top
        End Get
        Set
            _Top = Value
        End Set
    End Property
    Public Property Rows As Integer
        Get
            Return _Rows
        End Get
        Set
            ' Empties the heights, so RowHeight reads 0 and ignores writes until Init refills the
            ' list. Draw cannot index the rows in the meantime, and the band adjustment is
            ' forgotten too.
            _RowHeight.Clear()
            _HeadColCombineTaken = 0
            ' Kept at 1 or more, which also keeps Init's division by the row count away from zero.
            _Rows = Int(Math.Max(Value, 1))
            _RowHeight.Capacity = _Rows
        End Set
    End Property
    Public Property Cols As Integer
        Get
            Return _Cols
        End Get
        Set
            ' Cols is kept at 1 or more. The widths list is not cleared here; it is cut or padded
            ' with zero widths to the new count. Init clears it before it sets Cols.
            _Cols = Int(Math.Max(Value, 1))
            If _ColWidth.Count > _Cols Then _ColWidth.RemoveRange(_Cols, _ColWidth.Count - _Cols)
            ' An empty list stays empty, which lets Init add the widths itself after setting Cols.
            Do While _ColWidth.Count > 0 AndAlso _ColWidth.Count < _Cols
                _ColWidth.Add(0.0F)
            Loop
            _ColWidth.Capacity = _Cols
        End Set
    End Property
    Public Property FixedRows As Integer
        Get
            Return _FixedRows
        End Get
        Set
            ' Draw needs FixedRows no larger than Rows, since it sums that many stored heights.
            _FixedRows = Int(Math.Max(Value, 0))
        End Set
    End Property
    Public Property FixedCols As Integer
        Get
            Return _FixedCols
        End Get
        Set
            ' Draw needs FixedCols no larger than Cols, since it sums that many stored widths.
            _FixedCols = Int(Math.Max(Value, 0))
        End Set
    End Property
    Public Property Height As Single
        Get
            Return _Height
        End Get
        Set
            ' Stores only; the row heights keep their values.
            _Height = Value
        End Set
    End Property
    Public Property Width As Single
        Get
            Return _Width
        End Get
        Set
            _Width = Value
        End Set
    End Property
    Public Property ColorFixed As System.Drawing.Color
        Get
            Return _ColorFixed
        End Get
        Set
            _ColorFixed = Value
        End Set
    End Property
    Public Property Font As System.Drawing.Font
        Get
            Return _Font
        End Get
        Set
            _Font = Value
        End Set
    End Property
    ''' <summary>
    ''' Default property, so table(i) reads or writes the height of row i. Indexes at or past the
    ''' stored item count read as 0, and writes there are ignored. Each write recomputes Height as the
    ''' sum of all rows.
    ''' </summary>
    Default Public Property RowHeight(Index As Integer) As Single
        Get
            If Index < _RowHeight.Count Then
                Return CSng(_RowHeight.Item(Index))
            Else
                Return 0
            End If
        End Get
        Set
            If Index < _RowHeight.Count Then
                _RowHeight.Item(Index) = Value
                ' A fresh row 0 has had nothing taken from it yet, so the next Draw with captions
                ' reduces the new value by the full band height.
                If Index = 0 Then _HeadColCombineTaken = 0
                _Height = 0
                For Idx As Integer = 0 To _RowHeight.Count - 1
                    _Height += CSng(_RowHeight.Item(Idx))
                Next
            End If
        End Set
    End Property
    ''' <summary>
    ''' Indexes at or past the stored item count read as 0, and writes there are ignored. Each write
    ''' recomputes Width as the sum of all columns.
    ''' </summary>
    Public Property ColWidth(Index As Integer) As Single
        Get
            If Index < _ColWidth.Count Then
                Return CSng(_ColWidth.Item(Index))
            Else
                Return 0
            End If
        End Get
        Set
            If Index < _ColWidth.Count Then
                _ColWidth.Item(Index) = Value
                _Width = 0
                For Idx As Integer = 0 To _ColWidth.Count - 1
                    _Width += CSng(_ColWidth.Item(Idx))
                Next
            End If
        End Set
    End Property
    Public Property AlignText As eAlignText
        Get
            Return _AlignText
        End Get
        Set
            _AlignText = Value
        End Set
    End Property
    Public Property StrFormat As System.Drawing.StringFormat
        Get
            Return _StringFormat
        End Get
        Set
            ' Init sets both alignments to Center on whatever object this holds, including one
            ' passed in here.
            _StringFormat = Value
        End Set
    End Property
    Public Property LineWidth As Single
        Get
            Return _LineWidth
        End Get
        Set
            _LineWidth = Value
        End Set
    End Property
    Public Property HeadColCombineHeight As Single
        Get
            Return _HeadColCombineHeight
        End Get
        Set
            _HeadColCombineHeight = Value
        End Set
    End Property
    Public Property ColorHeadColCombine As System.Drawing.Color
        Get
            Return _ColorHeadColCombine
        End Get
        Set
            _ColorHeadColCombine = Value
        End Set
    End Property
    Public Sub Init(Left As Single, Top As Single, Width As Single, Height As Single, Cols As Integer, Rows As Integer)
        ' Initializes (redimensions) the internal arrays.
        ' Resets the existing heights and widths.
        _RowHeight.Clear()
        _ColWidth.Clear()
        _HeadColCombineList.Clear()

        _Left = Left
        _Top = Top
        _Width = Width
        _Height = Height

        ' Rows is set first because its setter clears the heights and resets the band adjustment.
        ' Cols leaves the just-cleared width list empty.
        Me.Rows = Rows
        Me.Cols = Cols
        ' Splits the size evenly: a Height of 100 over 4 rows gives 25 each, and a Width of 180
        ' over 3 columns gives 60 each.
        _RowHeight.Add(_Height / _Rows)
        _ColWidth.Add(_Width / _Cols)
        For i As Integer = 1 To _Rows - 1
            _RowHeight.Add(_RowHeight.Item(0))
        Next
        For i As Integer = 1 To _Cols - 1
            _ColWidth.Add(_ColWidth.Item(0))
        Next

        _StringFormat.Alignment = System.Drawing.StringAlignment.Center
        _StringFormat.LineAlignment = System.Drawing.StringAlignment.Center
    End Sub
    Private Function ConvertColorToBlackWhite(CurrentColor As System.Drawing.Color) As System.Drawing.Color
        ' Computes a weighted gray level whose weights sum to 1, so a gray keeps its value. Pure
        ' red gives 76.5, which CInt rounds to even, giving 76.
        Dim intColor As Integer = CInt(CurrentColor.R * 0.3 + CurrentColor.G * 0.59 + CurrentColor.B * 0.11)
        ' The result is opaque whatever the input alpha.
        Return System.Drawing.Color.FromArgb(255, intColor, intColor, intColor)
    End Function
    Public Sub Draw(g As System.Drawing.Graphics)
        ' Draw the table lines in the passed graphics context.
        Dim p As New System.Drawing.Pen(System.Drawing.Color.Black, _LineWidth)
        Dim Left As Single = _Left
        Dim Top As Single = _Top
        Dim fixedColor As System.Drawing.Color = _ColorFixed
        Dim headColCombineColor As System.Drawing.Color = _ColorHeadColCombine

        ' Fax mode takes precedence over black-and-white, turning both fill colors white.
        If _OptimizedForFax Then
            fixedColor = System.Drawing.Color.White
            headColCombineColor = System.Drawing.Color.White
        ElseIf _ColorBlackWhite Then
            fixedColor = ConvertColorToBlackWhite(_ColorFixed)
            headColCombineColor = ConvertColorToBlackWhite(_ColorHeadColCombine)
        End If

        If _HeadColCombineList.Count > 0 Then
            ' Row 0 gives up the band height so that band plus grid keep the table's total height.
            ' The stored height of row 0 itself is reduced, once; a later Draw first gives back
            ' what an earlier one took.
            _RowHeight.Item(0) = CSng(_RowHeight.Item(0)) + _HeadColCombineTaken - _HeadColCombineHeight
            _HeadColCombineTaken = _HeadColCombineHeight
            Dim headBrush As New System.Drawing.SolidBrush(headColCombineColor)
            Dim headFont As New Font(_Font.Name, _Font.Size, FontStyle.Bold)
            For iHeader As Integer = 0 To _HeadColCombineList.Count - 1
                Dim headerCombine As TableHeaderColCombine = CType(_HeadColCombineList.Item(iHeader), TableHeaderColCombine)

                Left = _Left
                ' A caption's left edge is the sum of the widths before StartCol, and it spans
                ' StartCol to EndCol inclusive. Widths 60,60,60 with columns 1 to 2 give Left+60
                ' and a width of 120. Both indexes must lie within the columns.
                For i As Integer = 0 To headerCombine.StartCol - 1
                    Left += CSng(_ColWidth.Item(i))
                Next

                Dim Width As Single = 0
                For i As Integer = headerCombine.StartCol To headerCombine.EndCol
                    Width += CSng(_ColWidth.Item(i))
                Next
                g.FillRectangle(headBrush, Left, Top, Width, _HeadColCombineHeight)
                g.DrawRectangle(p, Left, Top, Width, _HeadColCombineHeight)
                g.DrawString(headerCombine.Text, headFont, System.Drawing.Brushes.Black, New RectangleF(Left, Top, Width, _HeadColCombineHeight + _LineWidth), _StringFormat)
            Next
            headBrush.Dispose()
            headFont.Dispose()

            ' The grid starts below the band, and all captions share this one band.
            Top += _HeadColCombineHeight
        End If

        ' Measures the fixed block: the top of the grid, the summed height of the fixed rows, and
        ' the summed width of the fixed columns.
        Dim TopFixed As Single = Top
        Dim HeightFixed As Single = 0
        Dim WidthFixed As Single = 0
        Dim fixedBrush As New System.Drawing.SolidBrush(fixedColor)

        For row As Integer = 0 To _FixedRows - 1
            HeightFixed += CSng(_RowHeight.Item(row))
        Next
        For col As Integer = 0 To _FixedCols - 1
            WidthFixed += CSng(_ColWidth.Item(col))
        Next

        ' Walks the cells row by row, moving Top by the previous row's height and resetting Left
        ' at each row's first column.
        For row As Integer = 0 To _Rows - 1
            If row > 0 Then
                Top += CSng(_RowHeight.Item(row - 1))
            End If
            For col As Integer = 0 To _Cols - 1
                If col = 0 Then
                    Left = _Left
                Else
                    Left += CSng(_ColWidth.Item(col - 1))
                End If
                ' Fixed cells are filled but framed as blocks, so lines between them are not
                ' drawn. In fixed rows only the last fixed row draws: one frame per non-fixed
                ' column over all fixed rows, plus one frame for the corner block. In other rows
                ' the last fixed column draws one frame across all fixed columns. With FixedCols 0
                ' the test col = -1 never holds, and each column gets its own frame.
                If col < _FixedCols Or row < _FixedRows Then
                    g.FillRectangle(fixedBrush, Left, Top, CSng(_ColWidth.Item(col)), CSng(_RowHeight.Item(row)))

                    ' 1) Border fixed column of a fixed row
                    ' 2) Excluded first column
                    If row < _FixedRows Then
                        If row = _FixedRows - 1 Then
                            If col = _FixedCols - 1 Then
                                ' First column of fixed rows)
                                g.DrawRectangle(p, _Left, TopFixed, WidthFixed, HeightFixed)
                            ElseIf col > _FixedCols - 1 Then
                                g.DrawRectangle(p, Left, TopFixed, CSng(_ColWidth.Item(col)), HeightFixed)
                            End If
                        End If
                    Else
                        If col = _FixedCols - 1 Then
                            ' Border fixed column of a fixed rows
                            g.DrawRectangle(p, _Left, Top, WidthFixed, CSng(_RowHeight.Item(row)))
                        ElseIf col > _FixedCols - 1 Then
                            g.DrawRectangle(p, Left, Top, CSng(_ColWidth.Item(col)), CSng(_RowHeight.Item(row)))
                        End If
                    End If
                Else
                    ' Ordinary cells get only their own frame on the page background.
                    g.DrawRectangle(p, Left, Top, CSng(_ColWidth.Item(col)), CSng(_RowHeight.Item(row)))
                End If
            Next
        Next
        fixedBrush.Dispose()
        p.Dispose()
    End Sub

    Public Sub TextMatrix(ByRef g As System.Drawing.Graphics, Row As Integer, Col As Integer, Text As String)
        TextMatrix(g, Row, Col, Text, FontStyle.Regular)
    End Sub
    ''' <summary>
    ''' Draws the text in the cell's rectangle with StrFormat alignment, using the table font's name
    ''' and size with the given style.
    ''' </summary>
    Public Sub TextMatrix(ByRef g As System.Drawing.Graphics, Row As Integer, Col As Integer, Text As String, FontStyle As System.Drawing.FontStyle)
        Dim textFont As New Font(_Font.Name, _Font.Size, FontStyle)

        Dim Left As Single = _Left
        Dim Top As Single = _Top
        Dim i As Integer

        Dim gState As System.Drawing.Drawing2D.GraphicsState = g.Save()

        If _HeadColCombineList.Count > 0 Then
            Top += _HeadColCombineHeight
        End If

        ' Finds the cell corner as the sum of the widths before Col and the heights before Row, as
        ' Draw does.
        For i = 1 To Col
            Left += CSng(_ColWidth.Item(i - 1))
        Next
        For i = 1 To Row
            Top += CSng(_RowHeight.Item(i - 1))
        Next

        ' The two characters backslash and n in the text become a real line break.
        Text = Text.Replace("\n", System.Convert.ToChar(13).ToString & System.Convert.ToChar(10).ToString)
        ' The origin moves to the cell corner. The state saved above is restored at the end so
        ' these transforms do not reach later drawing.
        g.TranslateTransform(Left, Top)

        Select Case _AlignText
            Case eAlignText.BottomToTop
                ' Rotating by -90 turns the local x axis upward, and shifting by the row height
                ' along it moves the origin to the cell's bottom-left. The rectangle, row height
                ' long and column width deep, then covers the cell and the text reads upward.
                g.RotateTransform(-90)
                g.TranslateTransform(-CSng(_RowHeight.Item(Row)), 0)
                g.DrawString(Text, textFont, System.Drawing.Brushes.Black, New RectangleF(0, 0, CSng(_RowHeight.Item(Row)), CSng(_ColWidth.Item(Col))), _StringFormat)
            Case eAlignText.TopToBottom
                ' Rotating by 90 turns local x downward and local y to the left, and shifting by
                ' the column width along y moves the origin to the cell's top-right. The same
                ' rectangle then covers the cell and the text reads downward.
                g.RotateTransform(90)
                g.TranslateTransform(0, -CSng(_ColWidth.Item(Col)))
                g.DrawString(Text, textFont, System.Drawing.Brushes.Black, New RectangleF(0, 0, CSng(_RowHeight.Item(Row)), CSng(_ColWidth.Item(Col))), _StringFormat)
            Case eAlignText.LeftToRight
                g.DrawString(Text, textFont, System.Drawing.Brushes.Black, New RectangleF(0, 0, CSng(_ColWidth.Item(Col)), CSng(_RowHeight.Item(Row))), _StringFormat)
        End Select

        g.Restore(gState)
        textFont.Dispose()
    End Sub

    ''' <summary>
    ''' Draws each line separately through FString at the column's center, instead of one DrawString
    ''' in a rectangle. Only the horizontal alignment of StrFormat is carried over.
    ''' </summary>
    Public Sub fTextMatrix(ByRef g As System.Drawing.Graphics, Row As Integer, Col As Integer, Text As String, Optional FontStyle As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular)
        Dim textFont As New Font(_Font.Name, _Font.Size, FontStyle)

        Dim Left As Single = _Left
        Dim Top As Single = _Top
        Dim sizeText As System.Drawing.SizeF
        Dim i As Integer
        Dim formattedString As FString
        Dim t() As String

        ' This single measurement of the whole text with the table font supplies the line height
        ' used to place the block.
        sizeText = g.MeasureString(Text, _Font)
        If _HeadColCombineList.Count > 0 Then
            Top += _HeadColCombineHeight
        End If

        For i = 1 To Col
            Left += CSng(_ColWidth.Item(i - 1))
        Next
        For i = 1 To Row
            Top += CSng(_RowHeight.Item(i - 1))
        Next

        formattedString = New FString()
        Select Case _StringFormat.Alignment
            Case StringAlignment.Near
                formattedString.HorizontalAlignment = System.Windows.Forms.HorizontalAlignment.Left
            Case StringAlignment.Center
                formattedString.HorizontalAlignment = System.Windows.Forms.HorizontalAlignment.Center
            Case StringAlignment.Far
                formattedString.HorizontalAlignment = System.Windows.Forms.HorizontalAlignment.Right
        End Select

        formattedString.VerticalAlignment = System.Drawing.StringAlignment.Far
        ' Both the two characters backslash and n and a literal | break lines.
        Text = Text.Replace("\n", "|")
        t = Text.Split(CChar("|"))

        ' Starts the block above the row's middle. A row height of 30 and two lines of height 12
        ' give 15 - 24/1.5 = -1, so the lines go at 11 and 23 below the row top, each y taken from
        ' that line's own measured height times its position.
        Top += CSng(CSng(_RowHeight.Item(Row)) / 2 - (((t.GetUpperBound(0) + 1) * sizeText.Height) / 1.5))
        For i = 0 To t.GetUpperBound(0)
            sizeText = g.MeasureString(t(i), _Font)
            formattedString.Draw(t(i), g, textFont, System.Drawing.Brushes.Black, Left + CSng(_ColWidth.Item(Col)) / 2, Top + (i + 1) * sizeText.Height)
        Next i

        textFont.Dispose()
    End Sub

    ''' <summary>
    ''' Marks a row with a frame twice the line width thick, inset two line widths on every side and
    ''' spanning the table Width. A row height of 20 with a line width of 1 gives a frame 16 high
    ''' starting 2 below the row top.
    ''' </summary>
    Public Sub SelectRow(ByRef g As System.Drawing.Graphics, Row As Integer)
        Dim Top As Single = _Top
        If _HeadColCombineList.Count > 0 Then
            Top += _HeadColCombineHeight
        End If

        For i As Integer = 1 To Row
            Top += CSng(_RowHeight.Item(i - 1))
        Next
        Dim selectColor As System.Drawing.Color = System.Drawing.Color.Red
        ' Black-and-white mode turns the red into a gray of 76.
        If _ColorBlackWhite Then
            selectColor = ConvertColorToBlackWhite(selectColor)
        End If
        Dim selectPen As New System.Drawing.Pen(selectColor, 2 * _LineWidth)
        g.DrawRectangle(selectPen, _Left + 2 * _LineWidth, Top + 2 * _LineWidth, _Width - 4 * _LineWidth, CSng(_RowHeight.Item(Row)) - 4 * _LineWidth)
        selectPen.Dispose()
    End Sub

    ''' <summary>
    ''' Adds a caption over columns startCol to endCol inclusive. Only Init clears the list, so
    ''' captions must be added after it, and the first one makes every method shift the grid down by
    ''' the band.
    ''' </summary>
    Public Sub AddHeadColCombine(startCol As Integer, endCol As Integer, text As String)
        _HeadColCombineList.Add(New TableHeaderColCombine(startCol, endCol, text))
    End Sub

End Class

''' <summary>
''' One caption of the band: an inclusive column range and its text.
''' </summary>
Public Structure TableHeaderColCombine

    Public Property StartCol As Integer
    Public Property EndCol As Integer
    Public Property Text As String

    Public Sub New(startCol As Integer, endCol As Integer, text As String)
        Me.StartCol = startCol
        Me.EndCol = endCol
        Me.Text = text
    End Sub
End Structure
