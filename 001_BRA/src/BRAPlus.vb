''' <summary>
''' Keeps a per-user unlock flag and an on/off switch, stored through SellaVia.Setting under section
''' "Plus", key "active". GetSetting reads the stored dash-separated byte list and sets IsUnlock
''' when its text equals the current Windows user name plus the Key bytes as text. SetSetting writes
''' that form back, appending the Key text only while unlocked. Active is true only when both the
''' switch and IsUnlock are set, and setting either raises ActiveChanged. The shared Obj gives
''' callers one common instance.
''' </summary>
Public Class BRAPlus
    Public Shared Obj As New BRAPlus
    Private _active As Boolean = False
    Private _PrintAlwaysAllowed As Boolean = False
    Private _Key As Byte() = {0, 0, 0, 0, 0, 0, 0}
    Public Event ActiveChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Private _IsUnlock As Boolean = False
    Public ReadOnly Property Key As Byte()
        Get
            Return _Key
        End Get
    End Property
    Public Property Active As Boolean
        Get
            Return _IsUnlock And _active
        End Get
        Set(value As Boolean)
            _active = value
            RaiseEvent ActiveChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
    Public Property PrintAlwaysAllowed As Boolean
        Get
            Return _PrintAlwaysAllowed
        End Get
        Set(value As Boolean)
            _PrintAlwaysAllowed = value
        End Set
    End Property
    Public Property IsUnlock As Boolean
        Get
            Return _IsUnlock
        End Get
        Set(value As Boolean)
            _IsUnlock = value
            RaiseEvent ActiveChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
    'LIZENZ -----------------------------------------------------------------
    Public Sub GetSetting()
        Try
            Dim UserID As String = System.Security.Principal.WindowsIdentity.GetCurrent().Name
            UserID = UserID.Substring(UserID.IndexOf("\") + 1)
            Dim ASCIIEncoding As System.Text.ASCIIEncoding = New System.Text.ASCIIEncoding
            Dim ID As String = SellaVia.Setting.GetValue("Plus", "active", "")
            If ID.Length > 0 Then
                Dim Werte As String() = ID.Split("-")
                ' Each dash-separated entry becomes one byte; a non-numeric or over-255 entry
                ' throws and the Catch leaves IsUnlock False.
                Dim Bytes(Werte.GetLength(0) - 1) As Byte
                For I As Integer = 0 To Bytes.GetLength(0) - 1
                    Bytes(I) = Convert.ToByte(Werte(I))
                Next
                IsUnlock = (ASCIIEncoding.GetString(Bytes) = UserID + ASCIIEncoding.GetString(_Key))
            Else
                IsUnlock = (False)
            End If
        Catch
            IsUnlock = (False)
        End Try
    End Sub
    Public Sub SetSetting()
        Try
            Dim UserID As String = System.Security.Principal.WindowsIdentity.GetCurrent().Name
            UserID = UserID.Substring(UserID.IndexOf("\") + 1)
            Dim ASCIIEncoding As System.Text.ASCIIEncoding = New System.Text.ASCIIEncoding
            If _IsUnlock Then
                UserID += ASCIIEncoding.GetString(_Key)
            End If
            Dim Bytes As Byte() = ASCIIEncoding.GetBytes(UserID)
            UserID = ""
            For I As Integer = 0 To Bytes.GetLength(0) - 1
                ' Bytes 65 and 66 give "65-66-", the form GetSetting splits on dashes.
                UserID += Bytes(I).ToString + "-"
            Next
            ' The trailing dash is cut off; with no bytes Length - 1 is -1, Substring throws and
            ' nothing is saved.
            SellaVia.Setting.SetValue("Plus", "active", UserID.Substring(0, UserID.Length - 1))
        Catch
        End Try
    End Sub
End Class
