' Shows the internal forces of a calculation, bearing by bearing, as load cases in one data grid
' and load combinations in another. The caller assigns Calculation. Its IsCalculated event fills
' the bearing combo box, builds the grid column styles once and binds both grids to the selected
' bearing. Changing the combo selection rebinds the grids, and DoClear unbinds them. Closing only
' hides the form until DoClose is true; then window bounds, splitter height and TopMost are
' written to Setting, which Load reads back.
Imports System.ComponentModel
Imports SellaVia

Public Class frmInternalForces

    ''' <summary>
    ''' Declared WithEvents, so assigning a new object through the Calculation property moves the
    ''' DoClear and IsCalculated handlers to that object.
    ''' </summary>
    Private WithEvents _Calculation As CalBRA

    ''' <summary>
    ''' While False, a close request only hides the form so the same instance can be shown again;
    ''' set it to True before the final close so the layout gets saved.
    ''' </summary>
    Private _DoClose As Boolean = False

    ''' <summary>
    ''' Shared language object; its Changed event re-runs SetLanguage so captions follow a language
    ''' switch at runtime.
    ''' </summary>
    Private WithEvents _Language As SellaVia.Language = SellaVia.Language.Obj
    '---------------------------------------------------------------------------------
    '   Language-Handler
    '---------------------------------------------------------------------------------
    Private Sub _Language_Changed(Sender As Object, e As EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub

    ''' <summary>
    ''' Walks the whole control tree and uses each check box's or radio button's Name as the key for
    ''' its text.
    ''' </summary>
    Private Sub SetLanguageControls(ByVal MainCon As Control)

        For Each Con As Control In MainCon.Controls
            If TypeOf Con Is CheckBox Then
                CType(Con, CheckBox).Text = _Language.GetString(Con.Name)
            ElseIf TypeOf (Con) Is RadioButton Then
                CType(Con, RadioButton).Text = _Language.GetString(Con.Name)
            End If
            ' Recurses into every control, not only containers, so controls nested at any depth
            ' are reached.
            SetLanguageControls(Con)
        Next

    End Sub

    Private Sub SetLanguage()
        With _Language
            ' The strings are loaded under this form's name and cleared at the end, so any new
            ' GetString call has to go between Load and Clear.
            .Load(Me.Name)

            Me.Text = .GetString("Caption")

            Me.lblBearing.Text = .GetString("lblBearing")
            Me.WindowTopMost.ToolTipText = .GetString("TBB_WindowTopMost")


            Me.DataGrid1.CaptionText = .GetString("LoadCaseGrid")
            Me.DataGrid2.CaptionText = .GetString("LoadCombinationsGrid")

            .Clear()
        End With
    End Sub

    '
    '       Property
    '

    Property DoClose() As Boolean
        Get
            Return _DoClose
        End Get
        Set(ByVal Value As Boolean)
            _DoClose = Value
        End Set
    End Property


    Property Calculation() As CalBRA
        Get
            Return _Calculation
        End Get
        Set(ByVal Value As CalBRA)
            _Calculation = Value
        End Set
    End Property

    '
    '       Form - EventHandler
    '
    Private Sub frmInternalForces_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' First set the Size und Position
        Me.Left = Setting.GetValue(Me.Name, "Left", Me.Left)
        ' Each stored value falls back to the designer's current value when no setting exists yet.
        Me.Top = Setting.GetValue(Me.Name, "Top", Me.Top)

        Me.Height = Setting.GetValue(Me.Name, "Height", Me.Size.Height)
        Me.Width = Setting.GetValue(Me.Name, "Width", Me.Size.Width)

        ' The default splitter height is half the client height, e.g. a client height of 600 gives
        ' 300 for the upper grid.
        Me.DataGrid1.Height = Setting.GetValue(Me.Name, "Splitter_H", Me.ClientSize.Height / 2)
        Me.TopMost = Setting.GetValue(Me.Name, "TopMost", False)
        ' Keeps the toolbar button's pushed state in step with the restored TopMost.
        Me.WindowTopMost.Pushed = Me.TopMost


    End Sub

    Private Sub frmInternalForces_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Cancelling and hiding keeps the instance, its bindings and its event handlers alive.
        If _DoClose = False Then
            e.Cancel = True
            Me.Hide()
        Else
            ' Bounds are saved only in the Normal state, so a minimized or maximized window does
            ' not overwrite the last normal size. Splitter height and TopMost are saved in any
            ' state.
            If Me.WindowState = FormWindowState.Normal Then
                Setting.SetValue(Me.Name, "Left", Me.Left.ToString)
                Setting.SetValue(Me.Name, "Top", Me.Top.ToString)

                Setting.SetValue(Me.Name, "Height", Me.Height.ToString)
                Setting.SetValue(Me.Name, "Width", Me.Width.ToString)
            End If
            Setting.SetValue(Me.Name, "Splitter_H", DataGrid1.Size.Height.ToString)
            Setting.SetValue(Me.Name, "TopMost", Me.WindowTopMost.Pushed.ToString)
        End If

    End Sub

    '
    '       Calculation - EventHandler
    '
    Private Sub _Calculation_DoClear(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Calculation.DoClear
        ' Unbinds both grids so no stale results stay visible while the calculation is cleared.
        Me.DataGrid1.DataSource = Nothing
        Me.DataGrid2.DataSource = Nothing
    End Sub

    Private Sub _Calculation_IsCalculated() Handles _Calculation.IsCalculated
        Dim Index As Integer

        ' Results are shown if the calculation is Ok, or if BRAPlus is active with printing always
        ' allowed. Or is not short-circuited, so both sides are always evaluated.
        If _Calculation.Ok = True Or (BRAPlus.Obj.Active = True And BRAPlus.Obj.PrintAlwaysAllowed = True) Then

            ' Must run first so the combo box has entries and a selection. Its text "3", for
            ' example, gives Index 2.
            RefreshTabPage()
            Index = CInt(Me.CBox_CurrentBearing.Text) - 1

            ' Styles are built only once, from the selected bearing's LoadCase list. Both grids
            ' get the Mi column, and only the combinations grid gets f. Later bearings reuse these
            ' styles, so their lists must have the same type name for the MappingName to match.
            If Me.DataGrid1.TableStyles.Count = 0 Then
                DataCreateTableStyle(Me.DataGrid1, _Calculation.Bearing(Index).LoadCase, True, False, False)
                DataCreateTableStyle(Me.DataGrid2, _Calculation.Bearing(Index).LoadCase, True, False, True)
            End If

            Me.DataGrid1.DataSource = _Calculation.Bearing(Index).LoadCase
            Me.DataGrid2.DataSource = _Calculation.Bearing(Index).LoadCombi


        End If
    End Sub

    '
    '       ToolBar - EventHandler
    '
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Image index 0 is the stay-on-top button; its pushed state is applied directly to
        ' TopMost.
        Select Case e.Button.ImageIndex
            Case 0
                Me.TopMost = e.Button.Pushed
        End Select

    End Sub
    
    '
    '       Others - EventHandler
    '
    Private Sub frmInternalForces_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        ' Clears the current cell of both grids when the form loses focus; any exception from this
        ' is swallowed.
        Try
        Me.DataGrid1.CurrentCell = Nothing
        Me.DataGrid2.CurrentCell = Nothing
        Catch

        End Try
    End Sub

    Private Sub CBox_CurrentBearing_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBox_CurrentBearing.SelectedIndexChanged
        Dim Index As Integer

        ' The selection can change before a Calculation is assigned. It also changes when
        ' RefreshTabPage sets SelectedIndex to 0, so the grids may already be bound here before
        ' IsCalculated binds them.
        If Not _Calculation Is Nothing Then
            Index = CInt(Me.CBox_CurrentBearing.Text) - 1

            Me.DataGrid1.DataSource = _Calculation.Bearing(Index).LoadCase
            Me.DataGrid2.DataSource = _Calculation.Bearing(Index).LoadCombi

        End If

    End Sub

    ''' <summary>
    ''' Builds one table style with a fixed column order: Comment, N, Vy, Vz, Mx, My, Mz, optional
    ''' Mi and Sd, then Z, D and optional f. With Mi and f set, as for the combinations grid, that
    ''' gives 10 columns. The style's MappingName is the runtime type name of Value with "BRA."
    ''' removed, and the grid matches it against its bound list.
    ''' </summary>
    Private Sub DataCreateTableStyle(ByVal DGrid As System.Windows.Forms.DataGrid, ByVal Value As Object, ByVal With_Mi As Boolean, ByVal With_Sd As Boolean,
                                      ByVal With_f As Boolean)
        '------------------------------------------------------
        '       Create a Table-Style
        '------------------------------------------------------
        Dim TableStyle1 As System.Windows.Forms.DataGridTableStyle
        Dim TextColumn As System.Windows.Forms.DataGridTextBoxColumn
        ' All numeric columns use two decimals, e.g. 3.14159 shows as 3.14.
        Dim Format As String = "0.00"

        TableStyle1 = New DataGridTableStyle()
        ' Set Name of the TableStyle
        TableStyle1.MappingName = Value.GetType.ToString.Replace("BRA.", "")
        ' Not RowHeaders
        TableStyle1.RowHeadersVisible = False
        ' Set GridLineColor
        TableStyle1.GridLineColor = System.Drawing.Color.RoyalBlue
        TableStyle1.HeaderBackColor = System.Drawing.Color.RoyalBlue
        TableStyle1.HeaderForeColor = System.Drawing.Color.White
        TableStyle1.AlternatingBackColor = System.Drawing.Color.LightCyan


        TextColumn = New DataGridTextBoxColumn()
        ' The Comment column has no header text and is wider than the numeric columns.
        TextColumn.MappingName = "Comment"
        TextColumn.HeaderText = ""
        TextColumn.Width = 140

        TableStyle1.GridColumnStyles.Add(TextColumn)

        ' The rest
        TextColumn = New DataGridTextBoxColumn()
        TextColumn.MappingName = "N"
        TextColumn.HeaderText = "N [kN]"
        TextColumn.Format = Format
        TextColumn.Width = 75
        TextColumn.Alignment = HorizontalAlignment.Center

        TableStyle1.GridColumnStyles.Add(TextColumn)

        TextColumn = New DataGridTextBoxColumn()
        TextColumn.MappingName = "Vy"
        TextColumn.HeaderText = "Vy [kN]"
        TextColumn.Format = Format
        TextColumn.Width = 75
        TextColumn.Alignment = HorizontalAlignment.Center

        TableStyle1.GridColumnStyles.Add(TextColumn)

        TextColumn = New DataGridTextBoxColumn()
        TextColumn.MappingName = "Vz"
        TextColumn.HeaderText = "Vz [kN]"
        TextColumn.Format = Format
        TextColumn.Width = 75
        TextColumn.Alignment = HorizontalAlignment.Center

        TableStyle1.GridColumnStyles.Add(TextColumn)

        TextColumn = New DataGridTextBoxColumn()
        TextColumn.MappingName = "Mx"
        TextColumn.HeaderText = "Mx [kNcm]"
        TextColumn.Format = Format
        TextColumn.Width = 75
        TextColumn.Alignment = HorizontalAlignment.Center

        TableStyle1.GridColumnStyles.Add(TextColumn)

        TextColumn = New DataGridTextBoxColumn()
        TextColumn.MappingName = "My"
        TextColumn.HeaderText = "My [kNcm]"
        TextColumn.Format = Format
        TextColumn.Width = 75
        TextColumn.Alignment = HorizontalAlignment.Center

        TableStyle1.GridColumnStyles.Add(TextColumn)

        TextColumn = New DataGridTextBoxColumn()
        TextColumn.MappingName = "Mz"
        TextColumn.HeaderText = "Mz [kNcm]"
        TextColumn.Format = Format
        TextColumn.Width = 75
        TextColumn.Alignment = HorizontalAlignment.Center

        TableStyle1.GridColumnStyles.Add(TextColumn)

        ' Optional columns are inserted between Mz and Z, so the switches change positions only,
        ' never the order of the fixed columns.
        If With_Mi Then
            TextColumn = New DataGridTextBoxColumn()
            TextColumn.MappingName = "Mi"
            TextColumn.HeaderText = "Mi [kNcm]"
            TextColumn.Format = Format
            TextColumn.Width = 75
            TextColumn.Alignment = HorizontalAlignment.Center

            TableStyle1.GridColumnStyles.Add(TextColumn)
        End If

        If With_Sd Then
            TextColumn = New DataGridTextBoxColumn()
            TextColumn.MappingName = "Sd"
            TextColumn.HeaderText = "Sd"
            TextColumn.Format = Format
            TextColumn.Width = 75
            TextColumn.Alignment = HorizontalAlignment.Center

            TableStyle1.GridColumnStyles.Add(TextColumn)
        End If

        TextColumn = New DataGridTextBoxColumn()
        TextColumn.MappingName = "Z"
        TextColumn.HeaderText = "Z [kN]"
        TextColumn.Format = Format
        TextColumn.Width = 75
        TextColumn.Alignment = HorizontalAlignment.Center

        TableStyle1.GridColumnStyles.Add(TextColumn)

        TextColumn = New DataGridTextBoxColumn()
        TextColumn.MappingName = "D"
        TextColumn.HeaderText = "D [kN]"
        TextColumn.Format = Format
        TextColumn.Width = 75
        TextColumn.Alignment = HorizontalAlignment.Center

        TableStyle1.GridColumnStyles.Add(TextColumn)


        If With_f Then
            TextColumn = New DataGridTextBoxColumn()
            TextColumn.MappingName = "f"
            TextColumn.HeaderText = "f [mm]"
            TextColumn.Format = Format
            TextColumn.Width = 75
            TextColumn.Alignment = HorizontalAlignment.Center

            TableStyle1.GridColumnStyles.Add(TextColumn)
        End If
        '-----------------------------------------------------------------------------


        ' Add the new table style to the DataGrid (this causes the DataGrid to reformat with the new style)
        DGrid.TableStyles.Clear()
        DGrid.TableStyles.Add(TableStyle1)
    End Sub

    Private Sub RefreshTabPage()

        ' The list is rebuilt only when the number of bearings changes, so an unchanged count
        ' keeps the user's selection. Entries are 1-based strings ("1" to n), which is why the
        ' handlers subtract 1 for the Bearing index.
        If CBox_CurrentBearing.Items.Count <> _Calculation.Bearing.Count Then
            CBox_CurrentBearing.Items.Clear()
            For Pos As Integer = 1 To _Calculation.Bearing.Count
                Me.CBox_CurrentBearing.Items.Add(Pos.ToString)
            Next

            Me.CBox_CurrentBearing.SelectedIndex = 0
        End If


    End Sub

End Class
