' Wires the main form's status bar and context menus to the shared calculation settings: the
' built-in tolerance, the high-grade reinforcement flag, the type design examination and the Plus
' mode. Each menu is re-checked from the stored value as it opens. Each change first clears any
' existing calculation. The Global class starts the application, catches unhandled UI-thread
' exceptions and holds the registration and version values the form uses.
Imports System.Threading
Imports SellaVia.Language
Imports SellaVia.Data
Imports SellaVia.Measurement
Imports SellaVia.SoftReg.Auto
Imports SellaVia
Imports SellaVia.Exception
Imports SellaVia.WPF.Controls
Imports SellaVia.ExceptionHandling
Imports WPFElement=SellaVia.Data.WPF.StructureElement
Imports System.Runtime.InteropServices

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Printer"
#End Region

#Region "Fields"

#End Region

#Region "Child-window"
#End Region

    Private Enum EWindowState
        Free
        Dock
        Hide
        Max
    End Enum

#Region "Controls"

#End Region

#Region "Event Handling"


    ''' <summary>
    ''' Clears every check mark, then checks only the item matching a whole-number tolerance of 0,
    ''' 10, 20 or 30.
    ''' </summary>
    Private Sub ContextMenu_BuiltInTolerance_Popup(sender As System.Object, e As System.EventArgs) Handles ContextMenu_BuiltInTolerance.Popup
        For Each mnu As MenuItem In ContextMenu_BuiltInTolerance.MenuItems
            mnu.Checked = False
        Next

        ' CInt rounds, so 20.0004 gives a difference of 0.0004 and checks the 20 item, while 10.5
        ' or 15 leaves every item unchecked.
        If Math.Abs(CInt(BRAData.Obj.BuiltInTolerance) - BRAData.Obj.BuiltInTolerance) < 0.001 Then
            Select Case CInt(BRAData.Obj.BuiltInTolerance)
                Case 0 : mnuT0.Checked = True
                Case 10 : mnuT10.Checked = True
                Case 20 : mnuT20.Checked = True
                Case 30 : mnuT30.Checked = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Shared by all four tolerance items; the value comes from the item's caption, e.g. "20 mm"
    ''' becomes "20" and then 20.0.
    ''' </summary>
    Private Sub mnuT0_Click(sender As System.Object, e As System.EventArgs) Handles mnuT10.Click, mnuT0.Click, mnuT20.Click, mnuT30.Click
        ' Results computed with the old setting are cleared before the setting changes.
        If _Calculation IsNot Nothing Then
            _Calculation.Clear()
        End If
        BRAData.Obj.BuiltInTolerance = CType(CType(sender, MenuItem).Text.Replace("mm", "").Trim, Double)
    End Sub

    ''' <summary>
    ''' The status label shows "A4" while high-grade reinforcement is on and is blank otherwise.
    ''' </summary>
    Private Sub _BRA_HighGradeReinforcementChanged(Sender As System.Object, e As System.EventArgs) Handles _BRA.HighGradeReinforcementChanged
        If _BRA.HighGradeReinforcement Then
            ToolStripStatusLabelHighGradeReinf.Text = "A4"
        Else
            ToolStripStatusLabelHighGradeReinf.Text = ""
        End If
    End Sub


    ''' <summary>
    ''' Project and component selections get their own forms; any other element type, including
    ''' none, falls back to the input form.
    ''' </summary>
    Private Sub _Data_SelectedElementTypeChanged(sender As System.Object, e As System.EventArgs) Handles _Data.SelectedElementTypeChanged
        If TypeOf _Data.SelectedElement Is StructureProject Then
            _Data.ActivateForm(CType(wProject, IDataSelectedElementHandling))
        ElseIf TypeOf _Data.SelectedElement Is StructureComponent Then
            _Data.ActivateForm(CType(wComponent, IDataSelectedElementHandling))
        Else
            _Data.ActivateForm(CType(wInput, IDataSelectedElementHandling))
        End If

    End Sub

    Private Sub ProjectManagementCloseLabel_CloseClicked(sender As System.Object, e As System.EventArgs) Handles ProjectManagementCloseLabel.CloseClicked
        ' The docked state is stored before FreeHideDock is called.
        MyState = EWindowState.Dock
        Me.FreeHideDock()
    End Sub

    Private Sub MenuStrip1_MenuActivate(sender As System.Object, e As System.EventArgs) Handles MenuStrip1.MenuActivate
        ' Page setup is offered only while the printer object reports no invalid-printer
        ' condition.
        PageSettingToolStripMenuItem.Enabled = Not _Printer.InvalidPrinterException
    End Sub

    Private Sub RegistrationToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RegistrationToolStripMenuItem.Click
        ' The registration object is built from the shared code and key held in Global.
        Dim reg As SellaVia.SoftReg.IHDSoftReg = SellaVia.SoftReg.SRFactory.SoftReg([Global].RegCode, [Global].RegGeneralKey)
        Dim frm As New SoftReg.Auto.RegistrationWindow(reg, False, False, True, False, "")
        frm.ShowDialog()
    End Sub


    ''' <summary>
    ''' Only a right click opens a menu, and only while Plus mode is active.
    ''' </summary>
    Private Sub ToolStripStatusTypeDesignExamination_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles ToolStripStatusTypeDesignExamination.MouseDown, ToolStripStatusLabelTolerance.MouseDown, ToolStripStatusLabelHighGradeReinf.MouseDown
        If e.Button = MouseButtons.Right AndAlso BRAPlus.Obj.Active Then
            If sender Is ToolStripStatusTypeDesignExamination Then
                ' Item bounds are relative to the status strip and e is relative to the item, so
                ' their sum is a strip point; a click at e.X = 15 on an item at X = 200 opens the
                ' menu at 215.
                ContextMenuStripBRATyp.Show(StatusStrip1, New System.Drawing.Point(ToolStripStatusTypeDesignExamination.Bounds.X + e.X, ToolStripStatusTypeDesignExamination.Bounds.Y + e.Y))
            ElseIf sender Is ToolStripStatusLabelTolerance Then
                ContextMenuStripTolerance.Show(StatusStrip1, New System.Drawing.Point(ToolStripStatusLabelTolerance.Bounds.X + e.X, ToolStripStatusLabelTolerance.Bounds.Y + e.Y))
            ElseIf sender Is ToolStripStatusLabelHighGradeReinf Then
                ContextMenuStripA4.Show(StatusStrip1, New System.Drawing.Point(ToolStripStatusLabelHighGradeReinf.Bounds.X + e.X, ToolStripStatusLabelHighGradeReinf.Bounds.Y + e.Y))
            End If
        End If


    End Sub

    ''' <summary>
    ''' Uses the same whole-number matching as the older tolerance menu, so both menus agree on
    ''' which value is checked.
    ''' </summary>
    Private Sub ContextMenuStripTolerance_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripTolerance.Opening
        For Each mnu As ToolStripMenuItem In ContextMenuStripTolerance.Items
            mnu.Checked = False
        Next

        If Math.Abs(CInt(BRAData.Obj.BuiltInTolerance) - BRAData.Obj.BuiltInTolerance) < 0.001 Then
            Select Case CInt(BRAData.Obj.BuiltInTolerance)
                Case 0 : ToolStripMenuItem0mm.Checked = True
                Case 10 : ToolStripMenuItem10mm.Checked = True
                Case 20 : ToolStripMenuItem20mm.Checked = True
                Case 30 : ToolStripMenuItem30mm.Checked = True
            End Select
        End If

    End Sub


    ''' <summary>
    ''' Parses the caption the same way as the older tolerance items.
    ''' </summary>
    Private Sub ToolStripMenuItem0mm_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem0mm.Click, ToolStripMenuItem10mm.Click, ToolStripMenuItem20mm.Click, ToolStripMenuItem30mm.Click
        If _Calculation IsNot Nothing Then
            _Calculation.Clear()
        End If
        BRAData.Obj.BuiltInTolerance = CType(CType(sender, ToolStripMenuItem).Text.Replace("mm", "").Trim, Double)


    End Sub

    Private Sub ContextMenuStripA4_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripA4.Opening
        A4ToolStripMenuItem.Checked = _BRA.HighGradeReinforcement
    End Sub

    Private Sub mnuA4_Click(sender As System.Object, e As System.EventArgs) Handles mnuA4.Click, A4ToolStripMenuItem.Click
        If _Calculation IsNot Nothing Then
            _Calculation.Clear()
        End If
        ' Whichever item was clicked, the new value is the inverse of the stored value.
        _BRA.HighGradeReinforcement = Not _BRA.HighGradeReinforcement
    End Sub

    ''' <summary>
    ''' A value other than these two leaves both check marks as they were.
    ''' </summary>
    Private Sub ContextMenuStripBRATyp_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripBRATyp.Opening
        Select Case BRAData.Obj.TypeDesignExamination
            Case eTypeDesignExamination.BRA_2005
                BRA2005ToolStripMenuItem.Checked = True
                BRA2002ToolStripMenuItem.Checked = False
            Case eTypeDesignExamination.BRA_2002
                BRA2002ToolStripMenuItem.Checked = True
                BRA2005ToolStripMenuItem.Checked = False
        End Select
    End Sub

    ''' <summary>
    ''' Both items share one handler; sender decides which examination type is stored.
    ''' </summary>
    Private Sub BRA2005ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BRA2005ToolStripMenuItem.Click, BRA2002ToolStripMenuItem.Click
        If _Calculation IsNot Nothing Then
            _Calculation.Clear()
        End If
        If sender Is BRA2005ToolStripMenuItem Then
            BRAData.Obj.TypeDesignExamination = eTypeDesignExamination.BRA_2005
        ElseIf sender Is BRA2002ToolStripMenuItem Then
            BRAData.Obj.TypeDesignExamination = eTypeDesignExamination.BRA_2002
        End If
    End Sub


    ''' <summary>
    ''' Without the unlock, the click has no effect.
    ''' </summary>
    Private Sub PlusVersionBtn_Click(sender As System.Object, e As System.EventArgs) Handles PlusVersionBtn.Click
        If BRAPlus.Obj.IsUnlock Then
            BRAPlus.Obj.Active = Not BRAPlus.Obj.Active
        End If

    End Sub


