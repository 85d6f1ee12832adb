' Stand-in for the EU VIES checkVatService (SOAP 1.1 checkVat and checkVatApprox), written for this project.
' Run: vies.exe PORT [DATAFILE]; it answers on http://127.0.0.1:PORT/ (any path) from DATAFILE
' (vies-data.txt beside the program by default), read again for every request.
Module Program

    Const TYPES_NS As String = "urn:ec.europa.eu:taxud:vies:services:checkVat:types"
    ReadOnly MemberStates As String() = Split("AT BE BG CY CZ DE DK EE EL ES FI FR HR HU IE IT LT LU LV MT NL PL PT RO SE SI SK XI")
    Private msDataFile As String
    Private mnRequests As Integer

    Sub Main(ByVal args As String())
        msDataFile = If(args.Length > 1, args(1), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "vies-data.txt"))
        Dim oListener As New Net.HttpListener
        oListener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        oListener.Start()
        Console.WriteLine("VIES stand-in listening on http://127.0.0.1:" & args(0) & "/")
        Do
            Dim oContext As Net.HttpListenerContext = oListener.GetContext()
            Dim sBody As String
            Try
                sBody = Answer(New IO.StreamReader(oContext.Request.InputStream).ReadToEnd())
                oContext.Response.StatusCode = 200
            Catch ex As Exception
                ' Every failure is a SOAP fault whose faultstring is the code (INVALID_INPUT, MS_UNAVAILABLE, ...).
                sBody = "<soap:Fault><faultcode>soap:Server</faultcode><faultstring>" & Security.SecurityElement.Escape(ex.Message) & "</faultstring></soap:Fault>"
                oContext.Response.StatusCode = 500
            End Try
            Dim aBytes As Byte() = Text.Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""UTF-8""?>" &
                "<soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" & sBody & "</soap:Body></soap:Envelope>")
            oContext.Response.ContentType = "text/xml; charset=utf-8"
            oContext.Response.ContentLength64 = aBytes.Length
            oContext.Response.OutputStream.Write(aBytes, 0, aBytes.Length)
            oContext.Response.Close()
        Loop
    End Sub

    ' The response element (inside soap:Body) to one request envelope.
    Private Function Answer(ByVal sRequest As String) As String
        Dim oDoc As New Xml.XmlDocument
        oDoc.LoadXml(sRequest)
        Dim oCall As Xml.XmlNode = oDoc.SelectSingleNode("/*[local-name()='Envelope']/*[local-name()='Body']/*")
        If oCall Is Nothing OrElse (oCall.LocalName <> "checkVat" AndAlso oCall.LocalName <> "checkVatApprox") Then Throw New Exception("INVALID_INPUT")

        ' The data file: "unavailable=CC,CC" lines and "CC|number|name|address" lines.
        Dim sUnavailable As String = ""
        Dim cRegistered As New Collections.Generic.Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase)
        For Each sLine As String In IO.File.ReadAllLines(msDataFile)
            If sLine.StartsWith("unavailable=") Then
                sUnavailable &= "," & sLine.Substring(12).Replace(" ", "") & ","
            ElseIf Not sLine.StartsWith("#") AndAlso sLine.Contains("|") Then
                Dim aField As String() = sLine.Split("|"c)
                cRegistered(aField(0).Trim & "|" & aField(1).Trim) = New String() {aField(2).Trim, aField(3).Trim.Replace("\n", vbLf)}
            End If
        Next

        Dim sCountry As String = Value(oCall, "countryCode"), sNumber As String = Value(oCall, "vatNumber")
        If Array.IndexOf(MemberStates, sCountry) < 0 OrElse sNumber = "" Then Throw New Exception("INVALID_INPUT")
        ' A state counts as unavailable here only when the data file's unavailable= lines name it,
        ' matched without case. The real VIES service gives MS_UNAVAILABLE when the member state's
        ' own system does not answer.
        If InStr(sUnavailable, "," & sCountry & ",", CompareMethod.Text) > 0 Then Throw New Exception("MS_UNAVAILABLE")

        Dim aFound As String() = Nothing
        ' Validity is only whether the country and number are listed in the data file, matched
        ' without case. The real service asks the member state's register.
        Dim bValid As Boolean = cRegistered.TryGetValue(sCountry & "|" & sNumber, aFound)
        Dim sName As String = If(bValid, aFound(0), "---"), sAddress As String = If(bValid, aFound(1), "---")
        Dim sHead As String = Element("countryCode", sCountry) & Element("vatNumber", sNumber) &
            Element("requestDate", Now.ToString("yyyy-MM-ddzzz")) & Element("valid", If(bValid, "true", "false"))

        If oCall.LocalName = "checkVat" Then
            Return "<checkVatResponse xmlns=""" & TYPES_NS & """>" & sHead & Element("name", sName) & Element("address", sAddress) & "</checkVatResponse>"
        End If

        ' checkVatApprox: the requester, when given, must be a registered number of a member state.
        Dim sReqCountry As String = Value(oCall, "requesterCountryCode"), sReqNumber As String = Value(oCall, "requesterVatNumber")
        If (sReqCountry <> "" AndAlso Array.IndexOf(MemberStates, sReqCountry) < 0) OrElse
           (sReqNumber <> "" AndAlso Not cRegistered.ContainsKey(sReqCountry & "|" & sReqNumber)) Then Throw New Exception("INVALID_REQUESTER_INFO")

        Dim sBody As String = sHead & Element("traderName", sName) & Element("traderCompanyType", "---") & Element("traderAddress", sAddress)
        If bValid Then
            ' A trader field given in the request is matched (1 = VALID, 2 = INVALID): the name whole, the others inside the address.
            For Each sField As String In New String() {"Name", "Street", "Postcode", "City"}
                Dim sGiven As String = Value(oCall, "trader" & sField)
                If sGiven <> "" Then
                    Dim bMatch As Boolean = If(sField = "Name", String.Equals(sGiven, sName, StringComparison.OrdinalIgnoreCase), sAddress.IndexOf(sGiven, StringComparison.OrdinalIgnoreCase) >= 0)
                    sBody &= Element("trader" & sField & "Match", If(bMatch, "1", "2"))
                End If
            Next
        End If
        mnRequests += 1
        sBody &= Element("requestIdentifier", "WAPI" & Now.ToString("yyMMddHHmmss") & mnRequests.ToString("0000"))
        Return "<checkVatApproxResponse xmlns=""" & TYPES_NS & """>" & sBody & "</checkVatApproxResponse>"
    End Function

    Private Function Value(ByVal oCall As Xml.XmlNode, ByVal sName As String) As String
        Dim oNode As Xml.XmlNode = oCall.SelectSingleNode("*[local-name()='" & sName & "']")
        Return If(oNode Is Nothing, "", oNode.InnerText.Trim)
    End Function

    Private Function Element(ByVal sName As String, ByVal sValue As String) As String
        Return "<" & sName & ">" & Security.SecurityElement.Escape(sValue) & "</" & sName & ">"
    End Function

End Module
