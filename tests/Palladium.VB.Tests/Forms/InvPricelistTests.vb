' 001's price list card (frmInvPricelist, the Inventory panel's Price Lists): a new list's date ranges,
' each following the last, with a zero price for every item that is not a journal, against a company
' made by CreateDB on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class InvPricelistTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub NewListGetsConsecutiveDateRangesPricingEveryItem()
            ' A stock item, a service and a journal (type 5); the journal is expected to get no
            ' price rows at all.
            Dim strCompany As String = server.CreateCompany(
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, bitInactive) VALUES ('WID-1', 'Widget', 1, 0), ('SVC-1', 'Fitting', 4, 0), ('JNL-1', 'Journal', 5, 0)")
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}
            ' The expected ranges sit against this year end: the first range closes on 2027-12-31,
            ' one year past it, and the second starts the next day.
            mSysVariables.dteCurrentYearEnds = New Date(2026, 12, 31)

            Using main As New frmMain
                mSystemVariables.MainForm = main
                Using frm As New frmInvPricelist ' as the panel's Price Lists item opens it
                    DialogPlay.Play(Sub()
                                        frm.Show()
                                        frm.txtItem.Text = "WHOLESALE"
                                        frm.txtDesc.Text = "Wholesale prices"
                                        ' Each New followed by Save adds one date range to the
                                        ' list, so two rounds give two ranges.
                                        For i As Integer = 1 To 2
                                            frm.btnNew.PerformClick()
                                            frm.btnSave.PerformClick()
                                        Next
                                    End Sub, Function(dlg) False)
                    ' The grid shows one row for each saved range under its header.
                    Assert.Equal(3, frm.flxValueBased.Rows.Count) ' header + the two ranges
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Dim rows = Function(strSql As String)
                               Dim lst As New List(Of String)
                               Using dr As SqlDataReader = New SqlCommand(strSql, cn).ExecuteReader()
                                   Do While dr.Read()
                                       ' Dates are written as yyyy-MM-dd and other values through
                                       ' CStr, so a decimal sum keeps its stored scale, for
                                       ' example 0.0000.
                                       lst.Add(String.Join("|", Enumerable.Range(0, dr.FieldCount).Select(Function(c) If(TypeOf dr(c) Is Date, CDate(dr(c)).ToString("yyyy-MM-dd"), CStr(dr(c))))))
                                   Loop
                               End Using
                               Return lst.ToArray()
                           End Function
                ' The list header is stored once, with the name and description typed on the card.
                Assert.Equal({"WHOLESALE|Wholesale prices"}, rows("SELECT strPricelist, strDesc FROM tblPriceData"))
                ' The first range opens at 1900-01-01, and the second starts the day after the
                ' first ends, with no gap.
                Assert.Equal({"1900-01-01|2027-12-31", "2028-01-01|2028-12-31"}, rows("SELECT dteStartDate, dteFinishDate FROM tblPriceListsByDate WHERE strPricelist = 'WHOLESALE' ORDER BY dteStartDate"))
                ' Each item except the journal gets one zero price for each of the two ranges, so
                ' the count is 2 and the sum 0; JNL-1 is absent.
                Assert.Equal({"SVC-1|2|0.0000", "WID-1|2|0.0000"}, rows("SELECT strPartNumber, COUNT(*), SUM(decSelling) FROM tblInvPrice WHERE strPricelist = 'WHOLESALE' GROUP BY strPartNumber ORDER BY strPartNumber"))
            End Using
        End Sub

    End Class

End Namespace
