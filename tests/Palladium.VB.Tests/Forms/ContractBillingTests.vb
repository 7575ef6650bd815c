' 001's contract billing run (winProcessContractBilling, WPF: nothing in 001 opens it and it is not
' shown under Mono; the stand-in WPF builds it with blank elements, so its code runs): after a
' contract is invoiced, its lines' next invoice date moves on by the contract type's charge
' frequency (getNextInvoiceDate). Against a company database made by CreateDB on the SQL Server
' stand-in.
Imports System.Data.SqlClient
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class ContractBillingTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub NextInvoiceDateMovesOnByTheContractTypesFrequency()
            ' One contract line of each type: weekly, monthly on the 25th, monthly at month end (day 29), quarterly, yearly.
            Dim types = {("WEEK", 1, 0), ("M25", 2, 25), ("MEND", 2, 29), ("QTR", 3, 0), ("YEAR", 5, 0)}
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(types.SelectMany(Function(t) {
                String.Format("INSERT INTO tblContractBillTypes (strContBillType, strContBillTypeDesc, bitInactive, intChargeonFreq, intChargeonFreqType, intChargeonDay) VALUES ('{0}', '{0}', 0, 1, {1}, {2})", t.Item1, t.Item2, t.Item3),
                String.Format("INSERT INTO tblContractBillDT (strContDocID, intLineNo, strPartNumber, decQty, decPrice, intType, strContBillType) VALUES ('CB-{0}', 1, 'SERVICE', 1, 100, 0, '{0}')", t.Item1)}).ToArray()))
            Dim run As New winProcessContractBilling()
            Dim nextDates = Function(billed As Date) types.Select(Function(t) run.getNextInvoiceDate("CB-" & t.Item1, billed).ToString("yyyy-MM-dd")).ToArray()
            ' Billed on 20 March: a week on; the 25th still to come this month; the last day of April; three months; a year.
            Assert.Equal({"2026-03-27", "2026-03-25", "2026-04-30", "2026-06-20", "2027-03-20"}, nextDates(#3/20/2026#))
            ' Billed on the 31st of January: the 25th of next month; the end of February; a quarter on clamps to 30 April.
            Assert.Equal({"2026-02-07", "2026-02-25", "2026-02-28", "2026-04-30", "2027-01-31"}, nextDates(#1/31/2026#))
        End Sub

    End Class

End Namespace
