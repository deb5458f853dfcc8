' Collects a calculation's messages in four lists, errors, warnings, information and tips, each
' entry a MessageID pairing a number with text. Texts for numbered messages come from the shared
' Language object: SetLanguage reads keys base+1, base+2 and so on for each kind until one is
' missing, and runs in the constructor and again on every language change. The Set methods only
' add entries; Update derives IsSuccessful from the error count and raises RefreshList, and Clear
' empties all lists and raises it too, so callers add messages first and then call Update.
Imports SellaVia

''' <summary>
''' An ID of -1 marks a message given as free text rather than looked up by number.
''' </summary>
Public Class MessageID
    Private _ID As Integer
    Private _Text As String

    Property ID() As Integer
        Get
            Return _ID
        End Get
        Set(value As Integer)
            _ID = value
        End Set
    End Property

    Property Text() As String
        Get
            Return _Text
        End Get
        Set(value As String)
            _Text = value
        End Set
    End Property

    Sub New(ID As Integer, Text As String)
        _ID = ID
        _Text = Text
    End Sub
End Class

''' <summary>
''' Typed list of MessageID whose indexer can also replace an entry in place.
''' </summary>
Public Class MessageIDList
    Inherits CollectionBase

    Default Public Property Item(index As Integer) As MessageID
        Get
            Return CType(List.Item(index), MessageID)
        End Get
        Set(ByVal Value As MessageID)
            List.Item(index) = Value
        End Set
    End Property

    Public Sub Add(ByVal objMessageID As MessageID)
        List.Add(objMessageID)
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal objMessageID As MessageID)
        List.Insert(index, objMessageID)
    End Sub

End Class
''' <summary>
''' Verwaltet die Meldungen der BRA. Und fasst die Errors, Warnings und Information zusammen, um diese an die Ausgabe weiter zu leiten.
''' </summary>
''' <remarks></remarks>
Public Class MessageLIST

#Region "Konstante"
    ''' <summary>
    ''' Numbered messages start one above these bases: error 1001 is the first error text, warning
    ''' 2001 the first warning, and so on.
    ''' </summary>
    Private Const _OffSet_Error As Integer = 1000
    Private Const _OffSet_Warning As Integer = 2000
    Private Const _OffSet_Information As Integer = 3000
    Private Const _OffSet_Tip As Integer = 4000
#End Region

#Region "Properties"

    ''' <summary>
    ''' Errors
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property Errors() As MessageIDList
        Get
            Return _Error
        End Get
    End Property
    Private _Error As New MessageIDList

    ''' <summary>
    ''' Warning
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property Warning() As MessageIDList
        Get
            Return _Warning
        End Get
    End Property
    Private _Warning As New MessageIDList

    ''' <summary>
    ''' Information
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property Information() As MessageIDList
        Get
            Return _Information
        End Get
    End Property
    Private _Information As New MessageIDList

    ''' <summary>
    ''' Tips
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property Tip() As MessageIDList
        Get
            Return _Tip
        End Get
    End Property
    Private _Tip As New MessageIDList

    ''' <summary>
    ''' Liefert die Anzahl der Meldungen
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property Count As Integer
        Get
            ' Count spans all four kinds, so warnings or tips alone make it non-zero even when
            ' IsSuccessful is True.
            Return _Error.Count + _Warning.Count + _Information.Count + _Tip.Count
        End Get
    End Property

    ''' <summary>
    ''' Text bei erfolgreicher Berechnung
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property SuccessText As String
        Get
            Return _SuccessText
        End Get
    End Property
    Private _SuccessText As String

    ''' <summary>
    ''' Ist die Berechnung erfolgreich?
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property IsSuccessful() As Boolean
        Get
            Return _IsSuccessful
        End Get
    End Property
    ''' <summary>
    ''' False on a new object; set True only by Update when no errors exist, and reset to False by
    ''' any SetError or by Clear.
    ''' </summary>
    Private _IsSuccessful As Boolean

#End Region

#Region "Events"
    ''' <summary>
    ''' Wird ausgelöst, wenn die Meldungsliste neu aufgebaut wurde
    ''' </summary>
    ''' <param name="Sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Event RefreshList(Sender As Object, e As EventArgs)
#End Region

