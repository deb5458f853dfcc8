Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The licence check at start (frmSplash.CheckVersionLimit) with the SellaVia.SoftReg stand-in, which
''' refuses every licence. frmMain shows the splash, waits in close_Form and ends the program when
''' IsCanceled is True. The check itself hides the start button; only the WPF registration panel,
''' which cannot be created under Mono, fails after it, and the splash ends as on cancel.
''' </summary>
Public Class SplashGateTests
    <Fact>
    Public Sub RefusedLicenceKeepsTheStartButtonHiddenAndTheSplashCancelled()
        SellaVia.Language.Obj.Init(AppDomain.CurrentDomain.BaseDirectory & "\Language\", "Language-BRA")
        Using splash As New BRA.frmSplash
            Dim start = splash.Controls.Find("StartButton", True).First()
            splash.Show()
            Assert.False(start.Visible)

            splash.close_Form()
            Assert.True(splash.IsCanceled)
        End Using
    End Sub
End Class
