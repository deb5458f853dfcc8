Imports System.Reflection
Imports System.Windows.Forms
Imports SellaVia.SoftReg
Imports SellaVia.SoftRegAuto
Imports Xunit

''' <summary>
''' The registration jobs of 005 (SellaVia.SoftRegAuto), driven as a caller of frmRegistration drives
''' them, with the licence of the SellaVia.SoftReg stand-in, which refuses every licence.
''' </summary>
Public Class RegistrationTests
    Implements IClassFixture(Of RegistrationFixture)

    ''' <summary>
    ''' xUnit builds a new class instance for each test, so each test gets its own soft-reg object;
    ''' its Requestkey is compared with user data below.
    ''' </summary>
    Private ReadOnly _softReg As IHDSoftReg = SRFactory.SoftReg("7DE", "YOUR_SOFTREG_KEY")

    ''' <summary>
    ''' Each call gives a distinct user: a fresh upper-case GUID, the request key of _softReg and
    ''' country DE.
    ''' </summary>
    Private Function NewUser() As UserData
        Return New UserData With {.GUID = Guid.NewGuid().ToString().ToUpper(), .RequestCode = _softReg.Requestkey, .Email = "max.mustermann@example.com", .Country = "DE"}
    End Function

    <Fact>
    Public Sub ActivationWithAWrongKeyIsReportedInvalidAndStartStaysDisabled()
        ' FirstRunUser answers the DSGVO and user-data dialogs if they open; message boxes are
        ' recorded in Messages and closed.
        Using dialogs As New ModalDialogs(AddressOf ModalDialogs.FirstRunUser)
            Using frm As New frmRegistration(_softReg, CallingFromSplash:=True)
                frm.Show()
                ' The code is one the soft-reg object refuses, so activation must fail.
                ModalDialogs.Find(Of TextBox)(frm, "txtAuthoristaionCode").Text = "1A2B-3C4D"
                ModalDialogs.Find(Of Button)(frm, "btnActivate").PerformClick()

                ' Matches by prefix against the resource text, so anything appended to the message
                ' does not matter.
                Assert.Contains(dialogs.Messages, Function(m) m.StartsWith(ModalDialogs.Text("Msg_SoftReg_Check_Failed")))
                Assert.False(ModalDialogs.Find(Of Button)(frm, "btnOk").Enabled)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub FirstRunUserDataClosesOnOkAndRegistrationOpens()
        ' Both user files are deleted, so the user data read back below can only come from the
        ' dialogs answered in this run.
        IO.File.Delete(HandleUserData.GetFileName_UserReg_Dat())
        IO.File.Delete(HandleUserData.GetFileName_UserRegDatEx())
        Using dialogs As New ModalDialogs(AddressOf ModalDialogs.FirstRunUser)
            Using frm As New frmRegistration(_softReg, CallingFromSplash:=False)
                frm.Show()
                ' No exception from a button in the answered dialogs reached
                ' Application.ThreadException.
                Assert.Empty(dialogs.Errors)
                Assert.True(frm.Visible)
                ' The e-mail that FirstRunUser typed was saved to the user registration file.
                Assert.Equal("max.mustermann@example.com", CType(HandleUserData.XMLDeSerialize(Of UserData)(HandleUserData.GetFileName_UserReg_Dat()), UserData).Email)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub AnUnreadableUserRegDatIsWrittenAnewWithDefaults()
        WhileUnreadable(HandleUserData.GetFileName_UserReg_Dat(),
            Sub()
                Using dialogs As New ModalDialogs()
                    ' The constructor reads the spoilt file; a ModalDialogs without a handler
                    ' closes any dialog it opens.
                    Using init As New InitAutoSoftReg(_softReg, "BRA", New List(Of String))
                        ' The request code comes from _softReg, not from the unreadable file.
                        Assert.Equal(_softReg.Requestkey, init.UserData.RequestCode)
                    End Using
                End Using
                ' The rewritten file holds a GUID that passes TestGUID.
                Assert.True(ValidatingRegEx.TestGUID(CType(HandleUserData.XMLDeSerialize(Of UserData)(HandleUserData.GetFileName_UserReg_Dat()), UserData).GUID))
            End Sub)
    End Sub

    ''' <summary>
    ''' Runs read with the file spoilt, then puts the file back as it was, so the next test finds
    ''' the state it expects.
    ''' </summary>
    Private Shared Sub WhileUnreadable(file As String, read As Action)
        ' Nothing marks a file that did not exist, so Finally deletes it instead of restoring it.
        Dim before As Byte() = If(IO.File.Exists(file), IO.File.ReadAllBytes(file), Nothing)
        IO.File.WriteAllText(file, "not xml")
        Try
            read()
        Finally
            ' Runs even when read throws, so a failing assertion leaves no spoilt file behind.
            If before Is Nothing Then IO.File.Delete(file) Else IO.File.WriteAllBytes(file, before)
        End Try
    End Sub

    <Fact>
    Public Sub RegistrationAndUserDataAreLaidOutAsTheExampleOpensThem()
        Dim problems As New List(Of String)
        ' Counts user-data dialogs so the test fails if none opened; an empty problem list alone
        ' would also pass if nothing was checked.
        Dim userDataShown = 0
        Using dialogs As New ModalDialogs(Function(f)
                                              If TypeOf f Is frmUserData Then
                                                  userDataShown += 1
                                                  ' The layout is checked when the timer first meets
                                                  ' the modal dialog, before FirstRunUser acts on it.
                                                  problems.AddRange(LayoutProblems(f))
                                              End If
                                              Return ModalDialogs.FirstRunUser(f)
                                          End Function)
            Using frm As New frmRegistration(_softReg, CallingFromSplash:=False)
                frm.Show()
                problems.AddRange(LayoutProblems(frm))
                ' Switches to the second tab before clicking btnEditUserData.
                ModalDialogs.Find(Of TabControl)(frm, "TabControl1").SelectedIndex = 1
                ModalDialogs.Find(Of Button)(frm, "btnEditUserData").PerformClick()
            End Using
        End Using

        Assert.NotEqual(0, userDataShown)
        Assert.Empty(problems)
    End Sub

    ''' <summary>Named controls without a size or outside their parent, and input controls lying on one another.</summary>
    Private Shared Function LayoutProblems(parent As Control) As IEnumerable(Of String)
        ' Only named controls are checked; unnamed ones are skipped at every level.
        Dim named = parent.Controls.Cast(Of Control)().Where(Function(c) c.Name <> "").ToList()
        Dim inputs = named.Where(Function(c) TypeOf c Is ButtonBase OrElse TypeOf c Is TextBoxBase OrElse TypeOf c Is ComboBox).ToList()
        ' Three kinds of problem: a control whose size is zero or less, or whose bounds lie
        ' outside the parent's client area; input controls that overlap, each pair reported once
        ' because names are compared ordinally (overlapping "a" and "b" give one entry, "a on b");
        ' and the same checks applied to each named child.
        Return named.Where(Function(c) c.Width <= 0 OrElse c.Height <= 0 OrElse Not parent.ClientRectangle.Contains(c.Bounds)).Select(Function(c) $"{c.Name} {c.Bounds} in {parent.Name}").
            Concat(From a In inputs, b In inputs Where String.CompareOrdinal(a.Name, b.Name) < 0 AndAlso a.Bounds.IntersectsWith(b.Bounds) Select $"{a.Name} on {b.Name}").
            Concat(named.SelectMany(AddressOf LayoutProblems)).ToList()
    End Function

    <Fact>
    Public Sub UserDataAcceptsAGoodEntryRejectsABadOneAndSavesUserRegDat()
        Using dialogs As New ModalDialogs()
            Using frm As New frmUserData(New UserData, New UserDataEx, New FindLanguage().Result)
                frm.Show()
                Dim email = ModalDialogs.Find(Of TextBox)(frm, "txtval_Email")
                Dim panel = ModalDialogs.Find(Of Panel)(frm, "PanelEmail")
                ' ErrorProviderEmail is not public, so reflection reads it to see the error set on
                ' PanelEmail.
                Dim errors = CType(GetType(frmUserData).GetProperty("ErrorProviderEmail", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), ErrorProvider)

                ' The address has no top-level domain, so Apply sets the Error_EmailPattern text
                ' on the panel.
                email.Text = "max.mustermann@example"
                ModalDialogs.Find(Of Button)(frm, "btnApply").PerformClick()
                Assert.Equal(ModalDialogs.Text("Error_EmailPattern"), errors.GetError(panel))

                email.Text = "max.mustermann@example.com"
                ModalDialogs.Find(Of TextBox)(frm, "txtval_Phone").Text = "030-1234567"
                ModalDialogs.Find(Of Button)(frm, "btnApply").PerformClick()
                ' A valid address clears the error to an empty string.
                Assert.Equal("", errors.GetError(panel))
                ModalDialogs.Find(Of Button)(frm, "btnOk").PerformClick()
            End Using
        End Using

        Dim saved = CType(HandleUserData.XMLDeSerialize(Of UserData)(HandleUserData.GetFileName_UserReg_Dat()), UserData)
        Assert.Equal("max.mustermann@example.com", saved.Email)
        ' The saved phone passes TestTel, while a number in international form with + and spaces
        ' does not.
        Assert.True(ValidatingRegEx.TestTel(saved.Phone))
        Assert.False(ValidatingRegEx.TestTel("+49 30 1234567"))
    End Sub

    <Fact>
    Public Sub UserDataCountryChangedAfterApplyIsAppliedAgainAndSaved()
        ' The file is deleted so the Country read back can only come from this run.
        IO.File.Delete(HandleUserData.GetFileName_UserReg_Dat())
        Using dialogs As New ModalDialogs()
            Using frm As New frmUserData(New UserData, New UserDataEx, New FindLanguage().Result)
                frm.Show()
                ModalDialogs.Find(Of TextBox)(frm, "txtval_Email").Text = "max.mustermann@example.com"
                ModalDialogs.Find(Of Button)(frm, "btnApply").PerformClick()
                ' Changing the country after Apply must enable Apply again; index 1 is saved as
                ' "AE".
                ModalDialogs.Find(Of ComboBox)(frm, "cboCountry").SelectedIndex = 1

                Assert.True(ModalDialogs.Find(Of Button)(frm, "btnApply").Enabled)
                ModalDialogs.Find(Of Button)(frm, "btnApply").PerformClick()
                ModalDialogs.Find(Of Button)(frm, "btnOk").PerformClick()
            End Using
        End Using

        Assert.Equal("AE", CType(HandleUserData.XMLDeSerialize(Of UserData)(HandleUserData.GetFileName_UserReg_Dat()), UserData).Country)
    End Sub

    <Fact>
    Public Sub DsgvoConsentIsSavedAndReadBack()
        Dim consent As New DSGVO_Data
        ' The handler acts on any modal form, here the frmDSGVO shown below: it ticks both
        ' consents and presses the accept button.
        Using dialogs As New ModalDialogs(Function(f)
                                              f.BeginInvoke(Sub()
                                                                ModalDialogs.Find(Of CheckBox)(f, "chkConsentRegistration").Checked = True
                                                                ModalDialogs.Find(Of CheckBox)(f, "chkAcceptMarketing").Checked = True
                                                                ModalDialogs.Find(Of Button)(f, "btnReadAndUnderstood").PerformClick()
                                                            End Sub)
                                              Return True
                                          End Function)
            Using frm As New frmDSGVO(consent)
                ' ShowDialog runs the modal loop in which the timer ticks, and returns once the
                ' form closes.
                frm.ShowDialog()
            End Using
        End Using

        ' NotSame shows the data was read back from the file into a new object, not the instance
        ' passed to the form.
        Dim handler = HandleDSGVO.GetInstance()
        handler.Read_DSGVO_Data()
        Assert.NotSame(consent, handler.DataDSGVO)
        Assert.True(handler.DataDSGVO.IsConsentRegistration)
        Assert.True(handler.DataDSGVO.IsConsentMarketing)
        ' Information consent was not ticked, so it reads back False.
        Assert.False(handler.DataDSGVO.IsConsentInformation)
        Assert.True(handler.DataDSGVO.IsDSGVOFormClosedViaAcceptedButton)
    End Sub

    <Fact>
    Public Sub AnUnreadableWebLinkListReadsAsAnEmptyList()
        WhileUnreadable(HandleDSGVO.GetFilename_WebLinkList(),
            Sub()
                Dim list As New WebLinkList
                ' ReadFromFile on unreadable content yields an empty list rather than throwing.
                list.ReadFromFile()
                Assert.Empty(list.ListWebLinks)
            End Sub)
    End Sub

    <Fact>
    Public Sub RequestDataKeepsTheUsersAmpersandAndPlusThroughFormDecoding()
        Dim user = NewUser()
        user.Company = "Mueller & Sons"
        user.Email = "max+reg@example.com"
        ' Decodes the body as a form decoder would: split on & and =, turn + into a space, then
        ' unescape. Rejoining on = keeps values that contain =. A raw & or + in a value would
        ' split a field or turn into a space, so equality shows both were escaped.
        Dim fields = New BuildWebRequest(user).RequestData.Split("&"c).Select(Function(f) f.Split("="c)).
            ToDictionary(Function(f) f(0), Function(f) Uri.UnescapeDataString(String.Join("=", f.Skip(1)).Replace("+", " ")))
        Assert.Equal(user.Company, fields("company"))
        Assert.Equal(user.Email, fields("email"))
    End Sub

    <Fact>
    Public Sub WebRequestGetsTheServiceRefusalAndErrorHandlingMapsItToItsMessage()
        CommonData.IsTest = False
        Dim request As New Webrequest(New BuildWebRequest(NewUser()).RequestData)
        ' ErrorHandling reads the service answer; the result expected is the two resource texts
        ' with two line breaks between them.
        Dim answer As New ErrorHandling(request.WebServiceAnswer, "BRA", "1.0")

        Assert.Contains("<error>", request.WebServiceAnswer)
        Assert.False(answer.Success)
        Assert.Equal(String.Format("{0}{1}{1}{2}", ModalDialogs.Text("Msg_Error_ProgramNotInDB_0"), Environment.NewLine, ModalDialogs.Text("Msg_Error_ProgramNotInDB_1")), answer.Result)
    End Sub

    <Fact>
    Public Sub OnlineEmailRequestWithoutAMailClientShowsTheNoClientMessage()
        Using dialogs As New ModalDialogs()
            ' The message box shown when mail creation fails is recorded and closed by
            ' ModalDialogs.
            EmailHandling.SendEmailWithRequestForRegistration(NewUser(), New UserDataEx, "BRA", _softReg, False)
            Assert.Contains(dialogs.Messages, Function(m) m.StartsWith(ModalDialogs.Text("CreatingEMailFailed")))
        End Using
    End Sub

    <Fact>
    Public Sub LanguageFoldersAreCulturesOnly()
        ' Creates an empty folder named win-x64 beside the assembly; FindLanguage must not report
        ' it as a language.
        Dim folder = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(FindLanguage).Assembly.Location), "win-x64")
        IO.Directory.CreateDirectory(folder)
        Try
            Assert.DoesNotContain(New FindLanguage().Result, Function(r) r.EndsWith("win-x64"))
        Finally
            ' Removed in Finally; Delete without recursion works because the folder stays empty.
            IO.Directory.Delete(folder)
        End Try
    End Sub

    <Fact>
    Public Sub OfflineEmailRequestBuildsTheMailtoText()
        Dim user = NewUser()
        Dim shown As String = Nothing
        ' The handler copies the body of frmDataTextRequest but returns False, so ModalDialogs
        ' then closes the form.
        Using dialogs As New ModalDialogs(Function(f)
                                              If TypeOf f Is frmDataTextRequest Then shown = ModalDialogs.Find(Of TextBox)(f, "txtEmailBody").Text
                                              Return False
                                          End Function)
            EmailHandling.SendEmailWithRequestForRegistration(user, New UserDataEx, "BRA", _softReg, False, OfflineRequest:=True)
        End Using

        Assert.StartsWith("mailto: software-registration@vendor.example", shown)
        ' The body must include the request key, e-mail and GUID of this user.
        Assert.Contains(_softReg.Requestkey, shown)
        Assert.Contains(user.Email, shown)
        Assert.Contains(user.GUID, shown)
    End Sub
End Class
