' 001's lot expiry dates (frmInvSerialNumberExpireDates): a lot's new expiry date is written to the lot
' stock and to every document line that carries the lot, against a company made by CreateDB on the
' SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Shares the collection's fixture and runs one after another with the other classes that set
    ''' the same globals.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class InvSerialExpiryTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub ChangesTheLotsExpiryDateWhereverTheLotIsRecorded()
            ' LOT-A is recorded in lot stock, serial tracking and an adjustment line. LOT-B is in
            ' lot stock and the same adjustment line, as the lot that must keep its date.
            Dim strCompany As String = server.CreateCompany(
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, bitInactive) VALUES ('MED-1', 'Syrup', 1, 0)",
                "INSERT INTO tblInvLotExt (strPartNumber, strLotNumber, strLocName, decQty, bitExpiryDate, dteExpiryDate) VALUES ('MED-1', 'LOT-A', 'MAIN', 5, 1, '2026-12-31'), ('MED-1', 'LOT-B', 'MAIN', 3, 1, '2027-03-31')",
                "INSERT INTO tblSerialNumberTracking (strPartNumber, strSerialNumber, decQty, bitExpiryDate, dteExpiryDate) VALUES ('MED-1', 'LOT-A', 5, 1, '2026-12-31')",
                "INSERT INTO tblInvAdjDocDT (strAdjDocID, intLineNo, strPartNumber) VALUES ('ADJ1', 1, 'MED-1')",
                "INSERT INTO tblInvAdjDocDTSerial (strAdjDocID, intLineNo, strSerialNumber, dteExpiryDate) VALUES ('ADJ1', 1, 'LOT-A', '2026-12-31'), ('ADJ1', 1, 'LOT-B', '2027-03-31')")
            ' Only the connection globals are set here; no current user is assigned.
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.cn = New SqlConnection(strCompany)

            Using frm As New frmInvSerialNumberExpireDates
                DialogPlay.Play(Sub()
                                    frm.Show()
                                    frm.txtItem.Text = "MED-1"
                                    frm.txtSearch.Text = "LOT-A" ' three or more characters filter the lots
                                End Sub, Function(dlg) False)
                ' Assert.Single fails on zero or several lots, and returns the one lot left by the
                ' filter.
                Dim lot As ListViewItem = Assert.Single(frm.lvwLotNumbers.Items.Cast(Of ListViewItem)())
                ' Quantity 5 is listed with two decimals.
                Assert.Equal({"LOT-A", "5.00"}, {lot.Text, lot.SubItems(1).Text})

                ' LOT-A is selected first, so the activation below acts on it.
                lot.Selected = True
                ' ListView.OnItemActivate is protected, so it is invoked through reflection to
                ' raise ItemActivate, as a double-click or Enter would.
                GetType(ListView).GetMethod("OnItemActivate", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm.lvwLotNumbers, {EventArgs.Empty})
                frm.dtpExpiryDate.Value = New Date(2027, 6, 30)
                ' The handler again returns False for every dialog that Update opens.
                DialogPlay.Play(Sub() frm.cmdUpdate.PerformClick(), Function(dlg) False)
            End Using

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Dim expiry = Function(strSql As String) CDate(New SqlCommand(strSql, cn).ExecuteScalar())
                ' LOT-A's new date reaches all three tables that hold it.
                Assert.Equal(New Date(2027, 6, 30), expiry("SELECT dteExpiryDate FROM tblInvLotExt WHERE strLotNumber = 'LOT-A'"))
                Assert.Equal(New Date(2027, 6, 30), expiry("SELECT dteExpiryDate FROM tblSerialNumberTracking WHERE strSerialNumber = 'LOT-A'"))
                Assert.Equal(New Date(2027, 6, 30), expiry("SELECT dteExpiryDate FROM tblInvAdjDocDTSerial WHERE strSerialNumber = 'LOT-A'"))
                ' the other lot keeps its date
                Assert.Equal(New Date(2027, 3, 31), expiry("SELECT dteExpiryDate FROM tblInvAdjDocDTSerial WHERE strSerialNumber = 'LOT-B'"))
            End Using
        End Sub

    End Class

End Namespace
