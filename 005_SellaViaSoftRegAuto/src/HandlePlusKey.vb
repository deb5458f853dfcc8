' Tracks whether one program's add-on key is recorded in the user registration data. The
' constructor takes the program id from a validated request key and the PlusKeyID list from the
' UserData. HasKey looks the id up, and AddKey or RemoveKey change the list and then rewrite the
' registration file through HandleUserData.
Imports System.Windows.Forms
Imports System.ComponentModel.ListSortDirection
Imports SellaVia.SoftReg

Public Class HandlePlusKey
    Implements IHandlePlusKey

    Private _DataOk As Boolean
    Private _FileName_UserRegData As String
    Private _IDList As New List(Of String)
    Private _ProgramId As String
    Private _UserData As UserData

    ''' <summary>
    ''' When the key is empty or UserData_ is Nothing, nothing is stored: DataOk stays False,
    ''' ProgramId stays Nothing and the list stays empty, so HasKey returns False.
    ''' </summary>
    Public Sub New(ByVal UserData_ As UserData, ByVal RequestKey_ As String, Optional ByVal FileName_UserRegData_ As String = "")

        If Not String.IsNullOrEmpty(RequestKey_) AndAlso Not UserData_ Is Nothing Then
            Me.UserData = UserData_
            If ValidatingRegEx.TestRequestKey(RequestKey_) Then
                ' A key that passes the test gives its characters at zero-based positions 10 to
                ' 12. For example, a key with "ABC" at those positions yields ProgramId "ABC".
                _ProgramId = RequestKey_.Substring(10, 3)
                _DataOk = True
            End If
            ' Taken even when the key fails validation, so the list is loaded while DataOk is
            ' False and ProgramId is Nothing.
            _IDList = Me.UserData.PlusKeyID

            _FileName_UserRegData = FileName_UserRegData_
        End If
    End Sub

    Public ReadOnly Property DataOk() As Boolean Implements IHandlePlusKey.DataOk
        Get
            Return _DataOk
        End Get
    End Property

    Public Function HasKey() As Boolean Implements IHandlePlusKey.HasKey
        If _IDList.Contains(ProgramId) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Does not check DataOk or HasKey, so calling it twice stores the id twice and writes the file
    ''' each time.
    ''' </summary>
    Public Sub AddKey() Implements IHandlePlusKey.AddKey
        IDList.Add(ProgramId)
        ExecuteWrite()
    End Sub

    Public Sub RemoveKey() Implements IHandlePlusKey.RemoveKey
        If IDList.Contains(ProgramId) Then
            ' List.Remove drops only the first match, so an id added twice still makes HasKey
            ' return True after one RemoveKey.
            IDList.Remove(ProgramId)
            ExecuteWrite()
        End If
    End Sub

    ''' <summary>
    ''' Writes the list back into UserData and then serializes it to the shared UserReg.dat path. No
    ''' logger is passed, so XMLSerialize records nothing in the log.
    ''' </summary>
    Private Sub ExecuteWrite()
        Me.UserData.PlusKeyID = IDList
        Dim FileName As String = HandleUserData.GetFileName_UserReg_Dat()
        HandleUserData.XMLSerialize(Me.UserData, FileName)
    End Sub

    Private ReadOnly Property IDList() As List(Of String)
        Get
            Return _IDList
        End Get
    End Property

    Private Property ProgramId() As String
        Get
            Return _ProgramId
        End Get
        Set(ByVal Value As String)
            _ProgramId = Value
        End Set
    End Property

    Private Property UserData() As UserData
        Get
            Return _UserData
        End Get
        Set(ByVal Value As UserData)
            _UserData = Value
        End Set
    End Property

End Class
