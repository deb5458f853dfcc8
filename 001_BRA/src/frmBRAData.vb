Imports SellaVia
Public Class frmBRAData
    Private graphicMenu1 As SellaVia.Windows.MsdnMag.GraphicMenu = New SellaVia.Windows.MsdnMag.GraphicMenu()
    ''' <summary>
    ''' This is the shared language object. WithEvents lets _Language_Changed receive its Changed
    ''' event.
    ''' </summary>
    Private WithEvents _Language As Language = Language.Obj

    ''' <summary>
    ''' These German defaults are used until SetLanguage replaces them with the strings for the
    ''' current language.
    ''' </summary>
    Private _Profilgeometry As String = "Profilgeometrie"
    Private _SectionProperties As String = "Querschnittswerte"
    Private _BearingCapacity As String = "Beanspruchbarkeit"
    Private _Parapet As String = "Brüstung"
    Private _Shim As String = "Fußplatte"
    Private _Support As String = "Auflager"
    Private _Temperature As String = "Temperatur"
    Private _length As String = "Längen"

    Private _HeaderTextName As String = "Name"
    Private _HeaderTextScrew As String = "Schraube"
    Private _HeaderTextRail As String = "Schiene"
    ''' <summary>
    ''' Bolt and screw carry the same default text but separate keys, so they can be translated
    ''' differently.
    ''' </summary>
    Private _HeaderTextBolt As String = "Schraube"
    Private _HeaderTextPreSize As String = "Vorzugsmaß"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Private-Handlung"
#Region "Changed_Langauage"
    ''' <summary>
    ''' Only the caption and the stored texts are refreshed here. Column headers pick up the new
    ''' texts the next time a group is selected. Node texts stay as they are until CreateTreeView
    ''' runs again.
    ''' </summary>
    Private Sub _Language_Changed(Sender As Object, e As EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub
    ''' <summary>
    ''' Langauge ändern ClassControls
    ''' </summary>
    ''' <param name="MainCon"></param>
    ''' <remarks></remarks>
    Private Sub SetLanguageControls(MainCon As Control)
        For Each con As Control In MainCon.Controls
            If TypeOf con Is CheckBox Then
                DirectCast(con, CheckBox).Text = _Language.GetString(DirectCast(con, CheckBox).Name)
            ElseIf TypeOf con Is RadioButton Then
                DirectCast(con, RadioButton).Text = _Language.GetString(DirectCast(con, RadioButton).Name)
            End If
            SetLanguageControls(con)
        Next 'con
    End Sub

    ''' <summary>
    ''' Alle Controls in diesem From ändern
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetLanguage()
        With _Language
            ' All lookups happen between Load for this form's name and Clear, and every key is
            ' looked up under that name.
            .Load(Me.Name)

            Me.Text = .GetString("Caption")

            Me._Profilgeometry = .GetString("NodeProfilgeometry")
            Me._SectionProperties = .GetString("NodeSectionProperties")
            Me._BearingCapacity = .GetString("NodeBearingCapacity")
            Me._Parapet = .GetString("NodeParapet")
            Me._Shim = .GetString("NodeShim")
            Me._Support = .GetString("NodeSupport")
            Me._Temperature = .GetString("NodeTemperature")
            Me._length = .GetString("Nodelength")

            Me._HeaderTextName = .GetString("HeaderTextName")
            Me._HeaderTextScrew = .GetString("HeaderTextScrew")
            Me._HeaderTextRail = .GetString("HeaderTextRail")
            Me._HeaderTextBolt = .GetString("HeaderTextBolt")
            Me._HeaderTextPreSize = .GetString("HeaderTextPreSize")

            .Clear()
        End With
    End Sub
