''' <summary> Issue 4: the check run ("Verifica") through VATCheck and the proxy class, against the VIES stand-in. </summary>
Public Class VatCheckTests
    Implements IDisposable

    Private Const ViesPort As Integer = 8712
    Private ReadOnly moVies As Process

    ''' <summary> Starts the VIES stand-in (stubs/vies) on the port of the tests' config, with its own data file. </summary>
    Public Sub New()
        Dim sData As String = IO.Path.Combine(Folder, "vies-test-data.txt")
        IO.File.WriteAllText(sData, "unavailable=LU" & vbLf & "IT|00011122233|ESEMPIO PROVA S.R.L.|VIA DEGLI ESEMPI 12\n20100 MILANO MI" & vbLf &
                                    "DE|000111222|BEISPIEL HANDEL GMBH|MUSTERWEG 7\n10115 BERLIN" & vbLf)
        moVies = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(Folder, "vies.exe") & """ " & ViesPort & " """ & sData & """") With {
                               .UseShellExecute = False, .RedirectStandardOutput = True})
        moVies.StandardOutput.ReadLine()
        ' the URL setting of VatCheckService.exe.config, pointed at the stand-in (the test host reads no config of the program's)
        VatCheckService.My.MySettings.Default("VatCheckService_eu_europa_ec_checkVatService") = "http://127.0.0.1:" & ViesPort & "/taxation_customs/vies/services/checkVatService"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        moVies.Kill()
        moVies.WaitForExit()
    End Sub

    ''' <summary> A fresh Italian database listing these numbers, and the main form open. </summary>
    Private Shared Function MainWith(ByVal poAnswers As Answers, ParamArray psNumbers As String()) As VatCheckService.frmMain
        FreshStart("ITA")
        For Each sNumber As String In psNumbers
            Sql("INSERT INTO VatData (VatNumber, VatChecked, VatOk, VatErr, VatValue) VALUES ('" & sNumber & "', 0, 0, 0, 'earlier')")
        Next
        Return OpenMain(poAnswers)
    End Function

    ''' <summary> Clicks "Verifica" on these selected rows (all when none), answering its confirmation and then these windows. </summary>
    Private Shared Sub Check(ByVal poForm As VatCheckService.frmMain, ByVal poAnswers As Answers, ByVal paRows As Integer(), ParamArray paThen As Action(Of Form)())
        For Each nRow As Integer In paRows
            poForm.tgData.SelectedRows.Add(nRow)
        Next
        poAnswers.Add(Answers.Press(DialogResult.Yes))
        If Not InternetConnected() Then poAnswers.Add(Answers.Press(DialogResult.OK))
        poAnswers.Add(paThen)
        poForm.cmdCheck.PerformClick()
        Pump(Function() poAnswers.Pending = 0)
        poForm.tgData.SelectedRows.Clear()
    End Sub

    Private Shared Function Result(ByVal psNumber As String) As String
        Return CStr(Sql("SELECT IfNull(VatChecked, '') || IfNull(VatOk, '') || IfNull(VatErr, '') || ' ' || IfNull(VatValue, '') || ' ' || IfNull(VatName, '') || ' ' || IfNull(VatRequestID, '') FROM VatData WHERE VatNumber = '" & psNumber & "'"))
    End Function

    <Fact>
    Public Sub CheckAllStopsAfterThreeInDemoMode()
        Using oAnswers As New Answers(Answers.Click("cmdOk"))
            Dim oForm As VatCheckService.frmMain = MainWith(oAnswers, "IT00011122233", "DE000111222", "IT12345678901", "LU12345678")
            Check(oForm, oAnswers, {}, Answers.Press(DialogResult.OK), Answers.Click("cmdOk"))
            Assert.Contains("Verifico tutte le Partite I.V.A. elencate (4)", oAnswers.Texts(1))
            Assert.Equal("110 valida BEISPIEL HANDEL GMBH ", Result("DE000111222"))
            Assert.Equal("110 valida ESEMPIO PROVA S.R.L. ", Result("IT00011122233"))
            Assert.Equal("100 NON VALIDA --- ", Result("IT12345678901"))
            ' the demo limit: the fourth number is not checked, its earlier result reset; the demo message, then About
            Assert.Equal("000   ", Result("LU12345678"))
            Assert.Contains("Questa è una versione dimostrativa", oAnswers.Texts(oAnswers.Texts.Count - 2))
            Assert.True(oForm.Enabled)
            Assert.Contains("VIA DEGLI ESEMPI 12" & vbCrLf & "20100 MILANO MI", CStr(Sql("SELECT VatAddress FROM VatData WHERE VatNumber = 'IT00011122233'")))
            Assert.Equal(Today, CDate(Sql("SELECT VatDate FROM VatData WHERE VatNumber = 'DE000111222'")).Date)
            oForm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SelectedRowsOnlyAndUnavailableCountries()
        Using oAnswers As New Answers(Answers.Click("cmdOk"))
            Dim oForm As VatCheckService.frmMain = MainWith(oAnswers, "DE000111222", "IT", "LU1", "LU2", "XX123")
            ' auto-exclusion on: the first LU number records the fault, the next is excluded without a call
            oForm.AutoExclude.Checked = True
            Check(oForm, oAnswers, {2, 3})
            Assert.Equal("001 ERR: Il servizio dello Stato Membro a cui la Partita I.V.A. appartiene non è al momento disponibile, è opportuno riprovare in un secondo momento con Partite I.V.A. che iniziano con LU  ", Result("LU1"))
            Assert.Equal("000 Esclusa dalla verifica.  ", Result("LU2"))
            Assert.Equal("000 earlier  ", Result("DE000111222"))
            ' a code missing from the member states, and a number without digits
            Check(oForm, oAnswers, {1, 4})
            Assert.Equal("001 ERR: codice XX non presente nella tabella degli stati membri.  ", Result("XX123"))
            Assert.Equal("001 ERR: Codice dello Stato Membro non valido, oppure numero di Partita I.V.A. assente.  ", Result("IT"))
            ' auto-exclusion off: the code asks whether to go on without the country; No interrupts the run
            oForm.AutoExclude.Checked = False
            Check(oForm, oAnswers, {2, 3}, Answers.Press(DialogResult.No))
            Assert.Contains("Il servizio dello Stato Membro (LU) non è al momento disponibile.", oAnswers.Texts(oAnswers.Texts.Count - 1))
            Assert.Equal("000 (verifica interrotta per indisponibilità del servizio di uno stato membro: LU)  ", Result("LU1"))
            Assert.Equal("000 Esclusa dalla verifica.  ", Result("LU2"))
            oForm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub RequesterGetsARequestIdentifier()
        Using oAnswers As New Answers(Answers.Click("cmdOk"))
            Dim oForm As VatCheckService.frmMain = MainWith(oAnswers, "DE000111222", "IT00011122233")
            ' the requester's own country prefix is taken off the number; the stand-in knows it as registered
            oForm.RequesterCountryCode.Text = "IT"
            oForm.RequesterVatNumber.Text = "IT00011122233"
            Check(oForm, oAnswers, {0})
            Assert.Matches("^110 valida BEISPIEL HANDEL GMBH WAPI\d+$", Result("DE000111222"))
            ' a prefix of another country stays, and the service refuses the requester
            oForm.RequesterCountryCode.Text = "DE"
            Check(oForm, oAnswers, {1})
            Assert.Equal("001 ERR: INVALID_REQUESTER_INFO  ", Result("IT00011122233"))
            oForm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ProxyCarriesTheCalls()
        Using oProxy As New FaultServer("SERVICE_UNAVAILABLE"), oAnswers As New Answers(Answers.Click("cmdOk"))
            Dim oForm As VatCheckService.frmMain = MainWith(oAnswers, "DE000111222")
            Sql("UPDATE AppProxy SET ProxyUse = 1, ProxyURL = '127.0.0.1', ProxyPort = '" & oProxy.Port & "' WHERE ProxyID = 1")
            AppInfoProxyReadWrite(False)
            ' a host name of its own: a proxy is never used for loopback addresses
            VatCheckService.My.MySettings.Default("VatCheckService_eu_europa_ec_checkVatService") = "http://vies.test:" & ViesPort & "/checkVatService"
            Check(oForm, oAnswers, {}, Answers.Press(DialogResult.OK))
            Assert.Equal("POST http://vies.test:" & ViesPort & "/checkVatService HTTP/1.1", oProxy.Requests.Single())
            oForm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub FaultKindsFollowTheRetrySettings()
        Using oFaults As New FaultServer("SERVICE_UNAVAILABLE"), oAnswers As New Answers(Answers.Click("cmdOk"))
            Dim oForm As VatCheckService.frmMain = MainWith(oAnswers, "DE000111222", "FR00000111222")
            VatCheckService.My.MySettings.Default("VatCheckService_eu_europa_ec_checkVatService") = "http://127.0.0.1:" & oFaults.Port & "/"
            oForm.RetryMax.Value = 1
            ' service unavailable, no retries: the code's message, the run stops at the first number
            Check(oForm, oAnswers, {}, Answers.Press(DialogResult.OK))
            Assert.Contains("Il servizio WEB del VIES non è al momento disponibile", oAnswers.Texts(oAnswers.Texts.Count - 1))
            Assert.StartsWith("000 (verifica interrotta per indisponibilità del servizio: ", Result("DE000111222"))
            Assert.Equal("000   ", Result("FR00000111222"))
            ' retrying on all responses: one retry, then the fault is stored and the run goes on
            oForm.RetryOnAllResponse.Checked = True
            Check(oForm, oAnswers, {0})
            Assert.Equal(3, oFaults.Requests.Count)
            Assert.StartsWith("001 ERR: ", Result("DE000111222"))
            ' timeout: the code asks whether to try again; No stops with the technical error
            oForm.RetryOnAllResponse.Checked = False
            oFaults.Fault = "TIMEOUT"
            Check(oForm, oAnswers, {0}, Answers.Press(DialogResult.No))
            Assert.Matches("^001 ERR: verifica non eseguita per problemi tecnici\. \(.+\)  $", Result("DE000111222"))
            ' server busy: retried even without "all responses", then asked
            oFaults.Fault = "SERVER_BUSY"
            Check(oForm, oAnswers, {0}, Answers.Press(DialogResult.No))
            Assert.Equal(6, oFaults.Requests.Count)
            Assert.Contains("troppo occupato", oAnswers.Texts(oAnswers.Texts.Count - 1))
            oForm.Close()
        End Using
    End Sub

End Class

''' <summary> A server (or HTTP proxy) on 127.0.0.1 that answers every request with a SOAP fault and keeps the request lines. </summary>
Friend Class FaultServer
    Implements IDisposable

    Private ReadOnly moListener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
    Friend ReadOnly Requests As New List(Of String)
    Friend Property Fault As String

    Friend Sub New(ByVal psFault As String)
        Fault = psFault
        moListener.Start()
        moListener.BeginAcceptTcpClient(AddressOf Answer, Nothing)
    End Sub

    Friend ReadOnly Property Port As Integer
        Get
            Return CType(moListener.LocalEndpoint, Net.IPEndPoint).Port
        End Get
    End Property

    Private Sub Answer(ByVal poResult As IAsyncResult)
        Try
            Using oClient As Net.Sockets.TcpClient = moListener.EndAcceptTcpClient(poResult), oStream As Net.Sockets.NetworkStream = oClient.GetStream()
                moListener.BeginAcceptTcpClient(AddressOf Answer, Nothing)
                Dim oReader As New IO.StreamReader(oStream)
                SyncLock Requests
                    Requests.Add(oReader.ReadLine())
                End SyncLock
                Dim nLength As Integer = 0
                Dim sLine As String = oReader.ReadLine()
                Do While sLine <> ""
                    If sLine.StartsWith("Content-Length:", StringComparison.OrdinalIgnoreCase) Then nLength = CInt(sLine.Substring(15))
                    sLine = oReader.ReadLine()
                Loop
                oReader.ReadBlock(New Char(nLength - 1) {}, 0, nLength)
                Dim sBody As String = "<soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body><soap:Fault><faultcode>soap:Server</faultcode><faultstring>" & Fault & "</faultstring></soap:Fault></soap:Body></soap:Envelope>"
                Dim aReply As Byte() = Text.Encoding.UTF8.GetBytes("HTTP/1.1 500 Internal Server Error" & vbCrLf & "Content-Type: text/xml; charset=utf-8" & vbCrLf &
                                                                   "Content-Length: " & Text.Encoding.UTF8.GetByteCount(sBody) & vbCrLf & "Connection: close" & vbCrLf & vbCrLf & sBody)
                oStream.Write(aReply, 0, aReply.Length)
            End Using
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    Friend Sub Dispose() Implements IDisposable.Dispose
        moListener.Stop()
    End Sub

End Class
