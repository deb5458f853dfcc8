' Lays out and paints the printed result report of a BRA calculation, or its parts list, in
' millimetre page units. Init supplies the printer and the shared PageFrame, Calculation or
' PartsList supply the data, and the localized texts are filled by SetLanguage whenever the shared
' Language raises Changed. Draw is the entry point: it chooses the page type and then runs
' Draw_Input, Draw_Statics and Draw_Graphics in that order, or Draw_PartsList. Each of these
' writes row by row into the PageFrame, calls NewPage to break pages, and paints pictures and
' table cells only while the current row lies on the page being drawn. After each Draw, Count
' holds the page of the last row.
Imports SellaVia.Language
Imports ViewGraphic
Imports SellaVia.Drawing
Imports SellaVia.Calculation.CalWind
Imports WindDIN_EN_1991_1_4_NA
Imports SellaVia
Imports VB = Microsoft.VisualBasic

Public Class PageResult

#Region "Declarations"
    ''' <summary>
    ''' Selects what Draw renders: the calculation report, or the parts list from the PartsList data
    ''' set.
    ''' </summary>
    Public Enum ePageTape
        Result
        PartsList
    End Enum
    Private _ClientBounds As New RectangleF
    Private Const _Space As Integer = 70 'mm
    Private _Printer As SellaVia.Print_PHYSICAL
    ''' <summary>
    ''' Reported through Count. It starts at 1 and is replaced at the end of every Draw with the
    ''' page that the last row fell on.
    ''' </summary>
    Private _Count As Integer = 1 'Anzahl an Seite gerechnet
    Private _Calculation As CalBRA
    Private _PartsList As PartsList
    Private _PrintOptions As New PrintOption()
    Private _PageFrame As SellaVia.PageFrame
    ''' <summary>
    ''' Height in mm of one table row. The paging code divides the space left on the page by this
    ''' value to find how many rows fit.
    ''' </summary>
    Private Const _h_Row As Single = 6 'Tabellenzeilen Hoehe
    Private _PageType As ePageTape = ePageTape.Result
    ''' <summary>
    ''' Bound to the shared Language instance, so any language change refills all caption arrays
    ''' through SetLanguage.
    ''' </summary>
    Private WithEvents _Language As Language = Language.Obj
#End Region

#Region "Captions + Text laden"
    ''' <summary>
    ''' Buffers of localized text, indexed from 0, filled by SetLanguage from resource keys that are
    ''' numbered from 1.
    ''' </summary>
    Private _Caption(5) As String
    Private _txt(50) As String
    Private _txtWindDIN(3) As String
    Private _txtWindDIN_h(3) As String
    Private _txtWindSIA(4) As String
    Private _txtWindSIA_Cat(3) As String
    Private _txtBRA(15) As String
    Private _txtIF(6) As String
    Private _txtVer(9) As String
    Private _txtMSG(4) As String
    Private _txtPartsList(1) As String
    Private _txtPartsList_Pos_Caption As String
    Private _txtPartsList_Pos_Col(6) As String
    Private _txtPartsList_SumBRA_Caption As String
    Private _txtPartsList_SumBRA_Col(2) As String
    ''' <summary>
    ''' Needs Init to have run first, because SetLanguage also writes the heading texts into
    ''' _PageFrame.
    ''' </summary>
    Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As EventArgs) Handles _Language.Changed
        Me.SetLanguage()
    End Sub
    ''' <summary>
    ''' Loads the "Result" resource set into the arrays, then clears it and loads "PageFrame" for
    ''' the frame headings. The order matters because Clear drops the strings loaded before it.
    ''' </summary>
    Private Sub SetLanguage()
        Dim Lang As Language = Me._Language
        Dim i As Integer

        ' Lade Captions aus Ressource
        Lang.Load("Result")
        ' In these two loops index i-1 takes key number i, and i runs only up to the upper bound.
        ' _Caption therefore gets keys Caption_1 to Caption_5 in slots 0 to 4.
        For i = 1 To _Caption.GetUpperBound(0)
            _Caption(i - 1) = Lang.GetString("Caption_" & CStr(i))
        Next i
        For i = 1 To _txt.GetUpperBound(0)
            _txt(i - 1) = Lang.GetString("txt_" & CStr(i))
        Next i

        ' From here on every slot i takes key number i+1, so each array is filled from slot 0
        ' through its upper bound.
        For i = 0 To _txtWindDIN.GetUpperBound(0)
            _txtWindDIN(i) = Lang.GetString("txtWindDIN_" & CStr(i + 1))
        Next i
        For i = 0 To _txtWindDIN_h.GetUpperBound(0)
            _txtWindDIN_h(i) = Lang.GetString("txtWindDIN_h_" & CStr(i + 1))
        Next i

        For i = 0 To _txtWindSIA.GetUpperBound(0)
            _txtWindSIA(i) = Lang.GetString("txtWindSIA_" & CStr(i + 1))
        Next i
        For i = 0 To _txtWindSIA_Cat.GetUpperBound(0)
            _txtWindSIA_Cat(i) = Lang.GetString("txtWindSIA_Cat_" & CStr(i + 1))
        Next i

        For i = 0 To _txtBRA.GetUpperBound(0)
            _txtBRA(i) = Lang.GetString("txtBRA_" & CStr(i + 1))
        Next i
        For i = 0 To _txtIF.GetUpperBound(0)
            _txtIF(i) = Lang.GetString("txtIF_" & CStr(i + 1))
        Next i

        For i = 0 To _txtVer.GetUpperBound(0)
            _txtVer(i) = Lang.GetString("txtVer_" & CStr(i + 1))
        Next i
        For i = 0 To _txtMSG.GetUpperBound(0)
            _txtMSG(i) = Lang.GetString("msgText_" & CStr(i + 1))
        Next i

        For i = 0 To _txtPartsList.GetUpperBound(0)
            _txtPartsList(i) = Lang.GetString("txtPartsList_" & CStr(i + 1))
        Next i
        _txtPartsList_Pos_Caption = Lang.GetString("txtPartsList_Pos_Caption")
        For i = 0 To _txtPartsList_Pos_Col.GetUpperBound(0)
            ' These keys have no underscore before the number, e.g. "txtPartsList_Pos_Col1".
            _txtPartsList_Pos_Col(i) = Lang.GetString("txtPartsList_Pos_Col" & CStr(i + 1))
        Next i
        _txtPartsList_SumBRA_Caption = Lang.GetString("txtPartsList_SumBRA_Caption")
        For i = 0 To _txtPartsList_SumBRA_Col.GetUpperBound(0)
            _txtPartsList_SumBRA_Col(i) = Lang.GetString("txtPartsList_SumBRA_Col" & CStr(i + 1))
        Next i

        ' Lade Captions aus Ressource
        Lang.Clear()
        Lang.Load("PageFrame")
        _PageFrame.Project_Heading = Lang.GetString("Project")
        _PageFrame.ProNr_Heading = Lang.GetString("ProNr")
        _PageFrame.Side_Heading = Lang.GetString("Side")
        _PageFrame.Pos_Heading = Lang.GetString("Pos")
        _PageFrame.Date_Heading = Lang.GetString("Date")

        Lang.Clear()
        ' Only clears the local variable. The shared _Language object stays alive and subscribed.
        Lang = Nothing
    End Sub
