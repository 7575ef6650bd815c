' 001's SMS marketing screen (frmSMSMarketing): the customers it offers to message, against a company
' database made by CreateDB on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class SMSMarketingTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub GetCustomersListsThoseWithACellNumberOnThePricelist()
            ' Three customers are inserted: ACME is on TRADE with a cell number, BOLT is on TRADE
            ' without one, and CORE has a cell number but is on REGULAR. Filtering on TRADE should
            ' therefore list ACME alone.
            Dim strCompany As String = server.CreateCompany(
                "INSERT INTO tblCurrency (strCurrency, strCurrName, strCurrSymbol, bitTrailingSymb, strThousSymb, strDecSymb, intDecimals, strCentsName, bitHome) VALUES ('ZAR', 'Rand', 'R', 0, ',', '.', 2, 'cents', 1)",
                "INSERT INTO tblPriceData (strPricelist) VALUES ('REGULAR'), ('TRADE')",
                "INSERT INTO tblCustomers (strCustName, strCustDesc, strCity, strCellPhone, strPricelist, decYTDPurch, strCurrency, decYTDPurchF) VALUES " &
                "('ACME', 'Acme Ltd', 'Durban', '0821234567', 'TRADE', 1500, 'ZAR', 0), ('BOLT', 'Bolt CC', 'Cape Town', '', 'TRADE', 20, 'ZAR', 0), ('CORE', 'Core Ltd', 'Pretoria', '0837654321', 'REGULAR', 0, 'ZAR', 0)")
            ' The connection, the connection string and the home currency code ZAR, which matches
            ' the inserted currency row, are all set before the currency format object is created
            ' and before the form opens.
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat

            Using frm As New frmSMSMarketing
                ' Showing the form, choosing the TRADE pricelist and fetching the customers all
                ' run inside DialogPlay.Play, with the callback returning False for every dialog.
                DialogPlay.Play(Sub()
                                    frm.Show()
                                    frm.optPricelist.Checked = True
                                    frm.cboPricelist.SelectedItem = "TRADE"
                                    frm.cmdGetCustomers.PerformClick()
                                End Sub, Function(dialog As Form) False)
                ' The grid has a header row plus one customer row.
                Assert.Equal(2, frm.flxCustCell.Rows.Count)
                ' Column 1 joins the customer code and description with a space, followed by the
                ' city and the cell number in the next two columns.
                Assert.Equal("ACME Acme Ltd|Durban|0821234567", String.Join("|", frm.flxCustCell(1, 1), frm.flxCustCell(1, 2), frm.flxCustCell(1, 3)))
                ' One credit is required, matching the single customer listed.
                Assert.Equal("1", frm.lblCreditsReq.Text)
            End Using
        End Sub

    End Class

End Namespace
