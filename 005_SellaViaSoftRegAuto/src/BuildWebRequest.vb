' Builds a form-style request string from the shared GlobalEnvironment agent and the fields of a
' UserData object, all at construction, so the string never changes afterwards.
Imports System
Public Class BuildWebRequest

    ReadOnly Property RequestData As String
        Get
            ' The stored string is trimmed on each read.
            Return _requestData.Trim
        End Get
    End Property

    Private ReadOnly _requestData As String
    Dim _UserData As UserData
    Private WithEvents _GlobalEnvironment As GlobalEnvironment

    Sub New(ByVal UserData As Object)

        _GlobalEnvironment = GlobalEnvironment.GetInstance
        ' Throws InvalidCastException when the argument is not a UserData.
        _UserData = DirectCast(UserData, UserData)
        ' agent, guid and request go in unescaped, and every other field goes through Enc.
        _requestData = $"agent={_GlobalEnvironment.Agent}&" & _
            $"guid={_UserData.GUID}&" & _
            $"request={_UserData.RequestCode}&" & _
            $"email={Enc(_UserData.Email)}&" & _
            $"company={Enc(_UserData.Company)}&" & _
            $"gender={Enc(_UserData.Gender)}&" & _
            $"firstname={Enc(_UserData.Firstname)}&" & _
            $"lastname={Enc(_UserData.Lastname)}&" & _
            $"street={Enc(_UserData.Street)}&" & _
            $"postcode={Enc(_UserData.Postcode)}&" & _
            $"town={Enc(_UserData.Town)}&" & _
            $"country={Enc(_UserData.Country)}&" & _
            $"telephone={Enc(_UserData.Phone)}&" & _
            $"marketing={Enc(_UserData.Marketing)}&" & _
            $"os={Enc(_UserData.Os)}&" & _
            $"language={Enc(_UserData.Language)}"

    End Sub

    Private Shared Function Enc(ByVal value As Object) As String
        ' A Nothing field still yields its key, as in "company=" with an empty value.
        If value Is Nothing Then Return String.Empty
        Return Uri.EscapeDataString(value.ToString())
    End Function

End Class
