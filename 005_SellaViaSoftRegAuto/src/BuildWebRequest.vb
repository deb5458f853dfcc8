Imports System
''' <summary>
''' Builds the key=value request string for the registration service from a UserData object, with
''' the fields in a fixed order.
''' </summary>
Public Class BuildWebRequest

    ReadOnly Property RequestData As String
        Get
            Return _requestData.Trim
        End Get
    End Property

    Private ReadOnly _requestData As String
    Dim _UserData As UserData
    Private WithEvents _GlobalEnvironment As GlobalEnvironment

    ''' <summary>
    ''' UserData must be a UserData instance, otherwise DirectCast throws InvalidCastException. The
    ''' string is built once, and RequestData only trims surrounding whitespace.
    ''' </summary>
    Sub New(ByVal UserData As Object)

        _GlobalEnvironment = GlobalEnvironment.GetInstance
        _UserData = DirectCast(UserData, UserData)
        _requestData = $"agent={_GlobalEnvironment.Agent}&" & _
            $"guid={_UserData.GUID}&" & _
            $"request={_UserData.RequestCode}&" & _
            $"email={_UserData.Email}&" & _
            $"company={_UserData.Company}&" & _
            $"gender={_UserData.Gender}&" & _
            $"firstname={_UserData.Firstname}&" & _
            $"lastname={_UserData.Lastname}&" & _
            $"street={_UserData.Street}&" & _
            $"postcode={_UserData.Postcode}&" & _
            $"town={_UserData.Town}&" & _
            $"country={_UserData.Country}&" & _
            $"telephone={_UserData.Phone}&" & _
            $"marketing={_UserData.Marketing}&" & _
            $"os={_UserData.Os}&" & _
            $"language={_UserData.Language}"

    End Sub

End Class
