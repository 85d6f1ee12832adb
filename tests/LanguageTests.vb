''' <summary> Languages and texts: international settings, reset, English UI, translation editor, help texts, messages. </summary>
Public Class LanguageTests

    Private Shared Sub ClickMenu(ByVal poForm As VatCheckService.frmMain, ByVal poItem As ToolStripItem)
        ' The handler is called directly with the item, as the menu would raise it. So the test
        ' runs the same code as a menu click without opening the drop-down.
        CallPrivate(poForm, "menuForm_DropDownItemClicked", poForm.menuForm, New ToolStripItemClickedEventArgs(poItem))
    End Sub

    ''' <summary> The program's Application.Exit leaves a quit message, which ends the program's process; a throwaway
    ''' message loop takes it here, so the next start's windows run their own loops. </summary>
    Private Shared Sub TakeQuitMessage()
        ' The answer closes the empty form as soon as it is shown, so ShowDialog returns once its
        ' loop has had a turn.
        Using oLoop As New Form, oAnswers As New Answers(Sub(oForm) oForm.Close())
            oLoop.ShowDialog()
        End Using
    End Sub

    <Fact>
    Public Sub SettingsFromTheMenuAreSavedThenTheProgramClosesAndTheNextStartUsesThem()
        FreshStart("ITA")
        ' A third language row is added, yet the aListed assertion shows the settings dialog still
        ' lists only ITA and ENG.
        Sql("INSERT INTO AppLanguage VALUES ('FRA', 'Français', 0, 3)")
        Dim oForm As VatCheckService.frmMain = StartMain()
        Dim aListed As String() = Nothing, sDescription As String = ""
        ' The first answer fills in the settings dialog: ENG, month-day-year dates and the decimal
        ' point. The second answer takes the message that the program will close.
        Using oAnswers As New Answers(Answers.Click("cmdOk", Sub(oDlg)
                                                                 Dim oSettings As frmLocalizeSettings = oDlg
                                                                 aListed = oSettings.LanguageID.Items.Cast(Of String).ToArray()
                                                                 oSettings.LanguageID.SelectedItem = "ENG"
                                                                 sDescription = oSettings.LanguagueDes.Text
                                                                 oSettings.radioMDY.Checked = True
                                                                 oSettings.radioDecimalPoint.Checked = True
                                                             End Sub), Answers.Press(DialogResult.OK))
            ClickMenu(oForm, oForm.menuForm1)
            Assert.Contains("chiuderà", oAnswers.Texts(1))
        End Using
        Assert.Equal({"ITA", "ENG"}, aListed)
        Assert.Equal("English", sDescription)
        ' Confirming new settings closes the main window.
        Assert.True(oForm.IsDisposed)
        TakeQuitMessage()
        ' The stored values are ENG, MM/dd/yyyy for the month-day-year choice, and a comma as the
        ' thousands separator for the decimal point choice.
        Assert.Equal({"ENG", "MM/dd/yyyy", ","}, {"Language", "DateFormat", "CurThousandSep"}.Select(Function(s) Sql("SELECT ItemValue FROM AppInfo WHERE ItemID = '" & s & "'")))

        ' the next start asks nothing and is English
        AppSettings.sDateFormat = ""
        Using oAnswers As New Answers(Answers.Click("cmdOk"))
            oForm = OpenMain(oAnswers)
            ' Only the part before the first pipe is compared. The only window is the English
            ' About box, so no settings dialog was asked for.
            Assert.Equal({"About ..."}, oAnswers.Texts.Select(Function(s) s.Split("|"c)(0).Trim()))
        End Using
        Assert.Equal("MM/dd/yyyy", AppSettings.sDateFormat)
        Assert.Equal("Check", oForm.cmdCheck.Text)

        ' undo keeps the settings and the program open
        Using oAnswers As New Answers(Answers.Click("cmdUndo", Sub(oDlg) CType(oDlg, frmLocalizeSettings).LanguageID.SelectedItem = "ITA"))
            ClickMenu(oForm, oForm.menuForm1)
            Assert.Single(oAnswers.Texts)
        End Using
        Assert.True(oForm.Enabled)
        Assert.Equal("ENG", Sql("SELECT ItemValue FROM AppInfo WHERE ItemID = 'Language'"))
        oForm.Close()
    End Sub

    <Fact>
    Public Sub ResetAsksThenWritesTheDefaultsAndTheNextStartAsksTheSettingsAgain()
        FreshStart("ENG")
        ' This is a non-default value that only a reset would change.
        Sql("UPDATE AppInfo SET ItemValue = '9' WHERE ItemID = 'RetryMax'")
        Dim oForm As VatCheckService.frmMain = StartMain()
        ' Answering No to the question leaves both the window and the value as they were.
        Using oAnswers As New Answers(Answers.Press(DialogResult.No))
            ClickMenu(oForm, oForm.menuForm11)
        End Using
        Assert.False(oForm.IsDisposed)
        Assert.Equal("9", Sql("SELECT ItemValue FROM AppInfo WHERE ItemID = 'RetryMax'"))

        ' Yes to the question and OK to the closing message close the program.
        Using oAnswers As New Answers(Answers.Press(DialogResult.Yes), Answers.Press(DialogResult.OK))
            ClickMenu(oForm, oForm.menuForm11)
            Assert.Contains("Restore the software settings", oAnswers.Texts(0))
            Assert.Contains("The application will now close", oAnswers.Texts(1))
        End Using
        Assert.True(oForm.IsDisposed)
        TakeQuitMessage()
        ' The language is emptied, and RetryMax is back to 5.
        Assert.Equal({"", "5"}, {"Language", "RetryMax"}.Select(Function(s) Sql("SELECT ItemValue FROM AppInfo WHERE ItemID = '" & s & "'")))

        ' With no language stored, the next start opens the settings dialog first. The second
        ' answer takes the window that follows it.
        Using oAnswers As New Answers(Answers.Click("cmdOk"), Answers.Click("cmdOk"))
            oForm = OpenMain(oAnswers)
            Assert.StartsWith("Language and settings", oAnswers.Texts(0))
        End Using
        oForm.Close()
    End Sub

    <Fact>
    Public Sub EnglishTranslatesTheFormsTheMessagesAndTheStates()
        FreshStart("ENG")
        Dim oForm As VatCheckService.frmMain
        Using oAnswers As New Answers(Answers.Click("cmdOk"))
            oForm = OpenMain(oAnswers)
            Assert.StartsWith("About ...", oAnswers.Texts(0))
        End Using
        ' form, button and its tooltip, group box, label in a group inside a group, menu, tool strip, grid
        Assert.Equal("European VAT Check Service: validity check of EU VAT numbers", oForm.Text)
        Assert.Equal({"Check", "Check the validity of the listed VAT numbers"}, {oForm.cmdCheck.Text, oForm.ToolTip1.GetToolTip(oForm.cmdCheck)})
        Assert.Equal({"Options", "VAT number"}, {oForm.groupOptions.Text, oForm.lblRequesterVatNumber.Text})
        Assert.Equal({"File", "International settings"}, {oForm.menuForm.Text, oForm.menuForm1.Text})
        Assert.Equal({"Print", "Print ..."}, {oForm.cmdPrint.Text, oForm.cmdPrint.ToolTipText})
        Assert.StartsWith("Click a heading to sort", oForm.tgData.Caption)
        Assert.Equal("VAT number", oForm.tgData.Columns("VatNumber").Caption)
        Assert.Contains("Belgium", oForm.cmbStates.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        ' the main window's messages and the title come from the ENG rows
        Using oAnswers As New Answers(Answers.Press(DialogResult.OK))
            oForm.cmdCheck.PerformClick()
            Assert.StartsWith("Information | There are no VAT numbers to check.", oAnswers.Texts(0))
        End Using
        ' the configuration dialog's navigator pages and grid
        Dim aConfig As String() = Nothing
        Using oAnswers As New Answers(Answers.Click("cmdClose", Sub(oDlg)
                                                                    Dim oConfig As VatCheckService.frmConfig = oDlg
                                                                    aConfig = {oConfig.KryptonPage2.Text, oConfig.tgData_1.Columns("StateInfo").Caption, oConfig.groupFile.Text}
                                                                End Sub))
            ' The configuration dialog's first text is its English title. The answer reads a page
            ' caption, a grid column caption and a group box text.
            oForm.cmdConfig.PerformClick()
            Assert.StartsWith("Options and parameters for importing VAT numbers", oAnswers.Texts(0))
        End Using
        Assert.Equal({"Member state codes", "State", "File"}, aConfig)
        ' the grid's header menu, and an English row for every message the code marks
        Assert.Equal("Clear filter", oForm.tgmenu_ClearFilterbar.Text)
        ' These are the distinct :#n#: markers in the .vb files of both project folders, which are
        ' found four levels above the test folder.
        Dim aMarkers As String() = (From d In {"DORVADEX", "VatCheckService"}
                                    From f In IO.Directory.GetFiles(IO.Path.Combine(Folder, "..", "..", "..", "..", d), "*.vb", IO.SearchOption.AllDirectories)
                                    From m In Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(f), ":#\d+#:").Cast(Of Text.RegularExpressions.Match)
                                    Select m.Value).Distinct().ToArray()
        ' A floor on the count makes a wrong folder or pattern fail instead of passing with few
        ' markers or none.
        Assert.True(aMarkers.Length > 90)
        ' With '?' as the default text, a marker without an ENG row gives back just '?', while one
        ' with a row gives its translation. So the list of markers that give '?' must be empty.
        Assert.Empty(aMarkers.Where(Function(m) LocalizeMessage(m & "?") = "?"))
        ' the report dialog, its preview and page footer, the connection string editor's columns, the password dialog
        Dim aDialogs As New List(Of String)
        ' There are four answers, in order: the report dialog once it is up, the print preview it
        ' opens, the connection string editor and the password dialog.
        Using oAnswers As New Answers(Answers.Later(Sub(f)
                                                       Dim oReport As frmDataReport = f
                                                       aDialogs.AddRange({oReport.cmdPreview.Text, oReport.navBack.Pages(1).Text})
                                                       ' Preview opens the print preview window, which the
                                                       ' second answer takes before cmdUndo1 closes the
                                                       ' report dialog.
                                                       oReport.cmdPreview.PerformClick()
                                                       oReport.cmdUndo1.PerformClick()
                                                   End Sub),
                                      Sub(p)
                                          ' The preview control is searched for among all the
                                          ' window's controls. Its document's default page footer
                                          ' is a RenderText, and only its first word is compared.
                                          Dim oDoc = DirectCast(Answers.AllControls(p).OfType(Of C1.Win.C1Preview.C1PrintPreviewControl)().First().Document, C1.C1Preview.C1PrintDocument)
                                          aDialogs.AddRange({p.Text, DirectCast(oDoc.PageLayouts.Default.PageFooter, C1.C1Preview.RenderText).Text.Split(" "c)(0)})
                                          p.Close()
                                      End Sub,
                                      Answers.Click("cmdUndo", Sub(f) aDialogs.AddRange(InnerGrid(f.Controls.Find("tgData", True)(0)).Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))),
                                      Answers.Click("cmdUndo", Sub(f) aDialogs.Add(CType(f, frmAppPasswordChange).KryptonLabel1.Text)))
            ClickItem(oForm.cmdPrint)
            ' This waits until only two answers are left, that is, until the report dialog and its
            ' preview have been handled.
            Pump(Function() oAnswers.Pending = 2)
            ' This opens the editor outside the main window; the third answer reads its column
            ' headers and undoes.
            NetAppOLEDB.OleDbConnectionString("Access", "A=1;", "")
            ' A VB statement cannot begin with New, so Call starts it. The fourth answer reads the
            ' label and undoes.
            Call New frmAppPasswordChange().Go("Password", "", "")
        End Using
        Assert.Equal({"Preview", "Export to file", "Report preview", "Page", "Parameter", "Value", "Current password"}, aDialogs)
        oForm.Close()
    End Sub

    ''' <summary> Types a translation into the editor's target row of an item, as the grid's cell editor does. </summary>
    Private Shared Sub Translate(ByVal poEditor As frmLocalizeForm, ByVal psItemID As String, ByVal psText As String)
        With poEditor.tgData
            For liRow As Integer = 0 To .RowCount - 1
                ' Every row whose id and ENG language both match gets the text. The bookmark moves
                ' to the row, the text is set in the column, and UpdateData commits it. With no
                ' match, nothing changes.
                If .Columns("ItemID").CellText(liRow) = psItemID AndAlso .Columns("ItemLanguage").CellText(liRow) = "ENG" Then
                    .Bookmark = liRow
                    .Columns("ItemText").Text = psText
                    .UpdateData()
                End If
            Next
        End With
    End Sub

    <Fact>
    Public Sub TranslationEditedInTheEditorIsSavedAndShownWhenTheFormOpensAgain()
        FreshStart("ENG")
        Dim oForm As VatCheckService.frmMain = StartMain()
        Dim sEditorRow As String = ""
        Using oAnswers As New Answers(
            Answers.Later(Sub(oDlg)
                      Dim oEditor As frmLocalizeForm = oDlg
                      sEditorRow = String.Join("|", oEditor.LanguageID.Items.Cast(Of String)) & "|" & String.Join("|", From i In Enumerable.Range(0, oEditor.tgData.RowCount)
                                                                                                                         Where oEditor.tgData.Columns("ItemID").CellText(i) = "cmdcheck"
                                                                                                                         Select oEditor.tgData.Columns("ItemLanguage").CellText(i) & "=" & oEditor.tgData.Columns("ItemText").CellText(i))
                      Translate(oEditor, "cmdcheck", "Check the numbers' validity")
                      ' Committing a language change with an edit pending asks to save first, and
                      ' the OK answer saves the cmdcheck text.
                      CallPrivate(oEditor, "LanguageID_SelectionChangeCommitted", oEditor.LanguageID, EventArgs.Empty)
                      ' This edit is never saved: the first close is answered No to quitting
                      ' without saving, the second Yes. So the later start still shows Apply.
                      Translate(oEditor, "cmdapply", "Store")
                      oEditor.cmdClose.PerformClick()
                      oEditor.cmdClose.PerformClick()
                  End Sub),
            Answers.Press(DialogResult.OK), Answers.Press(DialogResult.OK), Answers.Press(DialogResult.No), Answers.Press(DialogResult.Yes))
            ' another key opens nothing
            CallPrivate(oForm, "Me_KeyDown", oForm, New KeyEventArgs(Keys.Control Or Keys.Alt Or Keys.Left))
            Assert.Empty(oAnswers.Texts)
            ' Ctrl+Alt+Up opens the translation editor, and the five texts confirm that every
            ' queued answer was used.
            CallPrivate(oForm, "Me_KeyDown", oForm, New KeyEventArgs(Keys.Control Or Keys.Alt Or Keys.Up))
            Assert.Equal(5, oAnswers.Texts.Count)
            Assert.Contains("save current language before changing it?", oAnswers.Texts(1))
            Assert.Contains("Translation saved!", oAnswers.Texts(2))
            Assert.Contains("quit without saving?", oAnswers.Texts(3))
        End Using
        ' The editor offers ENG only, and both rows of cmdcheck still read Check when it opens.
        Assert.Equal("ENG|ITA=Check|ENG=Check", sEditorRow)
        Assert.True(oForm.Enabled)
        ' frmLocalizeForm's record: name, text, tooltip, description, each item closed by ChrW(6)
        Dim sRecord As String = AppTextFormRead("frmMain", "ENG")
        ' The description is empty, so the item's last ChrW(5) comes straight before ChrW(6).
        Assert.Contains(ChrW(6) & "cmdcheck" & ChrW(5) & "Check the numbers' validity" & ChrW(5) & "Check the validity of the listed VAT numbers" & ChrW(5) & ChrW(6), sRecord)
        Assert.EndsWith(ChrW(6), sRecord)
        oForm.Close()

        oForm = StartMain()
        ' The saved translation is shown on the next start; the unsaved one is not.
        Assert.Equal({"Check the numbers' validity", "Apply"}, {oForm.cmdCheck.Text, oForm.cmdApply.Text})
        oForm.Close()
    End Sub

    ''' <summary> Answers a save file dialog with the given file. </summary>
    Private Shared Function SaveAs(ByVal psFile As String) As Action(Of Form)
        Return Sub(oDlg)
                   ' The file name box is the save dialog's first editable combo, and the confirm
                   ' button is the one captioned Save.
                   Answers.AllControls(oDlg).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = psFile
                   Answers.AllControls(oDlg).OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub HelpTextsShowInTheCurrentLanguageZoomAndSaveAsRtfOrText()
        FreshStart("ENG")
        Dim oForm As VatCheckService.frmMain = StartMain()
        ' This is a unique temporary name, with the extension added for each save.
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "disclaimer-" & Guid.NewGuid().ToString("N"))
        Dim sShown As String = "", sZoom As Single
        Using oAnswers As New Answers(
            Answers.Later(Sub(oDlg)
                      Dim oText As frmText = oDlg
                      sShown = oText.rtfText.Text
                      ' This is one zoom step, then two saves. The first save takes the .rtf
                      ' answer and the second the .txt one, and each is followed by an OK to the
                      ' saved notice.
                      For Each sTag As String In {"font", "save", "save"}
                          CallPrivate(oText, "stripText_ItemClicked", oText.stripText, New ToolStripItemClickedEventArgs(oText.stripText.Items.Cast(Of ToolStripItem).First(Function(i) CStr(i.Tag) = sTag)))
                      Next
                      sZoom = oText.rtfText.ZoomFactor
                      oText.Close()
                  End Sub),
            SaveAs(sFile & ".rtf"), Answers.Press(DialogResult.OK), SaveAs(sFile & ".txt"), Answers.Press(DialogResult.OK),
            Answers.Press(DialogResult.Cancel), Answers.Press(DialogResult.Cancel))
            CallPrivate(oForm, "linkDisclaimer_LinkClicked", oForm.linkDisclaimer, EventArgs.Empty)
            Assert.StartsWith("Disclaimer", oAnswers.Texts(0))
            Assert.StartsWith("Save to file", oAnswers.Texts(1))
            Assert.Contains("Saved to file " & sFile & ".rtf.", oAnswers.Texts(2))
            ' the "_?_" links, in the language set now
            AppSettings.sLanguage = "ITA"
            ' sLanguage was changed with the window open, and both texts come in Italian, so the
            ' links look up their text when clicked. Each help window is answered with Cancel.
            CallPrivate(oForm, "linkHelp_LinkClicked", oForm.linkHelp, EventArgs.Empty)
            CallPrivate(oForm, "linkHelpRequester_LinkClicked", oForm.linkHelpRequester, EventArgs.Empty)
            Assert.StartsWith("Opzioni di verifica", oAnswers.Texts(5))
            Assert.StartsWith("Richiedente", oAnswers.Texts(6))
        End Using
        Assert.StartsWith("The program queries the European Commission's VIES service", sShown)
        ' After one font click the zoom is 1.1, compared to three decimals.
        Assert.Equal(1.1F, sZoom, 3)
        ' The extension picks the format: the .rtf file holds RTF, and the .txt file holds plain
        ' text.
        Assert.StartsWith("{\rtf", IO.File.ReadAllText(sFile & ".rtf"))
        Assert.StartsWith("The program queries", IO.File.ReadAllText(sFile & ".txt"))
        IO.File.Delete(sFile & ".rtf")
        IO.File.Delete(sFile & ".txt")
        oForm.Close()

        ' RTF is loaded as RTF, anything else as plain text; an id with no row gives an empty window
        Dim aShown As New List(Of String)
        ' The same answer is queued three times; it records the shown text and closes the window.
        Using oAnswers As New Answers(Enumerable.Repeat(Of Action(Of Form))(Sub(oDlg)
                                                                                  aShown.Add(CType(oDlg, frmText).rtfText.Text)
                                                                                  oDlg.Close()
                                                                              End Sub, 3).ToArray())
            ' RTF text is parsed, so the bold codes go and Hello world is left.
            ShowText(Nothing, "RTF", "{\rtf1\ansi Hello \b world\b0}")
            ShowText(Nothing, "Plain", "{\b Hello}")
            ' A number id with no row opens an empty window with an empty title.
            ShowText(Nothing, 4242)
            Assert.Equal({"RTF", "Plain", ""}, oAnswers.Texts.Select(Function(s) s.Split("|"c)(0).Trim()))
        End Using
        Assert.Equal({"Hello world", "{\b Hello}", ""}, aShown)
    End Sub

    <Fact>
    Public Sub MessagesComeFromTheCacheOrTheDatabaseWithTheirValues()
        FreshStart("ENG")
        AppSettings.sLanguage = "ENG"
        AppSettings.bLanguageIsNotITA = True
        ' nothing loaded yet: the marker goes, the default stays
        Assert.Equal("Verifica interrotta.", LocalizeMessage(":#1028#:Verifica interrotta."))

        ' Cached messages up to id 1020 are loaded now, and AppSharedSet puts 7 as value {0}.
        LocalizeMessageLoad(1020)
        Sql("INSERT INTO AppTextMessage VALUES (1015, 'ENG', 'Added later')")
        AppSharedSet(0, "7")
        ' from the cache (pipes become new lines unless asked not to), a later row below the limit is not seen
        Assert.Equal("Cancel", LocalizeMessage(":#11#:Annulla"))
        Assert.StartsWith("This is a demo version of the software" & vbCrLf & "and it checks", LocalizeMessage(":#1000#:Demo"))
        Assert.StartsWith("This is a demo version of the software|and", LocalizeMessage(":#1000#:Demo", False))
        ' Id 1015 is below the limit but was added after loading, so the cache has no row for it
        ' and the default text is kept.
        Assert.Equal("Predefinito", LocalizeMessage(":#1015#:Predefinito"))
        ' above the limit: from the database, with the {n} values
        Assert.Equal("Check the 7 selected VAT numbers.", LocalizeMessage(":#1021#:Verifico le {0} Partite I.V.A. selezionate."))
        ' With no row at all, the default text is used, still with its value put in.
        Assert.Equal("Nuovo 7", LocalizeMessage(":#4321#:Nuovo {0}"))

        ' Italian: the default text with its values
        AppSettings.bLanguageIsNotITA = False
        ' In Italian no translation is looked up; only the value is put into the default text.
        Assert.Equal("Verifico le 7 Partite I.V.A. selezionate.", LocalizeMessage(":#1021#:Verifico le {0} Partite I.V.A. selezionate."))
    End Sub

End Class
