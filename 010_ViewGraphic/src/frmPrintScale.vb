' Lets the user choose portrait or landscape, a print scale and black-and-white output for a
' picture before printing. Display stores the picture and printer, has the viewport compute a
' scale for the current page frame, sets the orientation buttons from the page settings and shows
' the form modally. Changing orientation rewrites page settings and margins and recomputes the
' scale, while OK copies the scale and colour choice to the viewport.
Imports SellaVia
Public Class frmPrintScale

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu

    End Sub

    Private m_Printer As Print_PHYSICAL
    Private m_Grafik As vp_Picture

    Public Function Display(ByRef Grafik As vp_Picture, _
                            ByRef Printer As Print_PHYSICAL) As DialogResult
        m_Grafik = Grafik
        m_Printer = Printer
        m_Grafik.Viewport.GetPrintScale_PageFrame(m_Printer)
        ' Setting Checked here already fires the CheckedChanged handlers, which use both fields,
        ' so they must be assigned first.
        RB_HF.Checked = Not (m_Printer.PrintDocument.DefaultPageSettings.Landscape)
        RB_QF.Checked = Not (RB_HF.Checked)
        Dim result As DialogResult = Me.ShowDialog
        Return result
    End Function

    Private Sub frmPrintScale_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load runs inside ShowDialog, after those handlers, so it shows the most recently
        ' computed scale.
        NUD_Scale.Value = m_Grafik.Viewport.PrintScale
        cbox_blackwhite.Checked = m_Grafik.Viewport.ColorBlackWhite
    End Sub

    Private Sub Btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ok.Click
        m_Grafik.Viewport.ColorBlackWhite = cbox_blackwhite.Checked
        m_Grafik.Viewport.PrintScale = NUD_Scale.Value
    End Sub

    Private Sub RB_HF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_HF.CheckedChanged
        If RB_HF.Checked Then
            m_Printer.PrintDocument.DefaultPageSettings.Landscape = False
            m_Printer.SetMarginBounds(m_Printer.PrintDocument, 30, 10, 5, 15)
            m_Grafik.Viewport.GetPrintScale_PageFrame(m_Printer)
            NUD_Scale.Value = m_Grafik.Viewport.PrintScale
        End If
    End Sub

    Private Sub RB_QF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_QF.CheckedChanged
        If RB_QF.Checked Then
            m_Printer.PrintDocument.DefaultPageSettings.Landscape = True
            ' Same four margin values as portrait, swapped in pairs.
            m_Printer.SetMarginBounds(m_Printer.PrintDocument, 10, 30, 15, 5)
            m_Grafik.Viewport.GetPrintScale_PageFrame(m_Printer)
            NUD_Scale.Value = m_Grafik.Viewport.PrintScale
        End If
    End Sub

End Class
