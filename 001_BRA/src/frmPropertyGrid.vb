' Shows any object in a PropertyGrid, inside a form that remembers its position, size and
' always-on-top state between sessions. Load reads these values from Setting under the form's
' Name, and Closing writes them back. A toolbar button toggles TopMost.
Imports SellaVia
Imports System.ComponentModel

Public Class frmPropertyGrid
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'Este llamada es exigida por el diseñador de Windows Forms.
        InitializeComponent()

        'Agregar cualquier función de inicialización después de la llamada a InitializeComponent()
    End Sub

    Public Sub Display(ByVal Obj As Object)
        PropertyGrid1.SelectedObject = Obj
        Me.Show()
    End Sub

    ''' <summary>
    ''' Any exception thrown while the grid refreshes is swallowed.
    ''' </summary>
    Public Sub RefreshObject()
        Try
            PropertyGrid1.Refresh()
        Catch
        End Try
    End Sub

    Private Sub frmPropertyGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Each read passes the form's current value with the key. If any read throws, the
            ' catch below stops the remaining reads, and the form keeps the values it already has.
            Me.Left = Setting.GetValue(Me.Name, "Left", Me.Left)
            Me.Top = Setting.GetValue(Me.Name, "Top", Me.Top)
            Me.Height = Setting.GetValue(Me.Name, "Height", Size.Height)
            Me.Width = Setting.GetValue(Me.Name, "Width", Size.Width)
            Me.TopMost = Setting.GetValue(Me.Name, "TopMost", False)
            Me.WindowTopMost.Pushed = Me.TopMost
        Catch
        End Try
    End Sub

    Private Sub frmPropertyGrid_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Bounds are stored only in the Normal state, so a minimized or maximized size is never
        ' saved. TopMost is saved in every state.
        If Me.WindowState = FormWindowState.Normal Then
            Setting.SetValue(Me.Name, "Left", Me.Left.ToString)
            Setting.SetValue(Me.Name, "Top", Me.Top.ToString)
            Setting.SetValue(Me.Name, "Height", Me.Height.ToString)
            Setting.SetValue(Me.Name, "Width", Me.Width.ToString)
        End If
        Setting.SetValue(Me.Name, "TopMost", Me.WindowTopMost.Pushed.ToString)
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Only the button with image index 0 acts here: its Pushed state becomes TopMost, and
        ' Closing saves that same Pushed state.
        Select Case e.Button.ImageIndex
            Case 0
                Me.TopMost = e.Button.Pushed
        End Select
    End Sub
End Class
