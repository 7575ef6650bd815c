Imports System.Web.Services
Imports System.Web.Services.Protocols

Namespace NashuaTS

    ''' <summary>
    ''' Client (SOAP) of the airtime provider's test (TS) voucher service: log in, fetch the airtime
    ''' voucher codes on offer, log out. The address (Url) and the session cookies are set by the
    ''' caller from the company's airtime settings; an unreachable service raises the exception
    ''' the caller handles.
    ''' </summary>
    <WebServiceBinding(Name:="CLIGenericListenerSoap", [Namespace]:="http://tempuri.org/")>
    Public Class CLIGenericListener
        Inherits SoapHttpClientProtocol

        <SoapDocumentMethod("http://tempuri.org/Login")>
        Public Sub Login(ByVal Username As String, ByVal Password As String)
            Me.Invoke("Login", New Object() {Username, Password})
        End Sub

        <SoapDocumentMethod("http://tempuri.org/AirtimeVoucherCodes")>
        Public Function AirtimeVoucherCodes() As AirtimeVoucherCodeList
            Return CType(Me.Invoke("AirtimeVoucherCodes", New Object() {})(0), AirtimeVoucherCodeList)
        End Function

        <SoapDocumentMethod("http://tempuri.org/Logout")>
        Public Sub Logout()
            Me.Invoke("Logout", New Object() {})
        End Sub

    End Class

    ''' <summary>The voucher codes the service returns.</summary>
    <Serializable()>
    Public Class AirtimeVoucherCodeList
        Public Property AirtimeVoucherCodes As AirtimeVoucherCodeEntry()
    End Class

    ''' <summary>One airtime voucher: its code, description, airtime window and value, face value and vendor.</summary>
    <Serializable()>
    Public Class AirtimeVoucherCodeEntry
        Public Property VoucherName As String
        Public Property Description As String
        Public Property Airwindow As String
        Public Property AirtimeValue As String
        Public Property FaceValue As String
        Public Property VendorName As String
    End Class

End Namespace
