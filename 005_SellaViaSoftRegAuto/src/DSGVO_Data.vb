''' <summary>
''' Privacy-consent flags and timestamps. Under binary serialization the three timestamps are
''' NonSerialized, so only the booleans survive a round trip.
''' </summary>
<Serializable>
Public Class DSGVO_Data

    ''' <summary>
    ''' These boolean fields carry no attribute, so they are kept by serialization. Each property
    ''' below reads or writes its field directly, with no checks or side effects.
    ''' </summary>
    Private _IsDSGVOFormClosedViaAcceptedButton As Boolean
    Private _HasBeenSentToDalnono As Boolean
    <NonSerialized>
    Private _TimeStampLastModified As DateTime
    <NonSerialized>
    Private _TimestampDataCreated As DateTime
    <NonSerialized>
    Private _TimeStampLastSendingToDalnono As DateTime
    ''' <summary>
    ''' The three consent flags start as False, so a new instance records no consent until a setter
    ''' runs.
    ''' </summary>
    Private _IsConsentRegistration As Boolean
    Private _IsConsentInformation As Boolean
    Private _IsConsentMarketing As Boolean

    ''' <summary>
    ''' Holds DateTime.MinValue until set, and again after deserialization.
    ''' </summary>
    Public Property TimestampDataCreated As DateTime
        Get
            Return _TimestampDataCreated
        End Get
        Set(value As DateTime)
            _TimestampDataCreated = value
        End Set
    End Property

    ''' <summary>
    ''' Like TimestampDataCreated, this reads DateTime.MinValue after deserialization, so MinValue
    ''' cannot tell "never modified" apart from "restored".
    ''' </summary>
    Public Property TimeStampLastModified As DateTime
        Get
            Return _TimeStampLastModified
        End Get
        Set(value As DateTime)
            _TimeStampLastModified = value
        End Set
    End Property
    ''' <summary>
    ''' The setter stores any value. Nothing keeps it at or after TimestampDataCreated.
    ''' </summary>
    Public Property TimeStampLastSendingToDalnono As DateTime
        Get
            Return _TimeStampLastSendingToDalnono
        End Get
        Set(value As DateTime)
            _TimeStampLastSendingToDalnono = value
        End Set
    End Property

    Public Property IsConsentMarketing() As Boolean
        Get
            Return _IsConsentMarketing
        End Get
        Set(ByVal Value As Boolean)

            _IsConsentMarketing = Value
        End Set
    End Property


    Public Property IsConsentInformation() As Boolean
        Get
            Return _IsConsentInformation
        End Get
        Set(ByVal Value As Boolean)

            _IsConsentInformation = Value
        End Set
    End Property


    Public Property IsConsentRegistration() As Boolean
        Get
            Return _IsConsentRegistration
        End Get
        Set(ByVal Value As Boolean)

            _IsConsentRegistration = Value
        End Set
    End Property


    ''' <summary>
    ''' This is stored separately from the consent flags, and nothing here requires any consent flag
    ''' to be True when it is set.
    ''' </summary>
    Public Property IsDSGVOFormClosedViaAcceptedButton() As Boolean
        Get
            Return _IsDSGVOFormClosedViaAcceptedButton
        End Get
        Set(ByVal Value As Boolean)

            _IsDSGVOFormClosedViaAcceptedButton = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this flag leaves TimeStampLastSendingToDalnono unchanged, so callers must update
    ''' both if they need to stay in step.
    ''' </summary>
    Public Property HasBeenSentToDalnono() As Boolean
        Get
            Return _HasBeenSentToDalnono
        End Get
        Set(ByVal Value As Boolean)
            _HasBeenSentToDalnono = Value
        End Set
    End Property


End Class
