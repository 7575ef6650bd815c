''' <summary>
''' The account type the balance sheet gives its Current Earnings row: it stands with equity (type
''' 3, as frmRptBalSheet writes it), the report groups rows by type.
''' </summary>
Friend Enum AccountType
    CurrentEarnings = 3
End Enum
