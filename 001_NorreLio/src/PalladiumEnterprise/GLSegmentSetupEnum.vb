Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The codes an account-number segment (tblGLSegmentSetup) carries: its account type, numbered as
''' tblAccountType (1 assets to 5 expenses), and its group code, numbered as
''' clCommonFunctions.GetAccountGroupNameFromId names them (1 full account, 2 sub account).
''' </summary>
Public Class GLSegmentSetupEnum
    Public Enum AccountType
        Asset = 1
        LAE = 2
        Equity = 3
        Revenue = 4
        Expense = 5
    End Enum

    Public Enum GroupCode
        BS = 1
        PL = 2
    End Enum
End Class
End Namespace
