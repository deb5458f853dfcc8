''' <summary>
''' Holds one country entry as a plain serializable record: a two-letter code, an integer index and
''' three country-name strings, one for each of the DE, EN and FR suffixes. Each property reads or
''' writes its backing field directly, with no validation or trimming, so it returns exactly what a
''' caller or deserializer stored.
''' </summary>
<Serializable()>
Public Class ISO3166

#Region "Local Variables"

    Private _TwoLetterCode As String
    ''' <summary>
    ''' No range is enforced; an instance whose Index was never set reports 0.
    ''' </summary>
    Private _Index As Integer
    Private _Country_DE As String
    Private _Country_EN As String
    Private _Country_FR As String

#End Region

#Region "Properties"

    Public Property TwoLetterCode As String
        Get
            Return _TwoLetterCode
        End Get
        Set(ByVal value As String)
            _TwoLetterCode = value
        End Set
    End Property

    Public Property Index() As Integer
        Get
            Return _Index
        End Get
        Set(ByVal value As Integer)
            _Index = value
        End Set
    End Property

    Public Property Country_DE As String
        Get
            Return _Country_DE
        End Get
        Set(ByVal value As String)
            _Country_DE = value
        End Set
    End Property

    Public Property Country_EN As String
        Get
            Return _Country_EN
        End Get
        Set(ByVal value As String)
            _Country_EN = value
        End Set
    End Property

    Public Property Country_FR As String
        Get
            Return _Country_FR
        End Get
        Set(ByVal value As String)
            _Country_FR = value
        End Set
    End Property

#End Region

End Class
