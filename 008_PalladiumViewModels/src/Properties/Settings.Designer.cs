namespace Palladium.ViewModels.Properties {
    
    
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "14.0.0.0")]
    internal sealed partial class Settings : global::System.Configuration.ApplicationSettingsBase {
        
        private static Settings defaultInstance = ((Settings)(global::System.Configuration.ApplicationSettingsBase.Synchronized(new Settings())));
        
        public static Settings Default {
            get {
                return defaultInstance;
            }
        }
        
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.SpecialSettingAttribute(global::System.Configuration.SpecialSetting.WebServiceUrl)]
        [global::System.Configuration.DefaultSettingValueAttribute("http://currencyconverter.kowabunga.net/converter.asmx")]
        public string Obberen_ViewModels_currencyconverter_Converter {
            get {
                return ((string)(this["Obberen_ViewModels_currencyconverter_Converter"]));
            }
        }
        
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.SpecialSettingAttribute(global::System.Configuration.SpecialSetting.WebServiceUrl)]
        [global::System.Configuration.DefaultSettingValueAttribute("http://sms.vendor.example/SmsService/SmsService.asmx")]
        public string Obberen_ViewModels_SMSGATE_SendSMS {
            get {
                return ((string)(this["Obberen_ViewModels_SMSGATE_SendSMS"]));
            }
        }
        
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.SpecialSettingAttribute(global::System.Configuration.SpecialSetting.WebServiceUrl)]
        [global::System.Configuration.DefaultSettingValueAttribute("http://sms.vendor.example/SmsService2012_v4/SmsService2012.asmx")]
        public string Obberen_ViewModels_Infobip_PalladSMS2012 {
            get {
                return ((string)(this["Obberen_ViewModels_Infobip_PalladSMS2012"]));
            }
        }
        
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.SpecialSettingAttribute(global::System.Configuration.SpecialSetting.WebServiceUrl)]
        [global::System.Configuration.DefaultSettingValueAttribute("http://erp.customer.example/acumatica/Soap/AR303000.asmx")]
        public string Obberen_ViewModels_AcumaticaCustomer_Screen {
            get {
                return ((string)(this["Obberen_ViewModels_AcumaticaCustomer_Screen"]));
            }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.SpecialSettingAttribute(global::System.Configuration.SpecialSetting.WebServiceUrl)]
        [global::System.Configuration.DefaultSettingValueAttribute("http://erp.customer.example/acumatica/Soap/APITEST.asmx")]
        public string Obberen_ViewModels_AcumaticaWebReference_Screen {
            get {
                return ((string)(this["Obberen_ViewModels_AcumaticaWebReference_Screen"]));
            }
        }  

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.SpecialSettingAttribute(global::System.Configuration.SpecialSetting.WebServiceUrl)]
        [global::System.Configuration.DefaultSettingValueAttribute("http://203.0.113.10/swat_ws/servicesTest/setWBD.asmx")]
        public string Obberen_ViewModels_WBDService_SetWBD {
            get {
                return ((string)(this["Obberen_ViewModels_WBDService_SetWBD"]));
            }
        }
        
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.SpecialSettingAttribute(global::System.Configuration.SpecialSetting.WebServiceUrl)]
        [global::System.Configuration.DefaultSettingValueAttribute("http://203.0.113.10/swat_ws/servicesTest/setWBH.asmx")]
        public string Obberen_ViewModels_WBHService_SetWBH {
            get {
                return ((string)(this["Obberen_ViewModels_WBHService_SetWBH"]));
            }
        }
        
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.SpecialSettingAttribute(global::System.Configuration.SpecialSetting.WebServiceUrl)]
        [global::System.Configuration.DefaultSettingValueAttribute("http://203.0.113.10/swat_ws/services/setWBH.asmx")]
        public string Obberen_ViewModels_WebReference_SetWBH {
            get {
                return ((string)(this["Obberen_ViewModels_WebReference_SetWBH"]));
            }
        }
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.SpecialSettingAttribute(global::System.Configuration.SpecialSetting.WebServiceUrl)]
        [global::System.Configuration.DefaultSettingValueAttribute("http://203.0.113.10/swat_ws/services/setWBD.asmx")]
        public string Obberen_ViewModels_WBDServiceLive_SetWBD {
            get {
                return ((string)(this["Obberen_ViewModels_WBDServiceLive_SetWBD"]));
            }
        }
    }
}
