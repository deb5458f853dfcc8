' Example (not a test): a caller opens 005's registration dialog for its licence object. The licence
' comes from the SellaVia.SoftReg stand-in (stubs/), which refuses every licence, so the dialog shows
' the program as not activated and no code entered there activates it.
' Run: MONO_IOMAP=all xvfb-run -a mono 005_SellaViaSoftRegAuto/example/bin/Debug/net48/RegistrationExample.exe
Module Program
    <STAThread>
    Sub Main()
        Application.EnableVisualStyles()
        Dim softReg As SellaVia.SoftReg.IHDSoftReg = SellaVia.SoftReg.SRFactory.SoftReg("7DE", "YOUR_SOFTREG_KEY")
        Using frm As New SellaVia.SoftRegAuto.frmRegistration(softReg, False)
            frm.ShowDialog()
        End Using
    End Sub
End Module
