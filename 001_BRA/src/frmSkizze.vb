''' <summary>
''' Draws a sketch for one of nine geometry cases and offers copy, DXF export, GIF save, printing
''' and zoom through a context menu. NewCase drives the flow: it builds a fresh data element, fills
''' its geometry from the matching row of the "Values" table, adds two line loads, and passes the
''' element to the graphic object. The load handler binds the viewport to the picture box and
''' background bitmap, and the Disposed handler releases that bitmap. Language changes reload the
''' caption and the info text. Printing uses the printer and margins supplied through the Printer
''' property.
''' </summary>
Public Class frmSkizze

  Private graphicMenu1 As New SellaVia.Windows.MsdnMag.GraphicMenu

  Private WithEvents _Calculation As CalBRA

  ''' <summary>
  ''' Sized once to the primary monitor's maximized window area rather than to the picture box;
  ''' released in frmSkizze_Disposed.
  ''' </summary>
  Private _BkBitmap As New Bitmap(SystemInformation.PrimaryMonitorMaximizedWindowSize.Width, _
                                  SystemInformation.PrimaryMonitorMaximizedWindowSize.Height)
  Private WithEvents _Language As SellaVia.Language = SellaVia.Language.Obj


  Private _Graphic As New BRAGraphic
  Private _DataElement As Data_Element
  Private _Printer As SellaVia.Print_PHYSICAL
  Private _PrinterMargins As Drawing.Printing.Margins

  ''' <summary>
  ''' Starts at 1 and changes only in NewCase; SetInfoLabel reads it to decide whether the note is
  ''' shown.
  ''' </summary>
  Private _GeoCase As Integer = 1
  ''' <summary>
  ''' Used as a format string with the case number as argument; it stays empty until SetLanguage
  ''' loads it, so the label text is empty before then.
  ''' </summary>
  Private msgText As String = String.Empty

  Public Property Printer() As SellaVia.Print_PHYSICAL
    Get
      Return _Printer
    End Get
    Set(ByVal Value As SellaVia.Print_PHYSICAL)
      ' Margins are copied only when a printer is given, so assigning Nothing keeps the previous
      ' margins.
      _Printer = Value : If Value IsNot Nothing Then _PrinterMargins = Value.Margins
      ' The print menu is disabled when the printer reports an invalid printer; assigning Nothing
      ' leaves the menu state as it was.
      If _Printer IsNot Nothing Then mnuPicPrint.Enabled = Not _Printer.InvalidPrinterException
    End Set
  End Property

  Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _Language.Changed
    SetLanguage()
  End Sub

  ''' <summary>
  ''' Loads this form's strings by its Name and clears them after use; calling SetInfoLabel here
  ''' lets a visible info label pick up the new text at once.
  ''' </summary>
  Private Sub SetLanguage()
    With _Language
      .Load(Me.Name)
      Me.Text = .GetString("Caption")

      msgText = .GetString("msgText_1")
      SetInfoLabel()

      .Clear()
    End With
  End Sub


  Public Overloads Sub Display(ByVal Calculation As SellaVia.CalculationBasis)
    ' CType throws InvalidCastException if the calculation is not a CalBRA.
    _Calculation = CType(Calculation, CalBRA)
    Me.Show()
  End Sub

  ''' <summary>
  ''' A new data element per call means loads from an earlier case are not carried over; only cases
  ''' 1 to 9 receive a geometry object.
  ''' </summary>
  Private Sub InitGeoInput(ByVal GeoCase As Integer)
    _DataElement = New Data_Element

    Select Case GeoCase
      Case 1 : _DataElement.GeoValue = New GeoValueCase1
      Case 2 : _DataElement.GeoValue = New GeoValueCase2
      Case 3 : _DataElement.GeoValue = New GeoValueCase3
      Case 4 : _DataElement.GeoValue = New GeoValueCase4
      Case 5 : _DataElement.GeoValue = New GeoValueCase5
      Case 6 : _DataElement.GeoValue = New GeoValueCase6
      Case 7 : _DataElement.GeoValue = New GeoValueCase7
      Case 8 : _DataElement.GeoValue = New GeoValueCase8
      Case 9 : _DataElement.GeoValue = New GeoValueCase9
    End Select

  End Sub

  Private Sub RefreshGeoValues(ByVal GeoCase As Integer, ByVal Ds As DataSet)

    ' Row index is GeoCase - 1, so case 1 reads the first row; the columns C1, C2 and so on map
    ' onto each case's fields in the order written below.
    Dim Row As GeoInputLabel.ValuesRow = CType(Ds.Tables("Values").Rows(GeoCase - 1), GeoInputLabel.ValuesRow)
    _DataElement.GeoCase = GeoCase
    ' The lengths l, lleft and lright are fixed at 300, 60 and 60 for every case and are not read
    ' from the table.
    _DataElement.GeoValue.l = 300 : _DataElement.GeoValue.lleft = 60 : _DataElement.GeoValue.lright = 60
    ' V becomes the eV of the vertical load: 40 for case 1, 60 for cases 2 to 5, 20 for case 6, 30
    ' for cases 7 to 9.
    Dim V As Double
    Select Case GeoCase
      Case 1
        With CType(_DataElement.GeoValue, GeoValueCase1)
          .h = Row.C1 : .d = Row.C2 : .hh = Row.C3 : .k = Row.C4 : .b = Row.C5
        End With
        V = 40
      Case 2
        With CType(_DataElement.GeoValue, GeoValueCase2)
          .h = Row.C1 : .h0 = Row.C2 : .h1 = Row.C3 : .d = Row.C4 : .hh = Row.C5
          .k = Row.C6 : .k1 = Row.C7 : .b = Row.C8
        End With
        V = 60
      Case 3
        With CType(_DataElement.GeoValue, GeoValueCase3)
          .h = Row.C1 : .h0 = Row.C2 : .h1 = Row.C3 : .h2 = Row.C4 : .h3 = Row.C5
          .h4 = Row.C6
          .d = Row.C7 : .hh = Row.C8 : .k2 = Row.C9
          .k = Row.C10 : .k1 = Row.C11 : .b = Row.C12
        End With
        V = 60
      Case 4
        With CType(_DataElement.GeoValue, GeoValueCase4)
          .h = Row.C1 : .h0 = Row.C2 : .h1 = Row.C3 : .h2 = Row.C4 : .h3 = Row.C5
          .h4 = Row.C6
          .d = Row.C7 : .hh = Row.C8 : .k2 = Row.C9
          .k = Row.C10 : .k1 = Row.C11 : .b = Row.C12
        End With
        V = 60
      Case 5
        With CType(_DataElement.GeoValue, GeoValueCase5)
          .h2 = Row.C1 : .h3 = Row.C2 : .h4 = Row.C3
          .d = Row.C4 : .hh = Row.C5 : .k2 = Row.C6
          .k = Row.C7 : .b = Row.C8
        End With
        V = 60
      Case 6
        With CType(_DataElement.GeoValue, GeoValueCase6)
          .h = Row.C1 : .h0 = Row.C2 : .h1 = Row.C3 : .h2 = Row.C4
          .h3 = Row.C5 : .h4 = Row.C6 : .h5 = Row.C7 : .h6 = Row.C8
          .d = Row.C9 : .hh = Row.C10 : .k2 = Row.C11
          .k3 = Row.C12 : .k = Row.C13 : .k1 = Row.C14 : .b = Row.C15
          .k4 = Row.C16 : .k5 = Row.C17
        End With
        V = 20
      Case 7
        With CType(_DataElement.GeoValue, GeoValueCase7)
          .h = Row.C1 : .h0 = Row.C2 : .hh = Row.C3 : .k = Row.C4 : .b = Row.C5
        End With
        V = 30
      Case 8
        With CType(_DataElement.GeoValue, GeoValueCase8)
          .h = Row.C1 : .h0 = Row.C2 : .h2 = Row.C3 : .h3 = Row.C4 : .h4 = Row.C5
          .hh = Row.C6 : .k2 = Row.C7 : .k = Row.C8 : .b = Row.C9
        End With
        V = 30
      Case 9
        With CType(_DataElement.GeoValue, GeoValueCase9)
          .h0 = Row.C1 : .h2 = Row.C2 : .h3 = Row.C3 : .h4 = Row.C4
          .hh = Row.C5 : .k2 = Row.C6 : .k1 = Row.C7 : .k = Row.C8
        End With
        V = 30
    End Select
    ' Exactly two loads result: i = 1 gives horizontal "H1" with eV half of hh, so hh 50 gives eV
    ' 25; i = 2 gives vertical "V1" (i - 1 = 1) with eV = V. Both get Vg 1.
    For i As Integer = 1 To 2
      Dim Load As New LineLoad
      If i < 2 Then
        Load.Comment = "H" & i.ToString
        Load.Direction = LoadDirection.Horizontal
        Load.eV = CType(_DataElement.GeoValue, IGeoValue).hh / 2
      Else
        Load.Comment = "V" & (i - 1).ToString
        Load.Direction = LoadDirection.Vertical
        Load.eV = V
      End If
      Load.Vg = 1
      _DataElement.LineLoads.Add(Load)
    Next
  End Sub

  Private Sub frmSkizze_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' The viewport is sized to the picture box as it is at load time, with a 20 by 20 margin and
    ' its own 7-point Arial font.
    _Graphic.Picture.Viewport.SetPictureControls(PBox_Skizze, _BkBitmap)
    _Graphic.Picture.Viewport.SetMargin(20, 20)
    _Graphic.Picture.Viewport.TextPortrayal = ViewGraphic.vp_Viewport.eTextPortrayal.OwnFont
    _Graphic.Picture.Viewport.Size(0, 0, PBox_Skizze.Width, PBox_Skizze.Height, False)
    _Graphic.Picture.Viewport.Font = New Drawing.Font("Arial", 7)

    'Kontextmenuwerte vorbereiten
    graphicMenu1.Init(ContextMenu_ViewBox)
    ' Icon numbers are positions in ImgMnuList; positions 4 and 5 are not assigned to any item
    ' here.
    graphicMenu1.ImageList = ImgMnuList
    graphicMenu1.AddIcon(mnuCopy, 0)
    graphicMenu1.AddIcon(mnuDXF, 1)
    graphicMenu1.AddIcon(mnuPicPrint, 2)
    graphicMenu1.AddIcon(mnuPicSave, 3)
    graphicMenu1.AddIcon(mnuZoom, 6)
    graphicMenu1.AddIcon(mnuZoomALL, 7)
    graphicMenu1.AddIcon(mnuZoomPLUS, 8)
    graphicMenu1.AddIcon(mnuZoomMINUS, 9)
  End Sub

  Private Sub frmSkizze_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
    _BkBitmap.Dispose()
  End Sub

  Public Sub NewCase(ByVal GeoCase As Integer, ByVal Ds As DataSet)
    _GeoCase = GeoCase
    ' InitGeoInput must run first because RefreshGeoValues casts the GeoValue it creates; the
    ' graphic then receives the filled element.
    InitGeoInput(GeoCase) : RefreshGeoValues(GeoCase, Ds)
    _Graphic.NewCase(GeoCase, _DataElement)
    SetInfoLabel()
  End Sub

  Private Sub SetInfoLabel()
    ' The note is shown only for cases 5 and 9, with the case number inserted into msgText.
    Select Case _GeoCase
      Case 5, _
           9
        lblInfo.Visible = True
        lblInfo.Text = String.Format(msgText, _GeoCase.ToString)
      Case Else
        lblInfo.Visible = False
    End Select
  End Sub

  Private Sub mnuCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
    _Graphic.Picture.CopyToClipboard()
  End Sub


  Private Sub mnuDXF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDXF.Click
    Dim SaveFileDialog As New SaveFileDialog

    With SaveFileDialog
      ' The file name is reset so the dialog starts blank; nothing is written if the user cancels.
      .Filter = "DXF-Format (*.DXF)|*.DXF" : .FileName = ""
      If .ShowDialog() = DialogResult.OK Then
        _Graphic.Picture.DXF(.FileName)
      End If
    End With
  End Sub

  Private Sub mnuPicSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPicSave.Click
    Dim SaveFileDialog As New SaveFileDialog
    With SaveFileDialog
      .Filter = "GIF-(Graphics Interchange Format) (*.gif)|*.gif" : .FileName = ""
      If .ShowDialog() = DialogResult.OK Then
        ' Always written as GIF, whatever extension the chosen name has.
        _Graphic.Picture.Save(.FileName, System.Drawing.Imaging.ImageFormat.Gif)
      End If
    End With
  End Sub

  Private Sub mnuPicPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPicPrint.Click
    ' The preview opens only if the scale dialog returns OK; it drives PrintDocument1, whose
    ' PrintPage handler draws the picture.
    If Show_ScaleWindow() Then
      Using Preview As New PrintPreviewDialog
        With Preview
          .Document = PrintDocument1
          .ShowDialog()
        End With
      End Using
    End If
  End Sub

  Private Sub mnuZoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom.Click
    ' Only switches the viewport into window-zoom mode; no zoom is applied by this call itself.
    _Graphic.Picture.Viewport.ZoomWindow = True
  End Sub

  Private Sub mnuZoomALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomALL.Click
    _Graphic.Picture.Viewport.ZoomAll()
  End Sub

  Private Sub mnuZoomPLUS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomPLUS.Click
    _Graphic.Picture.Viewport.ZoomPlus()
  End Sub

  Private Sub mnuZoomMINUS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomMINUS.Click
    _Graphic.Picture.Viewport.ZoomMinus()
  End Sub

  ''' <summary>
  ''' Relies on the Printer property having been set, since _Printer and _PrinterMargins are used
  ''' directly; the stored margins are applied to PrintDocument1 before the dialog so it works with
  ''' them.
  ''' </summary>
  Private Function Show_ScaleWindow() As Boolean
    With New ViewGraphic.frmPrintScale
      With _PrinterMargins
        _Printer.SetMarginBounds(PrintDocument1, .Left, .Right, .Top, .Bottom)
      End With

      Return (.Display(_Graphic.Picture, _Printer) = DialogResult.OK)
    End With
  End Function

  Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
    PrintDocument1.DocumentName = "BRA (Fabrikam)"
  End Sub

  Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
    ' HasMorePages is never set, so each print job yields a single page.
    _Graphic.Picture.Print(_Printer, e.Graphics)
  End Sub
End Class
