<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSkizze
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

  Friend WithEvents ImageList_Toolbar As System.Windows.Forms.ImageList
  Friend WithEvents PBox_Skizze As System.Windows.Forms.PictureBox
  Friend WithEvents ImgMnuList As System.Windows.Forms.ImageList
  Friend WithEvents ContextMenu_ViewBox As System.Windows.Forms.ContextMenu
  Friend WithEvents mnuZoom As System.Windows.Forms.MenuItem
  Friend WithEvents mnuZoomALL As System.Windows.Forms.MenuItem
  Friend WithEvents mnuZoomPLUS As System.Windows.Forms.MenuItem
  Friend WithEvents mnuZoomMINUS As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
  Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
  Friend WithEvents mnuDXF As System.Windows.Forms.MenuItem
  Friend WithEvents mnuPicPrint As System.Windows.Forms.MenuItem
  Friend WithEvents mnuPicSave As System.Windows.Forms.MenuItem
  Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
  Friend WithEvents lblInfo As System.Windows.Forms.Label

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSkizze))
    Me.ImageList_Toolbar = New System.Windows.Forms.ImageList(Me.components)
    Me.PBox_Skizze = New System.Windows.Forms.PictureBox()
    Me.ContextMenu_ViewBox = New System.Windows.Forms.ContextMenu()
    Me.mnuZoom = New System.Windows.Forms.MenuItem()
    Me.mnuZoomALL = New System.Windows.Forms.MenuItem()
    Me.mnuZoomPLUS = New System.Windows.Forms.MenuItem()
    Me.mnuZoomMINUS = New System.Windows.Forms.MenuItem()
    Me.MenuItem1 = New System.Windows.Forms.MenuItem()
    Me.mnuCopy = New System.Windows.Forms.MenuItem()
    Me.mnuDXF = New System.Windows.Forms.MenuItem()
    Me.mnuPicPrint = New System.Windows.Forms.MenuItem()
    Me.mnuPicSave = New System.Windows.Forms.MenuItem()
    Me.ImgMnuList = New System.Windows.Forms.ImageList(Me.components)
    Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
    Me.lblInfo = New System.Windows.Forms.Label()
    Me.SuspendLayout()
    '
    'ImageList_Toolbar
    '
    Me.ImageList_Toolbar.ImageSize = New System.Drawing.Size(16, 16)
    Me.ImageList_Toolbar.ImageStream = CType(resources.GetObject("ImageList_Toolbar.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.ImageList_Toolbar.TransparentColor = System.Drawing.Color.Transparent
    '
    'PBox_Skizze
    '
    Me.PBox_Skizze.BackColor = System.Drawing.Color.White
    Me.PBox_Skizze.ContextMenu = Me.ContextMenu_ViewBox
    Me.PBox_Skizze.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PBox_Skizze.Location = New System.Drawing.Point(0, 0)
    Me.PBox_Skizze.Name = "PBox_Skizze"
    Me.PBox_Skizze.Size = New System.Drawing.Size(656, 509)
    Me.PBox_Skizze.TabIndex = 1
    Me.PBox_Skizze.TabStop = False
    '
    'ContextMenu_ViewBox
    '
    Me.ContextMenu_ViewBox.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuZoom, Me.mnuZoomALL, Me.mnuZoomPLUS, Me.mnuZoomMINUS, Me.MenuItem1, Me.mnuCopy, Me.mnuDXF, Me.mnuPicPrint, Me.mnuPicSave})
    '
    'mnuZoom
    '
    Me.mnuZoom.Index = 0
    Me.mnuZoom.Text = "Zoom"
    '
    'mnuZoomALL
    '
    Me.mnuZoomALL.Index = 1
    Me.mnuZoomALL.Text = "Zoom Alles"
    '
    'mnuZoomPLUS
    '
    Me.mnuZoomPLUS.Index = 2
    Me.mnuZoomPLUS.Text = "Zoom +"
    '
    'mnuZoomMINUS
    '
    Me.mnuZoomMINUS.Index = 3
    Me.mnuZoomMINUS.Text = "Zoom -"
    '
    'MenuItem1
    '
    Me.MenuItem1.Index = 4
    Me.MenuItem1.Text = "-"
    '
    'mnuCopy
    '
    Me.mnuCopy.Index = 5
    Me.mnuCopy.OwnerDraw = True
    Me.mnuCopy.Text = "Kopieren"
    '
    'mnuDXF
    '
    Me.mnuDXF.Index = 6
    Me.mnuDXF.OwnerDraw = True
    Me.mnuDXF.Text = "DXF-Ausgabe"
    '
    'mnuPicPrint
    '
    Me.mnuPicPrint.Index = 7
    Me.mnuPicPrint.OwnerDraw = True
    Me.mnuPicPrint.Text = "Drucken"
    '
    'mnuPicSave
    '
    Me.mnuPicSave.Index = 8
    Me.mnuPicSave.OwnerDraw = True
    Me.mnuPicSave.Text = "Speichern"
    '
    'ImgMnuList
    '
    Me.ImgMnuList.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
    Me.ImgMnuList.ImageSize = New System.Drawing.Size(16, 16)
    Me.ImgMnuList.ImageStream = CType(resources.GetObject("ImgMnuList.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.ImgMnuList.TransparentColor = System.Drawing.Color.Silver
    '
    'lblInfo
    '
    Me.lblInfo.BackColor = System.Drawing.Color.Transparent
    Me.lblInfo.Location = New System.Drawing.Point(8, 8)
    Me.lblInfo.Name = "lblInfo"
    Me.lblInfo.Size = New System.Drawing.Size(360, 32)
    Me.lblInfo.TabIndex = 2
    Me.lblInfo.Text = "Der Fall 5 entspricht nicht der Typenprüfung, der Anschluß zwischen Brüstungsplatte und BRA-Anker ist separat nachzuweisen."
    Me.lblInfo.Visible = False
    '
    'frmSkizze
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.BackColor = System.Drawing.SystemColors.Menu
    Me.ClientSize = New System.Drawing.Size(656, 509)
    Me.Controls.Add(Me.lblInfo)
    Me.Controls.Add(Me.PBox_Skizze)
    Me.Name = "frmSkizze"
    Me.Text = "frmSkizze"
    Me.ResumeLayout(False)

  End Sub
End Class
