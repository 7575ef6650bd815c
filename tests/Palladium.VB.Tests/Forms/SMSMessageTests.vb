' 001's SMS message dialog (frmSMSMessage): its Find button lists the company's users, customers and
' vendors that have a cell number, against a company database made by CreateDB on the SQL Server
' stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class SMSMessageTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub FindListsOnlyContactsWithACellNumberAndTakesTheChosenNumber()
            ' C001 and vendor V001 have cell numbers, while C002's is empty. The expected list
            ' holds only C001 and V001, so the contact with an empty cell number is left out.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblCustomers (strCustName, strCellPhone) VALUES ('C001', '0821234567')",
                "INSERT INTO tblCustomers (strCustName, strCellPhone) VALUES ('C002', '')",
                "INSERT INTO tblVendors (strVendName, strCellPhone) VALUES ('V001', '0839876543')"))

            Using frm As New frmSMSMessage
                frm.Show()
                Dim listed As String() = Nothing
                DialogPlay.Play(Sub() frm.cmdFind.PerformClick(),
                                Function(dlg)
                                    ' Only the number lookup dialog is handled. The callback
                                    ' records what it lists, selects the item at index 1, which is
                                    ' V001 in the asserted order, and closes the dialog with OK.
                                    If Not TypeOf dlg Is frmSMSNumberLookup Then Return False
                                    Dim lvw As ListView = DirectCast(dlg, frmSMSNumberLookup).lvwSMSNumbers
                                    listed = lvw.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "|" & i.SubItems(1).Text).ToArray()
                                    lvw.Items(1).Selected = True
                                    dlg.DialogResult = DialogResult.OK
                                    Return True
                                End Function)
                Assert.Equal({"C001|0821234567", "V001|0839876543"}, listed)
                ' The chosen contact's number is copied into the message's cell phone box.
                Assert.Equal("0839876543", frm.txtCellPhone.Text)
                ' OK stays disabled until a message has been typed, even once a number is set.
                Assert.False(frm.cmdOk.Enabled)
                frm.txtMessage.Text = "Your order is ready"
                Assert.True(frm.cmdOk.Enabled)
            End Using
        End Sub

    End Class

End Namespace
