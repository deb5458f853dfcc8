' Works out, in millimetres, the rectangle in which a page should be drawn so that the requested
' paper margins hold on the actual printer. SetMarginBounds queries the printer's device
' capabilities for its unprintable offset and physical page size. SetDefaultMarginBounds instead
' assumes a zero offset and takes the size from the selected paper. Both store the margins, the
' printer document and the resulting MarginBounds in shared fields, and report failures through
' InvalidPrinterException and ExceptionMessage rather than throwing. Drive270 reads the stored
' bounds, so one of the setters must run before it.
Option Explicit On
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

Public Class Print_PHYSICAL
    ''' <summary>
    ''' Device capability indices passed to GetDeviceCaps. The offset and physical size queries
    ''' return device units, which the code converts to millimetres using the LOGPIXELS values.
    ''' </summary>
    Const PHYSICALOFFSETX As Integer = &H70
    Const PHYSICALOFFSETY As Integer = &H71
    Const HORZSIZE As Integer = 4         ' Horizontal size in millimeters
    Const VERTSIZE As Integer = 6         ' Vertical size in millimeters
    Const LOGPIXELSX As Integer = 88      ' Logical pixels/inch in X
    Const LOGPIXELSY As Integer = 90      ' Logical pixels/inch in Y
    Const PHYSICALWIDTH As Integer = 110  ' Physical Width in device units
    Const PHYSICALHEIGHT As Integer = 111 ' Physical Height in device units
    ''' <summary>
    ''' Distance in millimetres from the paper edge to the first printable point. It is subtracted
    ''' from the requested margins so that the bounds are measured from the printable origin.
    ''' </summary>
    Private m_OffSet_X As Double     'Verschiebung in X
    Private m_OffSet_Y As Double     'Verschiebung in Y
    Private m_PrintWidth As Double
    Private m_PrintHeight As Double
    Private m_PrintWidth_PHYSICAL As Double     'Faktischer Wert 
    Private m_PrintHeight_PHYSICAL As Double    'Faktischer Wert 
    ''' <summary>
    ''' Rectangle holds Integer values, so each millimetre result assigned to it is rounded to a
    ''' whole millimetre.
    ''' </summary>
    Private m_MarginBounds As Rectangle = New Rectangle
    ''' <summary>
    ''' Default margins in millimetres, used by the one-argument overloads. Margins stores integers,
    ''' so fractional margins passed to the five-argument overloads are rounded when stored.
    ''' </summary>
    Private m_Margins As Margins = New Margins(25, 10, 10, 20) 'Left, Right, Top, Bottom
    Private m_PrintDocument As PrintDocument
    Private m_InvalidPrinterException As Boolean = False
    Private m_ExceptionMessage As String = String.Empty
    Public ReadOnly Property MarginBounds() As Rectangle
        Get
            Return m_MarginBounds 'Left + Right + Gesamtbreite (abgezogen der Ränder)
        End Get
    End Property
    Public Property PrintDocument() As PrintDocument
        Get
            Return m_PrintDocument
        End Get
        Set(value As PrintDocument)
            m_PrintDocument = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the live Margins object, not a copy. A caller changing its fields changes the
    ''' margins that the next one-argument call uses.
    ''' </summary>
    Public ReadOnly Property Margins() As Margins
        Get
            Return m_Margins
        End Get
    End Property
    Public ReadOnly Property PrintWidth_PHYSICAL() As Double
        Get
            Return m_PrintWidth_PHYSICAL
        End Get
    End Property
    Public ReadOnly Property PrintHeight_PHYSICAL() As Double
        Get
            Return m_PrintHeight_PHYSICAL
        End Get
    End Property
    Public ReadOnly Property InvalidPrinterException() As Boolean
        Get
            Return m_InvalidPrinterException
        End Get
    End Property
    Public ReadOnly Property ExceptionMessage() As String
        Get
            Return m_ExceptionMessage
        End Get
    End Property

    Public Sub SetMarginBounds(ByRef PrintDoc As PrintDocument)
        SetMarginBounds(PrintDoc, m_Margins.Left, m_Margins.Right, m_Margins.Top, m_Margins.Bottom)
    End Sub

    Public Sub SetMarginBounds(ByRef PrintDoc As PrintDocument, ByVal Left As Single, ByVal Right As Single, ByVal Top As Single, ByVal Bottom As Single)
        '----------------------------------------------------------------------------------------
        'Ermittelt die Physikalischen Rand-Angaben für den X/Y-Offset
        'X/Y              < Offset, Die Zeichnerischer Nullpunkt befindet sich innerhalb der Ränder (z.B. Canon LBP-1210
        '                 < Offset, Nullpunkt Verschiebung grösser als die vorgegebenen Margin
        'PrintDoc.Landscape >True:  Landscape (Querformat)  | False: Portrait (Hochformat) Print Fenster 
        'PrintHeight      < Druckbereich Höhe in mm
        'PrintWidth       < Druckbereich Breite in mm
        '----------------------------------------------------------------------------------------
        Dim g As Graphics = Nothing
        Dim hDeviceContext As IntPtr = IntPtr.Zero
        Try
            m_InvalidPrinterException = False
            m_ExceptionMessage = String.Empty
            m_PrintDocument = PrintDoc
            g = CreateMeasurementGraphics(PrintDoc.PrinterSettings)            ' Graphik Device für die Kalkulation 
            ' The raw device context is needed for GetDeviceCaps. While it is held, the Graphics
            ' object must not be used for anything else, so it is released before PageUnit is set.
            hDeviceContext = g.GetHdc()

            m_Margins.Left = Left
            m_Margins.Right = Right
            m_Margins.Top = Top
            m_Margins.Bottom = Bottom
            'Legt die tatsächlichen Physikalischen Daten zuerst für den Offset-Versatz und dann für den tatsächlichen Druckbereich
            m_OffSet_X = (GetDeviceCaps(hDeviceContext, PHYSICALOFFSETX) * 25.4) / GetDeviceCaps(hDeviceContext, LOGPIXELSX)
            m_OffSet_Y = (GetDeviceCaps(hDeviceContext, PHYSICALOFFSETY) * 25.4) / GetDeviceCaps(hDeviceContext, LOGPIXELSY)

            ' HORZSIZE and VERTSIZE already report millimetres, so no conversion is applied.
            m_PrintWidth = GetDeviceCaps(hDeviceContext, HORZSIZE)
            m_PrintHeight = GetDeviceCaps(hDeviceContext, VERTSIZE)
            m_PrintWidth_PHYSICAL = (GetDeviceCaps(hDeviceContext, PHYSICALWIDTH) * 25.4) / GetDeviceCaps(hDeviceContext, LOGPIXELSX)
            m_PrintHeight_PHYSICAL = (GetDeviceCaps(hDeviceContext, PHYSICALHEIGHT) * 25.4) / GetDeviceCaps(hDeviceContext, LOGPIXELSY)
            g.ReleaseHdc(hDeviceContext)
            ' Clearing the handle stops the Finally block from releasing it a second time.
            hDeviceContext = IntPtr.Zero

            g.PageUnit = GraphicsUnit.Millimeter
            If PrintDoc.DefaultPageSettings.Landscape = False Then  '-------------------------------------------------------  PORTRAIT
                ' Worked example with the default margins, a 4.23 mm offset, a 210 × 297 mm
                ' physical page and a 203 × 288 mm printable area. X = 25 − 4.23 → 21 and Y = 10 −
                ' 4.23 → 6. Width = min(210 − 21 − 10, 203) = 179 and Height = min(297 − 6 − 20,
                ' 288) = 271. Max stops X and Y going negative when the offset exceeds the margin.
                m_MarginBounds.X = Math.Max(Left - m_OffSet_X, 0)
                m_MarginBounds.Y = Math.Max(Top - m_OffSet_Y, 0)
                m_MarginBounds.Width = Math.Min(m_PrintWidth_PHYSICAL - m_MarginBounds.X - (Right), m_PrintWidth)
                m_MarginBounds.Height = Math.Min(m_PrintHeight_PHYSICAL - m_MarginBounds.Y - Bottom, m_PrintHeight)
            Else                                                    'LANDSCAPE ---------------------------------------------
                ' In landscape the top margin sets the horizontal start and the left margin sets
                ' the vertical start. The right and bottom margins are still subtracted from width
                ' and height.
                m_MarginBounds.X = Math.Max(Top - m_OffSet_X, 0)
                m_MarginBounds.Y = Math.Max(Left - m_OffSet_Y, 0)
                m_MarginBounds.Width = Math.Min(m_PrintWidth_PHYSICAL - m_MarginBounds.X - (Right), m_PrintWidth)
                m_MarginBounds.Height = Math.Min(m_PrintHeight_PHYSICAL - m_MarginBounds.Y - Bottom, m_PrintHeight)
            End If
        Catch ex As Exception
            ' Errors are not rethrown, so callers must check InvalidPrinterException and
            ' ExceptionMessage. The flag is cleared at the start of each call.
            m_InvalidPrinterException = True
            m_ExceptionMessage = ex.Message
        Finally
            ' Runs on success and failure alike. The handle is released only if an exception left
            ' it held, and then the Graphics is disposed.
            If g IsNot Nothing Then
                If hDeviceContext <> IntPtr.Zero Then g.ReleaseHdc(hDeviceContext)
                g.Dispose()
            End If
        End Try
    End Sub
    Public Sub SetDefaultMarginBounds(ByRef PrintDoc As PrintDocument)
        SetDefaultMarginBounds(PrintDoc, m_Margins.Left, m_Margins.Right, m_Margins.Top, m_Margins.Bottom)
    End Sub

    ''' <summary>
    ''' Computes the bounds from the paper size alone, without device queries. Offsets are zero and
    ''' the printable size equals the paper size, so Width is the paper width minus X and the right
    ''' margin, and Height is the paper height minus Y and the bottom margin.
    ''' </summary>
    Public Sub SetDefaultMarginBounds(ByRef PrintDoc As PrintDocument, ByVal Left As Single, ByVal Right As Single, ByVal Top As Single, ByVal Bottom As Single)
        Dim g As Graphics = Nothing
        Try
            m_InvalidPrinterException = False
            m_ExceptionMessage = String.Empty
            m_PrintDocument = PrintDoc
            g = CreateMeasurementGraphics(PrintDoc.PrinterSettings)            ' Graphik Device für die Kalkulation 

            m_Margins.Left = Left
            m_Margins.Right = Right
            m_Margins.Top = Top
            m_Margins.Bottom = Bottom

            m_OffSet_X = 0
            m_OffSet_Y = 0

            ' PaperSize is in hundredths of an inch, so × 0.254 gives millimetres; for example,
            ' 827 × 0.254 ≈ 210.06 mm.
            m_PrintWidth_PHYSICAL = PrintDoc.DefaultPageSettings.PaperSize.Width * 0.254
            m_PrintHeight_PHYSICAL = PrintDoc.DefaultPageSettings.PaperSize.Height * 0.254
            m_PrintWidth = m_PrintWidth_PHYSICAL
            m_PrintHeight = m_PrintHeight_PHYSICAL

            g.PageUnit = GraphicsUnit.Millimeter
            If PrintDoc.DefaultPageSettings.Landscape = False Then  '-------------------------------------------------------  PORTRAIT
                m_MarginBounds.X = Math.Max(Left - m_OffSet_X, 0)
                m_MarginBounds.Y = Math.Max(Top - m_OffSet_Y, 0)
                m_MarginBounds.Width = Math.Min(m_PrintWidth_PHYSICAL - m_MarginBounds.X - (Right), m_PrintWidth)
                m_MarginBounds.Height = Math.Min(m_PrintHeight_PHYSICAL - m_MarginBounds.Y - Bottom, m_PrintHeight)
            Else                                                    'LANDSCAPE ---------------------------------------------
                m_MarginBounds.X = Math.Max(Top - m_OffSet_X, 0)
                m_MarginBounds.Y = Math.Max(Left - m_OffSet_Y, 0)
                m_MarginBounds.Width = Math.Min(m_PrintWidth_PHYSICAL - m_MarginBounds.X - (Right), m_PrintWidth)
                m_MarginBounds.Height = Math.Min(m_PrintHeight_PHYSICAL - m_MarginBounds.Y - Bottom, m_PrintHeight)
            End If
        Catch ex As Exception
            m_InvalidPrinterException = True
            m_ExceptionMessage = ex.Message
        Finally
            If g IsNot Nothing Then g.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Turns g so that content laid out in the portrait bounds prints rotated by 270 degrees. The
    ''' shift is the sum of the bounds width, the bounds X and the right margin, all in millimetres,
    ''' so it matches the page only when g uses millimetre units.
    ''' </summary>
    Public Sub Drive270(ByRef g As Graphics)
        Dim X As Integer = -(m_MarginBounds.Width + m_MarginBounds.Left + m_Margins.Right)
        ' Both transforms prepend, so a point is shifted by X first and then rotated, mapping (x,
        ' y) to (y, −(x + X)). With the worked values, X = −(179 + 21 + 10) = −210, so (x, y)
        ' lands at (y, 210 − x).
        g.RotateTransform(270.0F)
        g.TranslateTransform(X, 0)
    End Sub

End Class
