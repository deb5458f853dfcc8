' Holds user preferences for the expiry warning threshold, the re-registration prompt,
' acknowledgement of the data policy and tracking of marketing changes. The class is Serializable,
' so a formatter stores the private fields themselves. Renaming or retyping a field therefore
' changes the stored shape. The Category and Description attributes group and label the properties
' in a PropertyGrid-style editor.
Imports System
Imports System.ComponentModel

<Serializable()>  
Public Class UserDataEx

#Region "Properties"
    Private _NewDataPolicyAcknowledged As Boolean
    Private _UserHasChangedMarketingFlag As Boolean
    Private _ChangedMarketingInfoWasSubmittedToDalnono As Boolean
    Private _IsLimitUserDefined As Boolean
    ''' <summary>
    ''' Default warning threshold of 30 days. The setter accepts any value, including zero or
    ''' negatives.
    ''' </summary>
    Private _LimitDaysUserDefined As Integer = 30
    Private _PromtUserBeforeCheck As Boolean

#End Region

#Region "Public Method"
    ''' <summary>
    ''' The three properties in the "Time threshold" category appear together in the editor.
    ''' </summary>
    <Category("Time threshold"), Description("Ist die Warnschwelle vor dem Ablauf der Registrierung Benutzer definiert?")>
    Public Property IsLimitUserDefined() As Boolean
        Get
            Return _IsLimitUserDefined
        End Get
        Set(value As Boolean)
            _IsLimitUserDefined = value
        End Set
    End Property

    <Category("Time threshold"), Description("Warnschwelle vom Benutzer definiertes Limit in Tagen vor dem Ablauf der Registrierung")>
    Public Property LimitDaysUserDefined() As Integer
        Get
            Return _LimitDaysUserDefined
        End Get
        Set(value As Integer)
            _LimitDaysUserDefined = value
        End Set
    End Property

    <Category("Time threshold"), Description("Den Benutzer vor einer erneuten Registrierungsanforderung fragen")>
    Public Property PromtUserBeforeCheck() As Boolean
        Get
            Return _PromtUserBeforeCheck
        End Get
        Set(value As Boolean)
            _PromtUserBeforeCheck = value
        End Set
    End Property

    <Category("Data privacy"), Description("Bestätigung der geänderten Datenschutz Erklärung is erfolgt")>
    Public Property NewDataPolicyAcknowledged() As Boolean
        Get
            Return _NewDataPolicyAcknowledged
        End Get
        Set(value As Boolean)
            _NewDataPolicyAcknowledged = value
        End Set
    End Property

    <Category("Information change"), Description("Der Benutzer hat die Marketing Information geändert.")>
    Public Property UserHasChangedMarketingFlag() As Boolean
        Get
            Return _UserHasChangedMarketingFlag
        End Get
        Set(value As Boolean)
            _UserHasChangedMarketingFlag = value
        End Set
    End Property

    <Category("Information change"), Description("Die Änderung der Marketing Information wurde an DALNONO versandt")>
    Public Property ChangedMarketingInfoWasSubmittedToDalnono() As Boolean
        Get
            Return _ChangedMarketingInfoWasSubmittedToDalnono
        End Get
        Set(value As Boolean)
            ' The assignment only happens on a change, so setting the same value has no effect.
            If _ChangedMarketingInfoWasSubmittedToDalnono <> value Then
                _ChangedMarketingInfoWasSubmittedToDalnono = value
            End If
        End Set
    End Property


#End Region

End Class
