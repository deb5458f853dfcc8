' Serializable container that pairs a version string with a list of privacy-policy links.
Imports System.Reflection
Imports System.Runtime.Serialization.Formatters.Binary

<Serializable()>
Public Class WebLinkData
#Region "Properties"
    ''' <summary>
    ''' Defaults to the running assembly's version when an instance is created.
    ''' </summary>
    Private _Version As String = Assembly.GetExecutingAssembly().GetName().Version.ToString()
    ''' <summary>
    ''' Marked NonSerialized, so only Version belongs to the serialized form; the list is not
    ''' stored.
    ''' </summary>
    <NonSerialized()>
    Private _ListWebLinks As New List(Of WebLink)
#End Region


#Region "Public Properties"
    Public Property Version As String
        Get
            Return _Version
        End Get
        Set(value As String)
            _Version = value
        End Set
    End Property

    Public Property ListWebLinks As List(Of WebLink)
        Get
            Return Me._ListWebLinks
        End Get
        Set(value As List(Of WebLink))
            Me._ListWebLinks = value
        End Set
    End Property

#End Region

End Class
