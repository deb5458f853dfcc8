''' <summary>
''' Shows a vp_Picture drawing in ViewBox and lets the user zoom, copy, print with a preview, export
''' to DXF and change the font, from the toolbar, the keyboard and the mouse wheel. It also
''' implements IViewClickEdit by showing a numeric editor in the status bar and raising
''' ValidatedEdit when that editor closes. The Picture property must be set before the toolbar can
''' act, because it wires the viewport to ViewBox and to the shared background bitmap. Closing only
''' hides the form until DoClose is True; only then are the window bounds and the TopMost setting
''' saved.
''' </summary>
Public Class frmViewEdit
    Implements IViewClickEdit

    ''' <summary>
    ''' The bitmap is as large as a maximized window, so the viewport can draw into it whatever size
    ''' the form has; the Picture setter passes it to the viewport.
    ''' </summary>
    Dim _BkBitmap As Bitmap = New Bitmap(SystemInformation.PrimaryMonitorMaximizedWindowSize.Width, SystemInformation.PrimaryMonitorMaximizedWindowSize.Height)
    ''' <summary>
    ''' While this is False, the Closing handler cancels the close and hides the form, so the
    ''' instance and its picture can be shown again.
    ''' </summary>
    Private _DoClose As Boolean = False
    Private _Picture As vp_Picture
    Private _Printer As New SellaVia.Print_PHYSICAL
    Private _PrinterMargins As Printing.Margins

    Public Sub New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Im Anschluss an den InitializeComponent()-Aufruf können Sie weiteren Initialisierungscode hinzufügen.

    End Sub

    Public Property DoClose() As Boolean
        Set(ByVal Value As Boolean)
            _DoClose = Value
        End Set
        Get
            Return _DoClose
        End Get
    End Property

    Public Property Picture() As vp_Picture
        Set(ByVal Value As vp_Picture)
            ' The value must not be Nothing, because its Viewport is used at once. The order
            ' matters: controls and bitmap first, then the margin, then a Size that fits ViewBox,
            ' and only then is the viewport enabled.
            _Picture = Value
            _Picture.Viewport.SetPictureControls(ViewBox, _BkBitmap)
            _Picture.Viewport.SetMargin(20, 20)
            _Picture.Viewport.Size(0, 0, ViewBox.Width, ViewBox.Height, False)
            _Picture.Viewport.Enabled = True
        End Set
        Get
            Return _Picture
        End Get
    End Property

    Public Property Printer() As SellaVia.Print_PHYSICAL
        Set(ByVal Prn As SellaVia.Print_PHYSICAL)
            _Printer = Prn
            _PrinterMargins = Prn.Margins
        End Set
        Get
            Return _Printer
        End Get
    End Property

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The saved values are read with the current layout as the default, and any failure is
            ' swallowed by the empty Catch, so the designer layout stays in place.
            Me.Left = SellaVia.Setting.GetValue(Me.Name, "Left", Me.Left)
            Me.Top = SellaVia.Setting.GetValue(Me.Name, "Top", Me.Top)
            Me.Height = SellaVia.Setting.GetValue(Me.Name, "Height", Me.Size.Height)
            Me.Width = SellaVia.Setting.GetValue(Me.Name, "Width", Me.Size.Width)
            Me.TopMost = SellaVia.Setting.GetValue(Me.Name, "TopMost", False)
            WindowTopMost.Pushed = Me.TopMost
        Catch
        End Try
        ' The edit panel sits hidden at the top-left corner of the status bar. DoEdit later shows
        ' it in place of the status panels.
        StatusBar1.Controls.Add(PanelEdit)
        PanelEdit.Visible = False
        PanelEdit.Left = 0
        PanelEdit.Top = 0
        If Not _Picture Is Nothing Then
            If Not _Picture.Viewport Is Nothing Then
                _Picture.Viewport.ZoomAll()
            End If
        End If
        ' Print and preview stay disabled while the printer reports InvalidPrinterException.
        Print.Enabled = Not _Printer.InvalidPrinterException
        PrieView.Enabled = Not _Printer.InvalidPrinterException
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        If _Picture Is Nothing Then Return
        Dim Sfd As New SaveFileDialog
        ' Cases follow the button positions in ToolBar1. Indexes 4, 9 and 11 have no case and do
        ' nothing. The + and − keys use the same ±0.25 steps as buttons 1 and 2.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0 : _Picture.Viewport.ZoomAll()
            Case 1 : _Picture.Viewport.ZoomCenter(0.25)
            Case 2 : _Picture.Viewport.ZoomCenter(-0.25)
            Case 3 : _Picture.Viewport.ZoomWindow = True
            Case 5 ' Copy
                _Picture.CopyToClipboard()
            Case 6 ' Print-Preview
                ' The black-and-white colour flag is saved and restored around the scale dialog
                ' and the printing. TopMost is turned off so the dialogs are not hidden, then
                ' restored from the toolbar button rather than from its earlier value.
                Dim org_ColorBlackWhite As Boolean = _Picture.Viewport.ColorBlackWhite
                TopMost = False
                If Show_ScaleWindow() Then PrintPreviewDialog1.ShowDialog()
                TopMost = WindowTopMost.Pushed
                _Picture.Viewport.ColorBlackWhite = org_ColorBlackWhite
            Case 7 ' Drucken
                Dim org_ColorBlackWhite As Boolean = _Picture.Viewport.ColorBlackWhite
                TopMost = False
                If Show_ScaleWindow() Then PrintDocument1.Print()
                TopMost = WindowTopMost.Pushed
                _Picture.Viewport.ColorBlackWhite = org_ColorBlackWhite
            Case 8
                Sfd.Filter = "DXF-Format (*.DXF)|*.DXF"
                Sfd.FileName = "Position 1"
                If Not (Sfd.ShowDialog() = DialogResult.OK) Then Return
                _Picture.DXF(Sfd.FileName)
            Case 10
                ' The pressed state of this button is also what is restored after printing and
                ' what is saved on close.
                TopMost = e.Button.Pushed
            Case 12
                Dim fd As New FontDialog
                fd.Font = _Picture.Viewport.Font
                If Not fd.ShowDialog = DialogResult.OK Then Exit Sub
                _Picture.Viewport.Font = fd.Font
                _Picture.Viewport.ZoomAll()
            Case 13
                ' Buttons 13, 14 and 15 pass 1, 0 and −1 to SetFontSize, then ZoomAll refits the
                ' drawing to the changed text.
                _Picture.Viewport.SetFontSize(1)
                _Picture.Viewport.ZoomAll()
            Case 14
                _Picture.Viewport.SetFontSize(0)
                _Picture.Viewport.ZoomAll()
            Case 15
                _Picture.Viewport.SetFontSize(-1)
                _Picture.Viewport.ZoomAll()
        End Select
    End Sub

    ''' <summary>
    ''' The printer's document is swapped for PrintDocument1 while the scale dialog runs, so the
    ''' dialog sets up the same document that Print and the preview use. The original document is
    ''' put back afterwards. The result is True only when the dialog returns OK.
    ''' </summary>
    Private Function Show_ScaleWindow() As Boolean
        Dim Dialog As New frmPrintScale
        Dim org_Document As Printing.PrintDocument = _Printer.PrintDocument
        _Printer.PrintDocument = PrintDocument1
        Show_ScaleWindow = Dialog.Display(_Picture, _Printer) = Windows.Forms.DialogResult.OK
        _Printer.PrintDocument = org_Document
    End Function

    Private Sub frmView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Unlike the toolbar handler, these keys do not check whether _Picture is set.
        Select Case e.KeyData
            Case Keys.Escape
                _Picture.Viewport.Escape()
                e.Handled = True
            Case Keys.F2
                _Picture.Viewport.ZoomAll()
                e.Handled = True
            Case Keys.Add
                _Picture.Viewport.ZoomCenter(0.25)
                e.Handled = True
            Case Keys.Subtract
                _Picture.Viewport.ZoomCenter(-0.25)
                e.Handled = True
        End Select
    End Sub

    Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
        If Not _Picture Is Nothing Then
            MyBase.OnMouseWheel(e)
            ' A Delta of zero counts as a zoom-in. ViewBox's position is passed along with the
            ' mouse event.
            Select Case e.Delta
                Case Is >= 0
                    _Picture.Viewport.ZoomCenter(0.25, e, ViewBox.Left, ViewBox.Top)
                Case Is < 0
                    _Picture.Viewport.ZoomCenter(-0.25, e, ViewBox.Left, ViewBox.Top)
            End Select
        End If
    End Sub

    Private Sub frmView_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not _DoClose Then
            e.Cancel = True
            Me.Hide()
        Else
            ' Bounds are stored only in the Normal state, so maximized or minimized sizes are
            ' never saved. TopMost is saved in every state.
            If Me.WindowState = FormWindowState.Normal Then
                SellaVia.Setting.SetValue(Me.Name, "Left", Me.Left.ToString)
                SellaVia.Setting.SetValue(Me.Name, "Top", Me.Top.ToString)
                SellaVia.Setting.SetValue(Me.Name, "Height", Me.Height.ToString)
                SellaVia.Setting.SetValue(Me.Name, "Width", Me.Width.ToString)
            End If
            SellaVia.Setting.SetValue(Me.Name, "TopMost", WindowTopMost.Pushed.ToString)
        End If
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Each page is drawn by the picture through the Printer property. HasMorePages is never
        ' set, so one page is printed per job.
        _Picture.Print(Printer, e.Graphics)
    End Sub


