Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Account group codes (tblAccounts.intGroupCode) as the balance sheet's subtotal pass reads them:
''' an account whose code is 1 carries its balance onto the row before it, and a run of accounts
''' coded 2 is summed onto its last row (frmRptBalSheet makes the same pass with the numbers).
''' </summary>
Public NotInheritable Class clsOperation
    Public Enum eGroupOP
        clsOpGrpSum = 1
        clsOpGrpFlag = 2
    End Enum
End Class
End Namespace