#End Region

End Class



Public Class [Global]
    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the UI thread.
    ''' </summary>
    <STAThread()>
    Shared Sub Main()
        Application.EnableVisualStyles()
        Application.DoEvents()

        ' The handler and message filter are registered before Run, so they are in place for the
        ' whole life of the main form.
        AddHandler Application.ThreadException, AddressOf GlobalExceptionHandler
        Application.AddMessageFilter(frmMain.MainMessageFilter)
        Application.Run(New frmMain())

    End Sub


    Public Shared RegCode As String = "<REG_CODE>"
    Public Shared RegGeneralKey As String = "<REG_GENERAL_KEY>"

    ''' <summary>
    ''' Saves restoration data first; any failure there is swallowed so the error dialog still
    ''' appears.
    ''' </summary>
    Shared Sub GlobalExceptionHandler(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
        Try
            Dim SD As SolutionData = SolutionData.GetInstance()
            SD.SaveRestoration()
        Catch ex As System.Exception
        End Try

        Dim ei As New ExceptionInfo(e.Exception)

        ' Shown modally as an unhandled-exception report with restart, report and debug options
        ' enabled.
        Dim frm As New frmExceptionInfo(ei)
        frm.UnhandledException = True
        frm.ShowAppRestartCheckBox = True
        frm.ShowReportErrorLabel = True
        frm.ShowDebugButton = True

        frm.ShowDialog()
    End Sub


    ''' <summary>
    ''' Taken from the first AssemblyDescription attribute of the program's assembly. Without that
    ''' attribute, indexing (0) fails when the class initialises.
    ''' </summary>
    Public Shared Version As String = CType(System.Reflection.Assembly.GetExecutingAssembly().GetCustomAttributes(GetType(System.Reflection.AssemblyDescriptionAttribute), False)(0), System.Reflection.AssemblyDescriptionAttribute).Description


    ''' <summary>
    ''' The trailing backslash lets file names be appended directly.
    ''' </summary>
    Public Shared StartupPath As String = Application.StartupPath & "\"

    Shared Function ProductName() As String
        ' With a Version of "3.1", this returns "BRA Version 3.1".
        Return "BRA Version " & Version
    End Function
End Class
