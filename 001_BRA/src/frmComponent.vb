' Edits the caption and comment of the selected element of a StructureData, but only when that
' element is a StructureComponent. Display stores the data and shows the form, and must run before
' the selection handlers, which read _Data. DataSelectedElementChanging writes both text boxes
' into the currently selected component, and DataSelectedElementChanged copies that component's
' values back into them. Leaving the caption box also writes the caption at once. UI texts come
' from the shared Language object.
Imports SellaVia
Imports SellaVia.Data
Public Class frmComponent
    Inherits Form
    Implements IDataSelectedElementHandling

    Private WithEvents _Language As SellaVia.Language = SellaVia.Language.Obj
    Dim _Data As StructureData

    Public Sub New()
        InitializeComponent()
        SetLanguage()
    End Sub

    ''' <summary>
    ''' The constructor applies the current texts; this reapplies them on each language
    ''' change.
    ''' </summary>
    Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub

    Private Sub SetLanguage()
        With _Language
            HelpProvider1.HelpNamespace = _Language.HelpFile
            ' Load must come before the GetString calls, which read the strings for this form's
            ' name, and Clear runs only after every label is set.
            .Load(Me.Name)
            Me.Text = .GetString("Caption")
            Me.lblComponent.Text = .GetString("lblComponent")
            Me.lblMarking.Text = .GetString("lblMarking")
            Me.lblComment.Text = .GetString("lblComment")
            .Clear()
        End With
    End Sub

    Private Sub txtCaption_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCaption.LostFocus
        If TypeOf _Data.SelectedElement Is SellaVia.Data.StructureComponent Then
            _Data.SelectedElement.Text = txtCaption.Text
        End If
    End Sub

    Public Sub Display(ByVal Data As SellaVia.Data.StructureData)
        _Data = Data
        Me.Show()
    End Sub

    Public Sub DataSelectedElementChanging(ByVal sender As Object, ByVal e As System.EventArgs) Implements SellaVia.Data.IDataSelectedElementHandling.DataSelectedElementChanging
        ' A selected element that is not a StructureComponent keeps its values, and the text boxes
        ' stay as they are.
        If TypeOf _Data.SelectedElement Is SellaVia.Data.StructureComponent Then
            Dim C As SellaVia.Data.StructureComponent = CType(_Data.SelectedElement, SellaVia.Data.StructureComponent)
            C.Text = txtCaption.Text
            C.Comment = txtDescription.Text
        End If
    End Sub

    Public Sub DataSelectedElementChanged(ByVal sender As Object, ByVal e As System.EventArgs) Implements SellaVia.Data.IDataSelectedElementHandling.DataSelectedElementChanged
        If TypeOf _Data.SelectedElement Is SellaVia.Data.StructureComponent Then
            Dim C As SellaVia.Data.StructureComponent = CType(_Data.SelectedElement, SellaVia.Data.StructureComponent)
            txtCaption.Text = C.Text
            txtDescription.Text = C.Comment
        End If
    End Sub
End Class
