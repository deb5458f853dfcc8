' Shares one object across the application so forms can exchange state and notify each other.
' GetInstance creates it lazily under a mutex, so every caller on any thread gets the same object.
' Handlers attach to that object's events, and other code raises them through its public On
' methods, because a VB event can only be raised inside its declaring class. The rest is stored
' state: the language choice, request flags, per-form lists of ControlTagInfo, an agent string, an
' exit code and the program name.
Imports System.Threading
Imports System.ComponentModel
Imports SellaVia.SoftReg

''' <summary>
''' VB gives this class an implicit public constructor, so code must go through GetInstance for its
''' events and state to be shared.
''' </summary>
Public Class GlobalEnvironment

    ''' <summary>
    ''' Holds the single instance, and only GetInstance assigns it.
    ''' </summary>
    Private Shared locEvent As GlobalEnvironment
    ''' <summary>
    ''' An unnamed Mutex, so it serialises threads of this process only.
    ''' </summary>
    Private Shared locMutex As New Mutex

    Public Event OnLanguageChanged(e As EventArgs_String)

    Public Event OnUserDataChanged(Sender As Object, e As EventArgs)
    Public Event OnUserInfoSubmittedViaEmail(Sender As Object, e As EventArgs)
    Public Event OnTriggerOnlineRequest(Sender As Object, e As EventArgs)

    Public Event OnChanged_EnableBtnRequestOnline(e As EventArgs_Boolean)
    Public Sub OnChangedEnableBtnRequestOnline(e As EventArgs_Boolean)
        ' Passes the caller's argument to every handler, and if no handler is attached RaiseEvent
        ' does nothing.
        RaiseEvent OnChanged_EnableBtnRequestOnline(e)
    End Sub


    Public Event OnChanged_StatusRequestInitiatedByChangedUserData(e As EventArgs_Boolean)
    Public Sub OnChangedStatusRequestInitiatedByChangedUserData(e As EventArgs_Boolean)
        RaiseEvent OnChanged_StatusRequestInitiatedByChangedUserData(e)
    End Sub

    Public Shared Function GetInstance() As GlobalEnvironment
        ' Checking and creating under the mutex stops two threads from each making an instance,
        ' and releasing it in Finally keeps a throwing constructor from leaving the mutex held.
        locMutex.WaitOne()
        Try
            If locEvent Is Nothing Then
                locEvent = New GlobalEnvironment
            End If
        Finally
            locMutex.ReleaseMutex()
        End Try
        Return locEvent
    End Function

    Public Sub OnUserDataChanged_()
        RaiseEvent OnUserDataChanged(Me, EventArgs.Empty)
    End Sub

    Public Sub OnUserInfoSubmittedViaEmail_()
        RaiseEvent OnUserInfoSubmittedViaEmail(Me, EventArgs.Empty)
    End Sub

    Public Sub OnTriggerOnlineRequest_()
        RaiseEvent OnTriggerOnlineRequest(Me, EventArgs.Empty)
    End Sub

    Public Sub OnLanguageChanged_(e As EventArgs_String)
        RaiseEvent OnLanguageChanged(e)
    End Sub

    Private _LanguageChangedByUserDataDialog As Boolean
    ''' <summary>
    ''' Culture name used until the user-data dialog stores another.
    ''' </summary>
    Private _LanguageSelectedByUserDataDialog As String = "en-GB"
    Private _IsRequestingWebservice As Boolean
    Public Property IsRequestingWebservice As Boolean
        Get
            Return _IsRequestingWebservice
        End Get
        Set(value As Boolean)
            _IsRequestingWebservice = value
        End Set
    End Property

    Public Property LanguageSelctedByUserDataDialog() As String
        Get
            Return _LanguageSelectedByUserDataDialog

        End Get
        Set(value As String)
            _LanguageSelectedByUserDataDialog = value

        End Set
    End Property

    Public Property LanguageChangedByUserDataDialog As Boolean
        Get
            Return _LanguageChangedByUserDataDialog
        End Get
        Set(value As Boolean)
            _LanguageChangedByUserDataDialog = value
        End Set
    End Property

    Private _UserWantOfflineRequest As Boolean
    Public Property UserWantOfflineRequest As Boolean
        Get
            Return _UserWantOfflineRequest
        End Get
        Set(value As Boolean)
            _UserWantOfflineRequest = value
        End Set
    End Property

    Private _ProgramName As String = $"{Application.ProductName} {Application.ProductVersion}"
    Public ReadOnly Property ProgramName() As String
        Get
            Return _ProgramName
        End Get

    End Property

    Private _InitialFrmUserData As Boolean
    Public Property InitialFrmUserData As Boolean
        Get
            Return _InitialFrmUserData
        End Get
        Set(value As Boolean)
            _InitialFrmUserData = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the same list object, so items one form adds are seen by every holder of
    ''' the instance, and the setter replaces the list wholesale.
    ''' </summary>
    Private _ListTagsUserData As New List(Of ControlTagInfo)
    Public Property ListTagsUserData() As List(Of ControlTagInfo)
        Get
            Return _ListTagsUserData
        End Get
        Set(value As List(Of ControlTagInfo))
            _ListTagsUserData = value
        End Set
    End Property

    Private _ListTagsFrmRegistration As New List(Of ControlTagInfo)
    Public Property ListTagsFrmRegistration() As List(Of ControlTagInfo)
        Get
            Return _ListTagsFrmRegistration
        End Get
        Set(value As List(Of ControlTagInfo))
            _ListTagsFrmRegistration = value
        End Set
    End Property

    Private _InitialfrmRegistration As Boolean
    Public Property InitialfrmRegistration As Boolean
        Get
            Return _InitialfrmRegistration
        End Get
        Set(value As Boolean)
            _InitialfrmRegistration = value
        End Set
    End Property

    Private _ListTagsFrmDSGVO As New List(Of ControlTagInfo)
    Public Property ListTagsFrmDSGVO() As List(Of ControlTagInfo)
        Get
            Return _ListTagsFrmDSGVO
        End Get
        Set(value As List(Of ControlTagInfo))
            _ListTagsFrmDSGVO = value
        End Set
    End Property

    Private _InitialfrmDSGVO_Data As Boolean
    Public Property InitialfrmDSGVO_Data As Boolean
        Get
            Return _InitialfrmDSGVO_Data
        End Get
        Set(value As Boolean)
            _InitialfrmDSGVO_Data = value
        End Set
    End Property

    Private _Agent As String = String.Empty
    Public Property Agent As String
        Get
            Return _Agent
        End Get
        Set(value As String)
            _Agent = value
        End Set
    End Property

    Private _ExitCode As Integer
    Public Property ExitCode As Integer
        Get
            Return _ExitCode
        End Get
        Set(value As Integer)
            _ExitCode = value
        End Set
    End Property

    ''' <summary>
    ''' Shared, so it can be read without GetInstance, and the registration file constructors copy
    ''' it into the comments they write.
    ''' </summary>
    Public Shared emailDalnonoSoftwareRegistration As String = "software-registration@vendor.example"

End Class
