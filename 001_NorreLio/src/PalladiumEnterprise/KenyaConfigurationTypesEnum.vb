Namespace NorreLio.PalladiumEnterprise
    ''' <summary>
    ''' The Kenya tax device connection (tblEFDRegisterConfigKenya.intKenyaConfigurationType, 012's
    ''' KenyaEFDType) under the name the opening-balance import tests: MultiInvoice is the eTIMS link
    ''' (2), the one every document sent to the device is tested for.
    ''' </summary>
    Public Enum KenyaConfigurationTypesEnum
        MultiInvoice = Global.Palladium.Common.Enums.KenyaEFDType.ETIMS
    End Enum
End Namespace