#End Region

    ''' <summary>
    ''' Rounds both values to the given number of digits before comparing them, so values that
    ''' differ only beyond that precision print as "=". Example with digits 2: 12.344 and 12.341
    ''' both round to 12.34, giving "=". 12.35 against 12.34 gives "&gt;".
    ''' </summary>
    Private Function CompareString(z1 As Double, z2 As Double, digits As Integer) As String
        z1 = Math.Round(z1, digits)
        z2 = Math.Round(z2, digits)
        Select Case z1
            Case Is < z2
                CompareString = "<"
            Case Is > z2
                CompareString = ">"
            Case Else
                CompareString = "="
        End Select
    End Function

    ''' <summary>
    ''' Must be called before Draw and before any language change, since Draw and SetLanguage both
    ''' use the printer and page frame stored here.
    ''' </summary>
    Public Sub Init(ByRef Printer As SellaVia.Print_PHYSICAL, ByVal PFrame As SellaVia.PageFrame)
        Me._Printer = Printer
        Me._PageFrame = PFrame
    End Sub

    ''' <summary>
    ''' Re-initializes the page frame whenever the text font option has changed. It then switches to
    ''' millimetre units, rotates for landscape, clips to the client area and runs the sections for
    ''' the current page type.
    ''' </summary>
    Public Sub Draw(ByVal g As Graphics, ByVal Page As Integer)
        Dim gst_ As Drawing2D.GraphicsState

        If _PageFrame.Font.Equals(_Options.TextFont) = False Then _PageFrame.Init(_Options.TextFont)

        Dim pen_Frame As New Pen(Color.Black, 0.2)

        g.PageUnit = GraphicsUnit.Millimeter
        g.PageScale = 1

        ' Verschiebt den Nullpunkt auf das Bild Oben-Rechts
        gst_ = g.Save()
        If _Printer.PrintDocument.DefaultPageSettings.Landscape Then
            _Printer.Drive270(g)
        End If
        g.SetClip(_PageFrame.ClientBound)

        Select Case _PageType
            Case ePageTape.Result
                Draw_Input(g, Page)
                Draw_Statics(g, Page)
                Draw_Graphics(g, Page)
            Case ePageTape.PartsList
                Draw_PartsList(g, Page)
        End Select

        g.Restore(gst_)
        gst_ = g.Save()
        ' The logo is drawn only on page 1, as a 32 x 20 mm image placed 60 mm left of the right
        ' margin and 22 mm below the top margin.
        Dim logo As New Bitmap(My.Resources.DALNONO_logo)
        If Page = 1 Then g.DrawImage(logo, New RectangleF(_Printer.MarginBounds.Right - 60, _Printer.MarginBounds.Top + 22, 32, 20))
        logo.Dispose()
        g.Restore(gst_)

        ' Stores the page of the frame's current row, which is the page the layout reached after
        ' all sections ran.
        _Count = _PageFrame.PageOfRow(_PageFrame.Row)
    End Sub

    ''' <summary>
    ''' Prints an internal-forces list as a table that splits across pages. MaxRows is the last
    ''' index to print, normally Count - 1. Column 0 holds each entry's comment, and columns 1 to 4
    ''' hold N, Vz, My and Mz, plus Mi when With_Mi is set. DesignLoads adds the design suffix "d"
    ''' to the header symbols.
    ''' </summary>
    Private Sub Draw_Table(ByVal g As Graphics, CurrentIFList As InternalForcesList, With_Mi As Boolean, DesignLoads As Boolean, MaxRows As Integer)
        Dim Col As Integer, j0 As Integer, r_Az As Integer

        With _PageFrame
            Dim Table_Loads As New Table
            Table_Loads.Font = _Options.TableFont
            Table_Loads.LineWidth = 0.25
            Table_Loads.FixedCols = 0
            Table_Loads.ColorFixed = Color.FromArgb(192, 192, 255)
            Table_Loads.OptimizedForFax = _PrintOptions.OptimizedForFax
            Table_Loads.ColorBlackWhite = _PrintOptions.ColorBlackWhite
            Dim i As Integer, Anz_i As Integer, row_Anz As Integer, Anz_Rows As Integer
            Dim Anz_Cols As Integer, Design As String

            .Row -= 1
            ' Tabelle
            i = 0 : Anz_i = MaxRows
            ' Number of data rows that fit below the current position: the remaining height
            ' divided by the row height, rounded down, minus one row for the header. Example:
            ' client top 20, height 250, current Y 200 gives Int(70 / 6) = 11, so RowBounds is 10.
            Dim RowBounds As Integer = CInt(Int((.ClientBound.Top + .ClientBound.Height - .Current.Y) / _h_Row)) - 1
            ' If not even one data row fits under a header, the table starts on a new page
            ' instead.
            If RowBounds < 1 Then
                .NewPage()
                RowBounds = CInt(Int((.ClientBound.Top + .ClientBound.Height - .Current.Y) / _h_Row)) - 1
            End If

            Do While i <= Anz_i
                r_Az = Math.Min(RowBounds, Anz_i - i)
                ' Picks the last index of this chunk, which replaces the value from the line
                ' above. Example: 15 entries (Anz_i = 14), RowBounds 10, i = 0: since 10 <= 14,
                ' r_Az = 9, so entries 0 to 9 are printed under one header in an 11-row table.
                If RowBounds <= (Anz_i - i) Then r_Az = RowBounds + i - 1 Else r_Az = Anz_i

                If With_Mi = True Then
                    Anz_Cols = 6
                Else
                    Anz_Cols = 5
                End If

                ' The table height and row count cover the data rows from i to r_Az plus the
                ' header row.
                Table_Loads.Init(.ClientBound.Left + 1, .Current.Y, _PageFrame.ClientBound.Width - 2, _h_Row * (r_Az + 2 - i), Anz_Cols, r_Az + 2 - i)

                ' Cells are painted only when the current row belongs to the page being drawn. The
                ' paging steps below still run, so every page pass reaches the same layout.
                If .Page = .PageOfRow(.Row) Then
                    Table_Loads.ColWidth(0) = 40
                    ' Column 0 is fixed at 40 mm and the rest of the width is shared equally.
                    ' Example: width 170 with 6 columns gives (168 - 40) / 5 = 25.6 mm per column.
                    Table_Loads.ColWidth(1) = (_PageFrame.ClientBound.Width - 2 - Table_Loads.ColWidth(0)) / (Anz_Cols - 1)
                    For Col = 2 To Anz_Cols - 1
                        Table_Loads.ColWidth(Col) = Table_Loads.ColWidth(1)
                    Next
                    Table_Loads.Draw(g)

                    ' For design loads the symbols become e.g. "z, d". For N the comma is removed,
                    ' so N gets a plain "d".
                    If DesignLoads Then Design = ", d" Else Design = ""

                    Table_Loads.fTextMatrix(g, 0, 1, String.Format("N</BOT/{0}/> [kN]", Design.Replace(",", "")), FontStyle.Bold)
                    Table_Loads.fTextMatrix(g, 0, 2, String.Format("V</BOT/z{0}/> [kN]", Design), FontStyle.Bold)
                    Table_Loads.fTextMatrix(g, 0, 3, String.Format("M</BOT/y{0}/> [kNcm]", Design), FontStyle.Bold)
                    Table_Loads.fTextMatrix(g, 0, 4, String.Format("M</BOT/z{0}/> [kNcm]", Design), FontStyle.Bold)
                    If With_Mi Then Table_Loads.fTextMatrix(g, 0, 5, String.Format("M</BOT/i{0}/> [kNcm]", Design), FontStyle.Bold)

                    For j0 = i To r_Az
                        row_Anz = j0 + 1 - i
                        Table_Loads.TextMatrix(g, row_Anz, 1, CurrentIFList(j0).N.ToString("0.00"))
                        Table_Loads.TextMatrix(g, row_Anz, 2, CurrentIFList(j0).Vz.ToString("0.00"))
                        Table_Loads.TextMatrix(g, row_Anz, 3, CurrentIFList(j0).My.ToString("0.00"))
                        Table_Loads.TextMatrix(g, row_Anz, 4, CurrentIFList(j0).Mz.ToString("0.00"))
                        If With_Mi Then Table_Loads.TextMatrix(g, row_Anz, 5, CurrentIFList(j0).Mi.ToString("0.00"))
                    Next j0
                    ' Numbers are written first with the table's current alignment. The comment
                    ' column is switched to near alignment before it is written.
                    Table_Loads.StrFormat.Alignment = StringAlignment.Near
                    For j0 = i To r_Az
                        Table_Loads.TextMatrix(g, j0 + 1 - i, 0, CurrentIFList(j0).Comment)
                    Next j0
                End If

                ' If entries remain, the rest continues on a new page with a fresh header,
                ' starting at the next index. Otherwise i jumps past the end, which ends the loop
                ' when MaxRows is Count - 1.
                If r_Az < Anz_i Then
                    .NewPage()
                    RowBounds = CInt(Int((.ClientBound.Top + .ClientBound.Height - .Current.Y) / _h_Row)) - 1
                    i = r_Az + 1
                Else
                    i = CurrentIFList.Count
                End If
            Loop
            ' Moves the frame's row position to just below the bottom edge of the last table
            ' chunk.
            .SetRowAtCurrentY(Table_Loads.Top + Table_Loads.Height)
            .Row += 1
        End With
    End Sub

    ''' <summary>
    ''' Prints the internal-force tables, the resistance checks, the interaction check, the anchor
    ''' forces, the deflection and the closing notes. The resistance values come from BRAData.Obj
    ''' for the selected BRA size.
    ''' </summary>
    Public Sub Draw_Statics(ByVal g As Graphics, ByVal Page As Integer)
        If _PrintOptions.Statics = False Then Exit Sub

        Dim Daten As Data_Element = _Calculation.DataElement
        ' True when the left and right geometry lengths differ by less than 0.001. In that case
        ' two bearings are treated as equal and only the first bearing's table is printed.
        Dim L_d_Aufl_Pos As Boolean = Math.Abs(Daten.GeoValue.lleft - Daten.GeoValue.lright) < 0.001

        With _PageFrame

            If _PrintOptions.InternalForcesLoadCase Or _PrintOptions.InternalForcesLoadCombi Then
                ' With double anchors the heading does not end the row, so _txt(7) can be appended
                ' on the same line.
                .OutTextRowf(g, String.Format("</UNL/{0}/>", _txtIF(0)), Not _Calculation.DataElement.BRA.DoubleAnchors)
                If _Calculation.DataElement.BRA.DoubleAnchors Then .OutTextRowf(g, .Current.X, .Row, " " & _txt(7))
                .OutTextRow(False)

                If _PrintOptions.InternalForcesLoadCase Then
                    .OutTextRow(g, _txtIF(1))
                    ' With exactly two bearings the labels depend on the symmetry test above. Any
                    ' other count prints one numbered table per bearing.
                    If _Calculation.Bearing.Count = 2 Then
                        If L_d_Aufl_Pos Then
                            .OutTextRow(g, _txtIF(3))
                            Draw_Table(g, _Calculation.Bearing(0).LoadCase, True, False, _Calculation.Bearing(0).LoadCase.Count - 1)
                            .OutTextRow(False)
                        Else
                            .OutTextRow(g, _txtIF(4))
                            Draw_Table(g, _Calculation.Bearing(0).LoadCase, True, False, _Calculation.Bearing(0).LoadCase.Count - 1)
                            .OutTextRow(False)
                            .OutTextRow(g, _txtIF(5))
                            Draw_Table(g, _Calculation.Bearing(1).LoadCase, True, False, _Calculation.Bearing(0).LoadCase.Count - 1)
                            .OutTextRow(False)
                        End If
                    Else
                        For i As Integer = 0 To _Calculation.Bearing.Count - 1
                            .OutTextRow(g, String.Format("{0}. {1}", (i + 1).ToString, _txtIF(6)))
                            Draw_Table(g, _Calculation.Bearing(i).LoadCase, True, False, _Calculation.Bearing(i).LoadCase.Count - 1)
                            .OutTextRow(False)
                        Next
                    End If
                End If

                If _PrintOptions.InternalForcesLoadCombi Then
                    Dim imax As Integer = _Calculation.DefiniteForces.Count - 1
                    .OutTextRow(g, _txtIF(2))
                    ' Load combinations are printed as design loads, so the header symbols carry
                    ' the "d" suffix.
                    Draw_Table(g, _Calculation.DefiniteForces, True, True, imax)
                    .OutTextRow(False)
                End If
            End If

            Dim Str(2) As String       'Hilfsstring für Belastungskombinationen
            Dim Design As String = String.Empty
            ' For DIN the design subscript becomes e.g. "y,Ed". For the other norms it stays
            ' "y,d".
            If Daten.Norm = Data_Element.eNorm.DIN Then Design = "E"
            ' SelectedBRA counts from 1, while the resistance and bearing tables in BRAData are
            ' indexed from 0.
            Dim BRA_Number As Integer = _Calculation.SelectedBRA - 1

            .OutTextRowf(g, String.Format("</UNL/{0}/>", _txtVer(0)), Not _Calculation.DataElement.BRA.DoubleAnchors)
            If _Calculation.DataElement.BRA.DoubleAnchors Then .OutTextRowf(g, .Current.X, .Row, " " & _txt(7))
            .OutTextRow(False)

            ' Automatisch aktuallisieren
            Str(0) = Math.Abs(CDbl(_Calculation.MaxInternalForcesCombi.My)).ToString("0.00") & " kNcm"
            ' Each check line shows the absolute maximum, the relation sign from CompareString at
            ' two decimals, and the resistance. Example: |My| = 1234.567 against Mpl_yd = 1500
            ' prints "1234.57 kNcm < 1500.00 kNcm".
            Str(1) = CompareString(Math.Abs(_Calculation.MaxInternalForcesCombi.My), BRAData.Obj.Resistance(BRA_Number).Mpl_yd, 2)
            Str(2) = BRAData.Obj.Resistance(BRA_Number).Mpl_yd.ToString("0.00") & " kNcm"
            .OutTextRowf(g, String.Format("max | M</BOT/ y,{3}d/> |</tab[20]/>=  {0}</tab[50]/>{1}</tab[60]/>{2}</tab[90]/>= M</BOT/ pl,y,Rd/>", Str(0), Str(1), Str(2), Design))

            ' The shear check uses the calculation's MaxVz. The other checks use the governing
            ' combination MaxInternalForcesCombi.
            Str(0) = Math.Abs(CDbl(_Calculation.MaxVz)).ToString("0.00") & " kN"
            Str(1) = CompareString(Math.Abs(_Calculation.MaxVz), BRAData.Obj.Resistance(BRA_Number).zul_Vz, 2)
            Str(2) = BRAData.Obj.Resistance(BRA_Number).zul_Vz.ToString("0.00") & " kN"
            .OutTextRowf(g, String.Format("max | V</BOT/ z,{3}d/> |</tab[20]/>=  {0}</tab[50]/>{1}</tab[60]/>{2}</tab[90]/>= V</BOT/ z,Rd/>", Str(0), Str(1), Str(2), Design))

            Str(0) = Math.Abs(CDbl(_Calculation.MaxInternalForcesCombi.N)).ToString("0.00") & " kN"
            Str(1) = CompareString(Math.Abs(_Calculation.MaxInternalForcesCombi.N), BRAData.Obj.Resistance(BRA_Number).NRd, 2)
            Str(2) = BRAData.Obj.Resistance(BRA_Number).NRd.ToString("0.00") & " kN"
            .OutTextRowf(g, String.Format("max | N</BOT/ {3}d/> |</tab[20]/>=  {0}</tab[50]/>{1}</tab[60]/>{2}</tab[90]/>= N</BOT/ Rd/>", Str(0), Str(1), Str(2), Design))

            Str(0) = Math.Abs(CDbl(_Calculation.MaxInternalForcesCombi.Mi)).ToString("0.00") & " kNcm"
            Str(1) = CompareString(Math.Abs(_Calculation.MaxInternalForcesCombi.Mi), BRAData.Obj.Resistance(BRA_Number).M_id, 2)
            Str(2) = BRAData.Obj.Resistance(BRA_Number).M_id.ToString("0.00") & " kNcm"
            .OutTextRowf(g, String.Format("max | M</BOT/ i,{3}d/> |</tab[20]/>=  {0}</tab[50]/>{1}</tab[60]/>{2}</tab[90]/>= M</BOT/ i,Rd/>", Str(0), Str(1), Str(2), Design))

            Str(0) = Math.Abs(CDbl(_Calculation.MaxInternalForcesCombi.Mz)).ToString("0.00") & " kNcm"
            Str(1) = CompareString(Math.Abs(_Calculation.MaxInternalForcesCombi.Mz), BRAData.Obj.Resistance(BRA_Number).Mpl_zd, 2)
            Str(2) = BRAData.Obj.Resistance(BRA_Number).Mpl_zd.ToString("0.00") & " kNcm"
            .OutTextRowf(g, String.Format("max | M</BOT/ z,{3}d/> |</tab[20]/>=  {0}</tab[50]/>{1}</tab[60]/>{2}</tab[90]/>= M</BOT/ pl,z,Rd/>", Str(0), Str(1), Str(2), Design))

            Dim MaxSR_y As Single() = New Single(1) {}
            .OutTextRow(False)

            ' Starts a new page when fewer than 8 rows remain, so the interaction check and its
            ' formula stay together.
            If .RowDistanceToPageEnd < 8 Then .NewPage()
            .OutTextRow(g, String.Format("{0}", _txtVer(1)))

            ' Names the governing bearing, numbered from 1, and the comment of its load
            ' combination that produced MaxSR.
            .OutTextRow(g, String.Format("[{0}] {1}", (_Calculation.MaxBRA + 1).ToString, _Calculation.Bearing(_Calculation.MaxBRA).LoadCombi(_Calculation.MaxSR_Combi).Comment))
            ' Leaves three rows free for the formula that follows.
            .Row += 3
            Select Case Daten.Norm
                Case Data_Element.eNorm.DIN
                    ' DIN renders the interaction formula through the frame's formula writer and
                    ' then compares MaxSR with 1.0.
                    .Formulas.OutTextRow(g, "\left( \frac{M_{y,Ed}} {M_{pl,y,Rd}}\right)^2+\left(\frac{M_{z,Ed}} {M_{pl,z,Rd}}\right)", False)
                    Str(0) = String.Format("{0} {1} {2}", _Calculation.MaxSR.ToString("0.00"), CompareString(_Calculation.MaxSR, 1#, 2), CInt(1).ToString("0.0"))
                    .OutTextRowf(g, String.Format("</tab[90]/>= {0}", Str(0)))
                ' ÖNORM and NF print the ratio and then draw the formula as an embedded bitmap 13
                ' mm above that row. The resource name is built from the application product name.
                Case Data_Element.eNorm.ÖNORM, Data_Element.eNorm.NF
                    Str(0) = String.Format("{0} {1} {2}", _Calculation.MaxSR.ToString("0.00"), CompareString(_Calculation.MaxSR, 1#, 2), CInt(1).ToString("0.0"))
                    .OutTextRowf(g, String.Format("</tab[90]/>= {0}", Str(0)), False)

                    MaxSR_y(0) = .Current.Y
                    If .Page = .PageOfRow(.Row) Then
                        Dim f As New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(String.Concat(Application.ProductName, ".Formel_AT.bmp")))
                        g.DrawImage(f, .ClientBound.Left, MaxSR_y(0) - 13)
                        f.Dispose()
                    End If
                ' Other norms print the My check against MinMyx, leave five rows, then print the
                ' ratio. Two bitmaps are placed relative to the Y positions recorded after each of
                ' these rows.
                Case Else
                    Str(0) = Math.Abs(CDbl(_Calculation.MaxInternalForcesCombi.My)).ToString("0.00") & " kNcm"
                    Str(1) = CompareString(Math.Abs(_Calculation.MaxInternalForcesCombi.My), _Calculation.MinMyx, 2)
                    Str(2) = _Calculation.MinMyx.ToString("0.00") & " kNcm"
                    .OutTextRowf(g, String.Format("| M y, d |</tab[20]/>= {0}</tab[45]/>{1}</tab[90]/>= {2}", Str(0), Str(1), Str(2)), False)
                    MaxSR_y(0) = .Current.Y
                    .Row += 5
                    Str(0) = String.Format("{0} {1} {2}", _Calculation.MaxSR.ToString("0.00"), CompareString(_Calculation.MaxSR, 1#, 2), CInt(1).ToString("0.0"))
                    .OutTextRowf(g, String.Format("</tab[90]/>= {0}", Str(0)), False)
                    MaxSR_y(1) = .Current.Y

                    If .Page = .PageOfRow(.Row) Then
                        Dim f As New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(String.Concat(Application.ProductName, ".Formel_40.bmp")))
                        g.DrawImage(f, .ClientBound.Left + 50, MaxSR_y(0) - 10)

                        Dim f2 As Bitmap
                        ' Str(1) still holds the My-versus-MinMyx sign from the first row of this
                        ' case, so the second bitmap depends on that comparison and not on MaxSR.
                        If Str(1) = ">" Then
                            f2 = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(String.Concat(Application.ProductName, ".Formel_42.bmp")))
                        Else
                            f2 = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(String.Concat(Application.ProductName, ".Formel_41.bmp")))
                        End If
                        g.DrawImage(f2, .ClientBound.Left, MaxSR_y(1) - 13)

                        f.Dispose()
                        f2.Dispose()
                    End If
            End Select

            ' Seitenumbruch
            .NewPage()

            .OutTextRow(g, _txtVer(2))
            .OutTextRow(False)
            ' The anchor forces D and Z are compared by absolute value with the selected BRA's
            ' resistances. DIN and the other norms use different labels for the resistance symbol.
            Str(0) = String.Format("{0} kN", _Calculation.D.ToString("N2"))
            Str(1) = CompareString(Math.Abs(_Calculation.D), BRAData.Obj.Resistance(BRA_Number).zul_FDRd, 2)
            Str(2) = String.Format("{0} kN", BRAData.Obj.Resistance(BRA_Number).zul_FDRd.ToString("N2"))
            If Daten.Norm = Data_Element.eNorm.DIN Then
                .OutTextRowf(g, String.Format("{0}</BOT/{4}d/></tab[45]/>= {1}</tab[70]/>{2}</tab[80]/>{3}</tab[100]/>= D</BOT/ Rd/>", _txtVer(3), Str(0), Str(1), Str(2), Design))
            Else
                .OutTextRowf(g, String.Format("{0}</BOT/{4}d/></tab[45]/>= {1}</tab[70]/>{2}</tab[80]/>{3}</tab[100]/>= zul F</BOT/D, Rd/>", _txtVer(3), Str(0), Str(1), Str(2), Design))
            End If

            Str(0) = String.Format("{0} kN", Math.Abs(_Calculation.Z).ToString("N2"))
            Str(1) = CompareString(Math.Abs(_Calculation.Z), BRAData.Obj.Resistance(BRA_Number).Z_Rd, 2)
            Str(2) = String.Format("{0} kN", BRAData.Obj.Resistance(BRA_Number).Z_Rd.ToString("N2"))
            If Daten.Norm = Data_Element.eNorm.DIN Then
                .OutTextRowf(g, String.Format("{0}</BOT/{4}d/></tab[45]/>= {1}</tab[70]/>{2}</tab[80]/>{3}</tab[100]/>= Z</BOT/ Rd/>", _txtVer(4), Str(0), Str(1), Str(2), Design))
            Else
                .OutTextRowf(g, String.Format("{0}</BOT/{4}d/></tab[45]/>= {1}</tab[70]/>{2}</tab[80]/>{3}</tab[100]/>= Fz,</BOT/ Rd/>", _txtVer(4), Str(0), Str(1), Str(2), Design))
            End If

            ' Characteristic values of D and Z are shown in brackets below the design values.
            .OutTextRowf(g, String.Format("({0} </BOT/{4}k/> = {1} kN; {2} </BOT/{4}k/> = {3} kN)", _txtVer(3), Math.Abs(_Calculation.Dk).ToString("N2"), _txtVer(4), Math.Abs(_Calculation.Zk).ToString("N2"), Design))
            ' A positive Pos_Z or a negative Neg_D adds a wrapped message built from the
            ' corresponding localized format text.
            If _Calculation.Pos_Z > 0 Then
                .OutTextRow(False)
                .OutTextMultiRowf(g, String.Format(_txtMSG(3), _Calculation.Pos_ZKombi, Math.Abs(_Calculation.Pos_Z).ToString("N2")))
            End If
            If _Calculation.Neg_D < 0 Then
                .OutTextRow(False)
                .OutTextMultiRowf(g, String.Format(_txtMSG(4), Math.Abs(_Calculation.Neg_D).ToString("N2")))
            End If
            .OutTextRow(False)

            .OutTextRow(g, _txtVer(5))
            .OutTextRow(False)

            Dim s As String = _txtVer(6)
            ' DIN names the deflection symbol fv instead of fz.
            If Daten.Norm = Data_Element.eNorm.DIN Then s = s.Replace("fz", "fv")
            Str(0) = String.Format("{0} mm", _Calculation.f.ToString("N2"))
            Str(1) = CompareString(Math.Abs(_Calculation.f), _Calculation.fzul, 2)
            ' Expresses f as a multiple of l/100. Example: f = 3 and fzul = 2 give 3 / (2 × 15) ×
            ' 10 = 1.00.
            Str(2) = ((_Calculation.f / (_Calculation.fzul * 15)) * 10).ToString("N2")
            .OutTextRowf(g, String.Format("{0}</tab[20]/>= {1}</tab[50]/>{2}</tab[60]/>{3}(l/100)</tab[80]/>", s, Str(0), "~", Str(2)))

            'Angabe x-Maß und y-Maß der Bodenplatte für Geländer/Mauer
            .OutTextMultiRowf(g, String.Format("{0} : {1} mm", _txtVer(8), CSng(_Calculation.dxyBalustrade.X * 10).ToString("N2")))
            .OutTextMultiRowf(g, String.Format(_txtVer(9), String.Concat(CSng(_Calculation.hdxyBalustrade.Y).ToString("N2"), " cm")))

            .OutTextRow(False)
            ' Geometry cases 5 and 9 add message 0, and cases 7 to 9 add message 1, so case 9
            ' prints both.
            Select Case _Calculation.DataElement.GeoCase
                Case 5, 9
                    .OutTextRowf(g, String.Format("</BOL/{0}/>", _txtMSG(0)))
            End Select
            Select Case _Calculation.DataElement.GeoCase
                Case 7 To 9
                    .OutTextRowf(g, String.Format("</BOL/{0}/>", _txtMSG(1)))
            End Select

            If Calculation.BendToReinforcement Then
                .OutTextMultiRowf(g, _txtMSG(2), "</BOLD/{0}/>")
            End If

        End With
    End Sub

    ''' <summary>
    ''' Prints the input section: the norm headings, a cut graphic, the line-load table, the wind
    ''' data, and the selected BRA with its fixing recommendation.
    ''' </summary>
    Public Sub Draw_Input(ByVal g As Graphics, ByVal Page As Integer)
        If _PrintOptions.Input = False Then Exit Sub

        Dim Str(2) As String
        Dim Daten As Data_Element = _Calculation.DataElement
        Dim BRA_Number As Integer = _Calculation.SelectedBRA - 1

        With _PageFrame
            ' Each norm has its own second heading line. SIA writes a single combined line, and
            ' other norm values print no heading.
            Select Case Daten.Norm
                Case Data_Element.eNorm.DIN
                    .OutTextRow(g, String.Format("{0}", _Caption(0)))
                    .OutTextRow(g, String.Format("{0}", _Caption(2)))
                Case Data_Element.eNorm.ÖNORM
                    .OutTextRow(g, String.Format("{0}", _Caption(0)))
                    .OutTextRow(g, String.Format("{0}", _Caption(3)))
                Case Data_Element.eNorm.NF
                    .OutTextRow(g, String.Format("{0}", _Caption(0)))
                    .OutTextRow(g, String.Format("{0}", _Caption(4)))
                Case Data_Element.eNorm.SIA
                    .OutTextRow(g, String.Format("{0} - {1}", _Caption(0), "SIA"))
            End Select

            .OutTextRow(g, _Caption(1) & " BRA, Version " & [Global].Version)
            .OutTextRow(False)

            .OutTextRow(g, _txt(0) & Daten.PosBem)
            .OutTextRow(False)
            .OutTextRowf(g, String.Format("</UNL/{0}/>", _txt(1)))
            Dim X, Y, ZHoehe As Single
            ' The input graphic is given a height of half the client width. Example: a 180 mm wide
            ' area gives a 90 mm tall picture.
            ZHoehe = .ClientBound.Width / 2

            ' Design-Graphic
            If .Page = .PageOfRow(.Row) Then
                X = .ClientBound.Left
                Y = .Current.Y      ' Höhe festlegen
                With New BRAGraphic 'Ansicht
                    .Picture.Viewport.OptimizedForFax = Me._PrintOptions.OptimizedForFax
                    .Picture.Viewport.SetMargin(1, 1)
                    .Picture.Viewport.Font = _Options.GraphicFont
                    .NewCase(Daten.GeoCase, Daten)
                    .Picture.Viewport.Size(X + 5, Y, _PageFrame.ClientBound.Width - 5, ZHoehe, False)
                    .Picture.Viewport.ColorBlackWhite = Me._PrintOptions.ColorBlackWhite
                    .Picture.Reset()
                    .Picture.Print(g)
                    .Clear()
                End With
            Else
                Y = .Current.Y
            End If

            .SetRowAtCurrentY(Y + ZHoehe)
            ' The setting tolerance Dh is wider for markings that contain "BRA NJ" or "BRA AJ".
            If _Calculation.DataElement.BRA.Marking.Contains("BRA NJ") Or _Calculation.DataElement.BRA.Marking.Contains("BRA AJ") Then
                .OutTextRowf(g, String.Format("* {0}: Dh = 15 - 25 mm", _txt(4)))
            Else
                .OutTextRowf(g, String.Format("* {0}: Dh = 5 - 10 mm", _txt(4)))
            End If

            .OutTextRow(False)
            .OutTextRowf(g, String.Format("</UNL/{0}/>", _txt(2)))

            .OutTextRow(False)
            .OutTextRowf(g, _txt(3))

            Dim Table_Loads As New Table
            Table_Loads.Font = _Options.TableFont
            Table_Loads.LineWidth = 0.25
            Table_Loads.FixedCols = 0
            Table_Loads.ColorFixed = Color.FromArgb(192, 192, 255)
            Table_Loads.OptimizedForFax = _PrintOptions.OptimizedForFax
            Table_Loads.ColorBlackWhite = _PrintOptions.ColorBlackWhite
            Dim i As Integer, Anz_i As Integer, row_Anz As Integer, Anz_Rows As Integer
            Dim Anz_Cols As Integer, j0 As Integer, RowBounds As Integer

            ' Same chunked paging as Draw_Table, but with four half-width columns and the line
            ' loads as data.
            .Row -= 1
            ' Tabelle
            i = 0 : Anz_i = Daten.LineLoads.Count - 1
            RowBounds = CInt(Int((.ClientBound.Top + .ClientBound.Height - .Current.Y) / _h_Row)) - 1
            If RowBounds < 1 Then
                .NewPage()
                RowBounds = CInt(Int((.ClientBound.Top + .ClientBound.Height - .Current.Y) / _h_Row)) - 1
            End If

            Dim r_Az As Integer
            Do While i <= Anz_i
                r_Az = Math.Min(RowBounds, Anz_i - i)
                If RowBounds <= (Anz_i - i) Then r_Az = RowBounds + i - 1 Else r_Az = Anz_i

                Anz_Cols = 4
                Table_Loads.Init(.ClientBound.Left + 1, .Current.Y, _PageFrame.ClientBound.Width / 2 - 2, _h_Row * (r_Az + 2 - i), Anz_Cols, r_Az + 2 - i)

                If .Page = .PageOfRow(.Row) Then
                    Table_Loads.ColWidth(0) = 30
                    ' Column 0 is 30 mm wide, and the remaining half-width is split over three
                    ' columns. Example: width 180 gives (88 - 30) / 3 ≈ 19.33 mm.
                    Table_Loads.ColWidth(1) = (_PageFrame.ClientBound.Width / 2 - 2 - Table_Loads.ColWidth(0)) / (Anz_Cols - 1)
                    For Col As Integer = 2 To Anz_Cols - 1
                        Table_Loads.ColWidth(Col) = Table_Loads.ColWidth(1)
                    Next
                    Table_Loads.Draw(g)

                    Table_Loads.fTextMatrix(g, 0, 1, "g [kN/m]", FontStyle.Bold)
                    Table_Loads.fTextMatrix(g, 0, 2, "p [kN/m]", FontStyle.Bold)
                    Table_Loads.fTextMatrix(g, 0, 3, "e [cm]", FontStyle.Bold)

                    For j0 = i To r_Az
                        row_Anz = j0 + 1 - i
                        Table_Loads.TextMatrix(g, row_Anz, 1, Daten.LineLoads(j0).Vg.ToString("0.00"))
                        Table_Loads.TextMatrix(g, row_Anz, 2, Daten.LineLoads(j0).Vq.ToString("0.00"))
                        Table_Loads.TextMatrix(g, row_Anz, 3, Daten.LineLoads(j0).eV.ToString("0.0"))
                    Next j0
                    Table_Loads.StrFormat.Alignment = StringAlignment.Near
                    For j0 = i To r_Az
                        Table_Loads.TextMatrix(g, j0 + 1 - i, 0, Daten.LineLoads(j0).Comment)
                    Next j0
                End If

                If r_Az < Anz_i Then
                    .NewPage()
                    RowBounds = CInt(Int((.ClientBound.Top + .ClientBound.Height - .Current.Y) / _h_Row)) - 1
                    i = r_Az + 1
                Else
                    i = Daten.LineLoads.Count
                End If
            Loop
            .SetRowAtCurrentY(Table_Loads.Top + Table_Loads.Height)
            .Row += 1

            Select Case Daten.Norm
                Case Data_Element.eNorm.DIN, Data_Element.eNorm.ÖNORM, Data_Element.eNorm.NF
                    Dim wind As Data_WindDIN
                    If Daten.Wind.directInput = False Then
                        wind = Daten.Wind
                        ' Zone and height texts are looked up by index. The zone index is offset
                        ' by one because slot 0 holds the zone caption.
                        .OutTextRow(g, String.Format("{0} : {1} = {2}; {3} {4}", _txt(9), _txtWindDIN(0), _txtWindDIN(wind.WindArea + 1), _txtWindDIN(3), _txtWindDIN_h(wind.HeightOverGround)))
                    Else
                        .OutTextRow(g, String.Format("{0} :", _txt(9)))
                    End If
                Case Data_Element.eNorm.SIA
                    Dim wind As Data_WindSIA
                    wind = Daten.Wind
                    If Not Daten.Wind.directInput Then
                        .OutTextRow(g, String.Format("{0} : {1} = {2} kN/m²; {3} {4}", _txt(9), _txtWindSIA(0), wind.qp0.ToString("N2"), _txtWindSIA(1), _txtWindSIA_Cat(wind.GroundCategory)))
                        .OutTextRow(g, String.Format("{0} = {1} m; {2} = {3}; {4} = {5}", _txtWindSIA(2), wind.z.ToString("N2"), _txtWindSIA(3), wind.cp_P.ToString("N2"), _txtWindSIA(4), wind.cp_S.ToString("N2")))
                    Else
                        .OutTextRow(g, String.Format("{0} :", _txt(9)))
                    End If
            End Select
            ' The resulting wind pressures wd and ws are printed for every norm, including direct
            ' input.
            .OutTextRowf(g, String.Format("w</BOT/D/> = {0} kN/m²; w</BOT/S/> = {1} kN/m²", _Calculation.Wind.wd.ToString("N2"), _Calculation.Wind.ws.ToString("N2")))

            .OutTextRow(False)
            .OutTextRowf(g, String.Format("</UNL/{0}/>", _txtBRA(0)), Not _Calculation.DataElement.BRA.DoubleAnchors)
            If _Calculation.DataElement.BRA.DoubleAnchors Then .OutTextRowf(g, .Current.X, .Row, " " & _txt(6))
            .OutTextRow(False)

            .OutTextRowf(g, String.Format("{0} : </BOLD/{1} ({2})/>", _txtBRA(1), _Calculation.DataElement.BRA.Marking, _Calculation.DataElement.BRA.ArticleNumber))
            ' The implementation text is chosen by offset 3 plus Implementation. Type, cast-in and
            ' reinforcement notes are then appended to the same row.
            .OutTextRowf(g, String.Format("{0} : {1}", _txtBRA(2), _txtBRA(3 + Daten.BRA.Implementation)), False)
            If Daten.BRA.Type = Data_BRA.eBRAType.Adjust Then .OutTextRow(g, .Current.X, .Row, String.Format("; {0}", _txtBRA(5)), False)
            If Daten.BRA.CastIntoConcrete Then .OutTextRow(g, .Current.X, .Row, String.Format("; {0}", _txtBRA(6)), False)
            If Daten.BRA.HighGradeReinforcement Then .OutTextRow(g, .Current.X, .Row, String.Format("; {0}", _txtBRA(9)), False)
            .OutTextRow(False)
            .OutTextRow(g, String.Format(_txtBRA(7), String.Concat(_Calculation.DataElement.BRA.y.ToString("N1"), " cm"), String.Concat(_Calculation.DataElement.BRA.lk.ToString("N1"), " cm"), String.Concat(_Calculation.DataElement.BRA.z.ToString("N1"), " cm")))
            ' Character 177 is the plus-minus sign placed before the built-in tolerance.
            .OutTextRow(g, String.Format("{0} = {1}{2} mm", _txtBRA(8), Convert.ToChar(177).ToString, BRAData.Obj.BuiltInTolerance.ToString("N0")))

            If _Calculation.DataElement.BRA.CastIntoConcrete = False Then
                .OutTextMultiRowf(g, String.Format(_txtBRA(12)), "</BOLD/{0}/>")

                ' Sets RecommendedFixing on the data element while drawing, so every input pass
                ' overwrites it. If |Z| exceeds the smaller of the rail and bolt resistances, the
                ' result is "N.N" and message 13 is shown.
                If Math.Abs(_Calculation.Z) > Math.Min(BRAData.Obj.Bearing(BRA_Number).Fz_Rd_Rail, BRAData.Obj.Bearing(BRA_Number).Fz_Rd_Bolt) Then
                    .OutTextMultiRowf(g, String.Format(_txtBRA(13)))
                    _Calculation.DataElement.BRA.RecommendedFixing = "N.N"
                Else
                    ' Small tensions below 17.2 on BRA indexes 1 to 3 get the fixed rail text.
                    ' Example: index 2 with Z = -12 uses "HTA-CE 49/30-150 A4". All other cases
                    ' use the bearing's rail size.
                    If Math.Abs(_Calculation.Z) < 17.2 And (BRA_Number > 0) And (BRA_Number < 4) Then
                        _Calculation.DataElement.BRA.RecommendedFixing = "HTA-CE 49/30-150 A4"
                    Else
                        _Calculation.DataElement.BRA.RecommendedFixing = String.Concat("HTA-CE ", BRAData.Obj.Bearing(BRA_Number).Rail, "-150 A4")
                    End If
                    .OutTextMultiRowf(g, String.Format(_txtBRA(10), _Calculation.DataElement.BRA.RecommendedFixing, String.Concat(BRAData.Obj.Bearing(BRA_Number).Bolt, " A4")))
                End If

                ' Part labels carry the 1-based BRA number. The adjustable type lists an M2 part
                ' as well.
                Dim s As String = String.Format("BRA - M1 - {0}", BRA_Number + 1)
                If _Calculation.DataElement.BRA.Type = Data_BRA.eBRAType.Adjust Then s &= String.Format(", BRA - M2 - {0}", BRA_Number + 1)
                .OutTextRow(g, String.Format(_txtBRA(11), s))

                ' The adjustable type shows note 14 whenever the concrete cover Cnom is not 25.
                If _Calculation.DataElement.Reinforcement.Cnom <> 25 And (_Calculation.DataElement.BRA.Type = Data_BRA.eBRAType.Adjust) Then
                    .OutTextMultiRowf(g, _txtBRA(14))
                End If
            End If

            .OutTextRow(False)
        End With
    End Sub

    ''' <summary>
    ''' Prints two full-page graphics: the overview rotated by 90 degrees, then a detail view of the
    ''' cut. Each is painted only on its own page.
    ''' </summary>
    Public Sub Draw_Graphics(ByVal g As Graphics, ByVal Page As Integer)
        Dim X As Single
        Dim Y As Single
        If _PrintOptions.Graphic = False Then Exit Sub

        With _PageFrame
            Dim gst_ As Drawing2D.GraphicsState

            ' Starts the overview on a fresh page unless the frame is still at its first row.
            If .Row > 1 Then .NewPage()
            If .Page = .PageOfRow(.Row) Then
                Dim Daten As Data_Element = _Calculation.DataElement
                ' Seite 1
                X = .ClientBound.Left + 5
                Y = .ClientBound.Top + 5
                With New BRAGraphic 'Ansicht
                    .Picture.Viewport.OptimizedForFax = Me._PrintOptions.OptimizedForFax
                    .Picture.Viewport.SetMargin(1, 1)
                    .Picture.Viewport.Font = _Options.GraphicFont
                    .NewCase(Daten.GeoCase, Daten)
                    .Picture.Drive(New vp_Point(0, 0), 90)
                    .Picture.Viewport.Size(X, Y, _PageFrame.ClientBound.Width - 10, _PageFrame.ClientBound.Height - 10, False)
                    .Picture.Viewport.ColorBlackWhite = Me._PrintOptions.ColorBlackWhite
                    .Picture.Reset()
                    .Picture.Print(g)

                    ' For double anchors the label is drawn rotated by -90 degrees at the lower
                    ' right corner of the viewport, and the saved state undoes the transform.
                    If _Calculation.DataElement.BRA.DoubleAnchors Then
                        gst_ = g.Save
                        g.TranslateTransform(X + _PageFrame.ClientBound.Width - 10, Y + _PageFrame.ClientBound.Height - 10)
                        g.RotateTransform(-90)

                        g.DrawString(_txt(5), _Options.GraphicFont, Brushes.Black, New PointF(0, 0))

                        g.Restore(gst_)
                    End If

                    .Clear()
                End With
            End If

            ' The detail always begins on the next page. The plan, loads and D-line are hidden,
            ' and a view fitted to the detail extents is added and selected as view 1.
            .NewPage()
            If .Page = .PageOfRow(.Row) Then
                Dim Daten As Data_Element = _Calculation.DataElement
                X = .ClientBound.Left + 5
                Y = .ClientBound.Top + 5
                With New BRAGraphic 'Ansicht
                    .Picture.Viewport.OptimizedForFax = Me._PrintOptions.OptimizedForFax
                    .Picture.Viewport.SetMargin(1, 1)
                    .Picture.Viewport.Font = _Options.DetailGraphicFont
                    .Picture.Viewport.TextPortrayal = vp_Viewport.eTextPortrayal.PrintFriendly
                    .NewCase(Daten.GeoCase, Daten)
                    .Plan.Visible = False

                    .Cut.LoadsVisible = False
                    .Cut.DLineVisible = False
                    .Cut.DLineDetailVisible = True
                    .Picture.Viewport.AddView(.Cut.MinViewDLineDetail, .Cut.MaxViewDLineDetail)
                    .Picture.Viewport.SetView(1)

                    .Picture.Viewport.Size(X, Y, _PageFrame.ClientBound.Width - 10, _PageFrame.ClientBound.Height - 10, False)
                    .Picture.Viewport.ColorBlackWhite = Me._PrintOptions.ColorBlackWhite
                    .Picture.Reset()
                    .Picture.Print(g)
                    .Clear()
                End With
            End If
        End With
    End Sub

    ''' <summary>
    ''' Prints the parts list from the "Positions" and "Sum_BRA" tables of PartsList's data set,
    ''' using fixed tab positions. Requires PartsList to be set before Draw runs with this page
    ''' type.
    ''' </summary>
    Public Sub Draw_PartsList(ByVal g As Graphics, ByVal Page As Integer)
        With _PageFrame

            .OutTextRow(g, _Caption(0))
            .OutTextRow(g, _Caption(1) & " BRA, Version " & [Global].Version)
            .OutTextRow(False)
            .OutTextRowf(g, String.Format("</UNL/{0}/>", _txtPartsList(0)))
            .OutTextRow(False)

            .OutTextRow(g, String.Format("{0} :", _txtPartsList_Pos_Caption))
            ' The tab stops 20, 40, 95, 125 and 140 align the header with the column values
            ' written in the loop below.
            .OutTextRowf(g, String.Format("{0}</TAB[{1}]/>{2}</TAB[{3}]/>{4}</TAB[{5}]/>{6}</TAB[{7}]/>{8}</TAB[{9}]/>{10}", _txtPartsList_Pos_Col(0), 20.ToString, _txtPartsList_Pos_Col(1), 40.ToString, _txtPartsList_Pos_Col(2), 95.ToString, _txtPartsList_Pos_Col(3), 125.ToString, _txtPartsList_Pos_Col(4), 140.ToString, _txtPartsList_Pos_Col(5)))
            Dim dt As DataTable = _PartsList.Ds.Tables("Positions")
            For i As Integer = 0 To dt.Rows.Count - 1
                .OutTextRowf(g, String.Format("{0}</TAB[{1}]/>{2}</TAB[{3}]/>{4}</TAB[{5}]/>{6}</TAB[{7}]/>{8}</TAB[{9}]/>{10}", dt.Rows(i)("Pos"), 20.ToString, dt.Rows(i)("Anz"), 40.ToString, dt.Rows(i)("BRATyp"), 95.ToString, dt.Rows(i)("ArtNum"), 125.ToString, dt.Rows(i)("Count"), 140.ToString, dt.Rows(i)("Sum")))
            Next
            .OutTextRow(False)

            .OutTextRow(g, String.Format("{0} :", _txtPartsList_SumBRA_Caption))
            ' The summary uses its own tab stops at 20 and 75 for count, type and article number.
            .OutTextRowf(g, String.Format("{0}</TAB[{1}]/>{2}</TAB[{3}]/>{4}", _txtPartsList_SumBRA_Col(0), 20.ToString, _txtPartsList_SumBRA_Col(1), 75.ToString, _txtPartsList_SumBRA_Col(2)))
            dt = _PartsList.Ds.Tables("Sum_BRA")
            For i As Integer = 0 To dt.Rows.Count - 1
                .OutTextRowf(g, String.Format("{0}</TAB[{1}]/>{2}</TAB[{3}]/>{4}", dt.Rows(i)("Count"), 20.ToString, dt.Rows(i)("BRATyp"), 75.ToString, dt.Rows(i)("ArtNum")))
            Next

        End With
    End Sub

