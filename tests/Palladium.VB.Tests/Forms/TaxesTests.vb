' 001's taxes form (frmTaxes, General Ledger menu) listing the tax authorities with their accounts
' and the tax codes with their journals and defaults, against a company database made by CreateDB
' on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Tests in the "VBSqlServer" collection share one SqlServerFixture, and xUnit runs them one at
    ''' a time, which matters because each test sets the static connection and session globals that
    ''' the forms read.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class TaxesTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub LoadListsAuthoritiesWithAccountNamesAndCodesWithJournalsAndDefaults()
            ' The authority row joins each account number to its description, so purchase account
            ' '2300' shows as "2300 - VAT Input". Tax code 'S' has intAllowedJournals 1 and only
            ' bitDefCustomers set, which the code row shows as "Sales Journals" and a single
            ' "Yes".
            mSysVariables.PL_CurrentConnectionString = server.CreateCompany(
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType) VALUES ('2300', 'VAT Input', 1)",
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType) VALUES ('2310', 'VAT Output', 2)",
                "INSERT INTO tblTaxDef (strTaxName, intPurchAcct, intSalesAcct) VALUES ('VAT', '2300', '2310')",
                "INSERT INTO tblTaxCodes (strTaxCode, strDescription, intAllowedJournals, bitDefVendors, bitDefCustomers, bitDefCBPayments, bitDefCBReceipts) VALUES ('S', 'Standard', 1, 0, 1, 0, 0)",
                "INSERT INTO tblTaxCodeExt (strTaxCode, strTaxName, intStatus, decRate, bitIncluded, bitRefundable) VALUES ('S', 'VAT', 0, 15, 0, 1)")
            ' The connection string and mSystemVariables.cn both point at the new company before
            ' the form is built.
            mSystemVariables.cn = New SqlConnection(mSysVariables.PL_CurrentConnectionString)

            Using frm As New frmTaxes
                frm.Show() ' its Load fills both lists
                Dim def As ListViewItem = frm.lvwDefinition.Items(0)
                ' The first authority row: the name, then the purchase account, then the sales
                ' account.
                Assert.Equal({"VAT", "2300 - VAT Input", "2310 - VAT Output"}, def.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray())
                Dim code As ListViewItem = frm.lvwCodes.Items(0)
                ' The code row: code, description, allowed journals, then the vendor, customer,
                ' cash book payment and cash book receipt defaults, with "-" for an unset flag.
                Assert.Equal({"S", "Standard", "Sales Journals", "-", "Yes", "-", "-"}, code.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray())
            End Using
        End Sub

    End Class

End Namespace
