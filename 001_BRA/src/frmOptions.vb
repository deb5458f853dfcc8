' Options dialog for the designer name lines, the built-in tolerance, the interface language and
' the output fonts. Display stores the caller's calculation, solution data and page-result
' options, then edits a clone of the page options. Font changes and the reset to defaults reach
' the caller's object only when OK is pressed. OK also writes the designer lines to the project
' address and the settings store, and writes the tolerance to BRAData.Obj. Texts are loaded first
' from this form's language section and then from "General", and they are reloaded whenever the
' shared Language raises Changed.
Imports SellaVia
Imports SellaVia.Windows

Public Class frmOptions

#Region "Members"
    ''' <summary>
    ''' Declared WithEvents so that a language switch, including one made from this dialog's combo,
    ''' re-labels the form through _Language_Changed.
    ''' </summary>
    Private WithEvents _Language As Language = Language.Obj

    Private _Calculation As CalBRA

    Private _Data As SolutionData

    Private _PageResult As PageResultOptions

    ''' <summary>
    ''' Working copy changed by the font buttons and the reset button; Btn_OK_Click copies it back,
    ''' while Cancel simply drops it.
    ''' </summary>
    Private _TmpPageResult As PageResultOptions

    ''' <summary>
    ''' Has a single slot, filled by SetLanguage from key "msgText_1" and shown as the reset prompt.
    ''' </summary>
    Dim _txtMSG(0) As String
#End Region

#Region "Properties"

#End Region

#Region "Constructor"

    Public Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        SetLanguage()

    End Sub

#End Region

#Region "Methods"
    ''' <summary>
    ''' Language changed
    ''' </summary>
    Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub

    ''' <summary>
    ''' Recursive, so controls nested in tab pages and containers are reached; each text is looked
    ''' up by the control's Name, and labels tagged "NoLanguage" keep their text.
    ''' </summary>
    Private Sub SetLanguageControls(ByVal MainCon As Control)
        For Each obj As Control In MainCon.Controls
            If TypeOf obj Is CheckBox Then
                DirectCast(obj, CheckBox).Text = _Language.GetString(DirectCast(obj, CheckBox).Name)
            ElseIf TypeOf obj Is Label Then
                If Convert.ToString(obj.Tag) <> "NoLanguage" Then
                    DirectCast(obj, Label).Text = _Language.GetString(DirectCast(obj, Label).Name)
                End If
            ElseIf TypeOf obj Is RadioButton Then
                DirectCast(obj, RadioButton).Text = _Language.GetString(DirectCast(obj, RadioButton).Name)
            End If
            SetLanguageControls(obj)
        Next
    End Sub
    Private Sub SetLanguage()
        With _Language

            .Load(Me.Name)

            Me.Text = .GetString("Caption")

            SetLanguageControls(Me)

            ' The unit is appended after SetLanguageControls has just reset the label texts from
            ' the language data.
            lblTolerance.Text += " [mm]"
            cmdLine1.Text = .GetString("cmdLine1")
            cmdLine2.Text = .GetString("cmdLine2")
            cmdLine3.Text = .GetString("cmdLine3")
            cmdLine4.Text = .GetString("cmdLine4")
            btnFontOutputText.Text = .GetString("btnFontOutputText")
            btnFontOutputTable.Text = .GetString("btnFontOutputTable")
            btnOutputGraphic.Text = .GetString("btnOutputGraphic")
            btnOutputDetailGraphic.Text = .GetString("btnOutputDetailGraphic")

            Dim i As Integer

            For i = 0 To TP_Options.TabCount - 1
                TP_Options.TabPages.Item(i).Text = .GetString("Tab_" & (i + 1).ToString)
            Next
            ' The upper bound is 0, so this reads only "msgText_1".
            For i = 0 To _txtMSG.GetUpperBound(0)
                _txtMSG(i) = .GetString("msgText_" & (i + 1).ToString)
            Next

            ' Clear and Load switch to the shared "General" section for the OK, Cancel and Default
            ' texts; the final Clear releases it.
            .Clear()
            .Load("General")

            Me.Btn_OK.Text = .GetString("OK")
            Me.Btn_Cancel.Text = .GetString("Cancel")
            btnOutputStandard.Text = .GetString("Default1")

            .Clear()

        End With
    End Sub

    Public Function Display(ByVal Calculation As CalBRA, ByVal Data As SolutionData, ByVal PageResultOptions As PageResultOptions) As System.Windows.Forms.DialogResult
        _Calculation = Calculation
        _Data = Data
        _PageResult = PageResultOptions
        ' The clone keeps the caller's options untouched until OK.
        _TmpPageResult = PageResultOptions.Clone
        Me.ShowDialog()
        Display = Me.DialogResult
    End Function

    Private Sub Btn_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_OK.Click

        ' The settings are written only when either line differs from the project address.
        If Designer_1.Text <> _Data.Project.Adr(0) Or Designer_2.Text <> _Data.Project.Adr(1) Then
            _Data.Project.Adr(0) = Designer_1.Text
            _Data.Project.Adr(1) = Designer_2.Text
            Setting.SetValue("Options", "User_1", Designer_1.Text)
            Setting.SetValue("Options", "User_2", Designer_2.Text)
        End If


        BRAData.Obj.BuiltInTolerance = CDbl(ncbTole.Value)


        ' Only these four fonts are copied back from the working copy.
        _PageResult.TextFont = _TmpPageResult.TextFont
        _PageResult.TableFont = _TmpPageResult.TableFont
        _PageResult.GraphicFont = _TmpPageResult.GraphicFont
        _PageResult.DetailGraphicFont = _TmpPageResult.DetailGraphicFont


        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        ' On a modal form, setting DialogResult closes it, so Display returns Cancel and
        ' _PageResult stays unchanged.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        SetLanguage()

        ' The upper bound minus one skips the last enum name. With four names, i runs 0 to 2, and
        ' each item's tag i+1 matches the NationalLanguage numbering.
        For i As Integer = 0 To [Enum].GetNames(GetType(Language.eLanguage)).GetUpperBound(0) - 1

            If Language.Obj.IsAvailabl(i) Then
                ImageComboLanguage.Items.Add(
                       New ImageComboItem(
                           Language.Obj.GetLanguageName(i),
                           i,
                           i + 1
                       )
                   )
                If Language.Obj.NationalLanguage = i + 1 Then
                    ' Selecting here fires SelectedIndexChanged, but the tag equals
                    ' NationalLanguage, so the language is not set again.
                    ImageComboLanguage.SelectedIndex = ImageComboLanguage.Items.Count - 1
                End If
            End If
        Next

        Designer_1.Text = CStr(Setting.GetValue("Options", "User_1", ""))
        Designer_2.Text = CStr(Setting.GetValue("Options", "User_2", ""))

        TP_Options.SelectedTab = TP_General

        lblPlusMinus.Text = Convert.ToChar(177).ToString
        ncbTole.Items.Add(30.ToString)

        ' "0.###" shows up to three decimals, e.g. 1.23456 becomes "1.235" and 0.5 becomes "0.5".
        ncbTole.Text = BRAData.Obj.BuiltInTolerance.ToString("0.###")

    End Sub

    Private Sub ImageComboLanguage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ImageComboLanguage.SelectedIndexChanged

        ' The language is switched only for a different choice; the switch raises Changed and
        ' re-labels this form.
        If CInt(CType(ImageComboLanguage.SelectedItem, ImageComboItem).Tag) <> Language.Obj.NationalLanguage Then
            Language.Obj.SetLanguage(CType(CInt(CType(ImageComboLanguage.SelectedItem, ImageComboItem).Tag), Language.eLanguage), True)
        End If

    End Sub

    ''' <summary>
    ''' One handler serves four buttons; sender selects which working-copy font is edited, and an
    ''' unknown sender returns before any dialog opens.
    ''' </summary>
    Private Sub btnFontOutputText_Click(sender As Object, e As EventArgs) Handles _
        btnFontOutputText.Click, btnOutputGraphic.Click, btnOutputDetailGraphic.Click, btnFontOutputTable.Click


        Dim fd As New FontDialog

        If sender Is btnFontOutputText Then
            fd.Font = _TmpPageResult.TextFont
        ElseIf sender Is btnFontOutputTable Then
            fd.Font = _TmpPageResult.TableFont
        ElseIf sender Is btnOutputGraphic Then
            fd.Font = _TmpPageResult.GraphicFont
        ElseIf sender Is btnOutputDetailGraphic Then
            fd.Font = _TmpPageResult.DetailGraphicFont
        Else
            Return
        End If

        ' Cancelling the font dialog leaves the working copy unchanged.
        If fd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            If sender Is btnFontOutputText Then
                _TmpPageResult.TextFont = fd.Font
            ElseIf sender Is btnFontOutputTable Then
                _TmpPageResult.TableFont = fd.Font
            ElseIf sender Is btnOutputGraphic Then
                _TmpPageResult.GraphicFont = fd.Font
            ElseIf sender Is btnOutputDetailGraphic Then
                _TmpPageResult.DetailGraphicFont = fd.Font
            End If

        End If

    End Sub

    Private Sub btnOutputStandard_Click(sender As Object, e As EventArgs) Handles btnOutputStandard.Click

        ' Yes resets only the working copy, so the defaults still need OK to take effect.
        If MessageBox.Show(_txtMSG(0), TP_Output.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) _
            = System.Windows.Forms.DialogResult.Yes Then
            _TmpPageResult.SetDefaultValues()
        End If

    End Sub
#End Region


End Class
