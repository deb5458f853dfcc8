Namespace Data
    ''' <summary>
    ''' The project explorer: a tree of the project folder with the project node and the Positions
    ''' node, which holds the components and positions of a StructureData. Selecting a node
    ''' selects its element in the data (folder nodes select Nothing). The tool bar adds, deletes,
    ''' cuts, copies and inserts elements; a component's caption is edited in frmComponent.
    ''' </summary>
    Public Class frmProjectExplorer
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' WithEvents wires the Updating, AddNewElement and ElementReplaced handlers of the Tree
        ''' region to this object. When Display assigns another StructureData, the handlers follow
        ''' the new instance.
        ''' </summary>
        Private WithEvents _Data As StructureData
        ''' <summary>
        ''' Its Changed event runs SetLanguage again, so texts and tooltips follow a language switch
        ''' at run time.
        ''' </summary>
        Private WithEvents _Language As SellaVia.Language
        ''' <summary>
        ''' BuildTree creates both nodes, so they are Nothing until the first Display; SetLanguage
        ''' checks for that.
        ''' </summary>
        Private _ProjectNode As TreeNode
        Private _PositionsNode As TreeNode
        ''' <summary>
        ''' The last position selected, the target of SetSelectedNode_Position.
        ''' </summary>
        Private _LastPosition As StructurePosition
        ''' <summary>
        ''' This clipboard is separate from StructureData.CopyElement. The buttons at indexes 3 and
        ''' 4 fill it, and index 5 inserts copies of it.
        ''' </summary>
        Private _CopyElement As StructureElement
        ''' <summary>
        ''' These German defaults stay in force for every key the language file lacks.
        ''' </summary>
        Private _TextFolder As String = "Projektordner"
        Private _TextProject As String = "Projekt"
        Private _TextPositions As String = "Positionen"
        Private _TextComponent As String = "Bauteil"

        Public Sub New()
            InitializeComponent()
        End Sub

#Region "Properties"
        Public Property Language As SellaVia.Language
            Get
                Return _Language
            End Get
            Set(value As SellaVia.Language)
                ' Assigning the language loads its texts at once instead of waiting for a Changed
                ' event.
                _Language = value
                SetLanguage()
            End Set
        End Property

        Public Property TreeViewImageList As ImageList
            Get
                Return TreeView1.ImageList
            End Get
            Set(value As ImageList)
                TreeView1.ImageList = value
            End Set
        End Property

        Public Property ToolBarImageList As ImageList
            Get
                Return ToolBar1.ImageList
            End Get
            Set(value As ImageList)
                ToolBar1.ImageList = value
            End Set
        End Property
#End Region

#Region "Language"
        Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _Language.Changed
            SetLanguage()
        End Sub

        ''' <summary>
        ''' Keys missing in the language file keep the German designer texts.
        ''' </summary>
        Private Sub SetLanguage()
            With _Language
                ' The strings are read between Load with the form's Name and Clear, all inside the
                ' With block.
                .Load(Me.Name)
                Me.Text = .GetString("Caption", Me.Text)
                _TextFolder = .GetString("Projectfolder", _TextFolder)
                _TextProject = .GetString("Project", _TextProject)
                _TextPositions = .GetString("Positions", _TextPositions)
                _TextComponent = .GetString("Component", _TextComponent)
                For Each btn As ToolBarButton In ToolBar1.Buttons
                    ' The first three characters of a button's name are cut off to form the key,
                    ' so a button named tbbDelete looks up Delete.
                    btn.ToolTipText = .GetString(btn.Name.Substring(3), btn.ToolTipText)
                Next
                .Clear()
            End With
            ' Before the first Display there are no nodes to rename; BuildTree later uses the new
            ' texts. _ProjectNode.Parent is the folder node.
            If _ProjectNode IsNot Nothing Then
                _ProjectNode.Parent.Text = _TextFolder
                _ProjectNode.Text = _TextProject
                _PositionsNode.Text = _TextPositions
            End If
        End Sub
#End Region

