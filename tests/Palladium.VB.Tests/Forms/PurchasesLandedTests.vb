' 001's landed costs dialog (frmPurchasesLanded), opened as the purchase invoice's Additional Costs
' opens it with the invoice's stock lines, against a company database made by CreateDB on the SQL
' Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' The xUnit collection shares one SqlServerFixture with the other classes in it and keeps
    ''' their tests from running in parallel. This matters because every test here sets the same
    ''' shared globals.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class PurchasesLandedTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub AmountIsSpreadByCostOnTopOfEarlierCosts()
            Dim strCompany As String = server.CreateCompany(
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, bitLinkAddCost, bitIsLinkedAccount) VALUES ('1250', 'Landed Costs', 1, 0, 1, 1)",
                "INSERT INTO tblInvoiceDocPDTAddCosts (strInvPDocID, intLineNo, decStockQty, decTotUnitCost, decAddCost, decTotLandedUnitCost, strComment, strUserName, dteSystemDate, dteJournalDate) VALUES ('PI0001', 1, 4, 40, 8, 48, 'Freight', 'Admin', '2026-06-01', '2026-06-01')")
            ' The form reads all its context from these module globals, so each one is set before
            ' the form is constructed. The session date falls inside the open year.
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            mSysVariables.dteCurrentYearBegan = #3/1/2026#
            mSysVariables.dteCurrentYearEnds = #2/28/2027#
            mSysVariables.dteEarliestAllowed = #3/1/2026#
            mSysVariables.dteMaximumAllowed = #2/28/2027#
            mSysVariables.dteSessionDate = #6/15/2026#

            Using frm As New frmPurchasesLanded
                ' As the invoice fills it: part, location, qty, description, unit cost, line total,
                ' 0, 0, unit cost, line total, last purchase price, price flag, line number.
                frm.txtSource.Text = "PI0001"
                ' Column 12 carries the line number, and 1 matches the intLineNo of the seeded
                ' earlier cost. That is how the 8.00 lands on WIDGET and not on GADGET.
                For Each line As Object() In {New Object() {"WIDGET", "MAIN", 4D, "Widget", 10D, 40D, 0D, 0D, 10D, 40D, 10D, False, 1},
                                              New Object() {"GADGET", "MAIN", 2D, "Gadget", 30D, 60D, 0D, 0D, 30D, 60D, 25D, True, 2}}
                    Dim row = frm.flxAdjustment.Rows.Add()
                    For c As Integer = 0 To 12
                        row(c) = line(c)
                    Next
                Next
                ' The callback can run again while the dialog is still up, so this flag makes the
                ' checks and clicks happen once. Later calls only return True.
                Dim blnDone As Boolean
                Dim result As DialogResult
                DialogPlay.Play(Sub() result = frm.ShowDialog(),
                    Function(dialog As Form)
                        If dialog IsNot frm Then Return False
                        If Not blnDone Then
                            blnDone = True
                            Assert.Equal("Landed Costs", frm.txtDesc1.Text)
                            ' The Go step does the spreading. OK only closes the dialog with the
                            ' grid already filled in.
                            frm.optAutoCost.Checked = True
                            frm.nudAutoAmount.Value = 100
                            frm.cmdGo.PerformClick()
                            frm.OK_Button.PerformClick()
                        End If
                        Return True
                    End Function)

                Assert.Equal(DialogResult.OK, result)
                ' Line 1 carries its earlier 8.00 (unit 12.00, total 48.00); 100.00 is spread over
                ' 48.00 and 60.00 of cost, the last line taking what is left.
                Dim lines As New List(Of String)
                ' Row 0 is the header row, so the data rows start at 1.
                For r As Integer = 1 To frm.flxAdjustment.Rows.Count - 1
                    lines.Add(String.Format("{0}|{1:0.00}|{2:0.00}|{3:0.00}|{4:0.00}|{5:0.00}", frm.flxAdjustment(r, 0), frm.flxAdjustment(r, 5), frm.flxAdjustment(r, 6),
                                            frm.flxAdjustment(r, 7), frm.flxAdjustment(r, 8), frm.flxAdjustment(r, 9)))
                Next
                ' The total cost is 48 + 60 = 108. WIDGET gets 100 × 48 / 108 = 44.44, and GADGET
                ' gets 100 − 44.44 = 55.56. The unit costs are (48 + 44.44) / 4 = 23.11 and (60 +
                ' 55.56) / 2 = 57.78.
                Assert.Equal({"WIDGET|48.00|8.00|44.44|23.11|92.44", "GADGET|60.00|0.00|55.56|57.78|115.56"}, lines.ToArray())
            End Using
        End Sub

    End Class

End Namespace
