' Modal options dialog that loads the design-examination year, the high-grade reinforcement flag
' and the print setting from the shared BRAData and BRAPlus objects, and writes them back only
' when OK is pressed.
Imports System.Windows.Forms

Public Class frmPlus

    Inherits System.Windows.Forms.Form

    Private _Calculation As CalBRA

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Shows the form modally and returns its DialogResult once it closes; the passed calculation
    ''' is only stored.
    ''' </summary>
    Public Function Display(Calculation As CalBRA) As System.Windows.Forms.DialogResult

        _Calculation = Calculation

        Me.ShowDialog()
        Return DialogResult
    End Function

    Private Sub frmPlus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Item order must follow eTypeDesignExamination, because the selected index is cast
        ' directly to and from that enum.
        ComboBox_TypYear.Items.Add("2025")
        ComboBox_TypYear.Items.Add("2002")

        ComboBox_TypYear.SelectedIndex = CInt(BRAData.Obj.TypeDesignExamination)

        cbHighGradeReinf.Checked = BRAData.Obj.HighGradeReinforcement
        CBoxPrintAlwaysAllowed.Checked = BRAPlus.Obj.PrintAlwaysAllowed

    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        BRAData.Obj.TypeDesignExamination = CType(ComboBox_TypYear.SelectedIndex, eTypeDesignExamination)
        BRAData.Obj.HighGradeReinforcement = cbHighGradeReinf.Checked
        BRAPlus.Obj.PrintAlwaysAllowed = CBoxPrintAlwaysAllowed.Checked

        DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' The shared settings stay unchanged, and closing the modal form without setting DialogResult
    ''' yields Cancel.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

End Class
