' 001's SMS reminders list (frmSMSReminders, SMS menu 'Reminders') through its own SQL, against a
' company database made by CreateDB on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class SMSRemindersTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub ListShowsRemindersOfKnownCustomersByCustomerThenDate()
            ' Two customers go in out of code order, plus a reminder whose customer code 'GONE'
            ' has no row in tblCustomers. The expected two rows put C001 before C002 and leave the
            ' orphan out, so the list shows only reminders that match a customer.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblCustomers (strCustName, strCustDesc) VALUES ('C002', 'Beta Stores')",
                "INSERT INTO tblCustomers (strCustName, strCustDesc) VALUES ('C001', 'Alpha Traders')",
                "INSERT INTO tblReminders (strCustName, strMessage, dteNextSend, intFreq) VALUES ('C002', 'Service due', '2027-03-01', 12)",
                "INSERT INTO tblReminders (strCustName, strMessage, dteNextSend, intFreq) VALUES ('C001', 'Renewal', '2027-02-01', 6)",
                "INSERT INTO tblReminders (strCustName, strMessage, dteNextSend, intFreq) VALUES ('GONE', 'Orphan', '2027-01-01', 1)"))

            Using frm As New frmSMSReminders
                frm.RefreshForm()
                ' Each row is read as code|description|frequency from the item text and its first
                ' two subitems. For C002 that gives "C002|Beta Stores|12".
                Assert.Equal({"C001|Alpha Traders|6", "C002|Beta Stores|12"},
                             frm.lvwReminders.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "|" & i.SubItems(1).Text & "|" & i.SubItems(2).Text).ToArray())
            End Using
        End Sub

    End Class

End Namespace
