Imports System.IO
Imports System.Reflection
Imports System.Xml

Namespace Data
    ''' <summary>
    ''' The project model of a program: the project data and a tree of components and positions,
    ''' the selected element, and the project file (XML). The program's position classes derive
    ''' from StructurePosition; they are found by reflection in the assembly given to New and are
    ''' stored under the tag their Shared Data_TAG property names (else their class name).
    ''' </summary>
    Public Class StructureData
        ''' <summary>
        ''' The selected element moved to another kind of element (project, component, position,
        ''' or none), so another form has to show it.
        ''' </summary>
        Public Event SelectedElementTypeChanged(ByVal sender As Object, ByVal e As EventArgs)
        ''' <summary>
        ''' The whole tree was replaced (Clear, Load).
        ''' </summary>
        Public Event Updating(ByVal sender As Object, ByVal e As EventArgs)
        Public Event AddNewElement(ByVal sender As Object, ByVal e As AddNewStructureElementEventArgs)
        Public Event ElementReplaced(ByVal sender As Object, ByVal e As ElementReplacedEventArgs)
        ''' <summary>
        ''' For the WPF explorer (009), which subscribes to it; nothing in the programs raises it.
        ''' </summary>
        Public Event PositionHandlingChanged(ByVal sender As Object, ByVal e As EventArgs)

        Private _Assembly As Assembly
        Private _Name As String
        Private _Project As New StructureProject
        Private _RootComponent As New StructureComponent
        Private _CurrentComponent As StructureComponent
        Private _SelectedElement As DataElement
        Private _ActiveForm As IDataSelectedElementHandling
        Private _FileName As String = String.Empty
        Private _Changed As Boolean
        ''' <summary>
        ''' The project as last saved, loaded or declared unchanged; Changed compares against it.
        ''' </summary>
        Private _SavedXml As String
        Private _AllowingSendEvents As Boolean = True
        Private _CopyElement As StructureElement
        Private _IsCreatingNewPosition As Boolean
        Private _NewPositionNumber As Integer

        ''' <param name="Assembly">The assembly holding the position classes.</param>
        ''' <param name="Name">The name of the data, the root tag of the file; empty gives the
        ''' assembly's name.</param>
        Public Sub New(ByVal Assembly As Assembly, ByVal Name As String)
            _Assembly = Assembly
            _Name = If(String.IsNullOrEmpty(Name), Assembly.GetName().Name, Name)
            _CurrentComponent = _RootComponent
            _SavedXml = GetXmlDocument().OuterXml
        End Sub

#Region "Properties"
        ''' <summary>
        ''' The same object for the whole run; Clear and Load only change its values.
        ''' </summary>
        Public ReadOnly Property Project As StructureProject
            Get
                Return _Project
            End Get
        End Property

        Public ReadOnly Property RootComponent As StructureComponent
            Get
                Return _RootComponent
            End Get
        End Property

        ''' <summary>
        ''' The component new elements go to: the selected component, or the one holding the
        ''' selected position, else the root.
        ''' </summary>
        Public ReadOnly Property CurrentComponent As StructureComponent
            Get
                Return _CurrentComponent
            End Get
        End Property

        Public Property FileName As String
            Get
                Return _FileName
            End Get
            Set(value As String)
                _FileName = value
            End Set
        End Property

        ''' <summary>
        ''' True when set, or when the project differs from its state at the last save, load or
        ''' Changed = False.
        ''' </summary>
        Public Property Changed As Boolean
            Get
                Return _Changed OrElse GetXmlDocument().OuterXml <> _SavedXml
            End Get
            Set(value As Boolean)
                _Changed = value
                If Not value Then _SavedXml = GetXmlDocument().OuterXml
            End Set
        End Property

        ''' <summary>
        ''' While False, a new selection reaches no form and raises no event (the explorer sets
        ''' the node of an element the data itself selected).
        ''' </summary>
        Public Property AllowingSendEvents As Boolean
            Get
                Return _AllowingSendEvents
            End Get
            Set(value As Boolean)
                _AllowingSendEvents = value
            End Set
        End Property

        ''' <summary>
        ''' The clipboard of the WPF explorer (009), filled by CreateClone.
        ''' </summary>
        Public ReadOnly Property CopyElement As StructureElement
            Get
                Return _CopyElement
            End Get
        End Property

        ''' <summary>
        ''' Set by the WPF explorer (009) while it creates positions; it numbers them with
        ''' NewPositionNumber.
        ''' </summary>
        Public Property IsCreatingNewPosition As Boolean
            Get
                Return _IsCreatingNewPosition
            End Get
            Set(value As Boolean)
                _IsCreatingNewPosition = value
            End Set
        End Property

        Public Property NewPositionNumber As Integer
            Get
                Return _NewPositionNumber
            End Get
            Set(value As Integer)
                _NewPositionNumber = value
            End Set
        End Property

        ''' <summary>
        ''' The element shown in the input area: the project, a component, a position, or Nothing.
        ''' The active form first writes its edits back (Changing); if the kind of element changes,
        ''' SelectedElementTypeChanged lets the program activate another form; then the active form
        ''' shows the new element (Changed).
        ''' </summary>
        Public Property SelectedElement As DataElement
            Get
                Return _SelectedElement
            End Get
            Set(value As DataElement)
                If value Is _SelectedElement Then Exit Property
                Dim OldType As Type = If(_SelectedElement Is Nothing, Nothing, _SelectedElement.GetType)
                If _AllowingSendEvents AndAlso _ActiveForm IsNot Nothing Then _ActiveForm.DataSelectedElementChanging(Me, EventArgs.Empty)
                _SelectedElement = value
                If TypeOf value Is StructureComponent Then
                    _CurrentComponent = CType(value, StructureComponent)
                ElseIf TypeOf value Is StructureElement AndAlso CType(value, StructureElement).Parent IsNot Nothing Then
                    _CurrentComponent = CType(value, StructureElement).Parent
                Else
                    _CurrentComponent = _RootComponent
                End If
                If Not _AllowingSendEvents Then Exit Property
                If OldType IsNot If(value Is Nothing, Nothing, value.GetType) Then
                    RaiseEvent SelectedElementTypeChanged(Me, EventArgs.Empty)
                End If
                If _ActiveForm IsNot Nothing Then _ActiveForm.DataSelectedElementChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' The restoration files SaveRestoration has written and no load has used up yet.
        ''' </summary>
        Public ReadOnly Property RestorationFiles As String()
            Get
                If Not Directory.Exists(RestorationPath) Then Return New String() {}
                Return Directory.GetFiles(RestorationPath, "Restoration_*.xml")
            End Get
        End Property

        Private ReadOnly Property RestorationPath As String
            Get
                Return Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), _Name), "Restoration")
            End Get
        End Property
#End Region

#Region "Forms and elements"
        ''' <summary>
        ''' Makes Form the form that shows the selected element: the form shown before is hidden
        ''' and Form is shown.
        ''' </summary>
        Public Sub ActivateForm(ByVal Form As IDataSelectedElementHandling)
            If Form Is _ActiveForm Then Exit Sub
            If TypeOf _ActiveForm Is Control Then CType(_ActiveForm, Control).Hide()
            _ActiveForm = Form
            If TypeOf Form Is Control Then
                CType(Form, Control).Show()
                CType(Form, Control).BringToFront()
            End If
        End Sub

        Public Sub SetCurrentComponentToRoot()
            _CurrentComponent = _RootComponent
        End Sub

        ''' <summary>
        ''' The position of the current component named Text, or Nothing.
        ''' </summary>
        Public Function CurrentComponentContains(ByVal Text As String) As StructureElement
            Return _CurrentComponent.List.Find(Function(el) TypeOf el Is StructurePosition AndAlso el.Text = Text)
        End Function

        ''' <summary>
        ''' Stores a copy of Element in the current component and selects it.
        ''' </summary>
        Public Sub AddElement(ByVal Element As StructureElement)
            Dim NewElement As StructureElement = Element.Clone
            _CurrentComponent.Add(NewElement)
            RaiseEvent AddNewElement(Me, New AddNewStructureElementEventArgs(NewElement, True))
        End Sub

        ''' <summary>
        ''' Puts a copy of NewElement where OldElement stands.
        ''' </summary>
        Public Sub ReplaceElement(ByVal OldElement As StructureElement, ByVal NewElement As StructureElement, ByVal DoSelect As Boolean)
            Dim Parent As StructureComponent = OldElement.Parent
            Dim Element As StructureElement = NewElement.Clone
            Dim Index As Integer = Parent.List.IndexOf(OldElement)
            Parent.Remove(OldElement)
            Parent.Insert(Index, Element)
            If OldElement Is _SelectedElement Then _SelectedElement = Element
            RaiseEvent ElementReplaced(Me, New ElementReplacedEventArgs(OldElement, Element, DoSelect))
        End Sub

        ''' <summary>
        ''' The active form writes its edits back, so a copy taken next holds them.
        ''' </summary>
        Public Sub Refresh()
            If _ActiveForm IsNot Nothing Then _ActiveForm.DataSelectedElementChanging(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Copies the selected element to CopyElement.
        ''' </summary>
        Public Sub CreateClone()
            If TypeOf _SelectedElement Is StructureElement Then _CopyElement = CType(_SelectedElement, StructureElement).Clone
        End Sub

        ''' <summary>
        ''' Adds a copy of CopyElement to the current component (AddNewElement tells the explorer).
        ''' </summary>
        Public Function AddCopyAtCurrentComponent() As StructureElement
            Dim Copy As StructureElement = _CopyElement.Clone
            _CurrentComponent.Add(Copy)
            RaiseEvent AddNewElement(Me, New AddNewStructureElementEventArgs(Copy, True))
            Return Copy
        End Function

        ''' <summary>
        ''' Inserts a copy of CopyElement before the selected element.
        ''' </summary>
        Public Function InsertCopyAtCurrentElement() As StructureElement
            Dim Current As StructureElement = CType(_SelectedElement, StructureElement)
            Dim Copy As StructureElement = _CopyElement.Clone
            Current.Parent.Insert(Current.Parent.List.IndexOf(Current), Copy)
            Return Copy
        End Function

        Public Sub DeleteCurrentElement()
            If TypeOf _SelectedElement Is StructureElement Then DeleteElement(CType(_SelectedElement, StructureElement))
        End Sub

        ''' <summary>
        ''' Removes Element from its component; a removed selection becomes Nothing.
        ''' </summary>
        Public Sub DeleteElement(ByVal Element As StructureElement)
            Dim Sel As DataElement = _SelectedElement
            While Sel IsNot Nothing AndAlso Sel IsNot Element
                Sel = If(TypeOf Sel Is StructureElement, CType(Sel, StructureElement).Parent, Nothing)
            End While
            If Sel IsNot Nothing Then SelectedElement = Nothing
            If Element.Parent IsNot Nothing Then Element.Parent.Remove(Element)
        End Sub
#End Region

#Region "Clear, Save, Load"
        ''' <summary>
        ''' Empties the project and the tree; FileName stays.
        ''' </summary>
        Public Sub Clear()
            SelectedElement = Nothing
            _Project.Clear()
            _RootComponent.List.Clear()
            _CurrentComponent = _RootComponent
            RaiseEvent Updating(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Writes the project to FileName. The restoration files are then out of date and go.
        ''' </summary>
        Public Sub Save()
            GetXmlDocument().Save(_FileName)
            Changed = False
            DeleteRestorationFiles()
        End Sub

        ''' <summary>
        ''' Reads the project from FileName. A file that is not a project file of this program
        ''' throws (XmlException or InvalidDataException) and leaves the data as it was.
        ''' </summary>
        Public Sub Load()
            ReadFile(_FileName)
            Changed = False
        End Sub

        ''' <summary>
        ''' Writes the current project to a new restoration file (after a crash).
        ''' </summary>
        Public Sub SaveRestoration()
            Directory.CreateDirectory(RestorationPath)
            GetXmlDocument().Save(Path.Combine(RestorationPath, "Restoration_" & DateTime.Now.ToString("yyyyMMdd_HHmmss_fff") & ".xml"))
        End Sub

        ''' <summary>
        ''' Reads a restoration file and deletes it with any older ones. The restored project
        ''' counts as changed.
        ''' </summary>
        Public Sub LoadRestoration(ByVal FileName As String)
            ReadFile(FileName)
            File.Delete(FileName)
            DeleteRestorationFiles()
            _Changed = True
        End Sub

        Private Sub DeleteRestorationFiles()
            For Each f As String In RestorationFiles
                File.Delete(f)
            Next
        End Sub

        Private Function GetXmlDocument() As XmlDocument
            Dim doc As New XmlDocument
            doc.AppendChild(doc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
            Dim Root As XmlElement = doc.AppendChild(doc.CreateElement(XmlConvert.EncodeLocalName(_Name)))
            Dim Prj As XmlElement = Root.AppendChild(doc.CreateElement("Project"))
            For i As Integer = 0 To 2
                AddValueNode(Prj, "BP", _Project.BP(i))
            Next
            For i As Integer = 0 To 1
                AddValueNode(Prj, "Adr", _Project.Adr(i))
            Next
            AddValueNode(Prj, "PrNr", _Project.PrNr)
            WriteComponent(Root, _RootComponent)
            Return doc
        End Function

        Private Sub AddValueNode(ByVal Parent As XmlElement, ByVal Tag As String, ByVal Value As String)
            Dim Node As XmlElement = Parent.AppendChild(Parent.OwnerDocument.CreateElement(Tag))
            Node.SetAttribute("value", Value)
        End Sub

        Private Sub WriteComponent(ByVal Parent As XmlElement, ByVal Component As StructureComponent)
            Dim Node As XmlElement = Parent.AppendChild(Parent.OwnerDocument.CreateElement("Component"))
            Node.SetAttribute("Text", Component.Text)
            Node.SetAttribute("Comment", Component.Comment)
            For Each el As StructureElement In Component.List
                If TypeOf el Is StructureComponent Then
                    WriteComponent(Node, CType(el, StructureComponent))
                Else
                    Dim PosNode As XmlElement = Node.AppendChild(Parent.OwnerDocument.CreateElement(GetTag(el.GetType)))
                    PosNode.InnerXml = CType(el, StructurePosition).GetXMLValues()
                End If
            Next
        End Sub

        ''' <summary>
        ''' The parts are read into new objects first, so a bad file changes nothing.
        ''' </summary>
        Private Sub ReadFile(ByVal FileName As String)
            Dim doc As XmlDocument = LoadDocument(FileName)
            Dim PrjNode As XmlNode = doc.DocumentElement.SelectSingleNode("Project")
            Dim Root As StructureComponent = ReadComponents(doc)

            SelectedElement = Nothing
            Dim Values As XmlNodeList = PrjNode.SelectNodes("BP")
            For i As Integer = 0 To Math.Min(Values.Count, 3) - 1
                _Project.BP(i) = DataElement.GetAttributes(Values(i), "value", "")
            Next
            Values = PrjNode.SelectNodes("Adr")
            For i As Integer = 0 To Math.Min(Values.Count, 2) - 1
                _Project.Adr(i) = DataElement.GetAttributes(Values(i), "value", "")
            Next
            _Project.PrNr = DataElement.GetAttributes(PrjNode.SelectSingleNode("PrNr"), "value", "")
            _RootComponent.List.Clear()
            For Each el As StructureElement In Root.List.ToArray
                _RootComponent.Add(el)
            Next
            _CurrentComponent = _RootComponent
            RaiseEvent Updating(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' The components and positions of another project file, for the WPF explorer's import
        ''' (009); the data itself is not changed.
        ''' </summary>
        Public Function Import(ByVal FileName As String) As StructureComponent
            Return ReadComponents(LoadDocument(FileName))
        End Function

        Private Function LoadDocument(ByVal FileName As String) As XmlDocument
            Dim doc As New XmlDocument
            doc.Load(FileName)
            If doc.DocumentElement.Name <> XmlConvert.EncodeLocalName(_Name) OrElse doc.DocumentElement.SelectSingleNode("Project") Is Nothing OrElse doc.DocumentElement.SelectSingleNode("Component") Is Nothing Then
                Throw New InvalidDataException(String.Format("{0}: no {1} project file.", FileName, _Name))
            End If
            Return doc
        End Function

        Private Function ReadComponents(ByVal doc As XmlDocument) As StructureComponent
            Dim Types As New Dictionary(Of String, Type)
            For Each t As Type In GetPositionTypes()
                Types(GetTag(t)) = t
            Next
            Dim Root As New StructureComponent
            ReadComponent(doc.DocumentElement.SelectSingleNode("Component"), Root, Types)
            Return Root
        End Function

        Private Sub ReadComponent(ByVal Node As XmlNode, ByVal Component As StructureComponent, ByVal Types As Dictionary(Of String, Type))
            Component.Text = DataElement.GetAttributes(Node, "Text", "")
            Component.Comment = DataElement.GetAttributes(Node, "Comment", "")
            For Each Child As XmlNode In Node.ChildNodes
                If Child.Name = "Component" Then
                    Dim Comp As New StructureComponent
                    ReadComponent(Child, Comp, Types)
                    Component.Add(Comp)
                ElseIf Types.ContainsKey(Child.Name) Then
                    Dim Pos As StructurePosition = CType(Activator.CreateInstance(Types(Child.Name)), StructurePosition)
                    Pos.SetXMLValues(Child)
                    Component.Add(Pos)
                End If
            Next
        End Sub

        ''' <summary>
        ''' The classes of the assembly that derive from StructurePosition. Types the runtime cannot
        ''' load (for instance WPF ones under Mono) are skipped.
        ''' </summary>
        Private Function GetPositionTypes() As List(Of Type)
            Dim All() As Type
            Try
                All = _Assembly.GetTypes()
            Catch ex As ReflectionTypeLoadException
                All = ex.Types
            End Try
            Dim Result As New List(Of Type)
            For Each t As Type In All
                If t IsNot Nothing AndAlso Not t.IsAbstract AndAlso GetType(StructurePosition).IsAssignableFrom(t) Then Result.Add(t)
            Next
            Return Result
        End Function

        ''' <summary>
        ''' The tag of a position class: its Shared Data_TAG property, else the class name.
        ''' </summary>
        Private Shared Function GetTag(ByVal t As Type) As String
            Dim Prop As PropertyInfo = t.GetProperty("Data_TAG", BindingFlags.Public Or BindingFlags.Static Or BindingFlags.FlattenHierarchy)
            Dim Tag As String = If(Prop Is Nothing, t.Name, CStr(Prop.GetValue(Nothing, Nothing)))
            Return XmlConvert.EncodeLocalName(Tag)
        End Function
#End Region
    End Class

    Public Class AddNewStructureElementEventArgs
        Inherits EventArgs

        Private _Element As StructureElement
        Private _DoSelect As Boolean

        Public Sub New(ByVal Element As StructureElement, ByVal DoSelect As Boolean)
            _Element = Element
            _DoSelect = DoSelect
        End Sub

        Public ReadOnly Property Element As StructureElement
            Get
                Return _Element
            End Get
        End Property

        Public ReadOnly Property DoSelect As Boolean
            Get
                Return _DoSelect
            End Get
        End Property
    End Class

    Public Class ElementReplacedEventArgs
        Inherits EventArgs

        Private _OldElement As StructureElement
        Private _NewElement As StructureElement
        Private _DoSelect As Boolean

        Public Sub New(ByVal OldElement As StructureElement, ByVal NewElement As StructureElement, ByVal DoSelect As Boolean)
            _OldElement = OldElement
            _NewElement = NewElement
            _DoSelect = DoSelect
        End Sub

        Public ReadOnly Property OldElement As StructureElement
            Get
                Return _OldElement
            End Get
        End Property

        Public ReadOnly Property NewElement As StructureElement
            Get
                Return _NewElement
            End Get
        End Property

        Public ReadOnly Property DoSelect As Boolean
            Get
                Return _DoSelect
            End Get
        End Property
    End Class
End Namespace
