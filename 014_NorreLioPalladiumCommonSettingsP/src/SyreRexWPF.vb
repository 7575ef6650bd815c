Imports System.Configuration
Imports System.Web.Services
Imports System.Web.Services.Protocols

''' <summary>
''' Client of the registration web service (SOAP): registration and activation details of an
''' install key, deactivation, the activation password, error reports and the dealer and
''' accountant lists. The service's address is the
''' application setting "PalladiumWeb.SyreRex" of the program's .config file; without it, or when
''' the service cannot be reached, the call raises an exception that the caller handles.
''' </summary>
<WebServiceBinding(Name:="SyreRexWPFSoap", [Namespace]:="http://registration-service.example/")>
Public Class SyreRexWPF
    Inherits SoapHttpClientProtocol

    Public Const UrlSetting As String = "PalladiumWeb.SyreRex"

    Public Sub New()
        Dim strUrl As String = ConfigurationManager.AppSettings(UrlSetting)
        If String.IsNullOrEmpty(strUrl) Then
            Throw New InvalidOperationException("The address of the registration web service is not set (application setting " & UrlSetting & ").")
        End If
        Me.Url = strUrl
    End Sub

    <SoapDocumentMethod("http://registration-service.example/GetRegisteredUserDetails")>
    Public Function GetRegisteredUserDetails(ByVal stryKeyCode As String) As DataTable
        Return CType(Me.Invoke("GetRegisteredUserDetails", New Object() {stryKeyCode})(0), DataTable)
    End Function

    <SoapDocumentMethod("http://registration-service.example/GetActivatedUserDetails")>
    Public Function GetActivatedUserDetails(ByVal stryKeyCode As String) As DataTable
        Return CType(Me.Invoke("GetActivatedUserDetails", New Object() {stryKeyCode})(0), DataTable)
    End Function

    <SoapDocumentMethod("http://registration-service.example/GetUsersCount")>
    Public Function GetUsersCount(ByVal stryKeyCode As String) As DataTable
        Return CType(Me.Invoke("GetUsersCount", New Object() {stryKeyCode})(0), DataTable)
    End Function

    ''' <summary>Frees one activation of the key; returns the service's error text, empty on success.</summary>
    <SoapDocumentMethod("http://registration-service.example/DeActivation")>
    Public Function DeActivation(ByVal KeyCode As String, ByVal CompName As String, ByVal HostID As String, ByVal Serial As String, ByVal ActKey As String, ByVal ActivationCodeHID As String) As String
        Return CStr(Me.Invoke("DeActivation", New Object() {KeyCode, CompName, HostID, Serial, ActKey, ActivationCodeHID})(0))
    End Function

    ''' <summary>Changes the key's activation password; returns the service's error text, empty on success.</summary>
    <SoapDocumentMethod("http://registration-service.example/ChangeActPassword")>
    Public Function ChangeActPassword(ByVal InstallKey As String, ByVal OldPwd As String, ByVal NewPwd As String) As String
        Return CStr(Me.Invoke("ChangeActPassword", New Object() {InstallKey, OldPwd, NewPwd})(0))
    End Function

    <SoapDocumentMethod("http://registration-service.example/ErrorReport")>
    Public Sub ErrorReport(ByVal Email As String, ByVal Version As String, ByVal StackTrace As String)
        Me.Invoke("ErrorReport", New Object() {Email, Version, StackTrace})
    End Sub

    <SoapDocumentMethod("http://registration-service.example/FindDealers")>
    Public Function FindDealers() As DataSet
        Return CType(Me.Invoke("FindDealers", New Object() {})(0), DataSet)
    End Function

    <SoapDocumentMethod("http://registration-service.example/FindAccountants")>
    Public Function FindAccountants() As DataSet
        Return CType(Me.Invoke("FindAccountants", New Object() {})(0), DataSet)
    End Function

End Class