#Region "Properties"
    ''' <summary>
    ''' The fonts used by Draw, tables and graphics come from these options. Changing TextFont makes
    ''' the next Draw re-initialize the page frame.
    ''' </summary>
    Private _Options As New PageResultOptions
    Public ReadOnly Property Options As PageResultOptions
        Get
            Return Me._Options
        End Get
    End Property
    Public ReadOnly Property Count As Integer
        Get
            Return _Count
        End Get
    End Property

    ''' <summary>
    ''' Must be set before Draw renders result pages. Draw_Input also writes RecommendedFixing back
    ''' into this object's data element.
    ''' </summary>
    Public Property Calculation As CalBRA
        Get
            Return _Calculation
        End Get
        Set(value As CalBRA)
            _Calculation = value
        End Set
    End Property

    Public Property PartsList As PartsList
        Get
            Return _PartsList
        End Get
        Set(value As PartsList)
            _PartsList = value
        End Set
    End Property

    Public ReadOnly Property PrintOptions As PrintOption
        Get
            Return Me._PrintOptions
        End Get
    End Property

    Public Property PageType As ePageTape
        Get
            Return Me._PageType
        End Get
        Set(value As ePageTape)
            Me._PageType = value
        End Set
    End Property

    Public Sub LoadSettings()
        Me._Options.LoadSettings()
    End Sub

    Public Sub SaveSettings()
        Me._Options.SaveSettings()
    End Sub

#End Region

End Class
