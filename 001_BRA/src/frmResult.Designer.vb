<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResult
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmResult))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabPanel = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelResult = New System.Windows.Forms.Panel()
        Me.Status_zulf = New SellaVia.Windows.VisualStatus()
        Me.Status_FzRd = New SellaVia.Windows.VisualStatus()
        Me.Status_zulVzd = New SellaVia.Windows.VisualStatus()
        Me.Status_SR = New SellaVia.Windows.VisualStatus()
        Me.Status_Mplzd = New SellaVia.Windows.VisualStatus()
        Me.Status_MiRd = New SellaVia.Windows.VisualStatus()
        Me.Status_Npld = New SellaVia.Windows.VisualStatus()
        Me.Status_Vplzd = New SellaVia.Windows.VisualStatus()
        Me.Status_Mplyd = New SellaVia.Windows.VisualStatus()
        Me.lbl_zulf = New System.Windows.Forms.Label()
        Me.lbl_zulf_Value = New System.Windows.Forms.Label()
        Me.lbl_f_Compare = New System.Windows.Forms.Label()
        Me.lbl_f_Result = New System.Windows.Forms.Label()
        Me.lbl_f = New System.Windows.Forms.Label()
        Me.CommentLine4 = New SellaVia.Windows.CommentLine()
        Me.lbl_zulVzd = New System.Windows.Forms.Label()
        Me.lbl_DRd_Value = New System.Windows.Forms.Label()
        Me.lbl_D_Compare = New System.Windows.Forms.Label()
        Me.lbl_D_Result = New System.Windows.Forms.Label()
        Me.lbl_Dd = New System.Windows.Forms.Label()
        Me.lbl_FzRd = New System.Windows.Forms.Label()
        Me.lbl_ZRd_Value = New System.Windows.Forms.Label()
        Me.lbl_Z_Compare = New System.Windows.Forms.Label()
        Me.lbl_Z_Result = New System.Windows.Forms.Label()
        Me.lbl_Zd = New System.Windows.Forms.Label()
        Me.CommentLine3 = New SellaVia.Windows.CommentLine()
        Me.lbl_MiRd = New System.Windows.Forms.Label()
        Me.lbl_MiRd_Value = New System.Windows.Forms.Label()
        Me.lbl_Mid_Compare = New System.Windows.Forms.Label()
        Me.lbl_Mid_Result = New System.Windows.Forms.Label()
        Me.lbl_Mid = New System.Windows.Forms.Label()
        Me.lbl_SR = New System.Windows.Forms.Label()
        Me.pbFormula2 = New System.Windows.Forms.PictureBox()
        Me.CommentLine2 = New SellaVia.Windows.CommentLine()
        Me.CommentLine1 = New SellaVia.Windows.CommentLine()
        Me.lblSelectedBRA = New System.Windows.Forms.Label()
        Me.lbl_Mplzd = New System.Windows.Forms.Label()
        Me.lbl_Npld = New System.Windows.Forms.Label()
        Me.lbl_Vplzd = New System.Windows.Forms.Label()
        Me.lbl_Mplyd = New System.Windows.Forms.Label()
        Me.lbl_Mplzd_Value = New System.Windows.Forms.Label()
        Me.lbl_Npld_Value = New System.Windows.Forms.Label()
        Me.lbl_Vplzd_Value = New System.Windows.Forms.Label()
        Me.lbl_Mplyd_Value = New System.Windows.Forms.Label()
        Me.lbl_Mzd_Compare = New System.Windows.Forms.Label()
        Me.lbl_Nd_Compare = New System.Windows.Forms.Label()
        Me.lbl_Vzd_Compare = New System.Windows.Forms.Label()
        Me.lbl_Myd_Compare = New System.Windows.Forms.Label()
        Me.lbl_Mzd_Result = New System.Windows.Forms.Label()
        Me.lbl_Nd_Result = New System.Windows.Forms.Label()
        Me.lbl_Vzd_Result = New System.Windows.Forms.Label()
        Me.lbl_Myd_Result = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbl_Nd = New System.Windows.Forms.Label()
        Me.lbl_Vzd = New System.Windows.Forms.Label()
        Me.lbl_Myd = New System.Windows.Forms.Label()
        Me.TabPanel.SuspendLayout()
        Me.PanelResult.SuspendLayout()
        CType(Me.pbFormula2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.TabPanel.AutoScroll = True
        Me.TabPanel.BackColor = System.Drawing.Color.White
        Me.TabPanel.Controls.Add(Me.Label1)
        Me.TabPanel.Controls.Add(Me.PanelResult)
        Me.TabPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel.Location = New System.Drawing.Point(0, 0)
        Me.TabPanel.Name = "TabPanel"
        Me.TabPanel.Size = New System.Drawing.Size(656, 429)
        Me.TabPanel.TabIndex = 33
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(543, 32)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Label1"
        Me.PanelResult.Controls.Add(Me.Status_zulf)
        Me.PanelResult.Controls.Add(Me.Status_FzRd)
        Me.PanelResult.Controls.Add(Me.Status_zulVzd)
        Me.PanelResult.Controls.Add(Me.Status_SR)
        Me.PanelResult.Controls.Add(Me.Status_Mplzd)
        Me.PanelResult.Controls.Add(Me.Status_MiRd)
        Me.PanelResult.Controls.Add(Me.Status_Npld)
        Me.PanelResult.Controls.Add(Me.Status_Vplzd)
        Me.PanelResult.Controls.Add(Me.Status_Mplyd)
        Me.PanelResult.Controls.Add(Me.lbl_zulf)
        Me.PanelResult.Controls.Add(Me.lbl_zulf_Value)
        Me.PanelResult.Controls.Add(Me.lbl_f_Compare)
        Me.PanelResult.Controls.Add(Me.lbl_f_Result)
        Me.PanelResult.Controls.Add(Me.lbl_f)
        Me.PanelResult.Controls.Add(Me.CommentLine4)
        Me.PanelResult.Controls.Add(Me.lbl_zulVzd)
        Me.PanelResult.Controls.Add(Me.lbl_DRd_Value)
        Me.PanelResult.Controls.Add(Me.lbl_D_Compare)
        Me.PanelResult.Controls.Add(Me.lbl_D_Result)
        Me.PanelResult.Controls.Add(Me.lbl_Dd)
        Me.PanelResult.Controls.Add(Me.lbl_FzRd)
        Me.PanelResult.Controls.Add(Me.lbl_ZRd_Value)
        Me.PanelResult.Controls.Add(Me.lbl_Z_Compare)
        Me.PanelResult.Controls.Add(Me.lbl_Z_Result)
        Me.PanelResult.Controls.Add(Me.lbl_Zd)
        Me.PanelResult.Controls.Add(Me.CommentLine3)
        Me.PanelResult.Controls.Add(Me.lbl_MiRd)
        Me.PanelResult.Controls.Add(Me.lbl_MiRd_Value)
        Me.PanelResult.Controls.Add(Me.lbl_Mid_Compare)
        Me.PanelResult.Controls.Add(Me.lbl_Mid_Result)
        Me.PanelResult.Controls.Add(Me.lbl_Mid)
        Me.PanelResult.Controls.Add(Me.lbl_SR)
        Me.PanelResult.Controls.Add(Me.pbFormula2)
        Me.PanelResult.Controls.Add(Me.CommentLine2)
        Me.PanelResult.Controls.Add(Me.CommentLine1)
        Me.PanelResult.Controls.Add(Me.lblSelectedBRA)
        Me.PanelResult.Controls.Add(Me.lbl_Mplzd)
        Me.PanelResult.Controls.Add(Me.lbl_Npld)
        Me.PanelResult.Controls.Add(Me.lbl_Vplzd)
        Me.PanelResult.Controls.Add(Me.lbl_Mplyd)
        Me.PanelResult.Controls.Add(Me.lbl_Mplzd_Value)
        Me.PanelResult.Controls.Add(Me.lbl_Npld_Value)
        Me.PanelResult.Controls.Add(Me.lbl_Vplzd_Value)
        Me.PanelResult.Controls.Add(Me.lbl_Mplyd_Value)
        Me.PanelResult.Controls.Add(Me.lbl_Mzd_Compare)
        Me.PanelResult.Controls.Add(Me.lbl_Nd_Compare)
        Me.PanelResult.Controls.Add(Me.lbl_Vzd_Compare)
        Me.PanelResult.Controls.Add(Me.lbl_Myd_Compare)
        Me.PanelResult.Controls.Add(Me.lbl_Mzd_Result)
        Me.PanelResult.Controls.Add(Me.lbl_Nd_Result)
        Me.PanelResult.Controls.Add(Me.lbl_Vzd_Result)
        Me.PanelResult.Controls.Add(Me.lbl_Myd_Result)
        Me.PanelResult.Controls.Add(Me.Label2)
        Me.PanelResult.Controls.Add(Me.lbl_Nd)
        Me.PanelResult.Controls.Add(Me.lbl_Vzd)
        Me.PanelResult.Controls.Add(Me.lbl_Myd)
        Me.PanelResult.Location = New System.Drawing.Point(16, 16)
        Me.PanelResult.Name = "PanelResult"
        Me.PanelResult.Size = New System.Drawing.Size(496, 568)
        Me.PanelResult.TabIndex = 2
        Me.Status_zulf.Location = New System.Drawing.Point(450, 469)
        Me.Status_zulf.Name = "Status_zulf"
        Me.Status_zulf.Size = New System.Drawing.Size(16, 16)
        Me.Status_zulf.Status = CType(3, SellaVia.Windows.VisualStatus.eVisualStatus)
        Me.Status_zulf.TabIndex = 61
        Me.Status_FzRd.Location = New System.Drawing.Point(450, 411)
        Me.Status_FzRd.Name = "Status_FzRd"
        Me.Status_FzRd.Size = New System.Drawing.Size(16, 16)
        Me.Status_FzRd.Status = SellaVia.Windows.VisualStatus.eVisualStatus.Ok
        Me.Status_FzRd.TabIndex = 60
        Me.Status_zulVzd.Location = New System.Drawing.Point(450, 379)
        Me.Status_zulVzd.Name = "Status_zulVzd"
        Me.Status_zulVzd.Size = New System.Drawing.Size(16, 16)
        Me.Status_zulVzd.Status = SellaVia.Windows.VisualStatus.eVisualStatus.Ok
        Me.Status_zulVzd.TabIndex = 59
        Me.Status_SR.Location = New System.Drawing.Point(450, 305)
        Me.Status_SR.Name = "Status_SR"
        Me.Status_SR.Size = New System.Drawing.Size(16, 16)
        Me.Status_SR.Status = SellaVia.Windows.VisualStatus.eVisualStatus.Ok
        Me.Status_SR.TabIndex = 58
        Me.Status_Mplzd.Location = New System.Drawing.Point(450, 215)
        Me.Status_Mplzd.Name = "Status_Mplzd"
        Me.Status_Mplzd.Size = New System.Drawing.Size(16, 16)
        Me.Status_Mplzd.Status = SellaVia.Windows.VisualStatus.eVisualStatus.Ok
        Me.Status_Mplzd.TabIndex = 56
        Me.Status_MiRd.Location = New System.Drawing.Point(450, 183)
        Me.Status_MiRd.Name = "Status_MiRd"
        Me.Status_MiRd.Size = New System.Drawing.Size(16, 16)
        Me.Status_MiRd.Status = SellaVia.Windows.VisualStatus.eVisualStatus.Ok
        Me.Status_MiRd.TabIndex = 55
        Me.Status_Npld.Location = New System.Drawing.Point(450, 151)
        Me.Status_Npld.Name = "Status_Npld"
        Me.Status_Npld.Size = New System.Drawing.Size(16, 16)
        Me.Status_Npld.Status = SellaVia.Windows.VisualStatus.eVisualStatus.Ok
        Me.Status_Npld.TabIndex = 54
        Me.Status_Vplzd.Location = New System.Drawing.Point(450, 119)
        Me.Status_Vplzd.Name = "Status_Vplzd"
        Me.Status_Vplzd.Size = New System.Drawing.Size(16, 16)
        Me.Status_Vplzd.Status = SellaVia.Windows.VisualStatus.eVisualStatus.Ok
        Me.Status_Vplzd.TabIndex = 53
        Me.Status_Mplyd.Location = New System.Drawing.Point(450, 87)
        Me.Status_Mplyd.Name = "Status_Mplyd"
        Me.Status_Mplyd.Size = New System.Drawing.Size(16, 16)
        Me.Status_Mplyd.Status = SellaVia.Windows.VisualStatus.eVisualStatus.Ok
        Me.Status_Mplyd.TabIndex = 52
        Me.lbl_zulf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_zulf.Location = New System.Drawing.Point(352, 466)
        Me.lbl_zulf.Name = "lbl_zulf"
        Me.lbl_zulf.Size = New System.Drawing.Size(72, 23)
        Me.lbl_zulf.TabIndex = 51
        Me.lbl_zulf.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_zulf_Value.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_zulf_Value.Location = New System.Drawing.Point(256, 466)
        Me.lbl_zulf_Value.Name = "lbl_zulf_Value"
        Me.lbl_zulf_Value.Size = New System.Drawing.Size(85, 23)
        Me.lbl_zulf_Value.TabIndex = 50
        Me.lbl_zulf_Value.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_f_Compare.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_f_Compare.Location = New System.Drawing.Point(216, 466)
        Me.lbl_f_Compare.Name = "lbl_f_Compare"
        Me.lbl_f_Compare.Size = New System.Drawing.Size(24, 23)
        Me.lbl_f_Compare.TabIndex = 49
        Me.lbl_f_Compare.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_f_Result.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_f_Result.Location = New System.Drawing.Point(106, 466)
        Me.lbl_f_Result.Name = "lbl_f_Result"
        Me.lbl_f_Result.Size = New System.Drawing.Size(94, 23)
        Me.lbl_f_Result.TabIndex = 48
        Me.lbl_f_Result.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_f.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_f.Location = New System.Drawing.Point(8, 466)
        Me.lbl_f.Name = "lbl_f"
        Me.lbl_f.Size = New System.Drawing.Size(88, 23)
        Me.lbl_f.TabIndex = 47
        Me.lbl_f.Text = "vorh. f ="
        Me.lbl_f.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CommentLine4.Color1 = System.Drawing.Color.White
        Me.CommentLine4.Color2 = System.Drawing.Color.Blue
        Me.CommentLine4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CommentLine4.ForeColor = System.Drawing.Color.Blue
        Me.CommentLine4.Location = New System.Drawing.Point(8, 442)
        Me.CommentLine4.Name = "CommentLine4"
        Me.CommentLine4.Size = New System.Drawing.Size(432, 13)
        Me.CommentLine4.TabIndex = 46
        Me.CommentLine4.Text = "Durchbiegung"
        Me.lbl_zulVzd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_zulVzd.Location = New System.Drawing.Point(352, 376)
        Me.lbl_zulVzd.Name = "lbl_zulVzd"
        Me.lbl_zulVzd.Size = New System.Drawing.Size(72, 23)
        Me.lbl_zulVzd.TabIndex = 45
        Me.lbl_zulVzd.Text = "= zul FD, Rd"
        Me.lbl_zulVzd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_DRd_Value.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_DRd_Value.Location = New System.Drawing.Point(256, 376)
        Me.lbl_DRd_Value.Name = "lbl_DRd_Value"
        Me.lbl_DRd_Value.Size = New System.Drawing.Size(85, 23)
        Me.lbl_DRd_Value.TabIndex = 44
        Me.lbl_DRd_Value.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_D_Compare.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_D_Compare.Location = New System.Drawing.Point(216, 376)
        Me.lbl_D_Compare.Name = "lbl_D_Compare"
        Me.lbl_D_Compare.Size = New System.Drawing.Size(24, 23)
        Me.lbl_D_Compare.TabIndex = 43
        Me.lbl_D_Compare.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_D_Result.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_D_Result.Location = New System.Drawing.Point(106, 376)
        Me.lbl_D_Result.Name = "lbl_D_Result"
        Me.lbl_D_Result.Size = New System.Drawing.Size(94, 23)
        Me.lbl_D_Result.TabIndex = 42
        Me.lbl_D_Result.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Dd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Dd.Location = New System.Drawing.Point(8, 376)
        Me.lbl_Dd.Name = "lbl_Dd"
        Me.lbl_Dd.Size = New System.Drawing.Size(96, 23)
        Me.lbl_Dd.TabIndex = 41
        Me.lbl_Dd.Text = "Drucklager   D d ="
        Me.lbl_Dd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_FzRd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_FzRd.Location = New System.Drawing.Point(352, 408)
        Me.lbl_FzRd.Name = "lbl_FzRd"
        Me.lbl_FzRd.Size = New System.Drawing.Size(72, 23)
        Me.lbl_FzRd.TabIndex = 40
        Me.lbl_FzRd.Text = "= Fz, Rd"
        Me.lbl_FzRd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_ZRd_Value.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_ZRd_Value.Location = New System.Drawing.Point(256, 408)
        Me.lbl_ZRd_Value.Name = "lbl_ZRd_Value"
        Me.lbl_ZRd_Value.Size = New System.Drawing.Size(85, 23)
        Me.lbl_ZRd_Value.TabIndex = 39
        Me.lbl_ZRd_Value.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Z_Compare.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Z_Compare.Location = New System.Drawing.Point(216, 408)
        Me.lbl_Z_Compare.Name = "lbl_Z_Compare"
        Me.lbl_Z_Compare.Size = New System.Drawing.Size(24, 23)
        Me.lbl_Z_Compare.TabIndex = 38
        Me.lbl_Z_Compare.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_Z_Result.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Z_Result.Location = New System.Drawing.Point(106, 408)
        Me.lbl_Z_Result.Name = "lbl_Z_Result"
        Me.lbl_Z_Result.Size = New System.Drawing.Size(94, 23)
        Me.lbl_Z_Result.TabIndex = 37
        Me.lbl_Z_Result.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Zd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Zd.Location = New System.Drawing.Point(8, 408)
        Me.lbl_Zd.Name = "lbl_Zd"
        Me.lbl_Zd.Size = New System.Drawing.Size(96, 23)
        Me.lbl_Zd.TabIndex = 36
        Me.lbl_Zd.Text = "Zuglager      Z d ="
        Me.lbl_Zd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CommentLine3.Color1 = System.Drawing.Color.White
        Me.CommentLine3.Color2 = System.Drawing.Color.Blue
        Me.CommentLine3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CommentLine3.ForeColor = System.Drawing.Color.Blue
        Me.CommentLine3.Location = New System.Drawing.Point(8, 352)
        Me.CommentLine3.Name = "CommentLine3"
        Me.CommentLine3.Size = New System.Drawing.Size(432, 13)
        Me.CommentLine3.TabIndex = 35
        Me.CommentLine3.Text = "Auflager"
        Me.lbl_MiRd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_MiRd.Location = New System.Drawing.Point(353, 180)
        Me.lbl_MiRd.Name = "lbl_MiRd"
        Me.lbl_MiRd.Size = New System.Drawing.Size(72, 23)
        Me.lbl_MiRd.TabIndex = 34
        Me.lbl_MiRd.Text = "= M i, Rd"
        Me.lbl_MiRd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_MiRd_Value.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_MiRd_Value.Location = New System.Drawing.Point(254, 180)
        Me.lbl_MiRd_Value.Name = "lbl_MiRd_Value"
        Me.lbl_MiRd_Value.Size = New System.Drawing.Size(85, 23)
        Me.lbl_MiRd_Value.TabIndex = 33
        Me.lbl_MiRd_Value.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Mid_Compare.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Mid_Compare.Location = New System.Drawing.Point(212, 179)
        Me.lbl_Mid_Compare.Name = "lbl_Mid_Compare"
        Me.lbl_Mid_Compare.Size = New System.Drawing.Size(24, 23)
        Me.lbl_Mid_Compare.TabIndex = 32
        Me.lbl_Mid_Compare.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_Mid_Result.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Mid_Result.Location = New System.Drawing.Point(106, 179)
        Me.lbl_Mid_Result.Name = "lbl_Mid_Result"
        Me.lbl_Mid_Result.Size = New System.Drawing.Size(94, 23)
        Me.lbl_Mid_Result.TabIndex = 31
        Me.lbl_Mid_Result.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Mid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Mid.Location = New System.Drawing.Point(8, 179)
        Me.lbl_Mid.Name = "lbl_Mid"
        Me.lbl_Mid.Size = New System.Drawing.Size(88, 23)
        Me.lbl_Mid.TabIndex = 30
        Me.lbl_Mid.Text = "max | M i, d | ="
        Me.lbl_Mid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_SR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_SR.Location = New System.Drawing.Point(340, 302)
        Me.lbl_SR.Name = "lbl_SR"
        Me.lbl_SR.Size = New System.Drawing.Size(85, 23)
        Me.lbl_SR.TabIndex = 29
        Me.lbl_SR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.pbFormula2.Location = New System.Drawing.Point(8, 273)
        Me.pbFormula2.Name = "pbFormula2"
        Me.pbFormula2.Size = New System.Drawing.Size(328, 72)
        Me.pbFormula2.TabIndex = 28
        Me.pbFormula2.TabStop = False
        Me.CommentLine2.Color1 = System.Drawing.Color.White
        Me.CommentLine2.Color2 = System.Drawing.Color.Blue
        Me.CommentLine2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CommentLine2.ForeColor = System.Drawing.Color.Blue
        Me.CommentLine2.Location = New System.Drawing.Point(8, 248)
        Me.CommentLine2.Name = "CommentLine2"
        Me.CommentLine2.Size = New System.Drawing.Size(432, 13)
        Me.CommentLine2.TabIndex = 22
        Me.CommentLine2.Text = "zweiachsige Biegung"
        Me.CommentLine1.Color1 = System.Drawing.Color.White
        Me.CommentLine1.Color2 = System.Drawing.Color.Blue
        Me.CommentLine1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CommentLine1.ForeColor = System.Drawing.Color.Blue
        Me.CommentLine1.Location = New System.Drawing.Point(8, 62)
        Me.CommentLine1.Name = "CommentLine1"
        Me.CommentLine1.Size = New System.Drawing.Size(432, 13)
        Me.CommentLine1.TabIndex = 21
        Me.CommentLine1.Text = "Nachweise"
        Me.lblSelectedBRA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSelectedBRA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedBRA.Location = New System.Drawing.Point(8, 15)
        Me.lblSelectedBRA.Name = "lblSelectedBRA"
        Me.lblSelectedBRA.Size = New System.Drawing.Size(432, 23)
        Me.lblSelectedBRA.TabIndex = 20
        Me.lblSelectedBRA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Mplzd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Mplzd.Location = New System.Drawing.Point(353, 212)
        Me.lbl_Mplzd.Name = "lbl_Mplzd"
        Me.lbl_Mplzd.Size = New System.Drawing.Size(72, 23)
        Me.lbl_Mplzd.TabIndex = 19
        Me.lbl_Mplzd.Text = "= Mpl, z, Rd"
        Me.lbl_Mplzd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Npld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Npld.Location = New System.Drawing.Point(353, 148)
        Me.lbl_Npld.Name = "lbl_Npld"
        Me.lbl_Npld.Size = New System.Drawing.Size(72, 23)
        Me.lbl_Npld.TabIndex = 18
        Me.lbl_Npld.Text = "= NR, d"
        Me.lbl_Npld.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Vplzd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Vplzd.Location = New System.Drawing.Point(353, 116)
        Me.lbl_Vplzd.Name = "lbl_Vplzd"
        Me.lbl_Vplzd.Size = New System.Drawing.Size(91, 23)
        Me.lbl_Vplzd.TabIndex = 17
        Me.lbl_Vplzd.Text = "= Vz,Rd"
        Me.lbl_Vplzd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Mplyd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Mplyd.Location = New System.Drawing.Point(353, 84)
        Me.lbl_Mplyd.Name = "lbl_Mplyd"
        Me.lbl_Mplyd.Size = New System.Drawing.Size(72, 23)
        Me.lbl_Mplyd.TabIndex = 16
        Me.lbl_Mplyd.Text = "= Mpl,y,Rd"
        Me.lbl_Mplyd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Mplzd_Value.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Mplzd_Value.Location = New System.Drawing.Point(254, 212)
        Me.lbl_Mplzd_Value.Name = "lbl_Mplzd_Value"
        Me.lbl_Mplzd_Value.Size = New System.Drawing.Size(85, 23)
        Me.lbl_Mplzd_Value.TabIndex = 15
        Me.lbl_Mplzd_Value.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Npld_Value.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Npld_Value.Location = New System.Drawing.Point(254, 148)
        Me.lbl_Npld_Value.Name = "lbl_Npld_Value"
        Me.lbl_Npld_Value.Size = New System.Drawing.Size(85, 23)
        Me.lbl_Npld_Value.TabIndex = 14
        Me.lbl_Npld_Value.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Vplzd_Value.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Vplzd_Value.Location = New System.Drawing.Point(254, 116)
        Me.lbl_Vplzd_Value.Name = "lbl_Vplzd_Value"
        Me.lbl_Vplzd_Value.Size = New System.Drawing.Size(85, 23)
        Me.lbl_Vplzd_Value.TabIndex = 13
        Me.lbl_Vplzd_Value.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Mplyd_Value.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Mplyd_Value.Location = New System.Drawing.Point(254, 84)
        Me.lbl_Mplyd_Value.Name = "lbl_Mplyd_Value"
        Me.lbl_Mplyd_Value.Size = New System.Drawing.Size(85, 23)
        Me.lbl_Mplyd_Value.TabIndex = 12
        Me.lbl_Mplyd_Value.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Mzd_Compare.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Mzd_Compare.Location = New System.Drawing.Point(212, 211)
        Me.lbl_Mzd_Compare.Name = "lbl_Mzd_Compare"
        Me.lbl_Mzd_Compare.Size = New System.Drawing.Size(24, 23)
        Me.lbl_Mzd_Compare.TabIndex = 11
        Me.lbl_Mzd_Compare.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_Nd_Compare.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Nd_Compare.Location = New System.Drawing.Point(212, 147)
        Me.lbl_Nd_Compare.Name = "lbl_Nd_Compare"
        Me.lbl_Nd_Compare.Size = New System.Drawing.Size(24, 23)
        Me.lbl_Nd_Compare.TabIndex = 10
        Me.lbl_Nd_Compare.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_Vzd_Compare.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Vzd_Compare.Location = New System.Drawing.Point(212, 115)
        Me.lbl_Vzd_Compare.Name = "lbl_Vzd_Compare"
        Me.lbl_Vzd_Compare.Size = New System.Drawing.Size(24, 23)
        Me.lbl_Vzd_Compare.TabIndex = 9
        Me.lbl_Vzd_Compare.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_Myd_Compare.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Myd_Compare.Location = New System.Drawing.Point(212, 83)
        Me.lbl_Myd_Compare.Name = "lbl_Myd_Compare"
        Me.lbl_Myd_Compare.Size = New System.Drawing.Size(24, 23)
        Me.lbl_Myd_Compare.TabIndex = 8
        Me.lbl_Myd_Compare.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_Mzd_Result.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Mzd_Result.Location = New System.Drawing.Point(106, 211)
        Me.lbl_Mzd_Result.Name = "lbl_Mzd_Result"
        Me.lbl_Mzd_Result.Size = New System.Drawing.Size(94, 23)
        Me.lbl_Mzd_Result.TabIndex = 7
        Me.lbl_Mzd_Result.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Nd_Result.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Nd_Result.Location = New System.Drawing.Point(106, 147)
        Me.lbl_Nd_Result.Name = "lbl_Nd_Result"
        Me.lbl_Nd_Result.Size = New System.Drawing.Size(94, 23)
        Me.lbl_Nd_Result.TabIndex = 6
        Me.lbl_Nd_Result.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Vzd_Result.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Vzd_Result.Location = New System.Drawing.Point(106, 115)
        Me.lbl_Vzd_Result.Name = "lbl_Vzd_Result"
        Me.lbl_Vzd_Result.Size = New System.Drawing.Size(94, 23)
        Me.lbl_Vzd_Result.TabIndex = 5
        Me.lbl_Vzd_Result.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Myd_Result.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Myd_Result.Location = New System.Drawing.Point(106, 83)
        Me.lbl_Myd_Result.Name = "lbl_Myd_Result"
        Me.lbl_Myd_Result.Size = New System.Drawing.Size(94, 23)
        Me.lbl_Myd_Result.TabIndex = 4
        Me.lbl_Myd_Result.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 211)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 23)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "max | M z, d | ="
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Nd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Nd.Location = New System.Drawing.Point(8, 147)
        Me.lbl_Nd.Name = "lbl_Nd"
        Me.lbl_Nd.Size = New System.Drawing.Size(88, 23)
        Me.lbl_Nd.TabIndex = 2
        Me.lbl_Nd.Text = "max | N d | ="
        Me.lbl_Nd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Vzd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Vzd.Location = New System.Drawing.Point(8, 115)
        Me.lbl_Vzd.Name = "lbl_Vzd"
        Me.lbl_Vzd.Size = New System.Drawing.Size(88, 23)
        Me.lbl_Vzd.TabIndex = 1
        Me.lbl_Vzd.Text = "max | V z, d | ="
        Me.lbl_Vzd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Myd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Myd.Location = New System.Drawing.Point(8, 83)
        Me.lbl_Myd.Name = "lbl_Myd"
        Me.lbl_Myd.Size = New System.Drawing.Size(88, 23)
        Me.lbl_Myd.TabIndex = 0
        Me.lbl_Myd.Text = "max | M y, d | ="
        Me.lbl_Myd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Menu
        Me.ClientSize = New System.Drawing.Size(656, 429)
        Me.Controls.Add(Me.TabPanel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmResult"
        Me.ShowInTaskbar = False
        Me.Text = "frmResult"
        Me.TabPanel.ResumeLayout(False)
        Me.PanelResult.ResumeLayout(False)
        CType(Me.pbFormula2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPanel As System.Windows.Forms.Panel
    Friend WithEvents PanelResult As System.Windows.Forms.Panel
    Friend WithEvents lbl_Myd As System.Windows.Forms.Label
    Friend WithEvents lbl_Vzd As System.Windows.Forms.Label
    Friend WithEvents lbl_Nd As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblSelectedBRA As System.Windows.Forms.Label
    Friend WithEvents lbl_Myd_Result As System.Windows.Forms.Label
    Friend WithEvents lbl_Mzd_Result As System.Windows.Forms.Label
    Friend WithEvents lbl_Vzd_Result As System.Windows.Forms.Label
    Friend WithEvents lbl_Nd_Result As System.Windows.Forms.Label
    Friend WithEvents lbl_Mplyd_Value As System.Windows.Forms.Label
    Friend WithEvents lbl_Mplyd As System.Windows.Forms.Label
    Friend WithEvents lbl_Mplzd_Value As System.Windows.Forms.Label
    Friend WithEvents lbl_Mplzd As System.Windows.Forms.Label
    Friend WithEvents lbl_Mzd_Compare As System.Windows.Forms.Label
    Friend WithEvents lbl_Myd_Compare As System.Windows.Forms.Label
    Friend WithEvents lbl_Vzd_Compare As System.Windows.Forms.Label
    Friend WithEvents lbl_Nd_Compare As System.Windows.Forms.Label
    Friend WithEvents lbl_Npld_Value As System.Windows.Forms.Label
    Friend WithEvents lbl_Vplzd_Value As System.Windows.Forms.Label
    Friend WithEvents lbl_Npld As System.Windows.Forms.Label
    Friend WithEvents CommentLine1 As SellaVia.Windows.CommentLine
    Friend WithEvents CommentLine2 As SellaVia.Windows.CommentLine
    Friend WithEvents pbFormula2 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_SR As System.Windows.Forms.Label
    Friend WithEvents lbl_MiRd As System.Windows.Forms.Label
    Friend WithEvents lbl_MiRd_Value As System.Windows.Forms.Label
    Friend WithEvents lbl_Mid_Compare As System.Windows.Forms.Label
    Friend WithEvents lbl_Mid_Result As System.Windows.Forms.Label
    Friend WithEvents lbl_Mid As System.Windows.Forms.Label
    Friend WithEvents CommentLine3 As SellaVia.Windows.CommentLine
    Friend WithEvents lbl_DRd_Value As System.Windows.Forms.Label
    Friend WithEvents lbl_D_Result As System.Windows.Forms.Label
    Friend WithEvents lbl_ZRd_Value As System.Windows.Forms.Label
    Friend WithEvents lbl_Z_Result As System.Windows.Forms.Label
    Friend WithEvents lbl_D_Compare As System.Windows.Forms.Label
    Friend WithEvents lbl_Z_Compare As System.Windows.Forms.Label
    Friend WithEvents CommentLine4 As SellaVia.Windows.CommentLine
    Friend WithEvents lbl_zulf As System.Windows.Forms.Label
    Friend WithEvents lbl_zulf_Value As System.Windows.Forms.Label
    Friend WithEvents lbl_f_Compare As System.Windows.Forms.Label
    Friend WithEvents lbl_f_Result As System.Windows.Forms.Label
    Friend WithEvents lbl_f As System.Windows.Forms.Label
    Friend WithEvents Status_zulf As SellaVia.Windows.VisualStatus
    Friend WithEvents Status_FzRd As SellaVia.Windows.VisualStatus
    Friend WithEvents Status_zulVzd As SellaVia.Windows.VisualStatus
    Friend WithEvents Status_SR As SellaVia.Windows.VisualStatus
    Friend WithEvents Status_Mplzd As SellaVia.Windows.VisualStatus
    Friend WithEvents Status_MiRd As SellaVia.Windows.VisualStatus
    Friend WithEvents Status_Npld As SellaVia.Windows.VisualStatus
    Friend WithEvents Status_Vplzd As SellaVia.Windows.VisualStatus
    Friend WithEvents Status_Mplyd As SellaVia.Windows.VisualStatus
    Friend WithEvents lbl_zulVzd As System.Windows.Forms.Label
    Friend WithEvents lbl_FzRd As System.Windows.Forms.Label
    Friend WithEvents lbl_Vplzd As System.Windows.Forms.Label
    Friend WithEvents lbl_Dd As System.Windows.Forms.Label
    Friend WithEvents lbl_Zd As System.Windows.Forms.Label
End Class
