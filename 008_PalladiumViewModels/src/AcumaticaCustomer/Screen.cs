/*
 * Sends SOAP document-literal requests for the customer screen through
 * SoapHttpClientProtocol.Invoke. Each public method packs its arguments into an object array and
 * names the operation. The calls that return data cast the first element of the returned array to
 * their result type. Nothing in this class enforces an order of calls: Login, the data calls and
 * Logout each send their own request.
 */
namespace Palladium.ViewModels.AcumaticaCustomer {
    using System.Web.Services.Protocols;

    /// <summary>
    /// The SOAP client of the Acumatica customer screen (AR303000, typed contract), with the calls
    /// the view models make. The address comes from the setting
    /// Obberen_ViewModels_AcumaticaCustomer_Screen; callers put the ERP address stored in the
    /// company's ERP settings in Url before they log in. A failed call throws from Invoke.
    /// </summary>
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="ScreenSoap", Namespace="http://www.acumatica.com/typed/")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(Filter[]))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(Value[]))]
    public class Screen : SoapHttpClientProtocol {

        /// <summary>
        /// Each instance starts at the configured address, so an instance whose Url is never
        /// reassigned sends every call there.
        /// </summary>
        public Screen() {
            this.Url = global::Palladium.ViewModels.Properties.Settings.Default.Obberen_ViewModels_AcumaticaCustomer_Screen;
        }

        [SoapDocumentMethodAttribute("http://www.acumatica.com/typed/Login", RequestNamespace="http://www.acumatica.com/typed/", ResponseNamespace="http://www.acumatica.com/typed/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
        public void Login(string name, string password) {
            // The array follows the parameter order, because Invoke pairs the values by position
            // with this method's parameters to build the wrapped Login element.
            this.Invoke("Login", new object[] { name, password });
        }

        [SoapDocumentMethodAttribute("http://www.acumatica.com/typed/Logout", RequestNamespace="http://www.acumatica.com/typed/", ResponseNamespace="http://www.acumatica.com/typed/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
        public void Logout() {
            this.Invoke("Logout", new object[0]);
        }

        [SoapDocumentMethodAttribute("http://www.acumatica.com/typed/GetSchema", RequestNamespace="http://www.acumatica.com/typed/", ResponseNamespace="http://www.acumatica.com/typed/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
        public Content GetSchema() {
            object[] results = this.Invoke("GetSchema", new object[0]);
            // Invoke returns the deserialized response parts with the return value first; the
            // empty argument array matches the parameterless operation.
            return (Content)results[0];
        }

        [SoapDocumentMethodAttribute("http://www.acumatica.com/typed/Export", RequestNamespace="http://www.acumatica.com/typed/", ResponseNamespace="http://www.acumatica.com/typed/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlArrayItemAttribute("ArrayOfString")]
        [return: System.Xml.Serialization.XmlArrayItemAttribute(NestingLevel=1)]
        public string[][] Export(Command[] commands, Filter[] filters, int topCount, bool includeHeaders, bool breakOnError) {
            // The five values go in declaration order. Per the return attributes, each outer item
            // arrives as an ArrayOfString element, and NestingLevel=1 applies to the strings
            // inside it.
            object[] results = this.Invoke("Export", new object[] { commands, filters, topCount, includeHeaders, breakOnError });
            return (string[][])results[0];
        }
    }
}
