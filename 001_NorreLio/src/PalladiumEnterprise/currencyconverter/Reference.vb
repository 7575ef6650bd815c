Namespace NorreLio.PalladiumEnterprise.currencyconverter

    ''' <summary>
    ''' Client for the outside currency converter web service (SOAP), whose rate
    ''' ucROEAutoUpdateSchedule's Update now records. Its address is the program's setting
    ''' Palladium_Enterprise_currencyconverter_Converter (applicationSettings in the .config file);
    ''' with none set, a call fails and the caller shows the error.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Web.Services.WebServiceBindingAttribute(Name:="ConverterSoap", [Namespace]:="http://tempuri.org/")>
    Public Class Converter
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New
            Me.Url = Global.My.MySettings.Default.Palladium_Enterprise_currencyconverter_Converter
        End Sub

        ''' <summary>The rate of CurrencyFrom in CurrencyTo on RateDate (a date in the short date form).</summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetConversionRate", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function GetConversionRate(ByVal CurrencyFrom As String, ByVal CurrencyTo As String, ByVal RateDate As String) As Decimal
            Dim results() As Object = Me.Invoke("GetConversionRate", New Object() {CurrencyFrom, CurrencyTo, RateDate})
            Return CType(results(0), Decimal)
        End Function
    End Class
End Namespace
