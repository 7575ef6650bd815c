Namespace NorreLio.PalladiumEnterprise
Partial Class clAcctLegend

    ''' <summary>The legend's rows by position, as it holds the five account types (ucRptBalSheet reads revenue at 3 and expense at 4).</summary>
    Public Enum AccountClassIndexs
        Assets = 0
        Liabilities = 1
        Equity = 2
        Revenue = 3
        Expense = 4
    End Enum

    ''' <summary>The account number range (GLNumberFrom, GLNumberTo) of the legend's row at that position.</summary>
    Public Function GetGLNumberFromTo(ByVal Index As AccountClassIndexs) As clAccountLegend
        Return Me.Item(Index)
    End Function
End Class
End Namespace
