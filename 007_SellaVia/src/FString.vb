Option Explicit On
Imports System.Drawing.Drawing2D
Imports System.Text.RegularExpressions

''' <summary>
''' Draws a formatted string for printing. Markups have the form &lt;/TAG/text/&gt;: BOT sets text
''' as subscript, TOP as superscript, UNL underlined, BOL or BOLD bold, ITA italic, STO struck
''' out; &lt;/TAB[n]/&gt; or &lt;/TAB/n/&gt; moves on to n page units from the start of the text.
''' </summary>
Public Class FString
    ''' <summary>
    ''' The pattern has two forms. In the bracket form, group 2 takes the digits and dots in "[..]".
    ''' In the slash form, group 3 takes the shortest text up to the next "/&gt;", and Singleline
    ''' lets that text span line breaks. For example, "&lt;/TOP/2/&gt;" gives tag TOP with text "2",
    ''' and "&lt;/TAB[30]/&gt;" gives tag TAB with group 2 "30".
    ''' </summary>
    Private Shared ReadOnly _Markup As New Regex("</ *(\w+) *(?:\[([0-9.]*)\]/>|/(.*?)/>)", RegexOptions.Singleline)
    ''' <summary>
    ''' GenericTypographic measures without the default padding, so the measured widths of adjacent
    ''' parts add up without gaps between them.
    ''' </summary>
    Private _Format As StringFormat = New StringFormat(StringFormat.GenericTypographic)
    Private _TextWidth As Single

    Public Property HorizontalAlignment As HorizontalAlignment = HorizontalAlignment.Left
    Public Property VerticalAlignment As StringAlignment = StringAlignment.Near

    Public Sub New()
        ' Without MeasureTrailingSpaces, a part ending in a space would measure as if the space
        ' were absent, and the next part would be drawn over it.
        _Format.FormatFlags = _Format.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces
    End Sub

    ''' <summary>
    ''' Width of the text drawn last, in page units.
    ''' </summary>
    Public ReadOnly Property TextWidth As Single
        Get
            Return _TextWidth
        End Get
    End Property

    Public Sub Draw(ByVal Text As String, ByVal g As Graphics, ByVal Font As Font, ByVal Brush As Brush, ByVal X As Single, ByVal Y As Single)
        ' The height of one capital in the base font is the line height used for the
        ' sub/superscript offsets and for vertical alignment.
        Dim height As Single = g.MeasureString("A", Font, New PointF(0, 0), _Format).Height
        ' Parts are only collected here and drawn at the end, because the alignment shift needs
        ' the total width, known only after every part is measured.
        Dim parts As New List(Of Tuple(Of String, Font, Single, Single)) ' text, font, x, y offset
        Dim x0 As Single = 0
        Dim start As Integer = 0
        For Each m As Match In _Markup.Matches(Text)
            ' Plain text between the previous markup and this match is drawn in the base font; x0
            ' carries the running width.
            x0 = AddPart(g, parts, Text.Substring(start, m.Index - start), Font, x0, 0)
            Dim tag As String = m.Groups(1).Value.ToUpper
            Select Case tag
                Case "TAB"
                    Dim pos As String = If(m.Groups(2).Success, m.Groups(2).Value, m.Groups(3).Value)
                    ' A tab never moves back. With x0 = 45, "</TAB/30/>" keeps 45; with x0 = 12 it
                    ' jumps to 30. The invariant culture makes the dot the decimal separator.
                    x0 = Math.Max(x0, Convert.ToSingle(pos, System.Globalization.CultureInfo.InvariantCulture))
                Case "BOT", "TOP"
                    Dim small As New Font(Font.FontFamily, Font.Size * 0.7F, Font.Style, Font.Unit)
                    ' Both script kinds use 70% of the font size. With height 20, BOT drops the
                    ' text by 9 and TOP raises it by 2.
                    x0 = AddPart(g, parts, m.Groups(3).Value, small, x0, If(tag = "BOT", height * 0.45F, -height * 0.1F))
                Case "BOL", "BOLD"
                    x0 = AddPart(g, parts, m.Groups(3).Value, New Font(Font, Font.Style Or FontStyle.Bold), x0, 0)
                Case "UNL"
                    x0 = AddPart(g, parts, m.Groups(3).Value, New Font(Font, Font.Style Or FontStyle.Underline), x0, 0)
                Case "ITA"
                    x0 = AddPart(g, parts, m.Groups(3).Value, New Font(Font, Font.Style Or FontStyle.Italic), x0, 0)
                Case "STO"
                    x0 = AddPart(g, parts, m.Groups(3).Value, New Font(Font, Font.Style Or FontStyle.Strikeout), x0, 0)
                Case Else
                    ' An unknown tag still prints its text in the base font and only the markup is
                    ' dropped.
                    x0 = AddPart(g, parts, m.Groups(3).Value, Font, x0, 0)
            End Select
            start = m.Index + m.Length
        Next
        ' This is the text after the last match; with no markup at all, the whole text becomes one
        ' part.
        x0 = AddPart(g, parts, Text.Substring(start), Font, x0, 0)
        ' TextWidth is stored before the alignment shift, so it reports the raw width.
        _TextWidth = x0

        ' X is an anchor rather than the left edge. With width 80 and X = 100, Center starts
        ' drawing at 60 and Right at 20.
        Select Case HorizontalAlignment
            Case HorizontalAlignment.Center : X -= x0 / 2
            Case HorizontalAlignment.Right : X -= x0
        End Select
        Select Case VerticalAlignment
            Case StringAlignment.Center : Y -= height / 2
            Case StringAlignment.Far : Y -= height
        End Select
        For Each part In parts
            g.DrawString(part.Item1, part.Item2, Brush, X + part.Item3, Y + part.Item4, _Format)
        Next
    End Sub

    Private Function AddPart(ByVal g As Graphics, ByVal parts As List(Of Tuple(Of String, Font, Single, Single)), ByVal Text As String, ByVal Font As Font, ByVal X As Single, ByVal dY As Single) As Single
        ' Empty pieces, such as those between adjacent markups, add no part and leave X unchanged.
        If Text = "" Then Return X
        parts.Add(Tuple.Create(Text, Font, X, dY))
        ' The returned right edge of this part becomes the left edge of the next one.
        Return X + g.MeasureString(Text, Font, New PointF(0, 0), _Format).Width
    End Function
End Class
