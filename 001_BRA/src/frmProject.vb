' Edits a project's text fields, three project lines, two designer lines and a project number, for
' the SolutionData object given to Display. Each text box writes its value into _Data.Project when
' it loses focus. Save_Values and Restore_Values copy all six fields at once, and the
' selection-change interface calls them in that order: save before the selected element changes,
' restore after. Label captions come from the Language object and are reloaded whenever it raises
' Changed. The form raises ChangedVisible whenever it is shown or hidden.
Imports SellaVia
Imports SellaVia.Setting
Imports SellaVia.MyString
Imports SellaVia.Printing

Imports SellaVia.Measurement

Imports SellaVia.Exception

Imports SellaVia.Data
Imports SellaVia.Data.DataTypes
Imports SellaVia.Data.DataArea

Public Class frmProject
    Inherits System.Windows.Forms.Form
    Implements IDataSelectedElementHandling

    Private WithEvents _Data As SolutionData
    Private _Norm As Data_Element.eNorm

    Private WithEvents _Language As Language = Language.Obj

#Region "VARIABLES"
    ''' <summary>
    ''' Windows versions before Vista report a major version of 5 or lower, so this is True on Vista
    ''' and later.
    ''' </summary>
    Private OsVista As Boolean = Environment.OSVersion.Version.Major > 5
#End Region

    Public Sub New()
        MyBase.New()

        'Este llamada es exigida por el diseñador de Windows Forms.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()
        SetLanguage()
    End Sub

    Public Event ChangedVisible(ByVal sender As Object, ByVal Visible As Boolean)

    '*********************************************************************************
    'Language
    '*********************************************************************************
    Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub

    ''' <summary>
    ''' Loads the strings for this form by its Name, sets the caption, and gives each top-level
    ''' Label the string keyed by its control name. Text boxes and controls nested in containers are
    ''' left unchanged. Clear runs once the strings have been read.
    ''' </summary>
    Private Sub SetLanguage()
        With _Language
            .Load(Me.Name)

            Me.Text = .GetString("Caption")

            Dim ctl As Control
            For Each ctl In Me.Controls
                If TypeOf ctl Is Label Then CType(ctl, Label).Text = .GetString(ctl.Name)
            Next
            .Clear()
        End With
    End Sub

    ''' <summary>
    ''' Display only stores the reference and shows the form; the fields are filled later by
    ''' Restore_Values. Until Display has run, _Data is Nothing, and Restore_Values, Save_Values and
    ''' Text_LostFocus would fail.
    ''' </summary>
    Public Sub Display(ByRef Data As SolutionData)
        _Data = Data

        Me.Show()
    End Sub

    Public Sub Restore_Values()
        With _Data.Project
            Project_1.Text = .BP(0)
            Project_2.Text = .BP(1)
            Project_3.Text = .BP(2)
            Designer_1.Text = .Adr(0)
            Designer_2.Text = .Adr(1)
            Project_Num.Text = .PrNr
        End With
    End Sub

    Public Sub Save_Values()
        With _Data.Project
            .BP(0) = Project_1.Text
            .BP(1) = Project_2.Text
            .BP(2) = Project_3.Text
            .Adr(0) = Designer_1.Text
            .Adr(1) = Designer_2.Text
            .PrNr = Project_Num.Text
        End With
    End Sub

    Private Sub frmProject_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Try
                Help.ShowHelp(Me, _Language.HelpFile, HelpNavigator.KeywordIndex, "Projekt")
            Catch ex As System.Exception
                MessageBox.Show(ex.Message, _Language.ErrorStr, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

        ' Enter is turned into a Tab keystroke, which moves focus to the next field, only when
        ' OsVista is False.
        If e.KeyCode = Keys.Enter Then
            If OsVista = False Then
                SendKeys.Send("{TAB}")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hooks Text_LostFocus to every top-level TextBox, so each edit is written to the data as soon
    ''' as the user leaves the box.
    ''' </summary>
    Private Sub frmProject_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ctl As Control
        For Each ctl In Me.Controls
            If TypeOf ctl Is TextBox Then
                AddHandler CType(ctl, TextBox).LostFocus, AddressOf Text_LostFocus
            End If
        Next
    End Sub

    ''' <summary>
    ''' Picks the target field by the control's Name, so a renamed text box would stop saving
    ''' silently. Names not listed here are ignored.
    ''' </summary>
    Private Sub Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        With CType(sender, TextBox)
            Select Case .Name
                Case "Project_1"
                    _Data.Project.BP(0) = .Text
                Case "Project_2"
                    _Data.Project.BP(1) = .Text
                Case "Project_3"
                    _Data.Project.BP(2) = .Text
                Case "Designer_1"
                    _Data.Project.Adr(0) = .Text
                Case "Designer_2"
                    _Data.Project.Adr(1) = .Text
                Case "Project_Num"
                    _Data.Project.PrNr = .Text
            End Select
        End With
    End Sub


    Private Sub frmProject_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        RaiseEvent ChangedVisible(Me, Me.Visible)
    End Sub

    Public Sub DataSelectedElementChanged(ByVal sender As Object, ByVal e As System.EventArgs) Implements IDataSelectedElementHandling.DataSelectedElementChanged
        Me.Restore_Values()
    End Sub

    Public Sub DataSelectedElementChanging(ByVal sender As Object, ByVal e As System.EventArgs) Implements IDataSelectedElementHandling.DataSelectedElementChanging
        Me.Save_Values()
    End Sub
End Class
