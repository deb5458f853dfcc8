' Pairs a display text with a value of any type for list controls, which show an item by calling
' ToString.
Option Explicit On
#If CONFIG = "Debug" Then
Option Strict On
#Else
Option Strict Off
#End If

Public Class ValueListItem
    Private _Text As String
    Private _Value As Object

    Public Sub New()

    End Sub

    Public Property Text As String
        Get
            Return _Text
        End Get
        Set(value As String)
            _Text = value
        End Set
    End Property

    Public Property Value As Object
        Get
            Return _Value
        End Get
        Set(value As Object)
            _Value = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the text, or Nothing if it was never set.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return _Text
    End Function
End Class