#Region "Display and selection"
        Public Sub Display(ByVal Data As StructureData)
            ' The tree is rebuilt only for a different data object, so showing the same data again
            ' keeps the nodes, their expansion and the selection.
            If _Data IsNot Data Then
                _Data = Data
                BuildTree()
            End If
            Me.Show()
        End Sub

        Public Sub SetSelectedNode_Project()
            SelectNode(_ProjectNode)
        End Sub

        ''' <summary>
        ''' Selects the last selected position, else the first one, else the Positions node.
        ''' </summary>
        Public Sub SetSelectedNode_Position()
            Dim Node As TreeNode = Nothing
            ' FindNode compares by reference, so a remembered position that was deleted or
            ' replaced since is not found, and the first position in tree order is taken instead.
            If _LastPosition IsNot Nothing Then Node = FindNode(_PositionsNode, _LastPosition)
            If Node Is Nothing Then Node = FindFirstPosition(_PositionsNode)
            ' With no positions at all, the Positions node is selected. Its Tag is never set, so
            ' the data's selection becomes Nothing.
            SelectNode(If(Node, _PositionsNode))
        End Sub

        ''' <summary>
        ''' The data is set as well, since a hidden tree may not raise AfterSelect.
        ''' </summary>
        Private Sub SelectNode(ByVal Node As TreeNode)
            TreeView1.SelectedNode = Node
            ' StructureData ignores a selection equal to the current one, so the AfterSelect
            ' handler repeating this assignment does nothing twice.
            _Data.SelectedElement = CType(Node.Tag, DataElement)
        End Sub

        ''' <summary>
        ''' The form left behind may have renamed its element, so the node texts are read again.
        ''' </summary>
        Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TreeView1.AfterSelect
            ' Only positions are remembered, so selecting the project or a component keeps the
            ' previous target of SetSelectedNode_Position.
            If TypeOf e.Node.Tag Is StructurePosition Then _LastPosition = CType(e.Node.Tag, StructurePosition)
            _Data.SelectedElement = CType(e.Node.Tag, DataElement)
            ' RefreshTexts casts every Tag below the Positions node to StructureElement, which
            ' holds because only AddNode creates nodes there.
            RefreshTexts(_PositionsNode)
        End Sub

        Private Sub RefreshTexts(ByVal Node As TreeNode)
            For Each n As TreeNode In Node.Nodes
                n.Text = CType(n.Tag, StructureElement).Text
                RefreshTexts(n)
            Next
        End Sub

        ''' <summary>
        ''' Selects the node of an element the data chose itself, without notifying the forms.
        ''' </summary>
        Private Sub SelectSilently(ByVal Node As TreeNode)
            ' While AllowingSendEvents is False, the data neither calls the active form nor raises
            ' SelectedElementTypeChanged. That also covers the AfterSelect that the next line
            ' triggers. Finally turns events back on even if a handler throws.
            _Data.AllowingSendEvents = False
            Try
                TreeView1.SelectedNode = Node
                _Data.SelectedElement = CType(Node.Tag, DataElement)
            Finally
                _Data.AllowingSendEvents = True
            End Try
        End Sub
#End Region

