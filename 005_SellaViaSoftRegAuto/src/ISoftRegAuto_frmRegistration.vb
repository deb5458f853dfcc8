''' <summary>
''' Registration form contract: language-change, unlock and start events, plus refreshing text for a
''' culture.
''' </summary>
Public Interface ISoftRegAuto_frmRegistration

    Event OnLanguageChanged(ByVal e As EventArgs_String)
    Event UnLock(ByVal sender As Object, ByVal e As EventArgs)
    Event Start As EventHandler
    Sub RefreshText(culture As Globalization.CultureInfo)

End Interface
