/*
 * Wraps the SOAP operations of the Acumatica generic screen endpoint as typed methods: log in,
 * fetch the SO301000 schema, submit a batch of commands and log out. Each method passes the
 * operation name and its arguments to the inherited Invoke, which sends the request synchronously.
 * It then casts element zero of the returned array to the declared result type. Every call goes to
 * whatever Url holds at that moment.
 */
namespace Palladium.ViewModels.AcumaticaWebReference {
    using System.Web.Services.Protocols;

    /// <summary>
    /// The SOAP client of the Acumatica screen-based web service (generic contract), with the calls
    /// the view models make. The address comes from the setting
    /// Obberen_ViewModels_AcumaticaWebReference_Screen; callers put the ERP address stored in the
    /// company's ERP settings in Url before they log in. A failed call throws from Invoke.
    /// </summary>
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="ScreenSoap", Namespace="http://www.acumatica.com/generic/")]
    public class Screen : SoapHttpClientProtocol {

        public Screen() {
            // The setting is read once, when the instance is built. Assigning Url afterwards
            // replaces it for every later call on this instance.
            this.Url = global::Palladium.ViewModels.Properties.Settings.Default.Obberen_ViewModels_AcumaticaWebReference_Screen;
        }

        [SoapDocumentMethodAttribute("http://www.acumatica.com/generic/Login", RequestNamespace="http://www.acumatica.com/generic/", ResponseNamespace="http://www.acumatica.com/generic/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
        public LoginResult Login(string name, string password) {
            // The name and password are sent in this order as the wrapped Login request elements.
            // results[0] holds the deserialized response.
            object[] results = this.Invoke("Login", new object[] { name, password });
            return (LoginResult)results[0];
        }

        [SoapDocumentMethodAttribute("http://www.acumatica.com/generic/Logout", RequestNamespace="http://www.acumatica.com/generic/", ResponseNamespace="http://www.acumatica.com/generic/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
        public void Logout() {
            // An empty argument array sends a Logout request with no child elements, and the
            // response body is not used.
            this.Invoke("Logout", new object[0]);
        }

        [SoapDocumentMethodAttribute("http://www.acumatica.com/generic/SO301000/GetSchema", RequestElementName="SO301000GetSchema", RequestNamespace="http://www.acumatica.com/generic/", ResponseElementName="SO301000GetSchemaResponse", ResponseNamespace="http://www.acumatica.com/generic/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("GetSchemaResult")]
        public SO301000Content SO301000GetSchema() {
            // The attributes above map the result to the GetSchemaResult response element.
            object[] results = this.Invoke("SO301000GetSchema", new object[0]);
            return (SO301000Content)results[0];
        }

        [SoapDocumentMethodAttribute("http://www.acumatica.com/generic/SO301000/Submit", RequestElementName="SO301000Submit", RequestNamespace="http://www.acumatica.com/generic/", ResponseElementName="SO301000SubmitResponse", ResponseNamespace="http://www.acumatica.com/generic/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlArrayAttribute("SubmitResult")]
        public SO301000Content[] SO301000Submit(Command[] commands) {
            // The whole command array goes in one request, and the SubmitResult array comes back
            // as SO301000Content items.
            object[] results = this.Invoke("SO301000Submit", new object[] { commands });
            return (SO301000Content[])results[0];
        }
    }
}
