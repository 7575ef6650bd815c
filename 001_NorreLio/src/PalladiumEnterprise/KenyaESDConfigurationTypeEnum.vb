Namespace NorreLio.PalladiumEnterprise
    ''' <summary>
    ''' How the Kenya tax device is reached (tblEFDRegisterConfigKenya.intKenyaConfigurationType):
    ''' Integration is the eTIMS link (2), the value the sales and customer screens test for.
    ''' </summary>
    Public Enum KenyaESDConfigurationTypeEnum
        Integration = Global.Palladium.Common.Enums.KenyaEFDType.ETIMS
    End Enum
End Namespace
