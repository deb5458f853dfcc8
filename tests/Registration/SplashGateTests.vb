Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The licence check at start (frmSplash.CheckVersionLimit) with the SellaVia.SoftReg stand-in, which
''' refuses every licence. frmMain shows the splash, waits in close_Form and ends the program when
''' IsCanceled is True. Under Mono the WPF registration panel cannot be created, and the splash ends
''' as on cancel.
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
