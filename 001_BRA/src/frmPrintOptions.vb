' A modal dialog that edits a PrintOption object through checkboxes and a country combo box, with
' an optional preview of a PrintDocument. Display copies the option flags into the checkboxes and
' shows the form. OK writes them back and stores the chosen country ID in the settings. With a
' document attached, OK renders the preview and the dialog closes only when the document's
' EndPrint fires; without one it closes at once. All texts come from the shared Language object
' and are reloaded whenever it raises Changed.
Imports System.Drawing
Imports System.Drawing.Printing
Imports SellaVia.Contact
Imports SellaVia.Globalization
Imports System.Threading

Public Class frmPrintOptions

    ''' <summary>
    ''' Shared language object; WithEvents lets the form translate itself again when the language
    ''' changes.
    ''' </summary>
    Private WithEvents _Language As SellaVia.Language = SellaVia.Language.Obj
    Private _PrintOptions As PrintOption
    Private WithEvents _PrintDocument As PrintDocument

    Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub

#Region " Subs, Functions "
    ''' <summary>
    ''' Recursively sets the Text of each CheckBox and Label, at any nesting depth, to the string
    ''' keyed by the control's Name. Other controls keep their text, but their children are still
    ''' visited.
    ''' </summary>
    Private Sub SetLanguageControls(ByVal MainCon As Control)
        Dim __Con As Control

        For Each __Con In MainCon.Controls
            If TypeOf __Con Is CheckBox Then
                DirectCast(__Con, CheckBox).Text = _Language.GetString(DirectCast(__Con, CheckBox).Name)
            ElseIf TypeOf __Con Is Label Then
                DirectCast(__Con, Label).Text = _Language.GetString(DirectCast(__Con, Label).Name)
            End If
            SetLanguageControls(__Con)
        Next
    End Sub


    ''' <summary>
    ''' The form's own section supplies the caption and control texts, and the "General" section
    ''' supplies the OK and Cancel captions.
    ''' </summary>
    Private Sub SetLanguage()
        With _Language
            .Load(Me.Name)
            Me.Text = .GetString("Caption")
            SetLanguageControls(Me)

            .Clear()
            .Load("General")

            Me.OkBtn.Text = .GetString("OK")
            Me.CancelBtn.Text = .GetString("Cancel")

            .Clear()
        End With
    End Sub

    ''' <summary>
    ''' Returns the ShowDialog result; the option flags are written back only in OkBtn_Click.
    ''' </summary>
    Public Function Display(ByVal PrintOptions As PrintOption, ByVal PrintDoc As PrintDocument) As DialogResult


        _Language = SellaVia.Language.Obj
        _PrintOptions = PrintOptions
        PrintPreviewControl1.Document = PrintDoc
        _PrintDocument = PrintDoc
        With _PrintOptions
            CBInput.Checked = .Input
            CBStatics.Checked = .Statics
            cbIF_LoadCase.Checked = .InternalForcesLoadCase
            cbIF_LoadCombi.Checked = .InternalForcesLoadCombi
            cbIF_Deformation.Checked = .DeformationLoadCombi
            ' Sub-options of statics output can be changed only while statics output is checked.
            cbIF_LoadCase.Enabled = CBStatics.Checked
            cbIF_LoadCombi.Enabled = CBStatics.Checked
            cbIF_Deformation.Enabled = cbIF_LoadCombi.Enabled
            CBGraphic.Checked = .Graphic
            CBRegularDrawing.Checked = .RegularDrawing
            cbOptimizedForFax.Checked = .OptimizedForFax
            cbColorBlackWhite.Checked = .ColorBlackWhite
        End With
        Display = Me.ShowDialog
    End Function