#Region "Tree"
        Private Sub BuildTree()
            TreeView1.BeginUpdate()
            TreeView1.Nodes.Clear()
            ' The image indexes follow TreeViewImageList: folder 0, project 1, Positions 2,
            ' component 3 and 4 when selected, position 5 and 6 when selected.
            Dim Folder As TreeNode = TreeView1.Nodes.Add("", _TextFolder, 0, 0)
            _ProjectNode = Folder.Nodes.Add("", _TextProject, 1, 1)
            _ProjectNode.Tag = _Data.Project
            _PositionsNode = Folder.Nodes.Add("", _TextPositions, 2, 2)
            ' The root component gets no node of its own. Its children hang under the Positions
            ' node, which is why ParentNode maps the root to _PositionsNode.
            For Each el As StructureElement In _Data.RootComponent.List
                AddNode(_PositionsNode, el)
            Next
            Folder.ExpandAll()
            TreeView1.EndUpdate()
        End Sub

        Private Function AddNode(ByVal Parent As TreeNode, ByVal Element As StructureElement) As TreeNode
            Dim Node As TreeNode
            If TypeOf Element Is StructureComponent Then
                Node = Parent.Nodes.Add("", Element.Text, 3, 4)
                ' Child nodes are added recursively in List order, so the tree mirrors the
                ' component's order.
                For Each el As StructureElement In CType(Element, StructureComponent).List
                    AddNode(Node, el)
                Next
            Else
                Node = Parent.Nodes.Add("", Element.Text, 5, 6)
            End If
            Node.Tag = Element
            ' The parent is expanded so a newly added node is visible at once.
            Parent.Expand()
            Return Node
        End Function

        ''' <summary>
        ''' The node of the component that holds Element (the Positions node for the root).
        ''' </summary>
        Private Function ParentNode(ByVal Element As StructureElement) As TreeNode
            ' Any other component node is found by reference with FindNode.
            If Element.Parent Is _Data.RootComponent Then Return _PositionsNode
            Return FindNode(_PositionsNode, Element.Parent)
        End Function

        Private Function FindNode(ByVal Node As TreeNode, ByVal Element As Object) As TreeNode
            For Each n As TreeNode In Node.Nodes
                ' The search is depth first, so the first match in tree order wins.
                If n.Tag Is Element Then Return n
                Dim Found As TreeNode = FindNode(n, Element)
                If Found IsNot Nothing Then Return Found
            Next
            Return Nothing
        End Function

        Private Function FindFirstPosition(ByVal Node As TreeNode) As TreeNode
            For Each n As TreeNode In Node.Nodes
                If TypeOf n.Tag Is StructurePosition Then Return n
                Dim Found As TreeNode = FindFirstPosition(n)
                If Found IsNot Nothing Then Return Found
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Clear and Load replace the whole tree, so every node is rebuilt and the old element
        ''' references are dropped.
        ''' </summary>
        Private Sub _Data_Updating(ByVal sender As Object, ByVal e As EventArgs) Handles _Data.Updating
            BuildTree()
        End Sub

        Private Sub _Data_AddNewElement(ByVal sender As Object, ByVal e As AddNewStructureElementEventArgs) Handles _Data.AddNewElement
            ' StructureData adds the element to its component before raising AddNewElement, so
            ' ParentNode already finds that component's node.
            Dim Node As TreeNode = AddNode(ParentNode(e.Element), e.Element)
            If e.DoSelect Then
                SelectSilently(Node)
            End If
        End Sub

        Private Sub _Data_ElementReplaced(ByVal sender As Object, ByVal e As ElementReplacedEventArgs) Handles _Data.ElementReplaced
            Dim Node As TreeNode = FindNode(_PositionsNode, e.OldElement)
            ' An element without a node, for instance one replaced outside the Positions tree, is
            ' ignored.
            If Node Is Nothing Then Exit Sub
            ' The node stays in place and only its Tag and text change, so its index among its
            ' siblings matches the Insert that the data performed.
            Node.Tag = e.NewElement
            Node.Text = e.NewElement.Text
            If e.DoSelect Then
                SelectSilently(Node)
            End If
        End Sub
#End Region

#Region "Tool bar"
        Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
            Dim Node As TreeNode = TreeView1.SelectedNode
            Dim Element As StructureElement = If(Node Is Nothing, Nothing, TryCast(Node.Tag, StructureElement))
            ' Actions are chosen by button index: 0 new component, 1 new position, 2 delete, 3
            ' cut, 4 copy, 5 insert. Reordering the buttons in the designer changes what each one
            ' does.
            Select Case ToolBar1.Buttons.IndexOf(e.Button)
                Case 0
                    ' New elements go to CurrentComponent: the selected component, the component
                    ' holding the selected position, or else the root.
                    AddAndSelect(_Data.CurrentComponent.AddComponent(_TextComponent))
                Case 1
                    AddAndSelect(_Data.CurrentComponent.AddPosition())
                Case 2
                    If Element IsNot Nothing Then Delete(Node, Element)
                Case 3
                    If Element IsNot Nothing Then
                        ' The clone is taken before the deletion, so the clipboard holds a deep
                        ' copy without a parent.
                        _CopyElement = Element.Clone
                        Delete(Node, Element)
                    End If
                Case 4
                    If Element IsNot Nothing Then _CopyElement = Element.Clone
                Case 5
                    If _CopyElement IsNot Nothing Then
                        ' Each insert clones again, so the same clipboard can be inserted
                        ' repeatedly as separate objects. This path raises no AddNewElement event,
                        ' so AddAndSelect builds the node here.
                        Dim Copy As StructureElement = _CopyElement.Clone
                        _Data.CurrentComponent.Add(Copy)
                        AddAndSelect(Copy)
                    End If
            End Select
        End Sub

        Private Sub AddAndSelect(ByVal Element As StructureElement)
            If Element Is Nothing Then Exit Sub
            ' SelectNode, unlike SelectSilently, lets the active form write back the old element
            ' and show the new one.
            SelectNode(AddNode(ParentNode(Element), Element))
        End Sub

        Private Sub Delete(ByVal Node As TreeNode, ByVal Element As StructureElement)
            ' The data first clears its selection if the selected element is Element or lies
            ' inside it; only then is the node taken out of the tree.
            _Data.DeleteElement(Element)
            Node.Remove()
        End Sub
#End Region
    End Class
End Namespace
