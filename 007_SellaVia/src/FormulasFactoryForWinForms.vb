Option Explicit On
Imports System.Drawing.Drawing2D

Namespace Formulas

    ''' <summary>
    ''' Stands for the formula renderer that draws LaTeX formulas for printing. This plain
    ''' stand-in lays out the part of LaTeX that the program writes: groups {..}, sub- and
    ''' superscripts _ and ^, \frac{a}{b}, \left( .. \right) with ( ) [ ] |, \cdot and the Greek
    ''' letters. The baseline lies a quarter line below y = 0, so the formula sits centred on the
    ''' row that PageFrameFormulas moves the origin to.
    ''' </summary>
    Public Class FormulasFactoryForWinForms
        ''' <summary>
        ''' Holds the bounds of the formula drawn last, relative to the origin in use during that
        ''' Draw call.
        ''' </summary>
        Private _CurrentBounds As RectangleF
        Private _Format As StringFormat = New StringFormat(StringFormat.GenericTypographic)
        ''' <summary>
        ''' Maps the name after a backslash to the text drawn for it. The spacing commands map to
        ''' blanks, and a name not listed here is drawn as its own letters.
        ''' </summary>
        Private Shared ReadOnly _Symbols As New Dictionary(Of String, String) From {
            {"cdot", "·"}, {"times", "×"}, {"pm", "±"}, {"leq", "≤"}, {"geq", "≥"}, {"le", "≤"}, {"ge", "≥"},
            {"alpha", "α"}, {"beta", "β"}, {"gamma", "γ"}, {"delta", "δ"}, {"epsilon", "ε"}, {"eta", "η"},
            {"lambda", "λ"}, {"mu", "μ"}, {"nu", "ν"}, {"pi", "π"}, {"rho", "ρ"}, {"sigma", "σ"},
            {"tau", "τ"}, {"phi", "φ"}, {"psi", "ψ"}, {"omega", "ω"}, {"Delta", "Δ"}, {"Sigma", "Σ"},
            {",", " "}, {";", " "}, {"quad", "  "}, {"%", "%"}}

        ''' <summary>
        ''' A laid out piece: Width, Ascent above and Descent below its baseline, and how to draw it.
        ''' </summary>
        Private Class Box
            ''' <summary>
            ''' Ascent and Descent are both measured from the baseline, Ascent upwards, so a box's
            ''' height is their sum.
            ''' </summary>
            Public Width, Ascent, Descent As Single
            ''' <summary>
            ''' Paint takes the left edge x and the baseline y. Layout happens once, and painting
            ''' happens later at the final position.
            ''' </summary>
            Public Paint As Action(Of Graphics, Single, Single)
        End Class

        Public ReadOnly Property CurrentBounds As RectangleF
            Get
                Return _CurrentBounds
            End Get
        End Property

        Public Sub Draw(ByVal g As Graphics, ByVal laTeX As String, ByVal pen As Pen, ByVal scale As Double, ByVal fontName As String)
            ' The base font size is 10 times scale; scripts use 0.7 of it.
            Dim size As Single = CSng(10 * scale)
            Dim pos As Integer = 0
            Using brush As New SolidBrush(pen.Color)
                ' With an empty end word, the top row runs to the end of the string or to a stray
                ' closing brace.
                Dim b As Box = Row(g, laTeX, pos, size, fontName, pen, brush, "")
                Dim baseline As Single = Height(g, size, fontName) / 4
                b.Paint(g, 0, baseline)
                ' With baseline 4, ascent 10 and descent 3, the bounds span y = -6 to 7.
                _CurrentBounds = New RectangleF(0, baseline - b.Ascent, b.Width, b.Ascent + b.Descent)
            End Using
        End Sub

        Private Function Height(ByVal g As Graphics, ByVal size As Single, ByVal fontName As String) As Single
            Using f As New Font(fontName, size)
                Return g.MeasureString("A", f, New PointF(0, 0), _Format).Height
            End Using
        End Function

        ''' <summary>
        ''' Lays out items until the end of the text, a closing brace or the word endWord (\right).
        ''' </summary>
        Private Function Row(ByVal g As Graphics, ByVal s As String, ByRef pos As Integer, ByVal size As Single, ByVal fontName As String, ByVal pen As Pen, ByVal brush As Brush, ByVal endWord As String) As Box
            Dim items As New List(Of Box)
            Do While pos < s.Length
                Dim c As Char = s(pos)
                ' A closing brace is consumed and ends the row; this is how a group opened in Item
                ' returns.
                If c = "}"c Then pos += 1 : Exit Do
                ' The end word is only compared, not consumed; the \left case skips it afterwards.
                If endWord <> "" AndAlso String.CompareOrdinal(s, pos, endWord, 0, endWord.Length) = 0 Then Exit Do
                ' The script's argument is one item: a character, a command or a braced group. It
                ' attaches to the item just before it.
                If c = "^"c OrElse c = "_"c Then
                    pos += 1
                    Dim script As Box = Item(g, s, pos, size * 0.7F, fontName, pen, brush)
                    Dim h As Single = Height(g, size, fontName)
                    ' When the row starts with ^ or _, a zero-size base is used so the script
                    ' still appears.
                    Dim baseBox As Box = If(items.Count > 0, items(items.Count - 1), New Box With {.Paint = Sub(gr, x, y) Return})
                    ' With h = 20, a superscript rises 9 and a subscript drops 5 relative to the
                    ' baseline.
                    Dim shift As Single = If(c = "^"c, -h * 0.45F, h * 0.25F)
                    ' A raised script adds its raise to its ascent. For example, a base ascent of
                    ' 16, a script ascent of 11 and a shift of -9 give ascent max(16, 20) = 20.
                    Dim combined As New Box With {.Width = baseBox.Width + script.Width,
                        .Ascent = Math.Max(baseBox.Ascent, script.Ascent - shift), .Descent = Math.Max(baseBox.Descent, script.Descent + shift)}
                    combined.Paint = Sub(gr, x, y)
                                         baseBox.Paint(gr, x, y)
                                         script.Paint(gr, x + baseBox.Width, y + shift)
                                     End Sub
                    ' The combined box replaces its base, so in x^2_3 the subscript is placed
                    ' after the superscript rather than under it.
                    If items.Count > 0 Then items(items.Count - 1) = combined Else items.Add(combined)
                Else
                    items.Add(Item(g, s, pos, size, fontName, pen, brush))
                End If
            Loop
            ' Width is the sum of the items and the extents are their maxima; an empty row has
            ' zero size.
            Dim rowBox As New Box
            For Each b In items
                rowBox.Width += b.Width
                rowBox.Ascent = Math.Max(rowBox.Ascent, b.Ascent)
                rowBox.Descent = Math.Max(rowBox.Descent, b.Descent)
            Next
            rowBox.Paint = Sub(gr, x, y)
                               For Each b In items
                                   b.Paint(gr, x, y)
                                   ' x is the lambda's own parameter, so advancing it only affects
                                   ' this paint call.
                                   x += b.Width
                               Next
                           End Sub
            Return rowBox
        End Function

        Private Function Item(ByVal g As Graphics, ByVal s As String, ByRef pos As Integer, ByVal size As Single, ByVal fontName As String, ByVal pen As Pen, ByVal brush As Brush) As Box
            ' Leading spaces are skipped, but the last character is always kept, so s(pos) stays
            ' in range when pos starts inside the string.
            Do While pos < s.Length - 1 AndAlso s(pos) = " "c
                pos += 1
            Loop
            Dim c As Char = s(pos)
            pos += 1
            ' A braced group is laid out as a row that ends at its matching closing brace.
            If c = "{"c Then Return Row(g, s, pos, size, fontName, pen, brush, "")
            If c = " "c Then Return New Box With {.Paint = Sub(gr, x, y) Return}
            If c <> "\"c Then Return Text(g, c, size, fontName, brush)
            Dim word As String = ""
            ' The command name is the run of letters after the backslash.
            Do While pos < s.Length AndAlso Char.IsLetter(s(pos))
                word &= s(pos)
                pos += 1
            Loop
            ' With no letters, the single next character is the name, which is how \, \; and \%
            ' reach the table.
            If word = "" AndAlso pos < s.Length Then word = s(pos) : pos += 1
            Select Case word
                Case "frac"
                    ' The numerator and the denominator are one item each, normally braced groups.
                    Dim num As Box = Item(g, s, pos, size, fontName, pen, brush)
                    Dim den As Box = Item(g, s, pos, size, fontName, pen, brush)
                    ' The bar lies on an axis a quarter line above the baseline. The gap, a third
                    ' of that, separates the bar from both parts and pads each side. With line
                    ' height 20: axis 5, gap 1.67, width = wider part + 3.33.
                    Dim axis As Single = Height(g, size, fontName) / 4
                    Dim gap As Single = axis / 3
                    Dim w As Single = Math.Max(num.Width, den.Width) + 2 * gap
                    Return New Box With {.Width = w, .Ascent = axis + gap + num.Ascent + num.Descent, .Descent = -axis + gap + den.Ascent + den.Descent,
                        .Paint = Sub(gr, x, y)
                                     gr.DrawLine(pen, x + gap / 2, y - axis, x + w - gap / 2, y - axis)
                                     ' Both parts are centred in w. The numerator's descent ends
                                     ' one gap above the bar, and the denominator's ascent starts
                                     ' one gap below it.
                                     num.Paint(gr, x + (w - num.Width) / 2, y - axis - gap - num.Descent)
                                     den.Paint(gr, x + (w - den.Width) / 2, y - axis + gap + den.Ascent)
                                 End Sub}
                Case "left"
                    Dim open As Char = s(pos)
                    pos += 1
                    Dim inner As Box = Row(g, s, pos, size, fontName, pen, brush, "\right")
                    ' This skips "\right" and the character after it, the closing delimiter, which
                    ' is then read from pos - 1. For "\left(a\right)", pos moves from the
                    ' backslash to just past ")".
                    pos = Math.Min(s.Length, pos + "\right".Length + 1)
                    Dim close As Char = If(pos > 0 AndAlso pos <= s.Length, s(pos - 1), ")"c)
                    ' d is a sixth of the inner height. Each delimiter is drawn d wide with d/2
                    ' margins, so the box is the inner width plus 4d.
                    Dim d As Single = (inner.Ascent + inner.Descent) / 6
                    Return New Box With {.Width = inner.Width + 4 * d, .Ascent = inner.Ascent, .Descent = inner.Descent,
                        .Paint = Sub(gr, x, y)
                                     Delimiter(gr, pen, open, x + d / 2, y - inner.Ascent, d, inner.Ascent + inner.Descent, False)
                                     inner.Paint(gr, x + 2 * d, y)
                                     Delimiter(gr, pen, close, x + inner.Width + 2.5F * d, y - inner.Ascent, d, inner.Ascent + inner.Descent, True)
                                 End Sub}
                Case "text", "mathrm", "mathit"
                    ' These commands drop any font change and draw their argument as a normal
                    ' item.
                    Return Item(g, s, pos, size, fontName, pen, brush)
                Case Else
                    Return Text(g, If(_Symbols.ContainsKey(word), _Symbols(word), word), size, fontName, brush)
            End Select
        End Function

        Private Function Text(ByVal g As Graphics, ByVal t As String, ByVal size As Single, ByVal fontName As String, ByVal brush As Brush) As Box
            Dim f As New Font(fontName, size)
            Dim ext As SizeF = g.MeasureString(t, f, New PointF(0, 0), _Format)
            Dim fmt As StringFormat = _Format
            ' Ascent and descent split the measured line height 80/20 instead of using font
            ' metrics, and Paint lifts the text top by the same 80%.
            Return New Box With {.Width = ext.Width, .Ascent = ext.Height * 0.8F, .Descent = ext.Height * 0.2F,
                .Paint = Sub(gr, x, y) gr.DrawString(t, f, brush, x, y - ext.Height * 0.8F, fmt)}
        End Function

        Private Shared Sub Delimiter(ByVal g As Graphics, ByVal pen As Pen, ByVal c As Char, ByVal x As Single, ByVal top As Single, ByVal w As Single, ByVal h As Single, ByVal closing As Boolean)
            Select Case c
                Case "("c, ")"c
                    ' The ends of a parenthesis lie on the inner side and the curve bulges
                    ' outward; the closing one is mirrored.
                    Dim tip As Single = If(closing, x, x + w)
                    Dim bow As Single = If(closing, x + w, x)
                    g.DrawBezier(pen, tip, top, bow, top + h / 3, bow, top + 2 * h / 3, tip, top + h)
                Case "["c, "]"c
                    Dim edge As Single = If(closing, x + w, x)
                    ' A bracket has its vertical stroke on the outer edge, with short ends turned
                    ' towards the content.
                    g.DrawLines(pen, {New PointF(If(closing, x, x + w), top), New PointF(edge, top), New PointF(edge, top + h), New PointF(If(closing, x, x + w), top + h)})
                Case "|"c
                    ' Any other delimiter character draws nothing but still takes its 2d of width.
                    g.DrawLine(pen, x + w / 2, top, x + w / 2, top + h)
            End Select
        End Sub
    End Class

End Namespace
