' Shows a startup splash form that lets the user pick a language and decides whether the program
' may start. On load it checks registration through _SoftReg. When that check fails or too few
' days remain, it replaces the start button with a hosted registration control, and that control's
' OK, cancel and culture events are routed back into this form. Choosing a language redraws the
' splash image with two logo overlays. The choice is applied to Language.Obj when the start button
' is clicked or the form closes, and callers read IsCanceled afterwards.
Option Strict Off
Option Explicit On

Imports SellaVia
Imports SellaVia.Language
Imports SellaVia.SoftReg
Imports SellaVia.SoftRegAuto
Imports System.Threading
Imports System.ComponentModel

Public Class frmSplash
    Private _ticks As Integer
    ''' <summary>
    ''' Gate flag: 0 while waiting, set to 1 by the start button or by closing; close_Form spins
    ''' until it changes.
    ''' </summary>
    Private _warten As Integer
    Private _Msg1 As String
    Private _Msg2 As String
    Private _SoftReg As IHDSoftReg = SRFactory.SoftReg("7DE", "YOUR_SOFTREG_KEY")
    ''' <summary>
    ''' Starts True so that any exit other than the start button reports a cancel.
    ''' </summary>
    Private _IsCanceled As Boolean = True
    ''' <summary>
    ''' Threshold in days: a remaining term below this shows the registration panel even when the
    ''' registration check passes.
    ''' </summary>
    Private _LimitRemainingDays As Integer = 30
    Private _IP_AdressDalnonoWebsite As String = My.Settings.PingAddress
    Private _isOnline As Boolean

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        SetLanguage()
    End Sub

    ''' <summary>
    ''' If canceled brings this property True.
    ''' </summary>
    ''' <remarks>
    ''' Default brings this property True.
    ''' </remarks>
    Public ReadOnly Property IsCanceled As Boolean
        Get
            Return _IsCanceled
        End Get
    End Property

    Private Sub Language_Changed(ByVal Sender As Object, ByVal e As EventArgs)
        SetLanguage()
    End Sub

    ''' <summary>
    ''' Fills the two no-network message strings from the "Registration" set and clears the shared
    ''' language object again afterwards.
    ''' </summary>
    Private Sub SetLanguage()
        Dim LG As Language = Language.Obj()
        LG.Load(Me.Name)
        LG.Clear()
        LG.Load("Registration")
        _Msg1 = LG.GetString("NoNetworkAdapter_0")
        _Msg2 = LG.GetString("NoNetworkAdapter_1")
        LG.Clear()
        LG = Nothing
    End Sub
#End Region

    ''' <summary>
    ''' Only counts ticks; nothing in this form reads the count.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        _ticks += 1
    End Sub

    Private Sub frmSplash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _IsCanceled = True
        Me.Text = ProductName()
        _warten = 0
        _ticks = 0
        Timer1.Enabled = True
        With PBox
            ' The default image is the German splash, taken from a resource named after the
            ' product.
            .Image = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(My.Application.Info.ProductName & ".Splash-BRA-Ger.jpg"))
            .Top = 0
            .Left = 0
            .Width = Me.Width
            .Height = Me.Height
        End With

        ' If registration is needed, this hides StartButton and shows the registration panel
        ' instead.
        Try
            CheckVersionLimit()
        Catch ex As Exception
            ' The WPF registration panel cannot be created (under Mono WindowsFormsIntegration and
            ' WPF are missing): the splash ends as on cancel once it is loaded.
            BeginInvoke(New EventHandler(AddressOf Cancel_Click), Me, EventArgs.Empty)
        End Try

        ' Each available language becomes a combo item carrying I; the item whose I + 1 equals
        ' NationalLanguage is preselected, which raises SelectedIndexChanged and redraws the
        ' image.
        For I As Integer = 0 To [Enum].GetNames(GetType(Language.eLanguage)).GetUpperBound(0) - 1
            If Language.Obj.IsAvailabl(I) Then
                ImageCombo1.Items.Add(New ImageComboItem(Language.Obj.GetLanguageName(I), I, I + 1))
                If Language.Obj.NationalLanguage = I + 1 Then
                    ImageCombo1.SelectedIndex = ImageCombo1.Items.Count - 1
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Turns a form into a borderless child that fills the given container.
    ''' </summary>
    Private Sub DockWinInControl(ByVal wForm As Form, ByVal Cont As Control)
        With wForm
            .FormBorderStyle = FormBorderStyle.None
            .TopLevel = False
            .Dock = DockStyle.Fill
            Cont.Controls.Add(wForm)
        End With
    End Sub

    ''' <summary>
    ''' Erzeugt sinnlich widerspruchsfreie Rückgabewerte.
    ''' </summary>
    ''' <param name="_TargetWebAdress">IP-Adresse.</param>
    ''' <returns>True, wenn das Web zu erreichen ist.</returns>
    Private Function IsOnline(_TargetWebAdress As String) As Boolean
        ' Any exception other than InvalidOperationException shows an error box and leaves the
        ' result at its default, False.
        Try
            Dim Netzwerk = My.Computer.Network
            IsOnline = My.Computer.Network.Ping(_TargetWebAdress)
        Catch ex As InvalidOperationException
            IsOnline = False
            ' {0} in _Msg2 becomes a line break, and the title is the product name followed by
            ' _Msg1.
            MessageBox.Show(String.Format(_Msg2, Environment.NewLine), (Application.ProductName & _Msg1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message, String.Format("{0} Network", Application.ProductName), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Prüft die Registrierung.
    ''' </summary>
    Private Sub CheckVersionLimit()
        ' Or does not short-circuit, so RemainingTerm is read even when the settings check fails.
        ' For example, a valid registration with 12 days left still opens the panel, because 12 <
        ' 30.
        If _SoftReg.CheckFromSettings = False Or _SoftReg.RemainingTerm < _LimitRemainingDays Then

            _isOnline = IsOnline(_IP_AdressDalnonoWebsite)
            StartButton.Visible = False
            ShowRegistrationPanel()
        End If

    End Sub

    ''' <summary>
    ''' Hosts the WPF registration control in RegistrationPanel.
    ''' </summary>
    Private Sub ShowRegistrationPanel()
        ' The ElementHost lets a WinForms panel host the WPF registration control; this is where
        ' the Load handler's catch applies.
        Dim _ehRegistration = New Integration.ElementHost()
        _ehRegistration.Dock = DockStyle.Fill
        Me.RegistrationPanel.Controls.Add(_ehRegistration)

        Dim _RegistrationControl = New SellaVia.SoftReg.Auto.RegistrationControl(_SoftReg,
                                                                                True,
                                                                                False,
                                                                                True,
                                                                                False, "")
        _RegistrationControl.InitializeComponent()
        _ehRegistration.Child = _RegistrationControl

        Me.RegistrationPanel.Visible = True
        Me.RegistrationPanel.BringToFront()

        ' OK starts the program the same way as the start button, and Canceling closes the form
        ' and exits the application.
        AddHandler _RegistrationControl.OkStart, AddressOf btnStart_Click
        AddHandler _RegistrationControl.Canceling, AddressOf Cancel_Click
        AddHandler _RegistrationControl.CurrentCultureChanged, AddressOf CurrentCultureChanged
    End Sub

    Private _frmSplashRegistration As ISoftRegAuto_frmRegistration
    ''' <summary>
    ''' Restores the normal splash: hides the panel, shows StartButton again and forces a repaint.
    ''' </summary>
    Private Sub SplashRegistration_UnLock(ByVal sender As Object, ByVal e As EventArgs)
        Me.RegistrationPanel.Visible = False
        Me.StartButton.Visible = True
        _frmSplashRegistration = Nothing
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' StartButton.Click is also handled by Button1_Click, so one click runs both handlers.
    ''' </summary>
    Private Sub btnStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StartButton.Click
        Me.Hide()
        _IsCanceled = False
        Language.Obj.SetLanguage(CType(ImageCombo1.SelectedItem, ImageComboItem).Tag)
        Me.Close()
    End Sub

    Private _CurrentCulture As String

    Private Sub CurrentCultureChanged(sender As Object, e As EventArgs)
        ' Maps the UI culture to a combo position: names containing "de-" select 0, "fr-" select
        ' 2, and any other culture selects 1. These are positions in the list as filled on load.
        If Threading.Thread.CurrentThread.CurrentUICulture.Name.Contains("de-") Then
            ImageCombo1.SelectedIndex = 0
        ElseIf Threading.Thread.CurrentThread.CurrentUICulture.Name.Contains("fr-") Then
            ImageCombo1.SelectedIndex = 2
        Else
            ImageCombo1.SelectedIndex = 1
        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Application.Exit ends the message loops as well, so the caller does not carry on after a
        ' cancel.
        Me.Close()
        Application.Exit()
    End Sub

    Public Sub close_Form()
        ' Pumps the message queue until _warten becomes nonzero through the start button or
        ' through closing.
        Do While _warten = 0
            System.Windows.Forms.Application.DoEvents()
        Loop
        timer1.Enabled = False
        Me.Close()

    End Sub

    Private Sub frmSplash_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Using framePen As New Pen(Color.Black, 2)
            ' Draws a 2-pixel black frame just inside the form's edge.
            e.Graphics.DrawRectangle(framePen, 1, 1, Me.Width - 2, Me.Height - 2)
        End Using
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartButton.Click
        _IsCanceled = False
        _warten = 1
        Language.Obj.SetLanguage(CType(ImageCombo1.SelectedItem, ImageComboItem).Tag)
    End Sub

    Private Sub ImageCombo1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ImageCombo1.SelectedIndexChanged
        Dim nl As Language.eLanguage = CType(ImageCombo1.SelectedItem, ImageComboItem).Tag
        ' Applies the language with a second argument of False, then reloads this form's messages
        ' in the new language.
        Language.Obj.SetLanguage(nl, False)
        SetLanguage()
        Dim bmpBase As Bitmap
        With PBox
            Select Case nl
                Case Language.eLanguage.German
                    bmpBase = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName & ".Splash-BRA-Ger.jpg"))
                Case Language.eLanguage.English
                    bmpBase = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName & ".Splash-BRA-Engl.jpg"))
                Case Else
                    bmpBase = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName & ".Splash-BRA-Engl.jpg"))
            End Select
            Dim bmOverlay As New Bitmap(My.Resources.DALNONO_logo)

            Dim g As Graphics = Graphics.FromImage(bmpBase)
            Dim attributes As System.Drawing.Imaging.ImageAttributes
            attributes = New System.Drawing.Imaging.ImageAttributes()
            ' The first overlay's top-left pixel becomes the transparent colour, and the same
            ' attributes are used for both overlays.
            attributes.SetColorKey(bmOverlay.GetPixel(0, 0), _
                bmOverlay.GetPixel(0, 0))
            Dim _resize As Double = 0.19
            ' The first logo is scaled to 19% and placed 20 pixels from the left and bottom edges.
            ' For example, a 1000×500 logo becomes 190×95 at y = base height − 115. Option Strict
            ' Off lets these Double values convert to Integer.
            Dim destRect As Rectangle =
                New Rectangle(20, bmpBase.Height - bmOverlay.Height * _resize - 20, bmOverlay.Width * _resize, bmOverlay.Height * _resize)
            g.DrawImage(bmOverlay, destRect, _
                0, 0, bmOverlay.Width, bmOverlay.Height, _
                GraphicsUnit.Pixel, attributes)

            Dim bmMeldator As New Bitmap(My.Resources.Meldator)
            _resize = 0.1
            destRect =
                New Rectangle(bmpBase.Width - bmMeldator.Width * _resize - 20, bmpBase.Height - bmMeldator.Height * _resize - 20, bmMeldator.Width * _resize, bmMeldator.Height * _resize)
            g.DrawImage(bmMeldator, destRect, _
                0, 0, bmMeldator.Width, bmMeldator.Height, _
                GraphicsUnit.Pixel, attributes)

            g.Dispose()
            bmOverlay.Dispose()
            bmMeldator.Dispose()
            attributes.Dispose()
            ' The previous image is disposed only after PBox holds the new one, so the control
            ' never shows a disposed bitmap.
            Dim oldImage As Image = .Image
            .Image = bmpBase
            If oldImage IsNot Nothing Then oldImage.Dispose()
            .Top = 0
            .Left = 0
            .Width = Me.Width
            .Height = Me.Height
        End With
    End Sub

    Private Sub Logo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim about As New frmAbout
        about.ShowDialog()
    End Sub

    Private Sub BRALinkLabel_Web_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles BRALinkLabel_Web.LinkClicked
        Process.Start("http://www.product.example/start.htm")

    End Sub

    Private Sub frmSplash_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' Closing by any route releases close_Form's wait and applies the chosen language once; if
        ' the start button already set _warten to 1, nothing is repeated.
        If _warten <> 1 Then
            _warten = 1
            Language.Obj.SetLanguage(CType(ImageCombo1.SelectedItem, ImageComboItem).Tag)
        End If
    End Sub
End Class
