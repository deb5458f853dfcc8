' Small shared helpers for enum parsing, straight-line interpolation and hosting a form inside
' another control.
Option Explicit On
#If CONFIG = "Debug" Then
Option Strict On
#Else
Option Strict Off
#End If

Public Class HelpFunction
    Protected Sub New()

    End Sub

    ''' <summary>
    ''' Matches names without regard to case. An unknown name throws from Enum.Parse.
    ''' </summary>
    Public Shared Function ParseEnum(Of T)(value As String) As T
        Return CType([Enum].Parse(GetType(T), value, True), T)
    End Function

    ''' <summary>
    ''' Reads the line through (X1,Y1) and (X2,Y2) at X, also outside the two points: (0,10),(4,30)
    ''' at X=1 gives 20*1/4+10 = 15. Equal X1 and X2 give 0.0.
    ''' </summary>
    Public Shared Function Interpolation(X1 As Double, Y1 As Double, X2 As Double, Y2 As Double, X As Double) As Double
        If X2 - X1 <> 0 Then
            Return ((Y2 - Y1) * (X - X1) / (X2 - X1)) + Y1
        Else
            Return 0.0
        End If
    End Function

    Public Shared Sub DockWinInControl(wForm As System.Windows.Forms.Form, Cont As System.Windows.Forms.Control)
        wForm.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        wForm.TopLevel = False
        wForm.Dock = System.Windows.Forms.DockStyle.Fill
        Cont.Controls.Add(wForm)
    End Sub

    Public Shared Sub DockWinOutControl(wForm As System.Windows.Forms.Form, Cont As System.Windows.Forms.Control)
        Cont.Controls.Remove(wForm)
        wForm.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        wForm.TopLevel = True
    End Sub


End Class
