' Lists a calculation's messages in a list view and reloads the list whenever that calculation's
' message list raises RefreshList. Captions are reloaded when the language changes. Calculation
' must be set before the form loads, because Load fills the list from the message list that
' property supplies.
Imports SellaVia.Language

Public Class frmMessage

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

    End Sub

#Region "Fields"

    Private _Calculation As CalBRA
    Private WithEvents _msgList As MessageLIST
    Private WithEvents _Language As SellaVia.Language = SellaVia.Language.Obj
#End Region

#Region "Properties"
    ''' <summary>
    ''' Setting the calculation also rebinds the WithEvents message list, so refresh events now come
    ''' from the new calculation's list.
    ''' </summary>
    Public Property Calculation() As CalBRA
        Get
            Return _Calculation
        End Get
        Set(ByVal Value As CalBRA)
            _Calculation = Value
            _msgList = _Calculation.msgList
        End Set
    End Property
#End Region

#Region "Event Handling"


    Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub

#End Region

#Region "Functionality"
    ''' <summary>
    ''' The first column header is relabelled only once Load has added the columns.
    ''' </summary>
    Private Sub SetLanguage()
        With _Language
            .Load(Me.Name)

            Me.Text = .GetString("Caption")
            If ListView1.Columns.Count > 0 Then
                ListView1.Columns(0).Text = .GetString("Col_1")
            End If

            ' The strings are cleared once the caption and header have been set.
            .Clear()
        End With
    End Sub


    Private Sub frmMessage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The wide first column holds the message text; the narrow centred second column holds its
        ' ID.
        ListView1.Columns.Add("", 1000, HorizontalAlignment.Left)
        ListView1.Columns.Add("ID", 50, HorizontalAlignment.Center)

        RefreshListView()

    End Sub

#End Region

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
    End Sub

    Private Sub _msgList_RefreshList(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles _msgList.RefreshList
        RefreshListView()
    End Sub

    ''' <summary>
    ''' Rows are rebuilt from scratch in a fixed order: success line, errors, warnings, then
    ''' information and tips.
    ''' </summary>
    Private Sub RefreshListView()
        With ListView1
            Dim iNewItem As ListViewItem
            Dim i As Integer

            .Items.Clear()
            If _msgList.IsSuccessful Then
                ' Image index 0 marks success; errors, warnings, information and tips use 1 to 4.
                iNewItem = New ListViewItem(_msgList.SuccessText, 0)
                iNewItem.SubItems.Add("1")
                .Items.Add(iNewItem)
            End If

            For i = 0 To _msgList.Errors.Count - 1
                iNewItem = New ListViewItem(_msgList.Errors.Item(i).Text, 1)
                ' An ID cell is added only for IDs above zero, so such rows leave that column
                ' empty.
                If _msgList.Errors.Item(i).ID > 0 Then iNewItem.SubItems.Add(_msgList.Errors.Item(i).ID.ToString)
                .Items.Add(iNewItem)
            Next

            For i = 0 To _msgList.Warning.Count - 1
                iNewItem = New ListViewItem(_msgList.Warning.Item(i).Text, 2)
                If _msgList.Warning.Item(i).ID > 0 Then iNewItem.SubItems.Add(_msgList.Warning.Item(i).ID.ToString)
                .Items.Add(iNewItem)
            Next

            ' Information and tips appear only on success; an unsuccessful result with 2 errors
            ' and 1 warning shows exactly 3 rows.
            If _msgList.IsSuccessful Then
                For i = 0 To _msgList.Information.Count - 1
                    iNewItem = New ListViewItem(_msgList.Information.Item(i).Text, 3)
                    If _msgList.Information.Item(i).ID > 0 Then iNewItem.SubItems.Add(_msgList.Information.Item(i).ID.ToString)
                    .Items.Add(iNewItem)
                Next

                For i = 0 To _msgList.Tip.Count - 1
                    iNewItem = New ListViewItem(_msgList.Tip.Item(i).Text, 4)
                    If _msgList.Tip.Item(i).ID > 0 Then iNewItem.SubItems.Add(_msgList.Tip.Item(i).ID.ToString)
                    .Items.Add(iNewItem)
                Next
            End If

        End With
    End Sub

End Class