#Region "Private"

    ''' <summary>
    ''' Field initializers run before the constructor body, so this Language object and the text
    ''' collections below exist when New calls SetLanguage.
    ''' </summary>
    Private WithEvents _Language As Language = Language.Obj

    ''' <summary>
    ''' Reloading affects only later Set calls; MessageIDs already stored keep the text they were
    ''' created with.
    ''' </summary>
    Private Sub _Language_Changed(Sender As Object, e As EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub

    ''' <summary>
    ''' Neuaufbau der Meldungen
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetLanguage()
        With _Language
            .Load("Message")

            _ErrorText.Clear()
            _WarningText.Clear()
            _InformationText.Clear()
            _TipText.Clear()

            _SuccessText = .GetString("SuccessText")

            Dim Text As String
            Dim Index As Integer = 0
            ' Reading stops at the first key that returns the "NULL" default: with keys 1001 and
            ' 1002 present and 1003 absent, _ErrorText gets two entries and nothing after the gap
            ' is read.
            Do Until False
                Index += 1
                Text = .GetString((_OffSet_Error + Index).ToString, "NULL")
                If Text <> "NULL" Then _ErrorText.Add(Text) Else Exit Do
            Loop

            Index = 0
            Do Until False
                Index += 1
                Text = .GetString((_OffSet_Warning + Index).ToString, "NULL")
                If Text <> "NULL" Then _WarningText.Add(Text) Else Exit Do
            Loop

            Index = 0
            Do Until False
                Index += 1
                Text = .GetString((_OffSet_Information + Index).ToString, "NULL")
                If Text <> "NULL" Then _InformationText.Add(Text) Else Exit Do
            Loop

            Index = 0
            Do Until False
                Index += 1
                Text = .GetString((_OffSet_Tip + Index).ToString, "NULL")
                If Text <> "NULL" Then _TipText.Add(Text) Else Exit Do
            Loop

            .Clear()
        End With
    End Sub

    ''' <summary>
    ''' Position i holds the text for key base + i + 1, the mapping the ID-based Set methods invert.
    ''' </summary>
    Private _ErrorText As New Specialized.StringCollection
    Private _WarningText As New Specialized.StringCollection
    Private _InformationText As New Specialized.StringCollection
    Private _TipText As New Specialized.StringCollection

#End Region

#Region "Functions"

    ''' <summary>
    ''' Löscht alle Meldungen
    ''' </summary>
    ''' <remarks></remarks>
    Sub Clear()
        ' With no messages and no success flag there is nothing to reset, so no RefreshList is
        ' raised; a successful run with no messages still passes, so IsSuccessful is reset and
        ' listeners are told.
        If Count = 0 And _IsSuccessful = False Then Exit Sub

        _Error.Clear()
        _Warning.Clear()
        _Information.Clear()
        _Tip.Clear()

        _IsSuccessful = False

        Refresh()

    End Sub

    ''' <summary>
    ''' Aktualisieren der Meldungsliste 
    ''' </summary>
    ''' <remarks></remarks>
    Sub Update()
        ' Only errors decide success; warnings, information and tips do not.
        _IsSuccessful = _Error.Count = 0

        Refresh()
    End Sub

    Private Sub Refresh()
        ' Set methods never raise this; listeners hear of new messages only through Update or
        ' Clear.
        RaiseEvent RefreshList(Me, EventArgs.Empty)
    End Sub

#Region "SetError"
    ''' <summary>
    ''' The text index is ID minus the base minus one: SetError(1003) stores number 1003 with
    ''' _ErrorText(2); an ID outside the loaded range makes the StringCollection indexer throw.
    ''' </summary>
    Sub SetError(ID As Integer)
        Dim myMessageID As New MessageID(ID, _ErrorText(ID - _OffSet_Error - 1))
        _Error.Add(myMessageID)

        _IsSuccessful = False
    End Sub

    Sub SetError(MsgText As String)
        Dim myMessageID As New MessageID(-1, MsgText)
        _Error.Add(myMessageID)

        _IsSuccessful = False
    End Sub

    ''' <summary>
    ''' Among the two-argument overloads, a leading String appends text with a caller-chosen number,
    ''' while a leading Integer is an insert position followed by either a message number or free
    ''' text.
    ''' </summary>
    Sub SetError(MsgText As String, ID As Integer)
        Dim myMessageID As New MessageID(ID, MsgText)
        _Error.Add(myMessageID)

        _IsSuccessful = False
    End Sub

    Sub SetError(InsertIndex As Integer, ID As Integer)
        Dim myMessageID As New MessageID(ID, _ErrorText(ID - _OffSet_Error - 1))
        _Error.Insert(InsertIndex, myMessageID)

        _IsSuccessful = False
    End Sub

    Sub SetError(InsertIndex As Integer, MsgText As String)
        Dim myMessageID As New MessageID(-1, MsgText)
        _Error.Insert(InsertIndex, myMessageID)

        _IsSuccessful = False
    End Sub
#End Region

#Region "SetWarning"
    ''' <summary>
    ''' Warnings, information and tips never touch IsSuccessful; their numbered overloads use the
    ''' same indexing, so SetWarning(2001) takes the first warning text.
    ''' </summary>
    Sub SetWarning(ID As Integer)
        Dim myMessageID As New MessageID(ID, _WarningText(ID - _OffSet_Warning - 1))
        _Warning.Add(myMessageID)
    End Sub

    Sub SetWarning(MsgText As String)
        Dim myMessageID As New MessageID(-1, MsgText)
        _Warning.Add(myMessageID)
    End Sub
#End Region

#Region "SetInformation"
    Sub SetInformation(ID As Integer)
        Dim myMessageID As New MessageID(ID, _InformationText(ID - _OffSet_Information - 1))
        _Information.Add(myMessageID)
    End Sub

    Sub SetInformation(MsgText As String)
        Dim myMessageID As New MessageID(-1, MsgText)
        _Information.Add(myMessageID)
    End Sub
#End Region

#Region "SetTip"
    Sub SetTip(ID As Integer)
        Dim myMessageID As New MessageID(ID, _TipText(ID - _OffSet_Tip - 1))
        _Tip.Add(myMessageID)
    End Sub

    Sub SetTip(MsgText As String)
        Dim myMessageID As New MessageID(-1, MsgText)
        _Tip.Add(myMessageID)
    End Sub
#End Region

#End Region

    ''' <summary>
    ''' Loading texts here means ID-based Set calls work on a new object before any language change.
    ''' </summary>
    Sub New()
        SetLanguage()
    End Sub


End Class