#End Region
#Region " Eventhandler "
    Private Sub CancelBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelBtn.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OkBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OkBtn.Click
        With _PrintOptions
            .Input = CBInput.Checked
            .Statics = CBStatics.Checked
            .InternalForcesLoadCase = cbIF_LoadCase.Checked
            .InternalForcesLoadCombi = cbIF_LoadCombi.Checked
            .DeformationLoadCombi = cbIF_Deformation.Checked
            .Graphic = CBGraphic.Checked
            .RegularDrawing = CBRegularDrawing.Checked
            .OptimizedForFax = cbOptimizedForFax.Checked
            .ColorBlackWhite = cbColorBlackWhite.Checked
            ' The selected item's Tag is the CountryID. It is also saved as the culture address
            ' setting, so FillLanguageComboBox preselects it next time.
            .Address = DirectCast(LanguageImageComboBox.SelectedItem, ImageComboItem).Tag.ToString()
            SellaVia.Setting.SetValue("Culture", "Address", .Address)
        End With
        ' With a document, the preview is rendered and the form stays open;
        ' _PrintDocument_EndPrint then resets the cursor and closes the form with OK.
        If PrintPreviewControl1.Document IsNot Nothing Then
            Cursor.Current = Cursors.WaitCursor
            PrintPreviewControl1.Visible = True
            PrintPreviewControl1.InvalidatePreview()
        Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub CBStatics_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBStatics.CheckedChanged
        cbIF_LoadCase.Enabled = CBStatics.Checked
        cbIF_LoadCombi.Enabled = CBStatics.Checked
        ' Deformation needs both statics and load combinations checked, so it is enabled only when
        ' both are.
        cbIF_Deformation.Enabled = CBStatics.Checked And cbIF_LoadCombi.Checked
    End Sub

    Private Sub cbIF_LoadCombi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbIF_LoadCombi.CheckedChanged
        cbIF_Deformation.Enabled = cbIF_LoadCombi.Checked
    End Sub

    ''' <summary>
    ''' Raised when preview rendering finishes, which completes the OK path started in OkBtn_Click.
    ''' </summary>
    Private Sub _PrintDocument_EndPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles _PrintDocument.EndPrint
        Cursor.Current = Cursors.Default
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

#End Region

    Private Sub frmPrintOptions_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetLanguage()
        FillLanguageComboBox()
    End Sub

    Private Sub frmPrintOptions_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Setting a WithEvents field to Nothing detaches its handlers, so the shared Language
        ' object stops calling this closed form.
        _Language = Nothing
        _PrintDocument = Nothing
    End Sub
    ''' <summary>
    ''' Adds one flag image and one CountryID item per country, so image index i matches item
    ''' position i. It preselects the saved or default address. If no country matches, the first
    ''' item is selected. An empty list leaves nothing selected.
    ''' </summary>
    Private Sub FillLanguageComboBox()
        Dim ___DalnonoCountries As List(Of IContactData) = DalnonoContact.CountryContacts.Countries
        Dim ___LanguageCollector As New LanguageCollector()


        Dim il As New ImageList
        LanguageImageComboBox.ImageList = il

        ' The default is the culture name after its language part, e.g. "de-CH" gives "CH"; a
        ' culture name shorter than four characters gives an empty default.
        Dim ___CultureName As String = Thread.CurrentThread.CurrentCulture.Name
        Dim ___CurrentAddress As String = SellaVia.Setting.GetValue(Of String)("Culture", "Address", If(___CultureName.Length > 3, ___CultureName.Substring(3), String.Empty))
        Dim ___AddressPosition As Integer = -1
        Dim i As Integer
        For i = 0 To ___DalnonoCountries.Count - 1
                il.Images.Add(___DalnonoCountries(i).Flag)
                LanguageImageComboBox.Items.Add(New ImageComboItem(___DalnonoCountries(i).CountryID, i, ___DalnonoCountries(i).CountryID))
                If ___CurrentAddress = ___DalnonoCountries(i).CountryID Then
                    ___AddressPosition = i
                End If
        Next
        If ___AddressPosition > -1 Then
            LanguageImageComboBox.SelectedIndex = ___AddressPosition
        ElseIf LanguageImageComboBox.Items.Count > 0 Then
            LanguageImageComboBox.SelectedIndex = 0
        End If
    End Sub

End Class
