''' <summary> The licence state at start, the About dialog, key registration and the key file's check print (demo mode only). </summary>
Public Class LicenceTests

    ''' <summary>
    ''' Every expected CID is computed from this GUID with AppIdentityCID, so the CID the program
    ''' shows must derive from it.
    ''' </summary>
    Private Const AppGUID As String = "46331B20-EE1F-46FB-BE74-55A17D09CBA5"
    ''' <summary>
    ''' The key file lives in the program's folder and is read and rewritten by the starts below.
    ''' </summary>
    Private ReadOnly KeyFile As String = IO.Path.Combine(Folder, "NetAppRun.sid")

    ''' <summary> Starts the program (first start: the settings dialog comes first) with these answers for its windows, then closes it. </summary>
    Private Function Start(ByVal pbFirst As Boolean, ParamArray paAnswers As Action(Of Form)()) As Answers
        ' On a first start the settings dialog opens before anything else, so a cmdOk answer for
        ' it goes ahead of the caller's answers.
        Dim oAnswers As New Answers(If(pbFirst, {Answers.Click("cmdOk")}.Concat(paAnswers).ToArray(), paAnswers))
        ' Opening the main form runs the whole start, using the answers as windows open; the form
        ' is then closed at once.
        OpenMain(oAnswers).Close()
        ' Disposed before returning; callers only read the recorded Texts afterwards.
        oAnswers.Dispose()
        Return oAnswers
    End Function

    <Fact>
    Public Sub FirstStartWritesADemoKeyFileAndTheAboutShowsAStableCid()
        FreshStart()
        Dim lsCID As New List(Of String)
        ' Used for both starts. Each start in demo shows the About once, so exactly two CIDs are
        ' collected.
        Dim oAbout As Action(Of Form) = Answers.Click("cmdOk", Sub(f) lsCID.Add(CType(f, frmAbout).AppCID.Text))
        Start(True, oAbout)
        Assert.True(IO.File.Exists(KeyFile))
        Start(False, oAbout)
        ' The CID is the same on both starts and equals the one derived from the GUID, so it
        ' doesn't change from run to run.
        Assert.Equal({AppIdentityCID(AppGUID), AppIdentityCID(AppGUID)}, lsCID)
        Assert.Equal(AppIdentityStatusEnum.appIsDemo, AppIdentityInfo.eStatus)
    End Sub

    <Fact>
    Public Sub AboutShowsNameReleaseCidServerAndTheFlashingDemoNotice()
        FreshStart()
        Dim oAbout As frmAbout = Nothing
        Dim lbFlash As New List(Of Boolean)
        ' The first answer serves the settings dialog, the second the About shown at start, and
        ' the third the About opened by cmdAbout below.
        Using oAnswers As New Answers(Answers.Click("cmdOk"), Answers.Click("cmdOk"),
                                      Answers.Click("cmdOk", Sub(f)
                                                                 oAbout = f
                                                                 lbFlash.Add(oAbout.IsDemo.Visible)
                                                                 ' The second reading, taken once Pump's condition
                                                                 ' holds, differs from the first, which is how the
                                                                 ' flashing of the demo notice is shown.
                                                                 Pump(Function() oAbout.IsDemo.Visible <> lbFlash(0))
                                                                 lbFlash.Add(oAbout.IsDemo.Visible)
                                                             End Sub))
            Dim oForm As VatCheckService.frmMain = OpenMain(oAnswers)
            oForm.cmdAbout.PerformClick()
            oForm.Close()
        End Using
        Assert.Equal("VatCheckService", oAbout.AppName.Text)
        Assert.Equal("3.4.1", oAbout.AppRelease.Text)
        Assert.Equal(AppIdentityCID(AppGUID), oAbout.AppCID.Text)
        Assert.Equal("*0", oAbout.AppServerID.Text)
        Assert.Equal("www.vatsoft.example", oAbout.linkWWW.Text)
        Assert.Contains("info@vatsoft.example", oAbout.AppHelp.Text)
        ' In demo the key can be typed and registered, and the buy link is offered.
        Assert.True(oAbout.cmdKeyReg.Enabled AndAlso Not oAbout.AppKEY.ReadOnly AndAlso oAbout.linkBuyOTHER.Visible)
        Assert.Equal({True, False}, lbFlash)
    End Sub

    <Fact>
    Public Sub EmptyAndWrongKeysAreRefusedAndTheProgramStaysInDemo()
        FreshStart()
        Dim lbOpen As Boolean
        ' posted, so that the answers' timer is free to answer the messages these clicks open
        Dim oKeys As Action(Of Form) = Answers.Later(Sub(f)
                                                                Dim oAbout As frmAbout = f
                                                                oAbout.AppKEY.Text = ""
                                                                ' An empty key with cmdKeyReg shows the third
                                                                ' recorded text.
                                                                oAbout.cmdKeyReg.PerformClick()
                                                                oAbout.AppKEY.Text = "NOT-A-KEY"
                                                                ' A wrong key with cmdOk shows the fourth text and
                                                                ' leaves the About open.
                                                                oAbout.cmdOk.PerformClick()
                                                                lbOpen = oAbout.Visible
                                                                oAbout.AppKEY.Text = ""
                                                                ' An empty key with cmdOk closes the About without a
                                                                ' message, as the count of four texts shows.
                                                                oAbout.cmdOk.PerformClick()
                                                            End Sub)
        Dim oAnswers As Answers = Start(True, oKeys, Answers.Press(DialogResult.OK), Answers.Press(DialogResult.OK))
        Assert.Contains("Type the activation code you received in the box.", oAnswers.Texts(2))
        Assert.Contains("The activation code is not valid.", oAnswers.Texts(3))
        Assert.Equal(4, oAnswers.Texts.Count)
        Assert.True(lbOpen)
        Assert.Equal(AppIdentityStatusEnum.appIsDemo, AppIdentityInfo.eStatus)
        ' No refused key is kept.
        Assert.Equal("", AppIdentityInfo.sKEY)
    End Sub

    <Fact>
    Public Sub AnEditedKeyFileShowsTheInvalidActivationWindowAndGoesOnInDemo()
        FreshStart()
        Start(True, Answers.Click("cmdOk"))
        Dim lsKey As String = IO.File.ReadAllText(KeyFile)
        ' Replaces the last character with another digit ("0" becomes "1", anything else becomes
        ' "0"), so the file differs by one character.
        IO.File.WriteAllText(KeyFile, lsKey.Substring(0, lsKey.Length - 1) & If(lsKey.EndsWith("0"), "1", "0"))
        Dim lsMsg As String = ""
        ' The edited file makes the invalid activation window open first. This answer reads its
        ' message and closes it, and the About is then answered with cmdOk.
        Dim oAnswers As Answers = Start(False, Sub(f)
                                                   lsMsg = CType(f, frmHacker).txtMsg.Text
                                                   f.Close()
                                               End Sub, Answers.Click("cmdOk"))
        Assert.Equal("Activation code not valid", oAnswers.Texts(0))
        Assert.Contains("write to info@vatsoft.example describing", lsMsg)
        ' the About, in English: the first start took the settings dialog's default language
        Assert.StartsWith("About", oAnswers.Texts(1))
        Assert.Equal(AppIdentityStatusEnum.appIsDemo, AppIdentityInfo.eStatus)
        ' The file holds the text written at the first start again, not the edited one.
        Assert.Equal(lsKey, IO.File.ReadAllText(KeyFile))
    End Sub

    <Fact>
    Public Sub KeyFileRoundTripsInDemoAndItsCheckPrintRefusesEditedFiles()
        FreshStart()
        ' Sets the identity by hand, with no start, so that write and read can be tested alone;
        ' server 7 is there to be lost and restored.
        AppIdentityInfo.sAppGUID = AppGUID
        AppIdentityInfo.sAppKeyFile = KeyFile
        AppIdentityInfo.sRunCID = AppIdentityCID(AppGUID)
        AppIdentityInfo.iServerID = 7
        Using oAnswers As New Answers(Answers.Press(DialogResult.OK), Answers.Press(DialogResult.OK))
            IdentityWrite(True)
            Dim lsKey As String = IO.File.ReadAllText(KeyFile)
            ' Cleared so that only IdentityRead can bring them back.
            AppIdentityInfo.iServerID = 0
            AppIdentityInfo.sCID = ""
            IdentityRead()
            Assert.Equal({"7", AppIdentityInfo.sRunCID, "", "appIsDemo"},
                         {AppIdentityInfo.iServerID.ToString, AppIdentityInfo.sCID, AppIdentityInfo.sKEY, AppIdentityInfo.eStatus.ToString})
            ' A file that matches its print shows no message.
            Assert.Empty(oAnswers.Texts)
            ' the payload changed under its print, and a file with no print at all
            For Each lsEdited As String In {lsKey.Replace("+", "+00"), "00000000"}
                IO.File.WriteAllText(KeyFile, lsEdited)
                IdentityRead()
                Assert.Equal(lsKey, IO.File.ReadAllText(KeyFile))
            Next
            ' Each refused file shows the same message once, answered by one of the two queued
            ' OKs.
            Assert.Equal({"Codice di attivazione non valido", "Codice di attivazione non valido"}, oAnswers.Texts)
        End Using
    End Sub

End Class
