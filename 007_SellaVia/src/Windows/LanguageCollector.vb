Option Explicit On
#If CONFIG = "Debug" Then
Option Strict On
#Else
Option Strict Off
#End If

Namespace Globalization

    ''' <summary>
    ''' The cultures the program offers; frmPrintOptions only creates it.
    ''' </summary>
    Public Class LanguageCollector
        Public Sub New()
        End Sub
    End Class

End Namespace
