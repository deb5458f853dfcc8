' Writes text into a RichTextBox at the caret, either plain or with a small inline markup for tab
' runs and for bold, underline, italic or strikeout spans. The target box is set through RTFBox.
' Every write goes through SelectedText, so it replaces any current selection, and successive
' calls continue where the caret was left.
Option Explicit On
Imports System.Windows.Forms
Imports System.Drawing
Public Class RTFText
    Private _RTFBox As RichTextBox = Nothing
    ''' <summary>
    ''' Carriage return plus line feed, appended after each write unless CrLf is False.
    ''' </summary>
    Public Shared cCrLf As String = Convert.ToChar(13).ToString() + Convert.ToChar(10).ToString()

    Public Property RTFBox As RichTextBox
        Get
            Return _RTFBox
        End Get
        Set(value As RichTextBox)
            _RTFBox = value
        End Set
    End Property

    ''' <summary>
    ''' Only Clear checks for a missing box; the write methods need RTFBox to be set first.
    ''' </summary>
    Public Sub Clear()
        If _RTFBox IsNot Nothing Then
            _RTFBox.Clear()
        End If
    End Sub
    Public Sub OutText(Optional ByVal Text As String = "", Optional ByVal CrLf As Boolean = True)
        'Schreibt Text ohne Steurzeiche in die definierte Textbox
        With _RTFBox 'Format Prüfen zb. <\n>
            If Text.Length > 0 Then .SelectedText = Text
            If CrLf Then .SelectedText = cCrLf
        End With
    End Sub

    ''' <summary>
    ''' In the markup, \t[n] becomes n tab characters, a plain \t becomes one tab, and
    ''' &lt;/tag/text/&gt; formats the text; the tag name is case-insensitive and an unknown tag
    ''' writes the text unformatted. Example: Sum:\t[2]&lt;/bold/42/&gt; writes Sum:, then two tabs,
    ''' then a bold 42.
    ''' </summary>
    Public Sub fOutText(Optional ByVal FText As String = "", Optional ByVal CrLf As Boolean = True)
        'Schreibt FText mit Formatierungs-Steuerzeichen in die definierte Textbox
        Dim Start As Integer
        Dim Dist As Integer
        Dim SStr As String
        Const pTab = "\t"
        'Schreibt FText mit Formatierungs-Steuerzeichen in die definierte Textbox
        'Kontroll-Zeichen für die Höhe von Schriften:   \t[E]
        '       \t ist das Tab-Zeichen   + [E] = Enrepeat_Count
        '\<TAG1 /> FText \</TAG2 />
        'Tags: <unl /> Text in Unterstrichenen Schrift ausgeben
        '      <bold /> Text in Kräftiger Schrift ausgeben
        '      <sto /> Text in durchgestrichen ausgeben

        Dim EndPos As Integer
        Dim STag As String
        Dim ETag As String

        Do
            Start = FText.IndexOf("\t[")
            If Start >= 0 Then
                Dist = Start + "\t[".Length 'Offset für die Zahl
                ' EndPos ends on the last digit because the search for ] starts one character
                ' after the first digit. For \t[12] it finds ] at offset 1, so EndPos points at
                ' the 2. With no ], the count is taken as the single character after [.
                EndPos = FText.Substring(Dist + 1).IndexOf("]"c) + Dist
                If EndPos < Dist Then EndPos = Dist
                Dim Enrepeat_Count As Integer = Convert.ToInt32(FText.Substring(Dist, EndPos - Dist + 1))
                SStr = ""
                For i As Integer = 1 To Enrepeat_Count
                    SStr += pTab
                Next
                ' Dist − 3 is where \t[ began, and EndPos + 2 skips the last digit and the ], so
                ' the whole marker is replaced. A count of 0 simply removes it.
                FText = FText.Substring(0, Dist - 3) + SStr + FText.Substring(EndPos + 2)
            End If
        Loop Until FText.IndexOf("\t[") = -1

        ' Runs after the expansion so that both written and expanded \t pairs become real tab
        ' characters.
        FText = FText.Replace(pTab, Convert.ToChar(9).ToString)

        Do

            Start = FText.IndexOf("</")
            If Start = -1 Then
                Exit Do
            Else
                ' Text before a span is written unformatted.
                If Start > 0 Then _RTFBox.SelectedText = FText.Substring(0, Start)
                FText = FText.Substring(Start + 2)
            End If
            Dist = FText.IndexOf("/"c)
            ' The span body runs from the slash after the tag name up to the next />, so the tag
            ' name itself must not contain a slash.
            EndPos = FText.Substring(Dist).IndexOf("/>") + Dist
            STag = FText.Substring(0, Dist).ToUpper
            ETag = FText.Substring(Dist + 1, EndPos - Dist - 1)
            FText = FText.Substring(EndPos + 2)

            Select Case STag
                Case "BOLD"
                    ' The span style is added to the box's base style. The selection font is set
                    ' back to the base font before the temporary font is disposed, so later text
                    ' is unformatted.
                    Using fnt As New Font(_RTFBox.Font.Name, _RTFBox.Font.Size, _RTFBox.Font.Style Or FontStyle.Bold)
                        _RTFBox.SelectionFont = fnt
                        _RTFBox.SelectedText = ETag
                        _RTFBox.SelectionFont = _RTFBox.Font
                    End Using
                Case "UNL"
                    Using fnt As New Font(_RTFBox.Font.Name, _RTFBox.Font.Size, _RTFBox.Font.Style Or FontStyle.Underline)
                        _RTFBox.SelectionFont = fnt
                        _RTFBox.SelectedText = ETag
                        _RTFBox.SelectionFont = _RTFBox.Font
                    End Using
                Case "ITA"
                    Using fnt As New Font(_RTFBox.Font.Name, _RTFBox.Font.Size, _RTFBox.Font.Style Or FontStyle.Italic)
                        _RTFBox.SelectionFont = fnt
                        _RTFBox.SelectedText = ETag
                        _RTFBox.SelectionFont = _RTFBox.Font
                    End Using
                Case "STO"
                    Using fnt As New Font(_RTFBox.Font.Name, _RTFBox.Font.Size, _RTFBox.Font.Style Or FontStyle.Strikeout)
                        _RTFBox.SelectionFont = fnt
                        _RTFBox.SelectedText = ETag
                        _RTFBox.SelectionFont = _RTFBox.Font
                    End Using
                Case Else
                    _RTFBox.SelectedText = ETag
            End Select
        Loop
        ' Text after the last span is written unformatted.
        If FText <> "" Then _RTFBox.SelectedText = FText
        If CrLf = True Then
            _RTFBox.SelectedText = cCrLf
        End If
    End Sub

End Class
