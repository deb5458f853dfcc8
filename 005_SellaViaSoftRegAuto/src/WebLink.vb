''' <summary>
''' Pairs a culture name with a privacy-policy URL. ShowPrivacyHelper opens Link for the entry whose
''' CultureName matches the UI culture exactly or by language prefix.
''' </summary>
Public Class WebLink

#Region "Properties"
    Private _cultureName As String
    Private _WebLink As String
#End Region


#Region "Public Methods"
    Public Property [CultureName] As String
        Get
            Return _cultureName
        End Get
        Set(value As String)
            _cultureName = value
        End Set
    End Property

    Public Property Link As String
        Get
            Return _WebLink
        End Get
        Set(value As String)
            _WebLink = value
        End Set
    End Property
#End Region

End Class
