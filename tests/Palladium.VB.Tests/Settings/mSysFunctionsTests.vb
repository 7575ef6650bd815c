' The ledger rules of mSysFunctions: account/department strings, fiscal periods, statement dates,
' account class and type names.
Imports NorreLio.Palladium.Common.Settings
Imports Xunit

Namespace Settings

    Public Class mSysFunctionsTests

        <Fact>
        Public Sub AccountStringCarriesAccountAndDepartment()
            ' The department follows the account after a slash. Department 0 leaves the account
            ' bare, and a string with no slash reads as department 0.
            Dim strShown As String = mSysFunctions.GetAccountNumberForDisplay("4000-100", 3)
            Assert.Equal("4000-100/3", strShown)
            Assert.Equal("4000-100", mSysFunctions.GetAccountNumber(strShown))
            Assert.Equal(3, mSysFunctions.GetDepartmentNumber(strShown))
            Assert.Equal("4000-100", mSysFunctions.GetAccountNumberForDisplay("4000-100", 0))
            Assert.Equal(0, mSysFunctions.GetDepartmentNumber("4000-100"))
        End Sub

        <Fact>
        Public Sub DepartmentThatIsNoNumberThrows()
            ' The part after the slash must convert to a number. "Sales" cannot, so the test
            ' expects an InvalidCastException.
            Assert.Throws(Of InvalidCastException)(Sub() mSysFunctions.GetDepartmentNumber("4000/Sales"))
        End Sub

        <Fact>
        Public Sub FiscalPeriodsCountMonthsFromTheYearStart()
            ' Periods count months from dteCurrentYearBegan. 31 Mar 2026 is period 1, 28 Feb 2027
            ' is 12, 1 Mar 2027 runs on to 13, and a date before the start gives 0. FiscalPeriodLY
            ' counts from dteLYStarted, so 10 Apr 2025 is period 2. These shared dates stay set
            ' after the test.
            mSysVariables.dteCurrentYearBegan = #3/1/2026#
            mSysVariables.dteLYStarted = #3/1/2025#
            Assert.Equal(1, mSysFunctions.FiscalPeriod(#3/31/2026#))
            Assert.Equal(12, mSysFunctions.FiscalPeriod(#2/28/2027#))
            Assert.Equal(13, mSysFunctions.FiscalPeriod(#3/1/2027#))
            Assert.Equal(0, mSysFunctions.FiscalPeriod(#2/1/2026#))
            Assert.Equal(2, mSysFunctions.FiscalPeriodLY(#4/10/2025#))
        End Sub

        <Fact>
        Public Sub StatementDateIsTheNextStatementRun()
            ' EndOfMonth gives the month's last day. Day 25 gives 25 Jan for 20 Jan and moves to
            ' 25 Feb for 26 Jan. Day 31 in February falls back to 28 Feb 2026.
            Assert.Equal(#2/28/2026#, mSysFunctions.GetStatementDate(#2/10/2026#, mEntEnums.PL_TermsStatementDateIs.EndOfMonth))
            Assert.Equal(#1/25/2026#, mSysFunctions.GetStatementDate(#1/20/2026#, CType(25, mEntEnums.PL_TermsStatementDateIs)))
            Assert.Equal(#2/25/2026#, mSysFunctions.GetStatementDate(#1/26/2026#, CType(25, mEntEnums.PL_TermsStatementDateIs)))
            Assert.Equal(#2/28/2026#, mSysFunctions.GetStatementDate(#2/1/2026#, CType(31, mEntEnums.PL_TermsStatementDateIs)))
        End Sub

        <Fact>
        Public Sub StatementDayOutsideTheMonthThrows()
            ' Day 32 fits no month, and the test expects an ArgumentOutOfRangeException instead of
            ' a fallback date.
            Assert.Throws(Of ArgumentOutOfRangeException)(Sub() mSysFunctions.GetStatementDate(#1/1/2026#, CType(32, mEntEnums.PL_TermsStatementDateIs)))
        End Sub

        <Fact>
        Public Sub AccountClassAndTypeNames()
            ' An unknown class number (46) and account type 0 both give an empty string instead of
            ' an error.
            Assert.Equal("Inventory", mSysFunctions.AccountClass(5))
            Assert.Equal("", mSysFunctions.AccountClass(46))
            Assert.Equal("Revenue", mSysFunctions.AccountLegend(mEnums.PL_AccountType.INCOME))
            Assert.Equal("", mSysFunctions.AccountLegend(0))
        End Sub

        <Fact>
        Public Sub StripCharsKeepsDigits()
            ' Only the digits are kept; brackets, spaces and hyphens are dropped.
            Assert.Equal("5551234567", mSysFunctions.StripCharsFromNumber("(555) 123-4567"))
        End Sub

    End Class

End Namespace
