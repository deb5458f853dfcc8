' Holds the designer-side half of the main window: it releases designer components on disposal,
' declares the menu, toolbar and split-container controls, and keeps the state the form shares
' with its child windows. The data, language, plus and BRA objects are fetched from shared
' accessors, and a calculation object is created with the form. Because these fields are declared
' WithEvents, handlers in this class receive their events. The child forms, printer, graphic and
' page objects are created by field initializers. Those initializers run before the constructor
' body, so every one of these objects exists before InitializeComponent builds the controls.
Option Strict Off
Option Explicit On

Imports System.Resources

Imports SellaVia
Imports SellaVia.Windows

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base class is always disposed, even if disposing the
        ' component container throws.
        Try
            ' Components are released only on an explicit Dispose, where disposing is True, and
            ' never during finalization. The container stays Nothing when the designer created no
            ' component that needs it, hence the null check.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base class then releases the window handle and the child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents fields let handlers with Handles clauses attach automatically once
    ''' InitializeComponent assigns each control.
    ''' </summary>
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PageSettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintPreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProjectExplorerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewEditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BRADataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InternalForcesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProjectDataEditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PositionEditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PartListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContactToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EMailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WebToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BRALogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PLUSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlusOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArticleNumbersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPreView As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPExpl As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbViewEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem0mm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10mm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20mm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem30mm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents PlusVersionBtn As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' This object is created when the form is constructed, before InitializeComponent runs.
    ''' </summary>
    Dim graphicMenu1 As New MsdnMag.GraphicMenu
    Dim _Printer As New Print_PHYSICAL

    ''' <summary>
    ''' The object comes from a shared accessor rather than New, so this form uses whatever instance
    ''' GetInstance returns. Assigning a different object to a WithEvents field moves the event
    ''' handlers to the new object.
    ''' </summary>
    Dim WithEvents _Data As SolutionData = SolutionData.GetInstance()
    Dim WithEvents _Language As SellaVia.Language = SellaVia.Language.Obj
    Dim WithEvents _Calculation As New CalBRA
    Dim WithEvents _BRAPlus As BRAPlus = BRAPlus.Obj
    Dim WithEvents _BRA As BRAData = BRAData.Obj
    ''' <summary>
    ''' The field is Shared, so a single filter object serves every instance of the form.
    ''' </summary>
    Public Shared WithEvents MainMessageFilter As MessageFilter = New MessageFilter()

    ''' <summary>
    ''' All child windows are created together with the main form. Only wInput and wProject are
    ''' declared WithEvents, so only their events reach handlers in this class.
    ''' </summary>
    Dim wProjectExplorer As New SellaVia.Data.frmProjectExplorer
    Dim WithEvents wInput As New frmInput
    Dim wResult As New frmResult
    Dim wSkizze As New frmSkizze
    Dim wComponent As New frmComponent
    Dim WithEvents wProject As New frmProject
    Dim wPropertyGrid As New frmPropertyGrid
    Dim wMessage As New frmMessage
    Dim wInternalForces As New frmInternalForces
    Dim wViewEdit As New frmViewEdit_BRA
    Dim _Graphic As New BRAGraphic

    Dim _PageFrame As New PageFrame
    ''' <summary>
    ''' Unlike _PageFrame, this field starts as Nothing and must be assigned before it is used.
    ''' </summary>
    Dim _PageResult As PageResult
    ''' <summary>
    ''' VB array bounds are upper indices, so _txtPlist has six elements (0 to 5) and _msgText has
    ''' one element (0).
    ''' </summary>
    Dim _txtPlist(5) As String
    Dim _msgText(0) As String

    Dim _Web As String
    Dim _EMail As String
    ''' <summary>
    ''' The culture name starts as "en-GB" until other code assigns a different one.
    ''' </summary>
    Dim _CurrentCulture As String = "en-GB"

    ''' <summary>
    ''' The preview zoom starts at 1.
    ''' </summary>
    Dim m_PreviewZoom As Double = 1
    ''' <summary>
    ''' The window state starts as EWindowState.Dock.
    ''' </summary>
    Dim MyState As EWindowState = EWindowState.Dock

    ''' <summary>
    ''' Field initializers run between the base Form constructor and this body. That order is why
    ''' the child forms and helper objects already exist when InitializeComponent builds the
    ''' controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
