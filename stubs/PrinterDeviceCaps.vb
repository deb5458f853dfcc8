' STAND-IN for the Windows printer device context: gdi32's GetDeviceCaps on the HDC that
' PrinterSettings.CreateMeasurementGraphics gives (used by 007 Print_PHYSICAL). Mono has neither
' (CreateMeasurementGraphics throws NotImplementedException, gdi32 has no GetDeviceCaps), so
' printing would be disabled. This answers the device capabilities from the printer's page
' settings (under Mono: the CUPS printer's paper size), in device units of 1/100 inch.
' Compiled into 007_SellaVia (SellaVia.vbproj: <Compile Include="..\..\stubs\PrinterDeviceCaps.vb" />).
Imports System.Drawing
Imports System.Drawing.Printing

Public Module PrinterDeviceCaps

    Private _PageSettings As PageSettings

    ''' <summary>
    ''' Stands for PrinterSettings.CreateMeasurementGraphics: remembers the printer's page settings
    ''' for GetDeviceCaps and returns a graphics to measure with.
    ''' </summary>
    Public Function CreateMeasurementGraphics(ByVal Settings As PrinterSettings) As Graphics
        _PageSettings = Settings.DefaultPageSettings
        Return Graphics.FromImage(New Bitmap(1, 1))
    End Function

    ''' <summary>
    ''' Stands for gdi32 GetDeviceCaps: PHYSICALOFFSETX/Y (&amp;H70/&amp;H71), HORZSIZE/VERTSIZE (4/6, mm),
    ''' LOGPIXELSX/Y (88/90), PHYSICALWIDTH/HEIGHT (110/111).
    ''' </summary>
    Public Function GetDeviceCaps(ByVal hdc As IntPtr, ByVal nIndex As Integer) As Integer
        Dim paper As PaperSize = _PageSettings.PaperSize
        Dim width As Integer = If(_PageSettings.Landscape, paper.Height, paper.Width)
        Dim height As Integer = If(_PageSettings.Landscape, paper.Width, paper.Height)
        Dim offsetX As Integer = CInt(If(_PageSettings.Landscape, _PageSettings.HardMarginY, _PageSettings.HardMarginX))
        Dim offsetY As Integer = CInt(If(_PageSettings.Landscape, _PageSettings.HardMarginX, _PageSettings.HardMarginY))
        Select Case nIndex
            Case &H70 : Return offsetX
            Case &H71 : Return offsetY
            Case 4 : Return CInt((width - 2 * offsetX) * 0.254)
            Case 6 : Return CInt((height - 2 * offsetY) * 0.254)
            Case 88, 90 : Return 100
            Case 110 : Return width
            Case 111 : Return height
        End Select
        Return 0
    End Function

End Module
