' Reads the display text held by this attribute through reflection. It can read it from the field
' behind an enum value or from the runtime class of an object. The enum form falls back to the
' value's name, and the object form falls back to Nothing.
Option Explicit On
#If CONFIG = "Debug" Then
Option Strict On
#Else
Option Strict Off
#End If

Imports System.ComponentModel
Imports System.Reflection

Public Class DescriptionAttribute
    Inherits Attribute

    Private _Text As String

    Public ReadOnly Property Text As String
        Get
            Return _Text
        End Get
    End Property

    Public Sub New(text As String)
        _Text = text
    End Sub

    ''' <summary>
    ''' An undefined number or a combination of flags has no field of that name. GetMember then
    ''' returns an empty array, and the plain ToString text comes back.
    ''' </summary>
    Public Shared Function GetDescription(en As [Enum]) As String
        Dim member As MemberInfo() = en.[GetType]().GetMember(en.ToString())
        If member IsNot Nothing AndAlso member.Length > 0 Then
            Dim DescriptionAttributes As Object() = member(0).GetCustomAttributes(GetType(DescriptionAttribute), False)
            If DescriptionAttributes IsNot Nothing AndAlso DescriptionAttributes.Length > 0 Then
                Return DirectCast(DescriptionAttributes(0), DescriptionAttribute).Text
            End If
        End If
        Return en.ToString()
    End Function

    Public Shared Function GetDescription(o As Object) As String
        Dim DescriptionAttributes As Object() = o.[GetType]().GetCustomAttributes(GetType(DescriptionAttribute), False)
        If DescriptionAttributes IsNot Nothing AndAlso DescriptionAttributes.Length > 0 Then
            Return DirectCast(DescriptionAttributes(0), DescriptionAttribute).Text
        Else
            Return Nothing
        End If
    End Function


End Class
