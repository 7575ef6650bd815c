Namespace NorreLio.PalladiumEnterprise
    ''' <summary>
    ''' Enumerations the conversion wizard passes to the open-item imports (the transaction header
    ''' and detail types of prConv_OpenItemCustomers_Insert and prConv_OpenItemVendors_Insert).
    ''' </summary>
    Public Module mEnumerations
        ''' <summary>How an import treats transactions already there.</summary>
        Public Enum eTransImportType
            Overwrite = 1
        End Enum

        ''' <summary>Whose open items an import brings in.</summary>
        Public Enum eCustVend
            Customer = 1
        End Enum
    End Module
End Namespace
