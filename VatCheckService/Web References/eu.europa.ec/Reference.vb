' Proxy class of the checkVatService web reference (the EU VIES service): the two calls frmMain makes,
' SOAP 1.1 document/literal wrapped, Url from My.Settings.
Option Strict Off
Option Explicit On

Namespace eu.europa.ec

    <System.Web.Services.WebServiceBindingAttribute(Name:="checkVatBinding", [Namespace]:="urn:ec.europa.eu:taxud:vies:services:checkVat")> _
    Partial Public Class checkVatService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' The endpoint comes from application settings, so the service address can change without
        ''' touching this class.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.Url = My.Settings.VatCheckService_eu_europa_ec_checkVatService
        End Sub

        ''' <summary>
        ''' SOAPAction is empty. With Wrapped parameters, the arguments become child elements of a
        ''' checkVat request element in the types namespace, and the response children are read back
        ''' the same way.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:ec.europa.eu:taxud:vies:services:checkVat:types", ResponseNamespace:="urn:ec.europa.eu:taxud:vies:services:checkVat:types", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function checkVat(ByRef countryCode As String, ByRef vatNumber As String, <System.Runtime.InteropServices.OutAttribute()> ByRef valid As Boolean, <System.Runtime.InteropServices.OutAttribute()> ByRef name As String, <System.Runtime.InteropServices.OutAttribute()> ByRef address As String) As <System.Xml.Serialization.XmlElementAttribute("requestDate", DataType:="date")> Date
            ' Invoke sends only the two inputs. The returned array holds the method's return value
            ' (requestDate) at index 0, then every ByRef and Out parameter in declaration order: 1
            ' countryCode, 2 vatNumber, 3 valid, 4 name, 5 address.
            Dim results() As Object = Me.Invoke("checkVat", New Object() {countryCode, vatNumber})
            ' The ByRef inputs are overwritten with the values echoed in the response, so after
            ' the call the caller's variables hold what the service sent back rather than what was
            ' passed in.
            countryCode = CType(results(1), String)
            vatNumber = CType(results(2), String)
            valid = CType(results(3), Boolean)
            name = CType(results(4), String)
            address = CType(results(5), String)
            ' Because the XML DataType is "date", requestDate carries only a calendar day, with no
            ' time part.
            Return CType(results(0), Date)
        End Function

        ''' <summary>
        ''' The binding is the same as for checkVat: empty SOAPAction, literal use, wrapped
        ''' parameters in the types namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:ec.europa.eu:taxud:vies:services:checkVat:types", ResponseNamespace:="urn:ec.europa.eu:taxud:vies:services:checkVat:types", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function checkVatApprox(ByRef countryCode As String, ByRef vatNumber As String, ByRef traderName As String, ByRef traderCompanyType As String, ByRef traderStreet As String, ByRef traderPostcode As String, ByRef traderCity As String, ByVal requesterCountryCode As String, ByVal requesterVatNumber As String, <System.Runtime.InteropServices.OutAttribute()> ByRef valid As Boolean, <System.Runtime.InteropServices.OutAttribute()> ByRef traderAddress As String, <System.Runtime.InteropServices.OutAttribute()> ByRef traderNameMatch As Integer, <System.Runtime.InteropServices.OutAttribute(), System.Xml.Serialization.XmlIgnoreAttribute()> ByRef traderNameMatchSpecified As Boolean, <System.Runtime.InteropServices.OutAttribute()> ByRef traderCompanyTypeMatch As Integer, <System.Runtime.InteropServices.OutAttribute(), System.Xml.Serialization.XmlIgnoreAttribute()> ByRef traderCompanyTypeMatchSpecified As Boolean, <System.Runtime.InteropServices.OutAttribute()> ByRef traderStreetMatch As Integer, <System.Runtime.InteropServices.OutAttribute(), System.Xml.Serialization.XmlIgnoreAttribute()> ByRef traderStreetMatchSpecified As Boolean, <System.Runtime.InteropServices.OutAttribute()> ByRef traderPostcodeMatch As Integer, <System.Runtime.InteropServices.OutAttribute(), System.Xml.Serialization.XmlIgnoreAttribute()> ByRef traderPostcodeMatchSpecified As Boolean, <System.Runtime.InteropServices.OutAttribute()> ByRef traderCityMatch As Integer, <System.Runtime.InteropServices.OutAttribute(), System.Xml.Serialization.XmlIgnoreAttribute()> ByRef traderCityMatchSpecified As Boolean, <System.Runtime.InteropServices.OutAttribute()> ByRef requestIdentifier As String) As <System.Xml.Serialization.XmlElementAttribute("requestDate", DataType:="date")> Date
            ' Nine request values are sent. The requester country and VAT number are ByVal, so
            ' they are the only inputs not written back from the response.
            Dim results() As Object = Me.Invoke("checkVatApprox", New Object() {countryCode, vatNumber, traderName, traderCompanyType, traderStreet, traderPostcode, traderCity, requesterCountryCode, requesterVatNumber})
            ' The result layout is: 0 the return date, 1 to 7 the seven echoed ByRef inputs, 8
            ' valid, 9 traderAddress, 10 to 19 five match/Specified pairs, and 20
            ' requestIdentifier, making 21 entries in all.
            countryCode = CType(results(1), String)
            vatNumber = CType(results(2), String)
            traderName = CType(results(3), String)
            traderCompanyType = CType(results(4), String)
            traderStreet = CType(results(5), String)
            traderPostcode = CType(results(6), String)
            traderCity = CType(results(7), String)
            valid = CType(results(8), Boolean)
            traderAddress = CType(results(9), String)
            ' Each match Integer is followed by its XmlIgnore'd Specified flag, which the
            ' serializer sets only when that optional element was present. When the flag is False,
            ' the Integer keeps its default of 0 and should not be read as a match result.
            traderNameMatch = CType(results(10), Integer)
            traderNameMatchSpecified = CType(results(11), Boolean)
            traderCompanyTypeMatch = CType(results(12), Integer)
            traderCompanyTypeMatchSpecified = CType(results(13), Boolean)
            traderStreetMatch = CType(results(14), Integer)
            traderStreetMatchSpecified = CType(results(15), Boolean)
            traderPostcodeMatch = CType(results(16), Integer)
            traderPostcodeMatchSpecified = CType(results(17), Boolean)
            traderCityMatch = CType(results(18), Integer)
            traderCityMatchSpecified = CType(results(19), Boolean)
            ' requestIdentifier is the last entry because it is the last Out parameter in the
            ' signature.
            requestIdentifier = CType(results(20), String)
            Return CType(results(0), Date)
        End Function

    End Class

End Namespace