#End Region
    ''' <summary>
    ''' Sprache einstellen und Meldung übergeben
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmBRAData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SetLanguage runs before CreateTreeView because the node texts and column headers are
        ' read from the fields it sets.
        SetLanguage()

        CreateTreeView()

        ' The icon indices refer to ImgMnuList. 0 to 2 follow the menu order: copy, insert,
        ' append.
        graphicMenu1.Init(ContextMenu1)
        graphicMenu1.ImageList = ImgMnuList
        graphicMenu1.AddIcon(mnuCopy, 0)
        graphicMenu1.AddIcon(mnuInsert, 1)
        graphicMenu1.AddIcon(mnuInsertAdd, 2)

        ' Settings are applied last, so stored sizes override the designer layout.
        LoadSettings()
    End Sub
    Private Sub frmBRAData_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Settings are written on Closing, while the controls still hold their final sizes.
        SaveSettings()
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' The root node has no parent. Selecting it empties the grid and returns before the
        ' picture, the splitter and the dock are touched, so they keep the state of the previous
        ' selection.
        If e.Node.Parent Is Nothing Then
            DataGrid1.DataSource = Nothing
            Exit Sub
        End If

        Dim index As Integer = e.Node.Index
        ' The index is the node's position under the root, so this test and the Select Case below
        ' depend on the child order built in CreateTreeView. Only the first two groups, profile
        ' geometry and section properties, come with a drawing. Moving a node changes which table
        ' and picture it gets.
        picBoxProfilGeo.Visible = index <= 1
        Splitter2.Visible = picBoxProfilGeo.Visible
        If picBoxProfilGeo.Image IsNot Nothing Then
            picBoxProfilGeo.Image.Dispose()
            picBoxProfilGeo.Image = Nothing
        End If
        If picBoxProfilGeo.Visible Then
            ' With a drawing, the grid docks at the top and Splitter2 divides the space between
            ' grid and picture. Without one, the grid fills the whole area.
            DataGrid1.Dock = DockStyle.Top
        Else
            DataGrid1.Dock = DockStyle.Fill

            ' The image is cleared so the hidden picture box does not keep the previous drawing.
            picBoxProfilGeo.Image = Nothing
        End If


        Select Case index
            Case 0  'Data Profilgeometrie
                DataProfilGeo()
                ' The resource name is the product name plus the file name, so the embedded image
                ' must sit under a namespace equal to Application.ProductName. If no resource has
                ' that name, GetManifestResourceStream returns Nothing and the Bitmap constructor
                ' throws.
                picBoxProfilGeo.Image = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName & ".Profilgeometrie.jpg"))
            Case 1  'Data Querschnittswerte
                DataSectionProperties()
                picBoxProfilGeo.Image = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName & ".Profilachsen.jpg"))
            Case 2  'Data Beanspruchbarkeit
                DataResistance()
            Case 3  'Data Brüstung
                DataBalustrade()
            Case 4  'Data Fußplatte
                DataBasePlate()
            Case 5  'Data Lager
                DataBearing()
            Case 6  'Data Temperatur
                DataTemperature()
            Case 7  'Data Längen
                DataBRALength()

            ' This is reached only if the root has more children than there are cases here.
            Case Else
                DataGrid1.DataSource = Nothing
        End Select


        Return

    End Sub

#Region "CreateBRATreeView"
    Private Sub CreateTreeView()
        With TreeView1
            ' Redrawing is suspended until EndUpdate while the nodes are added and expanded.
            .BeginUpdate()

            ' Clearing first lets the tree be rebuilt without duplicate nodes.
            .Nodes.Clear()                '  Knoten löschen
            ' The root text is a fixed "BRA" and is not translated.
            Dim Node1 As TreeNode = .Nodes.Add("BRA")       ' Knoten 1. Ebene einfügen
            ' Image indices follow the order in ImageList1: 0 for the root, and 1 to 8 for the
            ' groups in the order they are added.
            Node1.ImageIndex = 0                 ' Grafik (Bild)
            Node1.SelectedImageIndex = 0

            ' The node texts come from the fields SetLanguage fills, so SetLanguage must run
            ' before this method.
            Dim Node2 As TreeNode = Node1.Nodes.Add(_Profilgeometry)
            Node2.ImageIndex = 1
            Node2.SelectedImageIndex = 1

            Dim Node3 As TreeNode = Node1.Nodes.Add(_SectionProperties)
            Node3.ImageIndex = 2
            Node3.SelectedImageIndex = 2

            Dim Node4 As TreeNode = Node1.Nodes.Add(_BearingCapacity)
            Node4.ImageIndex = 3
            Node4.SelectedImageIndex = 3

            Dim Node5 As TreeNode = Node1.Nodes.Add(_Parapet)
            Node5.ImageIndex = 4
            Node5.SelectedImageIndex = 4

            Dim Node6 As TreeNode = Node1.Nodes.Add(_Shim)
            Node6.ImageIndex = 5
            Node6.SelectedImageIndex = 5

            Dim Node7 As TreeNode = Node1.Nodes.Add(_Support)
            Node7.ImageIndex = 6
            Node7.SelectedImageIndex = 6

            Dim Node8 As TreeNode = Node1.Nodes.Add(_Temperature)
            Node8.ImageIndex = 7
            Node8.SelectedImageIndex = 7

            Dim Node9 As TreeNode = Node1.Nodes.Add(_length)
            Node9.ImageIndex = 8
            Node9.SelectedImageIndex = 8

            ' Selecting the first child rather than the root raises AfterSelect with index 0. That
            ' fills the grid with profile geometry and shows its drawing.
            .SelectedNode = Node1.Nodes.Item(0)  ' Fokus (blaue Markierung) 
            .ExpandAll()                    ' alle aufklappen 
            Node1.EnsureVisible()                 ' ersten Knoten sichtbar machen 

            .EndUpdate()
        End With
    End Sub
