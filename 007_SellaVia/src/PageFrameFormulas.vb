' Draws LaTeX formulas into a page laid out by PageFrame, one row at a time. Each OutTextRow
' overload works out an x position (the client left edge plus an optional offset) and a scale (the
' Scale property times an optional factor). It passes them to Draw and then moves the frame to the
' next row unless CrLf is False. Drawing happens only while the frame reports IsPage, but the row
' still advances either way.
Option Explicit On
#If CONFIG = "Debug" Then
Option Strict On
#Else
Option Strict Off
#End If

Imports System.Drawing.Drawing2D

Public Class PageFrameFormulas
    ' https://stackoverflow.com/questions/8629070/most-efficient-way-to-combine-two-matrices

    Private m_formulasFactoryForWinForms As New Formulas.FormulasFactoryForWinForms
    Private m_pageFrame As PageFrame

    ''' <summary>
    ''' Base factor for every formula. Overloads taking a scale multiply it, so Scale 1.5 with a
    ''' factor of 0.8 draws at 1.2.
    ''' </summary>
    Public Property Scale As Double = 1.0
    Public Property PenWidth As Double = 0.01
    Public Property PenColor As Color = Color.Black
    Public Property FontName As String = "Arial"

    Public Sub New(pageFrame As PageFrame)
        m_pageFrame = pageFrame
    End Sub

    Public Sub OutTextRow(g As Graphics, laTeX As String)
        OutTextRow(g, laTeX, True)
    End Sub
    Public Sub OutTextRow(g As Graphics, laTeX As String, CrLf As Boolean)
        ' A full row text with scale factor = 1.0
        If m_pageFrame.IsPage Then
            Draw(g, m_pageFrame.ClientBound.Left, laTeX, Scale)
        End If
        If CrLf Then
            m_pageFrame.Row += 1
        End If
    End Sub
    Public Sub OutTextRow(g As Graphics, x As Double, laTeX As String)
        OutTextRow(g, x, laTeX, True)
    End Sub
    Public Sub OutTextRow(g As Graphics, x As Double, laTeX As String, CrLf As Boolean)
        ' A full row text with scale factor = 1.0
        If m_pageFrame.IsPage Then
            Draw(g, m_pageFrame.ClientBound.Left + x, laTeX, Scale)
        End If
        If CrLf Then
            m_pageFrame.Row += 1
        End If
    End Sub
    Public Sub OutTextRow(g As Graphics, laTeX As String, scale As Double)
        OutTextRow(g, laTeX, scale, True)
    End Sub
    Public Sub OutTextRow(g As Graphics, laTeX As String, scale As Double, CrLf As Boolean)
        ' A full row text with a customized scale factor 
        If m_pageFrame.IsPage Then
            Draw(g, m_pageFrame.ClientBound.Left, laTeX, Me.Scale * scale)
        End If
        If CrLf Then
            m_pageFrame.Row += 1
        End If
    End Sub
    Public Sub OutTextRow(g As Graphics, x As Double, laTeX As String, scale As Double)
        OutTextRow(g, x, laTeX, scale, True)
    End Sub
    Public Sub OutTextRow(g As Graphics, x As Double, laTeX As String, scale As Double, CrLf As Boolean)
        ' A full row text with a customized scale factor 
        If m_pageFrame.IsPage Then
            Draw(g, m_pageFrame.ClientBound.Left + x, laTeX, Me.Scale * scale)
        End If
        If CrLf Then
            m_pageFrame.Row += 1
        End If
    End Sub

    ''' <summary>
    ''' Places the formula's origin at x and half a row above the frame's current Y, replacing
    ''' rather than adding to the existing transform. The saved state is restored afterwards so
    ''' later drawing is unaffected.
    ''' </summary>
    Private Sub Draw(g As Graphics, x As Double, laTeX As String, scale As Double)
        Dim gState As System.Drawing.Drawing2D.GraphicsState = g.Save()

        Dim m As New Matrix
        m.Translate(CType(x, Single), m_pageFrame.Current.Y - (m_pageFrame.HeightRow / 2))
        g.Transform = m

        Using aPen As New Pen(Me.PenColor, CType(Me.PenWidth, Single))
            m_formulasFactoryForWinForms.Draw(g, laTeX, aPen, scale, Me.FontName)
        End Using

        g.Restore(gState)

        ' Moves the frame's current X to the right edge of what was drawn: x=10 with a formula
        ' width of 25 gives 35.
        m_pageFrame.SetCurrentX(x + m_formulasFactoryForWinForms.CurrentBounds.Width)
    End Sub

End Class
