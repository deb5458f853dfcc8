Option Explicit On
#If CONFIG = "Debug" Then
Option Strict On
#Else
Option Strict Off
#End If

Namespace Contact

    ''' <summary>
    ''' Contact of one country office: its ID (e.g. "DE"), its address for the page footer and
    ''' its flag.
    ''' </summary>
    Public Interface IContactData
        ReadOnly Property CountryID() As String
        ReadOnly Property Address() As String
        ReadOnly Property Flag() As Image
    End Interface

    ''' <summary>
    ''' The company's country contacts; Show lists them in a message box.
    ''' </summary>
    Public Class DalnonoContact
        Implements IContactData

        ''' <summary>
        ''' Built once, when the class is first used. CountryContacts and Show both work on this
        ''' single list.
        ''' </summary>
        Private Shared ReadOnly _CountryContacts As New DalnonoContact.ContactList
        Private ReadOnly _CountryID As String
        Private ReadOnly _Address As String
        ''' <summary>
        ''' Not ReadOnly because Flag fills it on the first read.
        ''' </summary>
        Private _Flag As Image

        ''' <summary>
        ''' Private, so contacts can only be made inside this class. The nested ContactList may call
        ''' it because it is nested.
        ''' </summary>
        Private Sub New(ByVal countryID As String, ByVal address As String)
            _CountryID = countryID
            _Address = address
        End Sub

        Public ReadOnly Property CountryID() As String Implements IContactData.CountryID
            Get
                Return _CountryID
            End Get
        End Property

        Public ReadOnly Property Address() As String Implements IContactData.Address
            Get
                Return _Address
            End Get
        End Property

        ''' <summary>
        ''' No flag images ship with the program: a blank 32x24 placeholder.
        ''' </summary>
        Public ReadOnly Property Flag() As Image Implements IContactData.Flag
            Get
                ' The bitmap is created on the first read and kept, so every later read of the
                ' same contact returns the same Image instance.
                If _Flag Is Nothing Then _Flag = New Bitmap(32, 24)
                Return _Flag
            End Get
        End Property

        ''' <summary>
        ''' Hands out the shared list itself. Entries added to or removed from Countries change what
        ''' Show prints for the rest of the run.
        ''' </summary>
        Public Shared ReadOnly Property CountryContacts() As ContactList
            Get
                Return _CountryContacts
            End Get
        End Property

        ''' <summary>
        ''' Builds one line per contact, in list order: the ID, a colon, two spaces and the address.
        ''' All lines go into one information box captioned with the product name. With an empty
        ''' list the box shows no text.
        ''' </summary>
        Public Shared Sub Show()
            Dim sb As New System.Text.StringBuilder
            For Each c As IContactData In _CountryContacts.Countries
                sb.AppendLine(c.CountryID & ":  " & c.Address)
            Next
            MessageBox.Show(sb.ToString(), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

        Public Class ContactList
            ''' <summary>
            ''' Four entries in the fixed order DE, AT, CH, FR, which is also the order Show lists
            ''' them in.
            ''' </summary>
            Private ReadOnly _Countries As New List(Of IContactData) From {
                New DalnonoContact("DE", "DALNONO Deutschland - "),
                New DalnonoContact("AT", "DALNONO Österreich - "),
                New DalnonoContact("CH", "DALNONO Schweiz - "),
                New DalnonoContact("FR", "DALNONO France - ")}

            Public ReadOnly Property Countries() As List(Of IContactData)
                Get
                    Return _Countries
                End Get
            End Property
        End Class
    End Class

End Namespace
