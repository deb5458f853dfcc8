Partial Class frmBRAData
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInsert As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInsertAdd As System.Windows.Forms.MenuItem
    Friend WithEvents ImgMnuList As System.Windows.Forms.ImageList
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents picBoxProfilGeo As System.Windows.Forms.PictureBox
    Friend WithEvents GeoImageList As System.Windows.Forms.ImageList
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmBRAData))
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.DataGrid1 = New System.Windows.Forms.DataGrid()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.mnuCopy = New System.Windows.Forms.MenuItem()
        Me.mnuInsert = New System.Windows.Forms.MenuItem()
        Me.mnuInsertAdd = New System.Windows.Forms.MenuItem()
        Me.ImgMnuList = New System.Windows.Forms.ImageList(Me.components)
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.picBoxProfilGeo = New System.Windows.Forms.PictureBox()
        Me.GeoImageList = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Left
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(228, 626)
        Me.TreeView1.TabIndex = 1
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(228, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 626)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'DataGrid1
        '
        Me.DataGrid1.ContextMenu = Me.ContextMenu1
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(232, 0)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.ReadOnly = True
        Me.DataGrid1.RowHeadersVisible = False
        Me.DataGrid1.Size = New System.Drawing.Size(692, 220)
        Me.DataGrid1.TabIndex = 3
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCopy, Me.mnuInsert, Me.mnuInsertAdd})
        '
        'mnuCopy
        '
        Me.mnuCopy.Index = 0
        Me.mnuCopy.Text = "Kopieren"
        '
        'mnuInsert
        '
        Me.mnuInsert.Index = 1
        Me.mnuInsert.Text = "Einfügen"
        Me.mnuInsert.Visible = False
        '
        'mnuInsertAdd
        '
        Me.mnuInsertAdd.Index = 2
        Me.mnuInsertAdd.Text = "Anhängen"
        Me.mnuInsertAdd.Visible = False
        '
        'ImgMnuList
        '
        Me.ImgMnuList.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.ImgMnuList.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImgMnuList.ImageStream = CType(resources.GetObject("ImgMnuList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgMnuList.TransparentColor = System.Drawing.Color.Silver
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter2.Location = New System.Drawing.Point(232, 220)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(692, 4)
        Me.Splitter2.TabIndex = 4
        Me.Splitter2.TabStop = False
        '
        'picBoxProfilGeo
        '
        Me.picBoxProfilGeo.BackColor = System.Drawing.Color.White
        Me.picBoxProfilGeo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picBoxProfilGeo.Location = New System.Drawing.Point(232, 224)
        Me.picBoxProfilGeo.Name = "picBoxProfilGeo"
        Me.picBoxProfilGeo.Size = New System.Drawing.Size(692, 402)
        Me.picBoxProfilGeo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picBoxProfilGeo.TabIndex = 5
        Me.picBoxProfilGeo.TabStop = False
        '
        'GeoImageList
        '
        Me.GeoImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.GeoImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'frmBRAData
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(924, 626)
        Me.Controls.Add(Me.picBoxProfilGeo)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.DataGrid1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.TreeView1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmBRAData"
        Me.Text = "BRA-Data"
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
