''' <summary>
''' Extends the registration form contract with an event for cancelled registration.
''' </summary>
Public Interface ISoftRegAuto_frmRegistrationEx
    Inherits ISoftRegAuto_frmRegistration

    Event OnRegistrationCancelled(sender As Object, e As EventArgs)

End Interface
