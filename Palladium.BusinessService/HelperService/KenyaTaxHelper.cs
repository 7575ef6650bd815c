using Palladium.Entities;

namespace Palladium.BusinessService.HelperService
{
    /// <summary>
    /// The Kenya eTIMS tax link: how the company reaches it (tblEFDRegisterConfigKenya; the callers
    /// check KenyaConfigurationType for the plug-in or the integration way); null when the table holds
    /// no row.
    /// </summary>
    public class KenyaTaxHelper : ServiceBase
    {
        public EFDRegisterConfigKenyaEntity kenyaESDSettings { get; set; }

        public KenyaTaxHelper()
        {
            kenyaESDSettings = Single<EFDRegisterConfigKenyaEntity>("SELECT TOP 1 intKenyaConfigurationType AS KenyaConfigurationType FROM tblEFDRegisterConfigKenya");
        }
    }
}
