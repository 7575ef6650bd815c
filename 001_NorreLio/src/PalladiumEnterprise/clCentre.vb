' Holds cost-centre allocations for journal lines: clCenters lists one clCenterLines per journal
' line, and each of those lists clCenterLine entries giving a centre, a percent and an amount.
' CalcAmountsInEachObject spreads each line's total for its account type over its entries by
' percent. CheckGoodToGoUNSAFE verifies that every line has entries, that the entry amounts add up
' exactly to that total, and that none of them is zero.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class clCenters
    Inherits CollectionBase

    Sub New()

    End Sub

    Public Sub Add(ByVal CenterObject As clCenterLines)
        InnerList.Add(CenterObject)
    End Sub

    Default ReadOnly Property Line(ByVal Index As Integer) As clCenterLines
        Get
            Return DirectCast(InnerList.Item(Index), clCenterLines)
        End Get
    End Property

    ''' <summary>
    ''' Linear search returning the first line whose JournalLineNo equals JournalLine, or Nothing
    ''' when none does.
    ''' </summary>
    ReadOnly Property LineByJournal(ByVal JournalLine As Long) As clCenterLines
        Get
            For i = 0 To InnerList.Count - 1
                Dim Line As clCenterLines = DirectCast(InnerList.Item(i), clCenterLines)
                If Line.JournalLineNo = JournalLine Then
                    Return Line
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Checks lines in list order and throws on the first problem found, so one call reports one
    ''' message. An empty collection raises InvalidOperationException, and per-line problems raise
    ''' InvalidUserOperationException. Each balance test passes outright for account types other
    ''' than its own, so in effect only the test matching the line's AccountType applies.
    ''' </summary>
    Friend Sub CheckGoodToGoUNSAFE()
        If InnerList.Count = 0 Then
            Throw New InvalidOperationException("No Journal Lines were found to process.")
        End If
        For c = 0 To InnerList.Count - 1
            Dim Line As clCenterLines = DirectCast(InnerList.Item(c), clCenterLines)
            If Line.Count = 0 Then
                Throw New InvalidUserOperationException("Journal Line number " & Line.JournalLineNo & " has no allocations associated with it.")
            ElseIf Line.ExpenseBalances() = False Then
                Throw New InvalidUserOperationException("Journal Line number " & Line.JournalLineNo & " amounts do not match total Expense.")
            ElseIf Line.RevenueBalances() = False Then
                Throw New InvalidUserOperationException("Journal Line number " & Line.JournalLineNo & " amounts do not match total Revenue.")
            ElseIf Line.AssetBalances() = False Then
                Throw New InvalidUserOperationException("Journal Line number " & Line.JournalLineNo & " amounts do not match total Assets.")
            ElseIf Line.LiabilityBalances() = False Then
                Throw New InvalidUserOperationException("Journal Line number " & Line.JournalLineNo & " amounts do not match total Liabilities.")
            ElseIf Line.HasZeroBalances = True Then
                Throw New InvalidUserOperationException("Journal Line number " & Line.JournalLineNo & " has amounts that are zero.")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Delegates to each line, so every allocation Amount is recomputed from its line's percentages
    ''' and total.
    ''' </summary>
    Friend Sub CalcAmountsInEachObject()
        For i = 0 To InnerList.Count - 1
            Dim Line As clCenterLines = DirectCast(InnerList.Item(i), clCenterLines)
            Line.CalcAmountsInEachObject()
        Next
    End Sub
End Class