#End Region

    Private Sub DataProfilGeo()
        'First we must create a datagridtablestyle object and set the MappingName property to the table name
        Dim TableStyle As New DataGridTableStyle()
        ' The DataGrid applies a table style only when its MappingName equals the name of the
        ' bound table. This must stay "BRA", and the table taken from BRAData must carry that
        ' name; otherwise the grid shows default columns without the headers, widths or formats
        ' set here. Column MappingNames must likewise match the column names exactly.
        TableStyle.MappingName = "BRA"
        'Here we change the colors if the default colors do not suit us
        TableStyle.RowHeadersVisible = False
        TableStyle.GridLineColor = Color.RoyalBlue
        TableStyle.HeaderBackColor = Color.RoyalBlue
        TableStyle.HeaderForeColor = Color.White
        TableStyle.AlternatingBackColor = Color.LightCyan
        ' We create now a textbox column, we make use the MappingName property.
        ' The MappingName property should be the name of the columns of the dataset
        Dim ColumnTextBox As DataGridTextBoxColumn
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "Name"
        ColumnTextBox.HeaderText = _HeaderTextName
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "b"
        ColumnTextBox.HeaderText = "b [mm]"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "b1"
        ColumnTextBox.HeaderText = "b1 [mm]"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "h"
        ColumnTextBox.HeaderText = "h [mm]"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "b2"
        ColumnTextBox.HeaderText = "b2 [mm]"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "t"
        ColumnTextBox.HeaderText = "t [mm]"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ' Finally, we added the DataGridTableStyle object to the DataGrid's TableStyles collection 
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(TableStyle)

        'And the datagrid is formated
        For Each ColumnStyle As DataGridColumnStyle In DataGrid1.TableStyles(0).GridColumnStyles
            ' Widths and alignment are set after the style is added, through the grid's
            ' collection, and apply to every column including the name column.
            ColumnStyle.Width = 75
            ColumnStyle.Alignment = HorizontalAlignment.Center
        Next

        'Bind datagrid to the data set
        DataGrid1.DataSource = BRAData.Obj.ProfilGeo
    End Sub
    Private Sub DataSectionProperties()
        'First we must create a datagridtablestyle object and set the MappingName property to the table name
        Dim TableStyle As New DataGridTableStyle()
        TableStyle.MappingName = "BRA"
        'Here we change the colors if the default colors do not suit us
        TableStyle.RowHeadersVisible = False
        TableStyle.GridLineColor = Color.RoyalBlue
        TableStyle.HeaderBackColor = Color.RoyalBlue
        TableStyle.HeaderForeColor = Color.White
        TableStyle.AlternatingBackColor = Color.LightCyan
        ' We create now a textbox column, we make use the MappingName property.
        ' The MappingName property should be the name of the columns of the dataset
        Dim ColumnTextBox As DataGridTextBoxColumn
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "Name"
        ColumnTextBox.HeaderText = _HeaderTextName
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "A"
        ColumnTextBox.HeaderText = "A [mm²]"
        ' N1 gives group separators and one decimal in the current culture. For example, 1234.56
        ' shows as 1,234.6 with English settings and as 1.234,6 with German ones.
        ColumnTextBox.Format = "N1"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "Iy"
        ColumnTextBox.HeaderText = "Iy [mm4]"
        ' N0 rounds to whole numbers with group separators. For example, 8123456.7 shows as
        ' 8,123,457.
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "Iz"
        ColumnTextBox.HeaderText = "Iz [mm4]"
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "Wy_el"
        ColumnTextBox.HeaderText = "Wy el [mm3]"
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "Wz_el"
        ColumnTextBox.HeaderText = "Wz el [mm3]"
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ' Finally, we added the DataGridTableStyle object to the DataGrid's TableStyles collection 
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(TableStyle)

        'And the datagrid is formated
        For Each ColumnStyle As DataGridColumnStyle In DataGrid1.TableStyles(0).GridColumnStyles
            ColumnStyle.Width = 75
            ColumnStyle.Alignment = HorizontalAlignment.Center
        Next

        'Bind datagrid to the data set
        DataGrid1.DataSource = BRAData.Obj.SectionProperties
    End Sub
    Private Sub DataResistance()
        'First we must create a datagridtablestyle object and set the MappingName property to the table name
        Dim TableStyle As New DataGridTableStyle()
        TableStyle.MappingName = "BRA"
        'Here we change the colors if the default colors do not suit us
        TableStyle.RowHeadersVisible = False
        TableStyle.GridLineColor = Color.RoyalBlue
        TableStyle.HeaderBackColor = Color.RoyalBlue
        TableStyle.HeaderForeColor = Color.White
        TableStyle.AlternatingBackColor = Color.LightCyan
        ' We create now a textbox column, we make use the MappingName property.
        ' The MappingName property should be the name of the columns of the dataset
        Dim ColumnTextBox As DataGridTextBoxColumn
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "Name"
        ColumnTextBox.HeaderText = _HeaderTextName
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "M_id"
        ColumnTextBox.HeaderText = "Mi,Rd [kNcm]"
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "zul_Vz"
        ColumnTextBox.HeaderText = "Vz,R,d [kN]"
        ColumnTextBox.Format = "N2"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "Z_Rd"
        ColumnTextBox.HeaderText = "ZR,d [kN]"
        ColumnTextBox.Format = "N2"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "zul_FDRd"
        ColumnTextBox.HeaderText = "DRd [kN]"
        ColumnTextBox.Format = "N2"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "NRd"
        ColumnTextBox.HeaderText = "NR,d [kN]"
        ColumnTextBox.Format = "N2"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "Npl_d"
        ColumnTextBox.HeaderText = "Npl,Rd [kN]"
        ColumnTextBox.Format = "N2"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "Mpl_yd"
        ColumnTextBox.HeaderText = "Mpl,y,Rd [kNcm]"
        ColumnTextBox.Format = "N2"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "Mpl_zd"
        ColumnTextBox.HeaderText = "Mpl,z,Rd [kNcm]"
        ColumnTextBox.Format = "N2"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ' Finally, we added the DataGridTableStyle object to the DataGrid's TableStyles collection 
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(TableStyle)

        'And the datagrid is formated
        For Each ColumnStyle As DataGridColumnStyle In DataGrid1.TableStyles(0).GridColumnStyles
            ' The resistance headers are longer, so these columns get 85 instead of 75.
            ColumnStyle.Width = 85
            ColumnStyle.Alignment = HorizontalAlignment.Center
        Next

        'Bind datagrid to the data set
        DataGrid1.DataSource = BRAData.Obj.Resistance
    End Sub
    Private Sub DataBalustrade()
        'First we must create a datagridtablestyle object and set the MappingName property to the table name
        Dim TableStyle As New DataGridTableStyle()
        TableStyle.MappingName = "BRA"
        'Here we change the colors if the default colors do not suit us
        TableStyle.RowHeadersVisible = False
        TableStyle.GridLineColor = Color.RoyalBlue
        TableStyle.HeaderBackColor = Color.RoyalBlue
        TableStyle.HeaderForeColor = Color.White
        TableStyle.AlternatingBackColor = Color.LightCyan
        ' We create now a textbox column, we make use the MappingName property.
        ' The MappingName property should be the name of the columns of the dataset
        Dim ColumnTextBox As DataGridTextBoxColumn
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "Name"
        ColumnTextBox.HeaderText = _HeaderTextName
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "f_min"
        ColumnTextBox.HeaderText = "f min [mm]"
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "ds"
        ColumnTextBox.HeaderText = "ds [mm]"
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "i"
        ColumnTextBox.HeaderText = "i [mm]"
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "lb_gew"
        ColumnTextBox.HeaderText = "lb gew. [mm]"
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "uR"
        ColumnTextBox.HeaderText = "üR [mm]"
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "te"
        ColumnTextBox.HeaderText = "te [mm]"
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "Cnom_i"
        ColumnTextBox.HeaderText = "nom ci [mm]"
        ColumnTextBox.Format = "N1"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "Cnom_a"
        ColumnTextBox.HeaderText = "nom ca [mm]"
        ColumnTextBox.Format = "N1"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ' Finally, we added the DataGridTableStyle object to the DataGrid's TableStyles collection 
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(TableStyle)

        'And the datagrid is formated
        For Each ColumnStyle As DataGridColumnStyle In DataGrid1.TableStyles(0).GridColumnStyles
            ColumnStyle.Width = 75
            ColumnStyle.Alignment = HorizontalAlignment.Center
        Next

        'Bind datagrid to the data set
        DataGrid1.DataSource = BRAData.Obj.Balustrade
    End Sub
    Private Sub DataBasePlate()
        'First we must create a datagridtablestyle object and set the MappingName property to the table name
        Dim TableStyle As New DataGridTableStyle()
        TableStyle.MappingName = "BRA"
        'Here we change the colors if the default colors do not suit us
        TableStyle.RowHeadersVisible = False
        TableStyle.GridLineColor = Color.RoyalBlue
        TableStyle.HeaderBackColor = Color.RoyalBlue
        TableStyle.HeaderForeColor = Color.White
        TableStyle.AlternatingBackColor = Color.LightCyan
        ' We create now a textbox column, we make use the MappingName property.
        ' The MappingName property should be the name of the columns of the dataset
        Dim ColumnTextBox As DataGridTextBoxColumn
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "Name"
        ColumnTextBox.HeaderText = _HeaderTextName
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "Screw"
        ColumnTextBox.HeaderText = _HeaderTextScrew
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "t_Fp"
        ColumnTextBox.HeaderText = "t Fp [mm]"
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "a_Fp"
        ColumnTextBox.HeaderText = "a Fp [mm]"
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "t_Gp"
        ColumnTextBox.HeaderText = "t Gp [mm]"
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "a_Gp"
        ColumnTextBox.HeaderText = "a Gp [mm]"
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "b_Gp"
        ColumnTextBox.HeaderText = "b Gp [mm]"
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ' Finally, we added the DataGridTableStyle object to the DataGrid's TableStyles collection 
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(TableStyle)

        'And the datagrid is formated
        For Each ColumnStyle As DataGridColumnStyle In DataGrid1.TableStyles(0).GridColumnStyles
            ColumnStyle.Width = 75
            ColumnStyle.Alignment = HorizontalAlignment.Center
        Next

        'Bind datagrid to the data set
        DataGrid1.DataSource = BRAData.Obj.BasePlate
    End Sub
    Private Sub DataBearing()
        'First we must create a datagridtablestyle object and set the MappingName property to the table name
        Dim TableStyle As New DataGridTableStyle()
        TableStyle.MappingName = "BRA"
        'Here we change the colors if the default colors do not suit us
        TableStyle.RowHeadersVisible = False
        TableStyle.GridLineColor = Color.RoyalBlue
        TableStyle.HeaderBackColor = Color.RoyalBlue
        TableStyle.HeaderForeColor = Color.White
        TableStyle.AlternatingBackColor = Color.LightCyan
        ' We create now a textbox column, we make use the MappingName property.
        ' The MappingName property should be the name of the columns of the dataset
        Dim ColumnTextBox As DataGridTextBoxColumn
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "Name"
        ColumnTextBox.HeaderText = _HeaderTextName
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "Rail"
        ColumnTextBox.HeaderText = _HeaderTextRail
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "Bolt"
        ColumnTextBox.HeaderText = _HeaderTextBolt
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "t_Rp"
        ColumnTextBox.HeaderText = "t Rp [mm]"
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "l_Rp"
        ColumnTextBox.HeaderText = "l Rp [mm]"
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "b_Rp"
        ColumnTextBox.HeaderText = "b Rp [mm]"
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "dl_Rp"
        ColumnTextBox.HeaderText = "dl Rp [mm]"
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ' Finally, we added the DataGridTableStyle object to the DataGrid's TableStyles collection 
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(TableStyle)

        'And the datagrid is formated
        Dim ColumnStyle As DataGridColumnStyle
        For Each ColumnStyle In DataGrid1.TableStyles(0).GridColumnStyles
            ' The bolt column is widened to 100, and every other bearing column keeps 75.
            If ColumnStyle.MappingName = "Bolt" Then
                ColumnStyle.Width = 100
            Else
                ColumnStyle.Width = 75
            End If
            ColumnStyle.Alignment = HorizontalAlignment.Center
        Next

        'Bind datagrid to the data set
        DataGrid1.DataSource = BRAData.Obj.Bearing
    End Sub
    Private Sub DataTemperature()
        'First we must create a datagridtablestyle object and set the MappingName property to the table name
        Dim TableStyle As New DataGridTableStyle()
        TableStyle.MappingName = "BRA"
        'Here we change the colors if the default colors do not suit us
        TableStyle.RowHeadersVisible = False
        TableStyle.GridLineColor = Color.RoyalBlue
        TableStyle.HeaderBackColor = Color.RoyalBlue
        TableStyle.HeaderForeColor = Color.White
        TableStyle.AlternatingBackColor = Color.LightCyan
        ' We create now a textbox column, we make use the MappingName property.
        ' The MappingName property should be the name of the columns of the dataset
        Dim ColumnTextBox As DataGridTextBoxColumn
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "Name"
        ColumnTextBox.HeaderText = _HeaderTextName
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "f_min"
        ColumnTextBox.HeaderText = "fmin [mm]"
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ' The three length and moment pairs share header texts. Only the mapping names ending in
        ' _1, _2 and _3 tell them apart, so those must stay distinct.
        ColumnTextBox.MappingName = "L_BRA_1"
        ColumnTextBox.HeaderText = "L_BRA [mm]"
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "M_zd_lo_deltaT_1"
        ColumnTextBox.HeaderText = "Mz,d/(ΔT lo) [N/K]"
        ColumnTextBox.Format = "N2"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "L_BRA_2"
        ColumnTextBox.HeaderText = "L_BRA [mm]"
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "M_zd_lo_deltaT_2"
        ColumnTextBox.HeaderText = "Mz,d/(ΔT lo) [N/K]"
        ColumnTextBox.Format = "N2"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "L_BRA_3"
        ColumnTextBox.HeaderText = "L_BRA [mm]"
        ColumnTextBox.Format = "N0"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "M_zd_lo_deltaT_3"
        ColumnTextBox.HeaderText = "Mz,d/(ΔT lo) [N/K]"
        ColumnTextBox.Format = "N2"
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ' Finally, we added the DataGridTableStyle object to the DataGrid's TableStyles collection 
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(TableStyle)

        'And the datagrid is formated
        For Each ColumnStyle As DataGridColumnStyle In DataGrid1.TableStyles(0).GridColumnStyles
            ColumnStyle.Width = 100
            ColumnStyle.Alignment = HorizontalAlignment.Center
        Next

        'Bind datagrid to the data set
        DataGrid1.DataSource = BRAData.Obj.Temperature
    End Sub
    Private Sub DataBRALength()
        'First we must create a datagridtablestyle object and set the MappingName property to the table name
        Dim TableStyle As New DataGridTableStyle()
        ' This style covers the table named "BRA". A second style for "Length" is added below, and
        ' the grid uses whichever one matches the table it is currently showing.
        TableStyle.MappingName = "BRA"
        'Here we change the colors if the default colors do not suit us
        TableStyle.GridLineColor = Color.RoyalBlue
        TableStyle.HeaderBackColor = Color.RoyalBlue
        TableStyle.HeaderForeColor = Color.White
        TableStyle.AlternatingBackColor = Color.LightCyan
        ' We create now a textbox column, we make use the MappingName property.
        ' The MappingName property should be the name of the columns of the dataset
        Dim ColumnTextBox As DataGridTextBoxColumn
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "Name"
        ColumnTextBox.HeaderText = _HeaderTextName
        TableStyle.GridColumnStyles.Add(ColumnTextBox)
        ' Finally, we added the DataGridTableStyle object to the DataGrid's TableStyles collection 
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(TableStyle)

        'First we must create a datagridtablestyle object and set the MappingName property to the table name
        Dim TableStyle2 As New DataGridTableStyle()
        ' This name must equal the table name of the child rows. The l column and the PreSize flag
        ' are shown only when the grid displays that table.
        TableStyle2.MappingName = "Length"
        TableStyle2.RowHeadersVisible = False
        'Here we change the colors if the default colors do not suit us
        TableStyle2.GridLineColor = Color.RoyalBlue
        TableStyle2.HeaderBackColor = Color.RoyalBlue
        TableStyle2.HeaderForeColor = Color.White
        TableStyle2.AlternatingBackColor = Color.LightCyan
        ' We create now a textbox column, we make use the MappingName property.
        ' The MappingName property should be the name of the columns of the dataset
        ColumnTextBox = New DataGridTextBoxColumn()
        ColumnTextBox.MappingName = "L"
        ColumnTextBox.HeaderText = "l [mm]"
        TableStyle2.GridColumnStyles.Add(ColumnTextBox)
        'We define one type of column we call DataGridBoolColumn, 
        'this type of column is good when the content of the cell
        'The column displays false or true , representing a boolean 
        Dim ColumnCheckBox As DataGridBoolColumn
        ' PreSize is shown as a check box, so its column is expected to hold Boolean values.
        ColumnCheckBox = New DataGridBoolColumn()
        ColumnCheckBox.MappingName = "PreSize"
        ColumnCheckBox.HeaderText = _HeaderTextPreSize
        TableStyle2.GridColumnStyles.Add(ColumnCheckBox)
        ' Finally, we added the DataGridTableStyle object to the DataGrid's TableStyles collection 
        DataGrid1.TableStyles.Add(TableStyle2)

        'And the datagrid is formated
        For Each ColumnStyle As DataGridColumnStyle In DataGrid1.TableStyles(0).GridColumnStyles
            ColumnStyle.Width = 75
            ColumnStyle.Alignment = HorizontalAlignment.Center
        Next
        'And the datagrid is formated
        For Each ColumnStyle As DataGridColumnStyle In DataGrid1.TableStyles(1).GridColumnStyles
            ColumnStyle.Width = 75
            ColumnStyle.Alignment = HorizontalAlignment.Center
        Next

        'Bind datagrid to the data set
        DataGrid1.DataSource = BRAData.Obj.Length
    End Sub

