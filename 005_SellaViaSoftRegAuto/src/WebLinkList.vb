' Supplies the hard-coded table of privacy-policy links per culture and reads or writes it through
' HandleDSGVO, wrapped in WebLinkData. BuildLinkList fills the in-memory list. ReadFromFile loads
' the stored list and returns the stored version string. Build writes a freshly built list stamped
' with the running assembly's version. ShowPrivacyHelper compares the returned version with the
' program version to decide whether to rebuild or rewrite.
Imports System.Reflection
Imports System.Runtime.Serialization.Formatters.Binary

<Serializable()>
Public Class WebLinkList
#Region "Properties"
    <NonSerialized>
    Private WithEvents _HandelDSGVO As HandleDSGVO = HandleDSGVO.GetInstance()
    Private _Version As String = Assembly.GetExecutingAssembly().GetName().Version.ToString()
    <NonSerialized()>
    Private _ListWebLinks As New List(Of WebLink)
#End Region


#Region "Public Methods"
    Public Function ReadFromFile() As String
        Dim _FileContent = HandleDSGVO.Read_WebLink_Data()
        ' Replaces this instance's list with the loaded one, so after this call ListWebLinks
        ' reflects storage.
        Me._ListWebLinks = _FileContent.ListWebLinks
        Return _FileContent.Version
    End Function

    Public Sub Build()
        ' The current list contents are ignored: the write always uses a newly built default
        ' table.
        WroteWebLinkListToFile()
    End Sub
#End Region

#Region "Private Methods"

    Private Sub WroteWebLinkListToFile()

        ' A separate instance builds the table, and its list becomes this instance's list before
        ' the write.
        Dim _List As New WebLinkList()
        _List.BuildLinkList()

        Me._ListWebLinks = _List.ListWebLinks
        ' WebLinkData's field initializer stamps the current assembly version into the written
        ' data.
        HandleDSGVO.Write_WebLink_Data(New WebLinkData With {
                                          .ListWebLinks = _ListWebLinks
                                      })
    End Sub

#End Region

#Region "Public Property"
    Public ReadOnly Property ListWebLinks As List(Of WebLink)
        Get
            Return Me._ListWebLinks
        End Get
    End Property

#End Region


#Region "Public Methods"

    Public Sub BuildLinkList()
        ' Clearing first keeps repeated calls from duplicating entries.
        Me._ListWebLinks.Clear()
        With Me._ListWebLinks
            .Add(New WebLink With {.CultureName = "de-DE", .Link = "http://www.company.example/de/5176/unternehmen/datenschutzrichtlinie/"})
            .Add(New WebLink With {.CultureName = "de-AT", .Link = "http://www.company.example/at/5176/unternehmen/datenschutzrichtlinie/"})
            .Add(New WebLink With {.CultureName = "de-CH", .Link = "http://www.company.example/ch/5176/unternehmen/datenschutzrichtlinie/"})
            .Add(New WebLink With {.CultureName = "en-GB", .Link = "http://www.company.example/uk/5176/company/privacy-policy/"})
            .Add(New WebLink With {.CultureName = "en-US", .Link = "http://www.company.example/us/5187/company/privacy-policy/"})
            .Add(New WebLink With {.CultureName = "nb-NO", .Link = "http://www.company.example/no/5177/selskapet/personvernregler/"})
            .Add(New WebLink With {.CultureName = "it-IT", .Link = "http://www.company.example/it/5176/azienda/informativa-sulla-privacy/"})
            .Add(New WebLink With {.CultureName = "cs-CZ", .Link = "http://www.company.example/cz/5185/o-nas/kodex-ochrany-osobnich-udaju/"})
            .Add(New WebLink With {.CultureName = "pl-PL", .Link = "http://www.company.example/pl/5185/o-firmie/polityka-prywatnosci/"})
            .Add(New WebLink With {.CultureName = "nl-NL", .Link = "http://www.company.example/nl/5176/onderneming/privacybeleid/"})
            .Add(New WebLink With {.CultureName = "nl-BE", .Link = "http://www.company.example/be-nl/5176/onderneming/privacybeleid/"})
            .Add(New WebLink With {.CultureName = "fr-FR", .Link = "http://www.company.example/fr/5176/le-groupe/politique-de-confidentialite/"})
            ' The last three entries hold neutral names that ShowPrivacyHelper matches by language
            ' prefix. The twelve entries above are matched by exact culture name.
            .Add(New WebLink With {.CultureName = "es", .Link = "http://www.company.example/es/5184/empresa/privacy-policy/"})
            .Add(New WebLink With {.CultureName = "ru", .Link = "http://www.company.example/ru/5186/privacy-policy/"})
            .Add(New WebLink With {.CultureName = "zh", .Link = "http://www.company.example/cn/5178/"})
        End With
    End Sub

#End Region

End Class
