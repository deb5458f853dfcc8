Imports System.Reflection
Imports System.Windows.Forms
Imports BRA

''' <summary>
''' frmMain with its child forms joined the way frmMain_Load joins them after the splash. The
''' licence gate stays in force: frmSplash is never created, so Load is not run; its steps after
''' the splash are taken here, on the form's own members.
''' </summary>
Friend Class MainWindow
    Implements IDisposable

    Public ReadOnly Form As New frmMain()

    Public Sub New()
        ' The window is shown without its Load handler, which opens the splash and its licence
        ' gate; the steps Load takes after the splash follow here, in Load's order.
        Dim LoadKey As Object = GetType(Form).GetFields(BindingFlags.Static Or BindingFlags.NonPublic).First(Function(f) f.FieldType Is GetType(Object) AndAlso f.Name.ToUpper.Replace("_", "").Contains("EVENTLOAD") OrElse f.Name = "LoadEvent").GetValue(Nothing)
        Dim Events As System.ComponentModel.EventHandlerList = GetType(System.ComponentModel.Component).GetProperty("Events", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Form)
        Events.RemoveHandler(LoadKey, [Delegate].CreateDelegate(GetType(EventHandler), Form, "frmMain_Load"))
        Form.Show()
        Dim Data As SolutionData = GetValue("_Data")
        Dim Calculation As CalBRA = GetValue("_Calculation")
        Dim Printer As SellaVia.Print_PHYSICAL = GetValue("_Printer")
        Dim PageFrame As SellaVia.PageFrame = GetValue("_PageFrame")
        Dim PrintDocument1 As Drawing.Printing.PrintDocument = GetValue("PrintDocument1")
        Dim wInput As frmInput = GetValue("wInput"), wSkizze As frmSkizze = GetValue("wSkizze")
        Dim wResult As frmResult = GetValue("wResult"), wMessage As frmMessage = GetValue("wMessage")
        Dim wProject As frmProject = GetValue("wProject"), wComponent As frmComponent = GetValue("wComponent")
        Dim PanelInput As Control = GetValue("PanelInput")

        ' The program folder is the test's folder here (Load takes Application.StartupPath).
        SellaVia.Language.Obj.Init(AppDomain.CurrentDomain.BaseDirectory & "\Language\", "Language-BRA")
        SellaVia.Language.Obj.InitHelp(AppDomain.CurrentDomain.BaseDirectory & "\Help\", "HLPBRA")
        Call_("Load_Setting")
        Dim PageResult As New PageResult
        SetValue("_PageResult", PageResult)
        SetValue("RecentFileList", New SellaVia.RecentFile_List(CType(GetValue("FileToolStripMenuItem"), ToolStripMenuItem), CType(GetValue("PrintPreviewToolStripMenuItem"), ToolStripMenuItem), 5, "Recent_File_List"))
        Printer.SetMarginBounds(PrintDocument1)
        PageFrame.Init(Printer, New Drawing.Font("Arial", 9))
        PageFrame.LogoBitmap = GetType(frmMain).Assembly.GetType("BRA.My.Resources.Resources").GetProperty("Meldator", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        PageFrame.Data_Project = Data.Project
        PageResult.Init(Printer, PageFrame)
        PageResult.Calculation = Calculation
        Call_("DockWinInControl", wProject, PanelInput)
        wProject.Display(Data)
        wProject.Visible = False
        Call_("DockWinInControl", wComponent, PanelInput)
        wComponent.Display(Data)
        wComponent.Hide()
        Call_("DockWinInControl", wSkizze, GetValue("SplitContainer1").Panel1)
        wSkizze.Display(Calculation)
        wSkizze.Printer = Printer
        wInput.frmSkizze = wSkizze
        Call_("DockWinInControl", wInput, PanelInput)
        wInput.Display(Data, Calculation, GetValue("_Graphic"))
        wInput.Norm = Data_Element.eNorm.DIN
        wInput.GeoCase = 1
        wResult.frmSkizze = wSkizze
        Call_("DockWinInControl", wResult, GetValue("SplitContainer2").Panel1)
        wResult.Display(Calculation)
        wInput.frmResult = wResult
        wInput.ViewClickEdit = GetValue("wViewEdit")
        Call_("DockWinInControl", wMessage, GetValue("SplitContainer2").Panel2)
        wMessage.Calculation = Calculation
        wMessage.Show()
        GetValue("wViewEdit").Printer = Printer
        GetValue("wViewEdit").Picture = GetValue("_Graphic").Picture
        GetValue("wInternalForces").Calculation = Calculation
        ' The splash's Start: the chosen language is set and every form takes its texts.
        SellaVia.Language.Obj.SetLanguage(SellaVia.Language.eLanguage.German)
        Dim Explorer As SellaVia.Data.frmProjectExplorer = GetValue("wProjectExplorer")
        Explorer.TreeViewImageList = GetValue("ProjectTreeViewImageList")
        Explorer.ToolBarImageList = GetValue("ProjectToolBarImageList")
        Call_("DockWinInControl", Explorer, GetValue("PanelProjectManagement"))
        Explorer.Display(Data)
        wInput.SetDefaultValues()
        Call_("BRA_TypeDesignExaminationChanged", Form, EventArgs.Empty)
        Data.Changed = False
        Data.ActivateForm(wInput)
        Application.DoEvents()
    End Sub

    Public ReadOnly Property Data As SolutionData
        Get
            Return GetValue("_Data")
        End Get
    End Property

    ''' <summary>
    ''' A private or friend member of frmMain: a field, or the property VB makes of a WithEvents field.
    ''' </summary>
    Public Function GetValue(ByVal Name As String) As Object
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim p As PropertyInfo = GetType(frmMain).GetProperty(Name, flags)
        If p IsNot Nothing Then Return p.GetValue(Form)
        Return GetType(frmMain).GetField(Name, flags).GetValue(Form)
    End Function

    Public Sub SetValue(ByVal Name As String, ByVal Value As Object)
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim p As PropertyInfo = GetType(frmMain).GetProperty(Name, flags)
        If p IsNot Nothing Then p.SetValue(Form, Value) Else GetType(frmMain).GetField(Name, flags).SetValue(Form, Value)
    End Sub

    Public Function Call_(ByVal Name As String, ParamArray Args() As Object) As Object
        Return GetType(frmMain).GetMethod(Name, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, Array.ConvertAll(Args, Function(a) a.GetType()), Nothing).Invoke(Form, Args)
    End Function

    ''' <summary>
    ''' Clicks a menu item or tool-strip button of frmMain by name, as the user does.
    ''' </summary>
    Public Sub Click(ByVal ItemName As String)
        CType(GetValue(ItemName), ToolStripItem).PerformClick()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        UiThread.Run(Sub() Data.Changed = False)
    End Sub
End Class
