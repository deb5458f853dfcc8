' Holds shared regular expressions that check the text format of registration codes, e-mail
' addresses, telephone numbers and GUIDs. Each Boolean test method reports only whether the whole
' string matches. The patterns are anchored with ^ and $, so any extra characters before or after
' the value fail. Only TestGUID guards against Nothing. The other methods pass their argument
' straight to Regex.IsMatch, which throws ArgumentNullException for Nothing.
Imports System.Text.RegularExpressions

Public Class ValidatingRegEx
    Private Shared _RegEx_GUID As New Regex("^\{?[a-fA-F\d]{8}-([a-fA-F\d]{4}-){3}[a-fA-F\d]{12}\}?$", RegexOptions.Singleline)
    Private Shared _RegEx_Email As New Regex("^(([A-Za-z0-9]+_+)|([A-Za-z0-9]+\-+)|([A-Za-z0-9]+\.+)|([A-Za-z0-9]+\++))*[A-Za-z0-9]+@((\w+\-+)|(\w+\.))*\w{1,63}\.[a-zA-Z]{2,6}$", RegexOptions.ExplicitCapture Or RegexOptions.Singleline)
    Private Shared _RegEx_Email_2nd As New Regex("^[_a-z0-9-]+(\.[_a-z0-9-]+)*@[a-z0-9-]+(\.[a-z0-9-]+)*(\.[a-z]{2,4})$", RegexOptions.ExplicitCapture Or RegexOptions.Singleline)
    ''' <summary>
    ''' Accepts 3 to 5 digits, at most one / or - separator, then 4 to 10 digits: "089/1234567"
    ''' matches, "089 1234567" fails on the space.
    ''' </summary>
    Private Shared _RegEx_Telephon As New Regex("^[0-9]{3,5}(/|-){0,1}[0-9]{4,10}$", RegexOptions.ExplicitCapture Or RegexOptions.Singleline)
    ''' <summary>
    ''' Uppercase only, since no IgnoreCase option is set: "1A2B-3C4D-5E6Z" matches,
    ''' "1a2b-3c4d-5e6z" does not.
    ''' </summary>
    Private Shared _RegEx_RequestCode As New Regex("^[0-9A-F]{4}-[0-9A-F]{4}-[0-9A-F]{3}[0-9A-Z]{1}$", RegexOptions.ExplicitCapture Or RegexOptions.Singleline)
    Private Shared _RegEx_RegistrationCode As New Regex("^[0-9A-F]{4}-[0-9A-F]{3}[0-9A-Z]{1}$", RegexOptions.ExplicitCapture Or RegexOptions.Singleline)

    Public Shared Function TestRequestKey(ByVal RequestKey As String) As Boolean
        If Not _RegEx_RequestCode.IsMatch(RequestKey) Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Shared Function TestAnswerKey(ByVal ActivationCode As String) As Boolean
        If Not _RegEx_RegistrationCode.IsMatch(ActivationCode) Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' The address is accepted if either pattern matches; the second pattern allows only lowercase
    ''' letters.
    ''' </summary>
    Public Shared Function TestEmail(ByVal email As String) As Boolean
        If Not _RegEx_Email.IsMatch(email) Then
            If Not _RegEx_Email_2nd.IsMatch(email) Then
                Return False
            Else
                Return True
            End If
        Else
            Return True
        End If
    End Function

    Public Shared Function TestTel(ByVal Tel As String) As Boolean
        If Not _RegEx_Telephon.IsMatch(Tel) Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Shared Function TestGUID(ByRef GUID As String) As Boolean
        If GUID Is Nothing Then
            Return False
        ElseIf Not _RegEx_GUID.IsMatch(GUID) Then
            Return False
        Else
            Return True
        End If
    End Function
End Class
