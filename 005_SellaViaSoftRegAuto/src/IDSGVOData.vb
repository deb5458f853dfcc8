''' <summary>
''' Contract for three consent flags, how the form was closed, two timestamps, and a
''' WasSendToDalnono flag.
''' </summary>
Public Interface IDSGVOData

    Property IsConsentRegistration As Boolean
    Property IsConsentInformation As Boolean
    Property IsConsentMarketing As Boolean
    Property IsDSGVOFormClosedViaAcceptedButton As Boolean
    Property TimeStampLastModified As DateTime
    Property TimestampFirstRead As DateTime
    Property WasSendToDalnono As Boolean

End Interface
