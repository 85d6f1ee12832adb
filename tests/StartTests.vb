''' <summary> The program's start: main form, first-start settings, licence state. </summary>
Public Class StartTests

    <Fact>
    Public Sub MainFormLoadsFromTheShippedDatabase()
        FreshStart()
        Using oAnswers As New Answers(Answers.Click("cmdOk"), Answers.Click("cmdOk"))
            Dim oForm As VatCheckService.frmMain = OpenMain(oAnswers, 2)
            ' first start: the international settings dialog, then the About dialog of demo mode
            Assert.StartsWith("Language and settings", oAnswers.Texts(0))
            Assert.Equal("ENG", Sql("SELECT ItemValue FROM AppInfo WHERE ItemID = 'Language'"))
            Assert.Equal(AppIdentityStatusEnum.appIsDemo, AppIdentityInfo.eStatus)
            Assert.Equal(28, oForm.cmbStates.Items.Count)
            Assert.Equal("Austria", oForm.cmbStates.Text)
            Dim oTable As DataTable = oForm.tgData.DataSource
            Assert.Equal({"VatNumber", "VatInfo", "VatDate", "VatChecked", "VatOk", "VatErr", "VatValue", "VatName", "VatAddress", "VatRequestID"},
                         oTable.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
            Assert.Equal(5, oForm.RetryMax.Value)
            oForm.Close()
        End Using
    End Sub

End Class
