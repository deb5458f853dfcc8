' Shows a parts list's "Positions" and "Sum_BRA" tables read-only in two grids and lets the user
' choose Print, Preview or Back. The choice reaches the caller through the dialog result and
' DoPrint. Display binds the data and the print document, then opens the form modally. Load
' restores the saved layout and builds localized column styles through SetLanguage, which runs
' again whenever the shared Language object raises Changed. Print renders the document in the
' embedded preview control, and the document's EndPrint then closes the form with OK. Closing
' saves the window geometry and the list's SelectTyp.
Imports System.ComponentModel

Imports SellaVia

Public Class frmPartsList

    Private WithEvents _PrintDocument As Printing.PrintDocument
    ''' <summary>
    ''' Shared language object, declared WithEvents so that a Changed event relabels the form while
    ''' it is open.
    ''' </summary>
    Private WithEvents _Language As Language = Language.Obj
    Private _PList As PartsList

    ''' <summary>
    ''' True only when the Print button was chosen; the caller reads it through DoPrint after the
    ''' dialog returns.
    ''' </summary>
    Private _DoPrint As Boolean

    ''' <summary>
    ''' Upper bound 5 gives six header texts, one per column in DataCreateTableStyle_Pos; entry i
    ''' comes from key "GridPos_Col" &amp; (i + 1), so index 0 uses "GridPos_Col1".
    ''' </summary>
    Private _GridPos_ColText(5) As String
    ''' <summary>
    ''' Three header texts for the three Sum_BRA columns, from keys "GridSumBRA_Col1" to
    ''' "GridSumBRA_Col3".
    ''' </summary>
    Private _GridSumBRA_ColText(2) As String

    Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub

    Private Sub SetLanguage()
        With _Language
            ' Strings for this form are loaded first, read with GetString, then released by Clear,
            ' so every lookup must sit between Load and Clear.
            .Load(Name)

            Text = .GetString("Caption")
            TBB_Print.ToolTipText = .GetString("TBB_Print")
            TBB_PreView.ToolTipText = .GetString("TBB_PreView")
            TBB_Back.ToolTipText = .GetString("TBB_Back")

            DataGrid_Pos.CaptionText = .GetString("GridPos_Caption")
            For i As Int32 = 0 To _GridPos_ColText.GetUpperBound(0)
                _GridPos_ColText(i) = .GetString("GridPos_Col" & (i + 1).ToString)
            Next

            DataGrid_BRASum.CaptionText = .GetString("GridSumBRA_Caption")
            For i As Int32 = 0 To _GridSumBRA_ColText.GetUpperBound(0)
                _GridSumBRA_ColText(i) = .GetString("GridSumBRA_Col" & (i + 1).ToString)
            Next

            .Clear()

            ' Styles are rebuilt after the arrays are filled, because each column copies its
            ' header text only when it is created.
            DataCreateTableStyle_Pos()
            DataCreateTableStyle_BRASum()
        End With
    End Sub



    Public Function Display(ByVal PList As PartsList, ByVal PrintDoc As Printing.PrintDocument) As DialogResult
        ' Views with edit and new rows turned off make both grids read-only; table names must
        ' match the style MappingNames.
        Dim DataView1 As New DataView(PList.Ds.Tables("Positions"))
        DataView1.AllowEdit = False
        DataView1.AllowNew = False
        DataGrid_Pos.DataSource = DataView1

        Dim DataView2 As New DataView(PList.Ds.Tables("Sum_BRA"))
        DataView2.AllowEdit = False
        DataView2.AllowNew = False
        DataGrid_BRASum.DataSource = DataView2

        ' Print and Preview are enabled only when Positions has rows; the Sum_BRA row count is not
        ' checked.
        TBB_Print.Enabled = DataView1.Count > 0
        TBB_PreView.Enabled = DataView1.Count > 0

        ' Kept for Closing, which reads SelectTyp, so the form must be opened through Display.
        _PList = PList
        PrintPreviewControl1.Document = PrintDoc
        ' Assigned to the WithEvents field so that EndPrint from this document reaches this form.
        _PrintDocument = PrintDoc

        Return ShowDialog()
    End Function

    Private Sub DataCreateTableStyle_Pos()
        Dim TableStyle1 As New DataGridTableStyle
        With TableStyle1
            ' Must equal the DataTable name for the style to apply, and the centering loop below
            ' looks the style up by this key.
            .MappingName = "Positions"

            .RowHeadersVisible = False
            .GridLineColor = System.Drawing.Color.RoyalBlue
            .HeaderBackColor = System.Drawing.Color.RoyalBlue
            .HeaderForeColor = System.Drawing.Color.White
        End With

        Dim TextColumn1 As New DataGridTextBoxColumn
        With TextColumn1
            .MappingName = "Pos"
            .HeaderText = _GridPos_ColText(0)
            .Width = 100
        End With
        TableStyle1.GridColumnStyles.Add(TextColumn1)

        Dim TextColumn2 As New DataGridTextBoxColumn
        With TextColumn2
            .MappingName = "Count"
            .HeaderText = _GridPos_ColText(1)
            .Width = 50
        End With
        TableStyle1.GridColumnStyles.Add(TextColumn2)

        Dim TextColumn3 As New DataGridTextBoxColumn
        With TextColumn3
            .MappingName = "BRATyp"
            .HeaderText = _GridPos_ColText(2)
            .Width = 200
        End With
        TableStyle1.GridColumnStyles.Add(TextColumn3)

        Dim TextColumn4 As New DataGridTextBoxColumn
        With TextColumn4
            .MappingName = "ArtNum"
            .HeaderText = _GridPos_ColText(3)
            .Width = 150
        End With
        TableStyle1.GridColumnStyles.Add(TextColumn4)

        Dim TextColumn5 As New DataGridTextBoxColumn
        With TextColumn5
            .MappingName = "Anz"
            .HeaderText = _GridPos_ColText(4)
            .Width = 100
        End With
        TableStyle1.GridColumnStyles.Add(TextColumn5)

        Dim TextColumn6 As New DataGridTextBoxColumn
        With TextColumn6
            .MappingName = "Sum"
            .HeaderText = _GridPos_ColText(5)
            .Width = 50
        End With
        TableStyle1.GridColumnStyles.Add(TextColumn6)

        ' Clearing first makes each SetLanguage call replace the style instead of adding a second
        ' style for the same table.
        DataGrid_Pos.TableStyles.Clear()
        DataGrid_Pos.TableStyles.Add(TableStyle1)

        ' Centers every column of the style after all columns have been added.
        For Each Col As Object In DataGrid_Pos.TableStyles("Positions").GridColumnStyles
            CType(Col, DataGridColumnStyle).Alignment = HorizontalAlignment.Center
        Next
    End Sub

    Private Sub DataCreateTableStyle_BRASum()
        Dim TableStyle2 As New DataGridTableStyle
        With TableStyle2
            .MappingName = "Sum_BRA"

            .RowHeadersVisible = False
            .GridLineColor = System.Drawing.Color.RoyalBlue
            .HeaderBackColor = System.Drawing.Color.RoyalBlue
            .HeaderForeColor = System.Drawing.Color.White
        End With

        Dim TextColumn11 As New DataGridTextBoxColumn
        With TextColumn11
            .MappingName = "Count"
            .HeaderText = _GridSumBRA_ColText(0)
            .Width = 100
        End With
        TableStyle2.GridColumnStyles.Add(TextColumn11)

        Dim TextColumn12 As New DataGridTextBoxColumn
        With TextColumn12
            .MappingName = "BRATyp"
            .HeaderText = _GridSumBRA_ColText(1)
            .Width = 200
        End With
        TableStyle2.GridColumnStyles.Add(TextColumn12)

        Dim TextColumn13 As New DataGridTextBoxColumn
        With TextColumn13
            .MappingName = "ArtNum"
            .HeaderText = _GridSumBRA_ColText(2)
            .Width = 150
        End With
        TableStyle2.GridColumnStyles.Add(TextColumn13)

        DataGrid_BRASum.TableStyles.Clear()
        DataGrid_BRASum.TableStyles.Add(TableStyle2)

        For Each Col As Object In DataGrid_BRASum.TableStyles("Sum_BRA").GridColumnStyles
            CType(Col, DataGridColumnStyle).Alignment = HorizontalAlignment.Center
        Next
    End Sub

    Private Sub frmPartsList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The current value is passed as the fallback, so a first run keeps the designer layout.
        Left = Setting.GetValue(Name, "Left", Left)
        Top = Setting.GetValue(Name, "Top", Top)
        Height = Setting.GetValue(Name, "Height", Size.Height)
        Width = Setting.GetValue(Name, "Width", Size.Width)

        ' Grid heights are stored under the splitter keys written in Closing.
        DataGrid_Pos.Height = Setting.GetValue(Name, "Splitter_H", DataGrid_Pos.Height)
        DataGrid_BRASum.Height = Setting.GetValue(Name, "Splitter_H2", DataGrid_BRASum.Height)

        SetLanguage()
    End Sub

    Private Sub frmPartsList_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Geometry is saved only in the normal window state, so maximized or minimized bounds
        ' never overwrite the stored layout.
        If WindowState = FormWindowState.Normal Then
            Setting.SetValue(Name, "Left", Left.ToString)
            Setting.SetValue(Name, "Top", Top.ToString)
            Setting.SetValue(Name, "Height", Height.ToString)
            Setting.SetValue(Name, "Width", Width.ToString)

            Setting.SetValue(Name, "Splitter_H", DataGrid_Pos.Size.Height.ToString)
            Setting.SetValue(Name, "Splitter_H2", DataGrid_BRASum.Size.Height.ToString)

        End If

        ' Saved in every window state, and it needs _PList set by Display.
        Setting.SetValue(Name, "SelectTyp", _PList.SelectTyp.ToString)
    End Sub

    ''' <summary>
    ''' Fires after the preview control finishes rendering for Print. It restores the wait cursor
    ''' and closes with OK, so the caller sees DoPrint true.
    ''' </summary>
    Private Sub _PrintDocument_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles _PrintDocument.EndPrint
        Cursor.Current = Cursors.Default

        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        If e.Button Is TBB_Back Then
            Me.Close()
            ' Back always ends with Cancel and leaves DoPrint unchanged.
            DialogResult = DialogResult.Cancel

        ElseIf e.Button Is TBB_PreView Or e.Button Is TBB_Print Then

            _DoPrint = (e.Button Is TBB_Print)

            ' Print does not close the form here; closing waits for EndPrint. Preview closes at
            ' once with OK and DoPrint false.
            If _DoPrint Then
                Cursor.Current = Cursors.WaitCursor
                PrintPreviewControl1.Visible = True
                PrintPreviewControl1.InvalidatePreview()
            Else
                DialogResult = DialogResult.OK
                Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Read by the caller after Display returns to tell Print from Preview, since both give OK.
    ''' </summary>
    Public ReadOnly Property DoPrint() As Boolean
        Get
            Return _DoPrint
        End Get
    End Property
End Class