#Region " Edit-Functions "
    Public Sub DoEdit(ByVal Caption As String, ByVal Text As String, ByVal Min As Double, ByVal Max As Double, ByVal RangeOfValue As SellaVia.Windows.NumEdit.RangeValue) Implements IViewClickEdit.DoEdit
        ' The viewport is disabled so that clicks do not reach the drawing while the value is
        ' edited. EditClose enables it again.
        _Picture.Viewport.Enabled = False
        EditLabel.Text = Caption
        NumEdit1.Text = Text
        NumEdit1.Min = Min
        NumEdit1.Max = Max
        NumEdit1.RangeOfValue = RangeOfValue
        ' The controls are laid out left to right with 10-pixel gaps. For example, a label at Left
        ' 0 and Width 80 puts NumEdit1 at 90; with a width of 60, OK goes at 160, and so on. The
        ' panel ends 10 pixels after the Cancel button.
        NumEdit1.Left = EditLabel.Left + EditLabel.Width + 10
        BtnEditOk.Left = NumEdit1.Left + NumEdit1.Width + 10
        BtnEditCancel.Left = BtnEditOk.Left + BtnEditOk.Width + 10
        PanelEdit.Width = BtnEditCancel.Left + BtnEditCancel.Width + 10
        StatusBar1.ShowPanels = False
        PanelEdit.Visible = True
        PanelEdit.Update()
        NumEdit1.Focus()
    End Sub

    Public Sub CancelEdit() Implements IViewClickEdit.CancelEdit
        EditClose(True)
    End Sub

    Public Event ValidatedEdit As IViewClickEdit.ValidatedEditEventHandler Implements IViewClickEdit.ValidatedEdit

    Private Sub EditClose(ByVal Cancel As Boolean)
        ' This guard makes closing happen only once, since AfterChanged, Cancel and both buttons
        ' all lead here. Only the first call raises ValidatedEdit.
        If Not PanelEdit.Visible Then Exit Sub
        PanelEdit.Visible = False
        StatusBar1.ShowPanels = True
        Dim e As New ViewClickEventArgs
        e.Cancel = Cancel
        If Cancel Then
            ' A cancelled edit reports an empty value. The viewport is enabled only after the
            ' event, so handlers run while it is still disabled.
            e.Value = String.Empty
        Else
            e.Value = NumEdit1.Value
        End If
        RaiseEvent ValidatedEdit(Me, e)
        _Picture.Viewport.Enabled = True
    End Sub

    Private Sub NumEdit1_AfterChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumEdit1.AfterChanged
        EditClose(False)
    End Sub

    Private Sub NumEdit1_Cancel(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumEdit1.Cancel
        EditClose(True)
    End Sub

    Private Sub BtnEditOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEditOk.Click
        ' The OK button closes the editor only when NumEdit1 reports no error. AfterChanged, by
        ' contrast, closes it without this check.
        If NumEdit1.NotError Then EditClose(False)
    End Sub

    Private Sub BtnEditCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEditCancel.Click
        EditClose(True)
    End Sub
#End Region

End Class
