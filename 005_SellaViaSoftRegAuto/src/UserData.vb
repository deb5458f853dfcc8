Imports SellaVia.SoftReg
Imports System.ComponentModel

''' <summary>
''' Marked Serializable, so every field except those marked NonSerialized is written by name.
''' Renaming or removing a private field breaks reading data that was already serialized.
''' </summary>
<Serializable()>
Public Class UserData
    ''' <summary>
    ''' Each private field below backs one public property whose getter and setter pass the value
    ''' straight through without checks, trimming or defaults, so empty strings and Nothing are
    ''' stored as given.
    ''' </summary>
    Private _guid As String
    Private _language As String
    Private _email As String
    Private _country As String
    Private _company As String
    Private _firstname As String
    Private _lastname As String
    Private _postcode As String
    Private _town As String
    Private _street As String
    ''' <summary>
    ''' The field name, including its capital P, is the key under which the value is serialized, so
    ''' it must stay exactly as written for existing data to load.
    ''' </summary>
    Private _Phone As String
    ''' <summary>
    ''' Defaults to 1, which the Marketing description defines as yes. A new instance therefore
    ''' counts as agreeing until this is set otherwise.
    ''' </summary>
    Private _marketing As Integer = 1
    Private _gender As String
    Private _remark As String
    ''' <summary>
    ''' Both timestamps are kept as plain strings; this class never parses them, so their format is
    ''' whatever the caller writes, and comparing them compares text.
    ''' </summary>
    Private _dateCreated As String
    Private _dateLastModified As String
    Private _requestCode As String
    Private _os As String
    ''' <summary>
    ''' Boolean fields start as False, so a new instance does not allow the web service until a
    ''' caller sets UseWebservice.
    ''' </summary>
    Private _useWebservice As Boolean

    ''' <summary>
    ''' This field is not serialized, so PlusKeyID is Nothing after deserialization. Callers
    ''' must create the list before adding to it.
    ''' </summary>
    <NonSerialized>
    Private _PlusKeyID As List(Of String)
    ''' <summary>
    ''' These three flags have no property in this class, so a PropertyGrid never shows them, yet
    ''' they are serialized with the object and keep their values across a save and load.
    ''' </summary>
    Private _NewDataPolicyAcknowledged As Boolean
    Private _UserHasChangedMarketingFlag As Boolean
    Private _ChangedMarketingInfoWasSubmitted As Boolean


    ''' <summary>
    ''' Category and Description only affect how a PropertyGrid groups and labels these
    ''' properties.
    ''' </summary>
    <Category("Admin"),
    Description("Versionsnummer (Assembly) der Library SellaVia.SoftRegAuto")>
    Public Property Agent As String

    <Category("Admin"),
    Description("Timestamp - Zeitpunkt an dem die UserData.dat erzeugt wurde")>
    Public Property DateCreated() As String
        Get
            Return _dateCreated
        End Get
        Set(ByVal value As String)
            _dateCreated = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing in this class updates this timestamp; whatever saves the object has to set it before
    ''' each serialization.
    ''' </summary>
    <Category("Admin"),
    Description("Timestamp - wird bei jedem Serialisieren der Daten neu gesetzt.")>
    Public Property DateLastModified() As String
        Get
            Return _dateLastModified
        End Get
        Set(ByVal value As String)
            _dateLastModified = value
        End Set
    End Property

    <Category("Registration"),
    Description("Produktschlüssel - Seriennummer der Festplatte mit Program-ID und Prüfzeichen")>
    Public Property RequestCode() As String
        Get
            Return _requestCode
        End Get
        Set(ByVal value As String)
            _requestCode = value
        End Set
    End Property

    ''' <summary>
    ''' The value is kept as a string, so nothing here checks that it is a well-formed GUID or that
    ''' it is unique.
    ''' </summary>
    <Category("Registration"),
    Description("GUID als User-ID")>
    Public Property GUID() As String
        Get
            Return _guid
        End Get
        Set(ByVal value As String)
            _guid = value
        End Set
    End Property

    ''' <summary>
    ''' The setter does not lower-case or shorten the value, so the caller must pass the two-letter
    ''' code already in the form the description gives.
    ''' </summary>
    <Category("Registration"),
    Description(" Sprache [CurrentUICulture.TwoLetterISOLanguageName.ToLower] für die Bestätigungs e-mail des Webservice")>
    Public Property Language() As String
        Get
            Return _language
        End Get
        Set(ByVal value As String)
            _language = value
        End Set
    End Property

    <Category("Admin"),
    Description("Betriebssystem inkl. ServicePack des Kunden")>
    Public Property Os As String
        Get
            Return _os
        End Get
        Set(ByVal value As String)
            _os = value
        End Set
    End Property

    <Category("Adresse"),
    Description("Email Adresse des Anwenders")>
    Public Property Email() As String
        Get
            Return _email
        End Get
        Set(ByVal value As String)
            _email = value
        End Set
    End Property

    ''' <summary>
    ''' No check enforces two letters or a known code; any string, including an empty one, is
    ''' accepted.
    ''' </summary>
    <Category("Registration"),
    Description("Land des Anwenders im 2 LetterCode ISO3166")>
    Public Property Country() As String
        Get
            Return _country
        End Get
        Set(ByVal value As String)
            _country = value
        End Set
    End Property

    <Category("Adresse"),
    Description("Firma des Anwenders")>
    Public Property Company() As String
        Get
            Return _company
        End Get
        Set(ByVal value As String)
            _company = value
        End Set
    End Property

    <Category("Adresse"),
    Description("Vorname des Anwenders")>
    Public Property Firstname() As String
        Get
            Return _firstname
        End Get
        Set(ByVal value As String)
            _firstname = value
        End Set
    End Property

    <Category("Adresse"),
    Description("Nachname des Anwenders")>
    Public Property Lastname() As String
        Get
            Return _lastname
        End Get
        Set(ByVal value As String)
            _lastname = value
        End Set
    End Property

    <Category("Adresse"),
    Description("Postleitzahl bzw. Zustellbezirk etc. der Postanschrift des Anwenders")>
    Public Property Postcode() As String
        Get
            Return _postcode
        End Get
        Set(ByVal value As String)
            _postcode = value
        End Set
    End Property

    <Category("Adresse"),
    Description("Stadt bzw. Ort der Postanschrift des Anwenders")>
    Public Property Town() As String
        Get
            Return _town
        End Get
        Set(ByVal value As String)
            _town = value
        End Set
    End Property

    <Category("Adresse"),
    Description("Strasse mit Nr. der Postanschrift des Anwenders")>
    Public Property Street() As String
        Get
            Return _street
        End Get
        Set(ByVal value As String)
            _street = value
        End Set
    End Property

    <Category("Adresse"),
    Description("Telefon-nr. des Anwenders")>
    Public Property Phone() As String
        Get
            Return _Phone
        End Get
        Set(ByVal value As String)
            _Phone = value
        End Set
    End Property

    ''' <summary>
    ''' Only 1 is described as consent; 0 stays 0 and other positive values such as 2 are stored
    ''' unchanged, so code reading this property must decide what they mean.
    ''' </summary>
    <Category("Adresse"),
    Description(" Marketing (Zustimmung für weitere Informationen wie mailings etc.  1 für Ja)")>
    Public Property Marketing() As Integer
        Get
            Return _marketing
        End Get
        Set(ByVal value As Integer)
            ' Stores the absolute value, so -1 becomes 1 and counts as consent.
            ' Integer.MinValue has no positive counterpart and makes Math.Abs throw
            ' OverflowException.
            _marketing = System.Math.Abs(value)
        End Set
    End Property

    <Category("Adresse"),
    Description("Anrede des Kunden")>
    Public Property Gender() As String
        Get
            Return _gender
        End Get
        Set(ByVal value As String)
            _gender = value
        End Set
    End Property

    <Category("Adresse"),
    Description("Bemerkungen (zur Zeit nicht genutzt)")>
    Public Property Remark() As String
        Get
            Return _remark
        End Get
        Set(ByVal value As String)
            _remark = value
        End Set
    End Property

    <Category("Admin"),
    Description("Automatische Regstrierung erlaubt)")>
    Public Property UseWebservice() As Boolean
        Get
            Return _useWebservice
        End Get
        Set
            _useWebservice = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored list itself, so callers who change it change this object.
    ''' The list is Nothing after deserialization.
    ''' </summary>
    <Category("Registration"),
    Description("Liste der ProgIDs, welche einen PlusKey erhalten haben)"),
    Editor(GetType(System.ComponentModel.Design.CollectionEditor), GetType(System.Drawing.Design.UITypeEditor))>
    Public Property PlusKeyID() As List(Of String)
        Get
            Return _PlusKeyID
        End Get
        Set
            ' The setter keeps the passed list itself rather than a copy, and accepts Nothing, so
            ' the caller and this object share any later changes to it.
            _PlusKeyID = Value
        End Set
    End Property

End Class
