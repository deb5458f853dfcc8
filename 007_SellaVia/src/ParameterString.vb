' Formats a string only when its placeholders fit the argument list. Otherwise it returns the
' format text unchanged instead of letting String.Format throw.
Option Explicit On
#If CONFIG = "Debug" Then
Option Strict On
#Else
Option Strict Off
#End If

Imports System.Text.RegularExpressions

Public Class ParameterString
    Private Shared UniquePatternList As List(Of String) = New List(Of String)
    ''' <summary>
    ''' Matches placeholders with one- or two-digit indexes, an optional alignment and optional
    ''' format text.
    ''' </summary>
    Private Shared reg As Regex = New Regex("\{\d(\d)?(,-?\d*)?(:[^\}]*)?\}")
    Private Shared regNumeric As Regex = New Regex("\d(\d)?")

    Public Shared Function Format(formatString As String, ParamArray arg() As Object) As String
        Dim numId As Integer = -1
        Dim matches As MatchCollection = reg.Matches(formatString)

        UniquePatternList.Clear()
        For Each match As Match In matches
            If UniquePatternList.Contains(match.Value) = False Then
                UniquePatternList.Add(match.Value)
                Dim match2 As MatchCollection = regNumeric.Matches(match.Value)
                If CInt(match2.Item(0).Value) > numId Then
                    numId = CInt(match2.Item(0).Value)
                End If
            End If
        Next
        ' Counts distinct placeholder texts. So "{0} of {1}" with two arguments is formatted,
        ' while "{0} {0:N2}" with one argument has two distinct texts and comes back as is.
        If UniquePatternList.Count = arg.GetLength(0) And numId = arg.GetLength(0) - 1 Then
            Return String.Format(formatString, arg)
        Else
            Return formatString
        End If

    End Function
End Class