Public Class clCenterLines
    Inherits CollectionBase

    ''' <summary>
    ''' Number of the journal line these allocations belong to; used by LineByJournal and in the
    ''' error messages.
    ''' </summary>
    Friend JournalLineNo As Integer
    Friend AcctNumber As String
    Friend AcctDescription As String
    ''' <summary>
    ''' Selects which one of the four totals below is allocated and checked; the other three are
    ''' ignored for this line.
    ''' </summary>
    Friend AccountType As mEnums.PL_AccountType
    Friend Asset As Decimal
    Friend Liability As Decimal
    Friend Revenue As Decimal
    Friend Expense As Decimal

    Friend Sub Add(ByVal CenterObject As clCenterLine)
        InnerList.Add(CenterObject)
    End Sub

    Default ReadOnly Property AllocationLine(ByVal Index As Integer) As clCenterLine
        Get
            Return DirectCast(InnerList.Item(Index), clCenterLine)
        End Get
    End Property

    ''' <summary>
    ''' True as soon as any allocation amount is exactly zero; an empty list gives False.
    ''' </summary>
    Friend Function HasZeroBalances() As Boolean
        For c = 0 To InnerList.Count - 1
            Dim Line As clCenterLine = DirectCast(InnerList.Item(c), clCenterLine)
            If Line.Amount = 0 Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Passes unconditionally for non-asset lines; otherwise the allocation amounts must sum
    ''' exactly to Asset, with no rounding tolerance. The three functions below follow the same
    ''' pattern for their own type and total.
    ''' </summary>
    Friend Function AssetBalances() As Boolean
        If AccountType <> mEnums.PL_AccountType.Asset Then
            Return True
        End If
        Dim Bal As Decimal
        For c = 0 To InnerList.Count - 1
            Dim Line As clCenterLine = DirectCast(InnerList.Item(c), clCenterLine)
            Bal += Line.Amount
        Next
        If Bal = Asset Then
            Return True
        Else
            Return False
        End If
    End Function

    Friend Function LiabilityBalances() As Boolean
        If AccountType <> mEnums.PL_AccountType.Liability Then
            Return True
        End If
        Dim Bal As Decimal
        For c = 0 To InnerList.Count - 1
            Dim Line As clCenterLine = DirectCast(InnerList.Item(c), clCenterLine)
            Bal += Line.Amount
        Next
        If Bal = Liability Then
            Return True
        Else
            Return False
        End If
    End Function

    Friend Function RevenueBalances() As Boolean
        If AccountType <> mEnums.PL_AccountType.Income Then
            Return True
        End If
        Dim Bal As Decimal
        For c = 0 To InnerList.Count - 1
            Dim Line As clCenterLine = DirectCast(InnerList.Item(c), clCenterLine)
            Bal += Line.Amount
        Next
        If Bal = Revenue Then
            Return True
        Else
            Return False
        End If
    End Function

    Friend Function ExpenseBalances() As Boolean
        If AccountType <> mEnums.PL_AccountType.Expenditure Then
            Return True
        End If
        Dim Bal As Decimal
        For c = 0 To InnerList.Count - 1
            Dim Line As clCenterLine = DirectCast(InnerList.Item(c), clCenterLine)
            Bal += Line.Amount
        Next
        If Bal = Expense Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Requires the percentages to total exactly 100, so three entries of 33.33 (99.99 in all)
    ''' fail.
    ''' </summary>
    Friend Function PercentBalances() As Boolean
        Dim Bal As Decimal
        For c = 0 To InnerList.Count - 1
            Dim Line As clCenterLine = DirectCast(InnerList.Item(c), clCenterLine)
            Bal += Line.Percent
        Next
        If Bal = 100 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Every entry except the last gets Percent/100 of the total, rounded to 2 places with
    ''' Math.Round's default round-half-to-even. The last entry gets the total minus those rounded
    ''' amounts, so the amounts add up to the total exactly and its own Percent is not used.
    ''' Example: Expense 10 with three entries of 33.33% gives 3.33, 3.33 and 10 - 6.66 = 3.34. A
    ''' single entry receives the whole total, and for any other account type every amount is 0.
    ''' </summary>
    Friend Sub CalcAmountsInEachObject()
        Dim Counter As Decimal = 0
        For i = 0 To InnerList.Count - 1
            Dim Line As clCenterLine = DirectCast(InnerList.Item(i), clCenterLine)
            If i <> InnerList.Count - 1 Then
                Dim Amount As Decimal = 0
                If AccountType = mEnums.PL_AccountType.Income Then
                    Amount = (Line.Percent / 100) * Revenue
                ElseIf AccountType = mEnums.PL_AccountType.Expenditure Then
                    Amount = (Line.Percent / 100) * Expense
                ElseIf AccountType = mEnums.PL_AccountType.Asset Then
                    Amount = (Line.Percent / 100) * Asset
                ElseIf AccountType = mEnums.PL_AccountType.Liability Then
                    Amount = (Line.Percent / 100) * Liability
                End If
                Amount = Math.Round(Amount, 2)
                Counter += Amount
                Line.Amount = Amount
            Else
                Dim Amount As Decimal = 0
                If AccountType = mEnums.PL_AccountType.Income Then
                    Amount = Revenue - Counter
                ElseIf AccountType = mEnums.PL_AccountType.Expenditure Then
                    Amount = Expense - Counter
                ElseIf AccountType = mEnums.PL_AccountType.Asset Then
                    Amount = Asset - Counter
                ElseIf AccountType = mEnums.PL_AccountType.Liability Then
                    Amount = Liability - Counter
                End If
                Line.Amount = Amount
            End If
        Next
    End Sub
End Class

''' <summary>
''' One allocation of a journal line to a centre: Percent is its share in percent, and Amount is
''' filled in by CalcAmountsInEachObject from that share.
''' </summary>
Public Class clCenterLine
    Friend CenterDesc As String
    Friend Amount As Decimal
    Friend Percent As Decimal
    Friend CenterID As Object
End Class
End Namespace
