''' <summary> Library calls no form of the program makes: the input box, the password change dialog, the settings store. </summary>
Public Class LibraryTests

    ''' <summary>
    ''' Each answer handles one window in the order the windows open, so the first answer serves the
    ''' first ShowInputBox call and the second answer serves the cancelled call.
    ''' </summary>
    <Fact>
    Public Sub InputBoxReturnsTheTrimmedTextOnOkAndNothingOnCancel()
        ' Captured inside the answer because the dialog only exists while ShowInputBox runs; it is
        ' checked at the end, after the answers are disposed.
        Dim liMax As Integer
        Using oAnswers As New Answers(Answers.Click("cmdOk", Sub(f)
                                                                 liMax = CType(f, frmInputBox).InputText.MaxLength
                                                                 CType(f, frmInputBox).InputText.Text = "  Rossi  "
                                                             End Sub),
                                      Answers.Click("cmdUndo"))
            ' The padded "  Rossi  " typed into the box comes back as "Rossi", so OK returns the
            ' trimmed typed text rather than the default "Bianchi"; the last argument, 12, becomes
            ' the box's MaxLength.
            Assert.Equal("Rossi", ShowInputBox("Cognome", "Cliente", "Bianchi", 12))
            ' Cancel returns "" even though a default of "Bianchi" was offered.
            Assert.Equal("", ShowInputBox("Cognome", "Cliente", "Bianchi", 0))
        End Using
        Assert.Equal(12, liMax)
    End Sub

    <Fact>
    Public Sub PasswordChangeNeedsTheCurrentPasswordAndTwoMatchingNewOnes()
        FreshStart()
        ' Starts as True so that the False asserted later proves the answer ran and read a
        ' disabled button.
        Dim lbOkWhileDifferent As Boolean = True
        Dim lsNew As String = "unchanged"
        ' Later runs the steps from the dialog's own message loop. The message opened by the click
        ' with the wrong password is then answered by the Press(OK) that follows, and the dialog
        ' stays open for the next steps.
        Using oAnswers As New Answers(Answers.Later(Sub(f)
                                                               Dim o As frmAppPasswordChange = f
                                                               o.txtPassword.Text = "wrong"
                                                               o.txtPassword1.Text = "new2"
                                                               o.txtPassword2.Text = "new2"
                                                               ' The two new passwords now differ ("new1" and
                                                               ' "new2"), which must keep cmdOk disabled.
                                                               o.txtPassword1.Text = "new1"
                                                               lbOkWhileDifferent = o.cmdOk.Enabled
                                                               o.txtPassword2.Text = "new1"
                                                               ' "wrong" does not match "old", so this click shows
                                                               ' the message checked as the second recorded text
                                                               ' and changes nothing.
                                                               o.cmdOk.PerformClick()
                                                               ' Blanks around the current password don't stop it
                                                               ' matching "old": this click succeeds and hands back
                                                               ' "new1".
                                                               o.txtPassword.Text = " old "
                                                               o.cmdOk.PerformClick()
                                                           End Sub), Answers.Press(DialogResult.OK),
                                      Answers.Click("cmdOk", Sub(f)
                                                                 CType(f, frmAppPasswordChange).txtPassword.Text = "new1"
                                                                 CType(f, frmAppPasswordChange).chkNoPassword.Checked = True
                                                             End Sub),
                                      Answers.Click("cmdUndo"))
            ' Go returns True on OK and writes the new password into its ByRef argument.
            Assert.True(New frmAppPasswordChange().Go("Cambio password", "old", lsNew))
            Assert.False(lbOkWhileDifferent)
            Assert.Equal("new1", lsNew)
            Assert.Contains("La password attuale non è valida", oAnswers.Texts(1))
            Assert.True(New frmAppPasswordChange().Go("Cambio password", "new1", lsNew))
            Assert.Equal("", lsNew)
            ' Reset so the next assert shows that a cancelled Go leaves the argument untouched.
            lsNew = "unchanged"
            Assert.False(New frmAppPasswordChange().Go("Cambio password", "", lsNew))
            Assert.Equal("unchanged", lsNew)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsStoreReadsAndWritesSystemAndUserInfo()
        ' FreshStart gives new databases, and clearing both dictionaries means every value read
        ' afterwards comes from the files.
        FreshStart()
        AppSettings.SystemInfo.Clear()
        AppSettings.UserInfo.Clear()
        ' System.vdb
        AppSystemInfoDbReadAll()
        Assert.Equal(5, AppSystemInfoValueGet("RetryMax", AppConvertAsEnum.AsInteger))
        ' With only a name, DbWrite stores the dictionary's value; with a second argument it
        ' stores that text instead, as the "9" on the next lines shows.
        AppSystemInfoValueSet("AutoExclude", True)
        AppSystemInfoDbWrite("AutoExclude")
        AppSystemInfoDbWrite("RetryAfter", "9")
        Assert.True(AppSystemInfoDbRead("AutoExclude", AppConvertAsEnum.AsBoolean))
        Assert.Equal(9, AppSystemInfoDbRead("RetryAfter", AppConvertAsEnum.AsInteger))
        ' User.vdb: created with its AppInfo table and seeded from the dictionary, existing rows kept
        AppUserInfoValueSet("Theme", "Blue")
        ' The first build creates User.vdb and copies the dictionary into it, so "Blue" is stored.
        Assert.True(AppUserInfoDbBuild())
        Assert.Equal("Blue", AppUserInfoDbRead("Theme"))
        AppUserInfoValueSet("Theme", "Red")
        AppUserInfoValueSet("Zoom", 2)
        ' A second build keeps the row already there: "Theme" stays "Blue" though the dictionary
        ' now holds "Red".
        Assert.True(AppUserInfoDbBuild())
        Assert.Equal("Blue", AppUserInfoDbRead("Theme"))
        AppUserInfoDbWrite("Theme")
        ' The explicit "3" wins over the dictionary's 2.
        AppUserInfoDbWrite("Zoom", "3")
        ' Cleared so that ReadAll can only have taken "Red" and 3 from User.vdb.
        AppSettings.UserInfo.Clear()
        AppUserInfoDbReadAll()
        Assert.Equal("Red", AppUserInfoValueGet("Theme"))
        Assert.Equal(3, AppUserInfoValueGet("Zoom", AppConvertAsEnum.AsInteger))
    End Sub

    <Fact>
    Public Sub ConversionsFollowTheStoreRules()
        ' The thousand separator is shared program state. Setting it to "." makes the same
        ' character a separator for CvInt ("1.234" is 1234) and a decimal point for CvDec and the
        ' invariant CvStr ("12.5").
        AppSettings.sCurThousandSep = "."
        ' CvStr: booleans and their words as 1/0, "null" as empty, trailing blanks dropped, no value as empty
        Assert.Equal({"1", "0", "", "a b", ""}, {CvStr(True), CvStr("Falso"), CvStr("NULL"), CvStr("a b  "), CvStr(DBNull.Value)})
        ' CvInt: thousand separator dropped, leading digits of a text, nothing as 0
        Assert.Equal(New Object() {1234, 12, 0, 0}, {CvAs("1.234", AppConvertAsEnum.AsInteger), CvAs("12 kg", AppConvertAsEnum.AsInteger),
                                         CvAs("abc", AppConvertAsEnum.AsInteger), CvAs(Nothing, AppConvertAsEnum.AsInteger)})
        ' CvBool: yes words in Italian and English, numbers by value, anything else false
        Assert.Equal(New Object() {True, True, True, False, False}, {CvAs("si", AppConvertAsEnum.AsBoolean), CvAs("YES", AppConvertAsEnum.AsBoolean),
                                                        CvAs("2", AppConvertAsEnum.AsBoolean), CvAs("no", AppConvertAsEnum.AsBoolean),
                                                        CvAs(DBNull.Value, AppConvertAsEnum.AsBoolean)})
        ' CvDec: "." is the decimal point whatever the culture, text without a number is 0
        Assert.Equal(New Object() {12.5D, 0D, 7D}, {CvAs("12.5", AppConvertAsEnum.AsDecimal), CvAs("abc", AppConvertAsEnum.AsDecimal), CvAs(7, AppConvertAsEnum.AsDecimal)})
        ' CvStr invariant: a number keeps its decimals with "." whatever the thousand separator
        Assert.Equal("12.5", CvStr(12.5D, True))
        ' PathSlash: a backslash added, or taken away with the remove flag
        Assert.Equal({"C:\data\", "C:\data"}, {PathSlash("C:\data"), PathSlash("C:\data\", True)})
    End Sub

End Class