#End Region
#Region "Menu"
    Private Sub LoadSettings()
        ' Each default is the current value, so a missing key leaves the designer size or position
        ' in place.
        Me.Left = CInt(Setting.GetValue(Me.Name, "Left", Me.Left))
        Me.Top = CInt(Setting.GetValue(Me.Name, "Top", Me.Top))
        Me.Height = CInt(Setting.GetValue(Me.Name, "Height", Size.Height))
        Me.Width = CInt(Setting.GetValue(Me.Name, "Width", Size.Width))
        TreeView1.Width = CInt(Setting.GetValue(Me.Name, "Splitter_H", TreeView1.Width))
        DataGrid1.Height = CInt(Setting.GetValue(Me.Name, "Splitter_V", DataGrid1.Height))
    End Sub
    Private Sub SaveSettings()
        ' Position and size are stored only in the normal window state, so closing while minimized
        ' or maximized keeps the last restored bounds. The splitter width below is written in
        ' every state, the grid height in every state but minimized.
        If WindowState = FormWindowState.Normal Then
            SellaVia.Setting.SetValue(Me.Name, "Left", Me.Left.ToString)
            SellaVia.Setting.SetValue(Me.Name, "Top", Me.Top.ToString)
            SellaVia.Setting.SetValue(Me.Name, "Height", Me.Height.ToString)
            SellaVia.Setting.SetValue(Me.Name, "Width", Me.Width.ToString)
        End If
        SellaVia.Setting.SetValue(Me.Name, "Splitter_H", TreeView1.Size.Width.ToString)
        ' The grid height is worked out from what the drawing leaves over, not read from
        ' DataGrid1.Height. With the designer sizes, 626 client height minus 402 for the picture
        ' minus 4 for the splitter gives 220, the grid height that LoadSettings restores under
        ' "Splitter_V".
        If WindowState <> FormWindowState.Minimized Then
            SellaVia.Setting.SetValue(Me.Name, "Splitter_V", (Me.ClientSize.Height - picBoxProfilGeo.Size.Height - Splitter2.Size.Height).ToString)
        End If
    End Sub
    Private Sub mnuCopy_Click(sender As Object, e As EventArgs) Handles mnuCopy.Click
        Dim obj As UtilCSharp.DataGridToClipboard
        obj = New UtilCSharp.DataGridToClipboard
        ' The grid passed in is the one shared by all groups, so the current tree selection
        ' decides which table is copied.
        obj.CopyDGtoClipboard(Me.DataGrid1)

        Return
    End Sub
#End Region
End Class
