' Wires up the main window of a structural calculation program: on load it initialises language,
' settings, print objects and docked child forms, then opens a restoration file or a command-line
' file, and on closing it asks before saving settings. Menu and toolbar handlers open dialogs,
' files and child forms, and every toolbar button is routed to the matching menu handler. Printing
' and preview share one PrintDocument, whose page type, page counter and page range are held in
' _PageResult, _PageFrame and the printer settings across BeginPrint, PrintPage and EndPrint.
' Calculation events switch the print commands and the progress bar, and norm, geometry-case and
' type-design events keep the status bar in step.
#Region "Imports"

Imports System
Imports System.io
Imports SellaVia
Imports SellaVia.Data
Imports System.Linq
Imports SellaVia.Contact
Imports System.Windows.Forms

#End Region ' Imports

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

#Region "Form Events"

	''' <summary>
	''' Startup order matters: language and settings come first because the later steps read Setting
	''' values, the print objects are set up before the forms that draw or print, and file loading
	''' runs last, after every form has been given its data.
	''' </summary>
	Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Me.Cursor = Cursors.WaitCursor
		Me.ToolStripMain.Renderer = New CustomToolStripRenderer()

		' --- Init Language ------------------------------------
		Language.Obj.Init(Application.StartupPath & "\Language\", "Language-BRA")
		Language.Obj.InitHelp(Application.StartupPath & "\Help\", "HLPBRA")

		Me.wProjectExplorer.Language = _Language

		' --- Calculation Events ---------------------
		AddHandler _Calculation.CalculationStarted, AddressOf Calculation_CalculationStarted
		AddHandler _Calculation.CalculationStepChanged, AddressOf Calculation_CalculationStepChanged

		' --- Load Settings --------------------------------------------------------------------------------------------------
		Load_Setting()

		' --- Init Pages -----------------------------------------------------------------------------------------------------
		_PageResult = New PageResult


		' The splash is shown and repainted at once so it is visible during the remaining setup;
		' the wait cursor is dropped before it appears.
		Dim frmSplash As New frmSplash
		Me.Cursor = Cursors.Default
		frmSplash.Show()
		frmSplash.Refresh()

		' --- Init Recent File List ------------------------------------------------------------------------------------------
		Me.RecentFileList = New SellaVia.RecentFile_List(Me.FileToolStripMenuItem, Me.PrintPreviewToolStripMenuItem, 5, "Recent_File_List")

		' --- Init PrintProperties -------------------------------------------------------------------------------------------
		_Printer.SetMarginBounds(PrintDocument1)
		_PageFrame.Init(_Printer, New Font("Arial", 9))
		_PageFrame.LogoBitmap = My.Resources.Meldator
		_PageFrame.Data_Project = _Data.Project
		_PageResult.Init(_Printer, _PageFrame)
		_PageResult.Calculation = _Calculation

		Me.ToolStripStatusLabelDate.Text = Date.Today.ToShortDateString
		SetWindowText()


		' --- Dock PanelInput ------------------------------------------------------------------------------------------------------
		DockWinInControl(wProject, PanelInput)

		wProject.Display(_Data)
		wProject.Visible = False

		' --- Form Component -------------------------------------------------------------------------------------------------------
		DockWinInControl(wComponent, PanelInput)
		wComponent.Display(_Data)
		wComponent.Hide()


		' --- Init Form Skizze -----------------------------------------------------------------------------------------------------
		DockWinInControl(wSkizze, SplitContainer1.Panel1)
		wSkizze.Display(_Calculation)
		wSkizze.Printer = _Printer


		' --- Init Form Input -----------------------------------------------------------------------------------------------------
		wInput.frmSkizze = Me.wSkizze
		DockWinInControl(wInput, PanelInput)
		wInput.Display(_Data, _Calculation, _Graphic)

		' --- Set ToolStripMenuItem_Norm --------------------------------------------------------------------------------------------------
		Dim norm As String
		' Only the three stored texts are mapped; a missing or unknown value falls back to DIN.
		norm = CStr(Setting.GetValue("Options", "BRA_NORM", "DIN"))
		Select Case norm
			Case "DIN"
				wInput.Norm = Data_Element.eNorm.DIN
			Case "ÖNORM"
				wInput.Norm = Data_Element.eNorm.ÖNORM
			Case "NF"
				wInput.Norm = Data_Element.eNorm.NF
			Case Else
				wInput.Norm = Data_Element.eNorm.DIN
		End Select

		' Starts on geometry case 1, which wInput_GeoCaseChanged maps to the first toolbar button.
		wInput.GeoCase = 1


		' --- Init Form Result -----------------------------------------------------------------------------------------------------
		wResult.frmSkizze = Me.wSkizze
		DockWinInControl(wResult, Me.SplitContainer2.Panel1)
		wResult.Display(_Calculation)

		' The input form gets references to the result and view-edit forms so that it can drive
		' them directly.
		wInput.frmResult = wResult
		wInput.ViewClickEdit = wViewEdit

		'--- Init Message Form ----------------------------------------------------------------------------------------------------
		DockWinInControl(wMessage, Me.SplitContainer2.Panel2)
		wMessage.Calculation = _Calculation
		wMessage.Show()

		' --- Init Form ViewEdit  --------------------------------------------------------------------------------------------------
		wViewEdit.Printer = _Printer
		wViewEdit.Picture = _Graphic.Picture

		wInternalForces.Calculation = _Calculation

		frmSplash.close_Form()

		' If the splash was cancelled, the application ends here before the window state, project
		' explorer and file loading are set up.
		If frmSplash.IsCanceled Then
			Application.Exit()
			Environment.Exit(0)
		End If

		' --- Set FormState --------------------------------------------------------------------------------------------------
		Select Case String.Compare(Setting.GetValue("MainForm", "WindowState", Me.WindowState.ToString).ToString(), "Maximized", True)
			Case 0
				Me.WindowState = FormWindowState.Maximized
		End Select

		' --- ProjectExplorer ------------------------------------------
		wProjectExplorer.TreeViewImageList = Me.ProjectTreeViewImageList
		wProjectExplorer.ToolBarImageList = Me.ProjectToolBarImageList
		' The stored text is parsed ignoring case; a value that is not an EWindowState name makes
		' Enum.Parse throw. Hide docks the explorer but hides its panel, Dock docks it, and Free
		' leaves it undocked with the panel hidden.
		MyState = [Enum].Parse(GetType(EWindowState), CStr(Setting.GetValue("MainForm", "Project_Explorer_WindowState", "Dock")), True)
		Select Case MyState
			Case EWindowState.Hide
				DockWinInControl(wProjectExplorer, PanelProjectManagement)
				PanelManagement.Visible = False
			Case EWindowState.Dock
				DockWinInControl(wProjectExplorer, PanelProjectManagement)
			Case EWindowState.Free
				Me.PanelManagement.Visible = False
		End Select

		wProjectExplorer.Display(_Data)

		' The stored panel width falls back to the current width when no setting exists.
		PanelManagement.Width = CInt(Setting.GetValue("MainForm", "Splitter_V", PanelManagement.Width))

		' --- Set Defaultvalues ----------------------------------------

		wInput.SetDefaultValues()

		'-- Bib&Verwalten Filter

		AddHandler MainMessageFilter.KeyDown, AddressOf frmMain_KeyDown

		' Called directly once so the status text and article numbers match the type-design
		' examination that is current at startup.
		BRA_TypeDesignExaminationChanged(Me, System.EventArgs.Empty)
		' Resets the change flag after initialisation, so the project starts out unmodified before
		' any file is loaded.
		_Data.Changed = False
		If _Printer.InvalidPrinterException Then
			' Shows the printer exception message, then the text from _msgText(0), with the same
			' separator character written twice between them.
			MessageBox.Show(String.Format("{0}{1}{1}{2}", _Printer.ExceptionMessage, Convert.ToChar(13).ToString, _msgText(0)), [Global].ProductName(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		End If

		Dim aFI As FileInfo
		Dim _Restoration As New SellaVia.Data.WPF.Restoration.Restoration
		'RestorationFile
		aFI = _Restoration.GetRestorationFileInfo(_Data.RestorationFiles)
		' A restoration file takes precedence; otherwise the first command-line argument is opened
		' if it names an existing file. GetUpperBound(0) > 0 means there is at least one argument
		' after the program path.
		If Not IsNothing(aFI) Then
			Me.LoadFile(aFI.FullName, True)
		ElseIf System.Environment.GetCommandLineArgs.GetUpperBound(0) > 0 Then
			Dim s() As String
			s = System.Environment.GetCommandLineArgs()
			If System.IO.File.Exists(s(1)) Then
				Me.LoadFile(s(1))
			End If
		End If

		_Data.ActivateForm(wInput)

	End Sub

	''' <summary>
	''' Child forms are only closed and settings only saved when LoadSecurityQuestion returns True;
	''' otherwise the close is cancelled and the window stays open.
	''' </summary>
	Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

		If Me.LoadSecurityQuestion() Then
			' DoClose is set before Close on the forms that use it, so these forms really close
			' instead of staying open.
			wViewEdit.DoClose = True
			wViewEdit.Close()
			wPropertyGrid.Close()
			wInternalForces.DoClose = True
			wInternalForces.Close()
			Save_Setting()
		Else
			e.Cancel() = True
		End If

	End Sub

#End Region ' Form Events

#Region "Menu ToolStrip Events"

	''' <summary>
	''' A confirmed options dialog clears the calculation, so existing results are not kept after
	''' the options change.
	''' </summary>
	Private Sub mnuOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem.Click

		Dim Dlg As New frmOptions
		Dim Result As DialogResult = Dlg.Display(_Calculation, _Data, _PageResult.Options)

		If Result = Windows.Forms.DialogResult.OK Then _Calculation.Clear()

	End Sub

	Private Sub wInput_statusbarmessage(ByVal text As String) Handles wInput.statusbarmessage
		Me.ToolStripStatusLabel1.Text = text
	End Sub

	''' <summary>
	''' The page type is switched to PartsList only for this dialog, because the print and preview
	''' handlers read PageType. The Finally block restores the previous type and releases the parts
	''' list even if the dialog or printing throws.
	''' </summary>
	Private Sub mnuSListe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PartListToolStripMenuItem.Click

		Dim SL As New PartsList
		Dim Dlg As New frmPartsList
		Dim SaveTape As PageResult.ePageTape = _PageResult.PageType

		Try
			SL.Init(_Data)

			_PageResult.PageType = PageResult.ePageTape.PartsList
			_PageResult.PartsList = SL

			Select Case Dlg.Display(SL, PrintDocument1)
				Case DialogResult.OK
					' On OK, the dialog's DoPrint decides between printing and preview; both run
					' while PageType is still PartsList.
					If Dlg.DoPrint Then
						mnuPrint_Click(sender, e)
					Else
						mnuPageView_Click(sender, e)
					End If
			End Select
		Finally
			_PageResult.PartsList = Nothing
			SL.Dispose()
			_PageResult.PageType = SaveTape
		End Try

	End Sub

	Private Sub frmMain_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = Keys.F5 Then
			FreeHideDock()
		End If
	End Sub

	''' <summary>
	''' Result pages first need the print-options dialog and stop on anything but OK; parts-list
	''' pages skip it. The page counter restarts at 1, and the known page count bounds the preview.
	''' </summary>
	Private Sub mnuPageView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripMenuItem.Click

		Dim Result As DialogResult
		Dim Dlg As frmPrintOptions = New frmPrintOptions

		Select Case _PageResult.PageType
			Case PageResult.ePageTape.Result
				Result = Dlg.Display(_PageResult.PrintOptions, Nothing)
				If Result <> Windows.Forms.DialogResult.OK Then
					Exit Sub
				End If
			Case PageResult.ePageTape.PartsList
		End Select

		_PageFrame.Page = 1
		_PageFrame.Data_Project = _Data.Project

		PrintDocument1.PrinterSettings.MaximumPage = _PageResult.Count

		Dim _PrintPreviewDialog As WPF.Controlls.PrintPreviewDialog.WPFPrintPreviewDialog = New WPF.Controlls.PrintPreviewDialog.WPFPrintPreviewDialog
		' The helper sets the WPF dialog's owner to this form's window handle so the preview
		' belongs to the main form.
		Dim helper As New System.Windows.Interop.WindowInteropHelper(_PrintPreviewDialog)
		helper.Owner = Me.Handle()

		_PrintPreviewDialog.Document = PrintDocument1
		_PrintPreviewDialog.Zoom = m_PreviewZoom
		_PrintPreviewDialog.ShowInTaskbar = False
		_PrintPreviewDialog.ShowDialog()

		' The zoom is saved only when it changed by more than 0.001, stored as a percentage: a
		' zoom of 1.25 is written as "125".
		If Math.Abs(m_PreviewZoom - _PrintPreviewDialog.Zoom) > 0.001 Then
			m_PreviewZoom = _PrintPreviewDialog.Zoom
			Setting.SetValue("PrintPreView", "Zoom", (m_PreviewZoom * 100).ToString())
		End If

	End Sub

	''' <summary>
	''' Prints through a standard print dialog. When the document has more than one page, a page
	''' range can be chosen, and FromPage becomes the first page that PrintPage draws.
	''' </summary>
	Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click

		Dim Dlg As frmPrintOptions = New frmPrintOptions
		Dim Result As DialogResult

		Select Case _PageResult.PageType
			Case PageResult.ePageTape.Result
				Result = Dlg.Display(_PageResult.PrintOptions, PrintDocument1)
				If Result <> DialogResult.OK Then Exit Sub
			Case PageResult.ePageTape.PartsList
		End Select

		Dim PrintDialog1 As New PrintDialog
		PrintDialog1.Document = PrintDocument1

		' --- Seitennummer initialisieren --------------------
		_PageFrame.Page = 1
		_PageFrame.Data_Project = _Data.Project

		' --- Zuweisung der Seitenzahlen ---------------------
		With PrintDialog1.PrinterSettings
			' MaximumPage here is the value left by the last preview or print; only when it
			' exceeds 1 is a page range offered.
			.MinimumPage = 1
			.FromPage = .MinimumPage
			.ToPage = .MaximumPage
			If .MaximumPage > .MinimumPage Then PrintDialog1.AllowSomePages = True
		End With

		' --- Drucken ----------------------------------------
		Result = PrintDialog1.ShowDialog()
		If Result = DialogResult.OK Then
			If PrintDialog1.AllowSomePages Then
				_PageFrame.Page = PrintDialog1.PrinterSettings.FromPage
			End If
			' The print-options and parts-list previews leave their preview controller on the document
			' under Mono; the default controller (as in .NET) prints, and the previews get theirs back.
			Dim PreviewController As Printing.PrintController = PrintDocument1.PrintController
			PrintDocument1.PrintController = New PrintControllerWithStatusDialog(New Printing.StandardPrintController())
			PrintDocument1.Print()
			PrintDocument1.PrintController = PreviewController
			' After printing, the range is reset to all pages so the next print starts from the
			' full range.
			With PrintDialog1.PrinterSettings
				.FromPage = .MinimumPage
				.ToPage = .MaximumPage
			End With
		End If

	End Sub

	Private Sub mnuViewEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewEditToolStripMenuItem.Click
		ShowForm(Me.wViewEdit)
	End Sub

	''' <summary>
	''' Shows the form, brings it to the front and restores it if it was minimised.
	''' </summary>
	Private Sub ShowForm(ByVal CurrentForm As Form)
		CurrentForm.Show()
		CurrentForm.Activate()
		If CurrentForm.WindowState = FormWindowState.Minimized Then
			CurrentForm.WindowState = FormWindowState.Normal
		End If
	End Sub

	Private Sub mnuPlusOptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PlusOptionsToolStripMenuItem.Click
		Dim Dlg As New frmPlus
		Dim Result As DialogResult = Dlg.Display(_Calculation)

		If Result = Windows.Forms.DialogResult.OK Then _Calculation.Clear()

	End Sub

	''' <summary>
	''' The PLUS menu and button are visible only when unlocked, and while PLUS is active the status
	''' and menu strips turn orange. SetAllowableCase is then run again because it may depend on
	''' this state.
	''' </summary>
	Private Sub _BRAPlus_ActiveChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _BRAPlus.ActiveChanged
		Me.PLUSToolStripMenuItem.Visible = BRAPlus.Obj.IsUnlock
		Me.PlusVersionBtn.Visible = BRAPlus.Obj.IsUnlock
		Me.PlusVersionBtn.CheckState = CType(If(BRAPlus.Obj.Active, CheckState.Checked, CheckState.Unchecked), CheckState)
		Me.StatusStrip1.BackColor = If(BRAPlus.Obj.Active, Color.Orange, SystemColors.Control)
		Me.MenuStrip1.BackColor = Me.StatusStrip1.BackColor
		Me.SetAllowableCase()
	End Sub

	Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
		Me.New_Project()
	End Sub

	''' <summary>
	''' The unsaved-changes question comes before the file dialog, so cancelling it never opens the
	''' dialog.
	''' </summary>
	Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
		Dim OpenFileDialog As New OpenFileDialog
		OpenFileDialog.Filter = CStr(Me._Filter)
		OpenFileDialog.DefaultExt = CStr(Me._DefaultExt)
		If LoadSecurityQuestion() Then
			If OpenFileDialog.ShowDialog = DialogResult.OK Then Me.LoadFile(OpenFileDialog.FileName)
		End If
	End Sub

	Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
		Me.SaveFile()
	End Sub

	Private Sub mnuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
		Me.SaveAsFile()
	End Sub

	''' <summary>
	''' Copies the printer margins, multiplied by 10, into the setup dialog and reads them back
	''' divided by 3.9. In landscape the sides are rotated on the way in (Top to Left, Bottom to
	''' Right, Right to Top, Left to Bottom), and the way back applies the inverse mapping.
	''' </summary>
	Private Sub mnuPageSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageSettingToolStripMenuItem.Click

		Dim PageSetupDialog1 As New PageSetupDialog

		PageSetupDialog1.Document = PrintDocument1

		If Not PrintDocument1.DefaultPageSettings.Landscape Then
			With PageSetupDialog1.PageSettings.Margins
				.Left = _Printer.Margins.Left * 10
				.Right = _Printer.Margins.Right * 10
				.Top = _Printer.Margins.Top * 10
				.Bottom = _Printer.Margins.Bottom * 10
			End With
		Else
			With PageSetupDialog1.PageSettings.Margins
				.Left = _Printer.Margins.Top * 10
				.Right = _Printer.Margins.Bottom * 10
				.Top = _Printer.Margins.Right * 10
				.Bottom = _Printer.Margins.Left * 10
			End With
		End If

		If PageSetupDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

			If PageSetupDialog1.PageSettings.Landscape Then
				With PageSetupDialog1.PageSettings.Margins
					_Printer.Margins.Left = .Bottom / 3.9
					_Printer.Margins.Right = .Top / 3.9
					_Printer.Margins.Top = .Left / 3.9
					_Printer.Margins.Bottom = .Right / 3.9
				End With
			Else
				With PageSetupDialog1.PageSettings.Margins
					_Printer.Margins.Left = .Left / 3.9
					_Printer.Margins.Right = .Right / 3.9
					_Printer.Margins.Top = .Top / 3.9
					_Printer.Margins.Bottom = .Bottom / 3.9
				End With
			End If

			' The new margins are applied to the document, and the page frame and result pages are
			' set up again so their layout uses them.
			_Printer.SetMarginBounds(PrintDocument1)
			_PageFrame.Init(_Printer)

			_PageResult.Init(_Printer, _PageFrame)
		End If

	End Sub

	''' <summary>
	''' A file that no longer exists only produces an error message; the question about unsaved
	''' changes is asked only for existing files.
	''' </summary>
	Private Sub RecentFileList_Click(ByVal FileName As String) Handles RecentFileList.Click
		Dim fi As New System.IO.FileInfo(FileName)
		If fi.Exists Then
			If LoadSecurityQuestion() Then
				Me.LoadFile(FileName)
			End If
		Else
			MsgBox("Kann die angegebene Datei nicht finden." & vbCrLf & "Stellen Sie sicher, dass die Datei existiert.", MsgBoxStyle.Critical)
		End If
	End Sub

	Private Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
		Me.Close()
	End Sub

	Private Sub mnuProject_Explorer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProjectExplorerToolStripMenuItem.Click
		FreeHideDock()
	End Sub

	Private Sub mnuProjectEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProjectDataEditToolStripMenuItem.Click
		Me.wProjectExplorer.SetSelectedNode_Project()
	End Sub

	Private Sub mnuPositionEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PositionEditToolStripMenuItem.Click
		Me.wProjectExplorer.SetSelectedNode_Position()
	End Sub

	Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
		Try
			Help.ShowHelp(Me, _Language.HelpFile)
		Catch ex As Exception
			MessageBox.Show(ex.Message, _Language.ErrorStr, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub mnuContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContactToolStripMenuItem.Click
		SellaVia.Contact.DalnonoContact.Show()
	End Sub

	Private Sub mnuEMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EMailToolStripMenuItem.Click
		EMail.Start(Me._EMail, Application.ProductName)
	End Sub

	Private Sub mnuWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebToolStripMenuItem.Click
		System.Diagnostics.Process.Start(Me._Web)
	End Sub

	Private Sub mnuInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
		Dim About As New frmAbout
		Call About.ShowDialog()
	End Sub

	''' <summary>
	''' Toolbar buttons are matched by reference and routed to the same handlers as the menu items,
	''' so both paths behave the same.
	''' </summary>
	Private Sub ToolStripMain_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripMain.ItemClicked

		If e.ClickedItem Is Me.tsbNew Then
			mnuNew_Click(sender, e)
		ElseIf e.ClickedItem Is Me.tsbOpen Then
			Me.mnuOpen_Click(sender, e)
		ElseIf e.ClickedItem Is Me.tsbSave Then
			Me.mnuSave_Click(sender, e)
		ElseIf e.ClickedItem Is Me.tsbPrint Then
			Me.mnuPrint_Click(sender, e)
		ElseIf e.ClickedItem Is Me.tsbPreView Then
			Me.mnuPageView_Click(sender, e)
		ElseIf e.ClickedItem Is Me.tsbPExpl Then
			Me.mnuProject_Explorer_Click(sender, e)
		ElseIf e.ClickedItem Is Me.tsbViewEdit Then
			Me.mnuViewEdit_Click(sender, e)
		ElseIf e.ClickedItem Is Me.tsbBRAData Then
			Me.mnuBRAData_Click(sender, e)
		ElseIf e.ClickedItem Is Me.tsbInternalForces Then
			Me.mnuInternalForces_Click(sender, e)
		ElseIf e.ClickedItem Is Me.tsbPartList Then
			Me.mnuSListe_Click(sender, e)
		End If

	End Sub

#End Region ' Menu ToolStrip Events

	''' <summary>
	''' Picks the contact whose CountryID equals the address chosen in the print options; if there
	''' is none, the "DE" entry is used, and if that is missing too the address text becomes empty.
	''' </summary>
	Private Sub SetAddressText()
		Dim Countries As List(Of IContactData) = DalnonoContact.CountryContacts.Countries
		Dim Country As IContactData = Countries.Where(Function(n) n.CountryID = _PageResult.PrintOptions.Address).FirstOrDefault()
		If Country Is Nothing Then
			Country = Countries.Where(Function(n) n.CountryID = "DE").FirstOrDefault()
			_PageFrame.TextDALNONO_LANLADEX = IIf(Not Country Is Nothing, Country.Address, String.Empty).ToString()

		Else
			_PageFrame.TextDALNONO_LANLADEX = Country.Address
		End If
	End Sub

	''' <summary>
	''' Prepares each print or preview run: clears the extra info, applies the colour option, sets
	''' pen width and scale for formulas, and refreshes the input values. MaximumPage is set to 1
	''' until PrintPage learns the real count.
	''' </summary>
	Private Sub PrintDocument1_BeginPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

		_PageFrame.AddInfo = ""
		_PageFrame.ColorBlackWhite = _PageResult.PrintOptions.ColorBlackWhite
		With _PageFrame.Formulas
			.PenWidth = 0.01
			.Scale = 37.5 / 10
		End With
		With PrintDocument1
			.DocumentName = "BRA (DALNONO-LANLADEX)"
			wInput.RefreshValues()
			.PrinterSettings.MaximumPage = 1
		End With

		SetAddressText()


	End Sub

	''' <summary>
	''' Draws the page whose number is held in _PageFrame.Page and then advances it. Example for all
	''' pages with a count of 3: pages 1 and 2 report more pages, page 3 stops because 3 &lt; 3 is
	''' false, and EndPrint resets the counter.
	''' </summary>
	Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

		Dim Page As Integer

		Try

			' Both supported ranges start from the page counter; any other PrintRange leaves Page
			' at 0 and HasMorePages False, which ends the job after one call.
			Select Case e.PageSettings.PrinterSettings.PrintRange
				Case Printing.PrintRange.SomePages
					Page = _PageFrame.Page
				Case Printing.PrintRange.AllPages
					Page = _PageFrame.Page
			End Select

			Select Case _PageResult.PageType
				Case PageResult.ePageTape.Result
					' Result pages get the current position in the page frame, while parts-list
					' pages get a fixed caption.
					_PageFrame.Draw(e.Graphics, Page.ToString, wInput.LocalData.Position)
				Case PageResult.ePageTape.PartsList
					_PageFrame.Draw(e.Graphics, Page.ToString, "Stückliste")
			End Select

			_PageResult.Draw(e.Graphics, Page)

			' MaximumPage is updated after drawing, since the page count is only known from
			' _PageResult at this point.
			PrintDocument1.PrinterSettings.MaximumPage = _PageResult.Count

			Select Case e.PageSettings.PrinterSettings.PrintRange
				Case Printing.PrintRange.SomePages
					' For a range of pages 2 to 3, page 2 reports more pages and page 3 ends the
					' job.
					e.HasMorePages = Page < e.PageSettings.PrinterSettings.ToPage
				Case Printing.PrintRange.AllPages
					e.HasMorePages = _PageFrame.Page < e.PageSettings.PrinterSettings.MaximumPage
			End Select
			_PageFrame.Page += 1

		Catch ex As Exception
			MessageBox.Show(ex.Message, _Language.ErrorStr, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
			Exit Sub
		End Try

	End Sub

	''' <summary>
	''' Resets the counter so the next preview or print starts at page 1.
	''' </summary>
	Private Sub PrintDocument1_EndPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
		_PageFrame.Page = 1
	End Sub

	Private Sub wInput_ChangedVisible(ByVal sender As System.Object, ByVal Visible As Boolean) Handles wInput.ChangedVisible, wProject.ChangedVisible
	End Sub

	''' <summary>
	''' Clearing the calculation disables every print and preview command until IsCalculated enables
	''' them again.
	''' </summary>
	Private Sub _Calculation_DoClear(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Calculation.DoClear
		Me.tsbPrint.Enabled = False
		Me.tsbPreView.Enabled = False
		Me.PrintPreviewToolStripMenuItem.Enabled = False
		Me.PrintToolStripMenuItem.Enabled = False
	End Sub

	Private Sub _Calculation_IsCalculated() Handles _Calculation.IsCalculated
		' VB evaluates And before Or, so printing is enabled when the calculation succeeded
		' without errors, or when PLUS is active and always allows printing. In both cases an
		' invalid printer keeps the commands disabled.
		If _Calculation.Ok And _Calculation.msgList.IsSuccessful Or BRAPlus.Obj.Active And BRAPlus.Obj.PrintAlwaysAllowed Then
			Me.tsbPrint.Enabled = True And (Not _Printer.InvalidPrinterException)
			Me.tsbPreView.Enabled = True And (Not _Printer.InvalidPrinterException)
			Me.PrintPreviewToolStripMenuItem.Enabled = True And (Not _Printer.InvalidPrinterException)
			Me.PrintToolStripMenuItem.Enabled = True And (Not _Printer.InvalidPrinterException)
			Me.wPropertyGrid.RefreshObject()
		End If

		' Fills and hides the progress bar whatever the outcome of the calculation.
		Me.ToolStripProgressBar1.Value = Me.ToolStripProgressBar1.Maximum
		Me.ToolStripProgressBar1.Visible = False

	End Sub

	''' <summary>
	''' Shows the norm label for the current norm, with an empty label for unknown values, and then
	''' runs SetAllowableCase again for it.
	''' </summary>
	Private Sub wInput_NormChanged(sender As Object, e As System.EventArgs) Handles wInput.NormChanged

		Select Case Me.wInput.Norm
			Case Data_Element.eNorm.DIN
				Me.ToolStripStatusLabelNorm.Text = "DIN EN 1992+NA D"
			Case Data_Element.eNorm.ÖNORM
				Me.ToolStripStatusLabelNorm.Text = "DIN EN 1992+NA AT"
			Case Data_Element.eNorm.NF
				Me.ToolStripStatusLabelNorm.Text = "DIN EN 1992+NA FR"
			Case Data_Element.eNorm.SIA
				Me.ToolStripStatusLabelNorm.Text = "SIA 262"
			Case Else
				ToolStripStatusLabelNorm.Text = ""
		End Select
		SetAllowableCase()
	End Sub

	Private Sub wInput_GeoCaseChanged(sender As Object, e As System.EventArgs) Handles wInput.GeoCaseChanged

		Dim GeoCase As Integer
		' GeoCase is 1-based while toolbar items are 0-based: GeoCase 2 checks item 1 and unchecks
		' all others. Every item must be a ToolStripButton or the cast throws.
		GeoCase = wInput.GeoCase - 1

		For i As Integer = 0 To ToolStripGeoCase.Items.Count - 1
			Dim item As ToolStripButton = CType(ToolStripGeoCase.Items(i), ToolStripButton)
			If GeoCase <> i Then
				item.Checked = False
			Else
				item.Enabled = False
				item.Checked = True
				item.Enabled = True
				Me.ToolStripGeoCase.Update()
			End If
		Next i


	End Sub

	''' <summary>
	''' The bar's maximum is the number of calculation steps, and the status label is narrowed by
	''' the bar's width to make room for it.
	''' </summary>
	Private Sub Calculation_CalculationStarted(ByVal sender As Object, ByVal e As CalculationStartedEventArgs)
		Me.ToolStripProgressBar1.Value = 0
		Me.ToolStripProgressBar1.Maximum = e.CountCalculationSteps
		Me.ToolStripProgressBar1.Visible = True
		Me.ToolStripStatusLabel1.Width = Me.ToolStripStatusLabel1.Width - Me.ToolStripProgressBar1.Size.Width
		Me.StatusStrip1.Update()
	End Sub

	Private Sub Calculation_CalculationStepChanged(ByVal sender As Object, ByVal e As CalculationStepChangedEventArgs)
		Me.ToolStripProgressBar1.Value = e.CurrentStep
	End Sub

	Private Sub ToolStripGeoCase_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripGeoCase.ItemClicked
		' The clicked button's Tag must hold a number that Convert.ToInt32 accepts; it becomes the
		' new geometry case.
		wInput.GeoCase = Convert.ToInt32(e.ClickedItem.Tag)
		CType(e.ClickedItem, Windows.Forms.ToolStripButton).Checked = False
	End Sub

	Private Sub mnuInternalForces_Click(sender As Object, e As EventArgs) Handles InternalForcesToolStripMenuItem.Click
		ShowForm(Me.wInternalForces)
	End Sub

#Region "BRA_Data"

	Private Sub mnuBRAData_Click(sender As Object, e As EventArgs) Handles BRADataToolStripMenuItem.Click
		Dim dlg As New frmBRAData
		dlg.Show()
	End Sub

	''' <summary>
	''' Updates the status text and reloads the article number values for the two known examination
	''' types; any other value changes nothing.
	''' </summary>
	Private Sub BRA_TypeDesignExaminationChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _BRA.TypeDesignExaminationChanged

		Select Case BRAData.Obj.TypeDesignExamination
			Case eTypeDesignExamination.BRA_2005
				Me.ToolStripStatusTypeDesignExamination.Text = "BRA L4"
				_Calculation.ArtNum.SetValues()
			Case eTypeDesignExamination.BRA_2002
				Me.ToolStripStatusTypeDesignExamination.Text = "BRA 2002"
				_Calculation.ArtNum.SetValues()
		End Select

	End Sub

	Private Sub _BRA_BuiltInToleranceChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _BRA.BuiltInToleranceChanged
		' --- Statusleiste aktualisieren -----------------------------------------------------------------------------------
		Me.ToolStripStatusLabelTolerance.Text = String.Format("{0} {1} mm", Convert.ToChar(177).ToString(), BRAData.Obj.BuiltInTolerance)

	End Sub

	''' <summary>
	''' Sets the check marks before the menu opens so they show the current examination type.
	''' </summary>
	Private Sub ContextMenu_BRATyp_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenu_BRATyp.Popup

		Select Case BRAData.Obj.TypeDesignExamination
			Case eTypeDesignExamination.BRA_2005
				Me.mnu_BRA2005.Checked = True
				Me.mnu_BRA2002.Checked = False
			Case eTypeDesignExamination.BRA_2002
				Me.mnu_BRA2002.Checked = True
				Me.mnu_BRA2005.Checked = False
		End Select

	End Sub


	''' <summary>
	''' Handles both menu items: the calculation is cleared first, so no results from the previous
	''' examination type remain, and then the type is chosen by which item sent the click.
	''' </summary>
	Private Sub mnu_BRA2005_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_BRA2002.Click, mnu_BRA2005.Click

		If Not _Calculation Is Nothing Then
			_Calculation.Clear()
		End If

		If sender Is Me.mnu_BRA2005 Then
			BRAData.Obj.TypeDesignExamination = eTypeDesignExamination.BRA_2005
		ElseIf sender Is Me.mnu_BRA2002 Then
			BRAData.Obj.TypeDesignExamination = eTypeDesignExamination.BRA_2002
		End If

	End Sub
#End Region

	Private Sub mnuArticelNumbers_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ArticleNumbersToolStripMenuItem.Click
		Dim dlg As New frmArtNum
		dlg.Display(_Calculation.ArtNum.ds)
	End Sub

	Private Sub mnuBRALog_Click(sender As Object, e As EventArgs) Handles BRALogToolStripMenuItem.Click
		Dim dlg As New SellaVia.frmLog
		' The log file path is the startup folder, the Log subfolder and a name ending in the
		' current language's file extension.
		dlg.Display(System.Windows.Forms.Application.StartupPath & "\Log\Log-BRA" & SellaVia.Language.Obj.FileExtension)
	End Sub

End Class
