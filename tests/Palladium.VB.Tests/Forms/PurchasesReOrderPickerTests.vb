' 001's purchase reorder picker (frmPurchasesReOrderPicker), as the purchase reorder window's Find
' opens it (that window is WPF and does not run here): the reorder documents of the chosen period,
' the picked one handed back; against a company database made by CreateDB on the SQL Server
' stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class PurchasesReOrderPickerTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub ReorderOfThePeriodIsPickedAndHandedBack()
            Dim strConnection As String = server.CreateCompany(
                "INSERT INTO tblReOrderDoc (strOrdDocId, dteJournalDate, strReference, decTotal, bitIsForeign, strCurrency, bitCleared) VALUES " &
                "('RO-000000001', '2026-03-02', 'March', 115, 0, 'ZAR', 0), ('RO-000000002', '2026-03-20', 'Later', 230, 0, 'ZAR', 0), ('RO-000000003', '2026-04-02', 'April', 50, 0, 'ZAR', 0)")
            mSystemVariables.cn = New SqlConnection(strConnection)
            mSysVariables.PL_CurrentConnectionString = strConnection
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat

            Dim strListed As String() = Nothing
            Using main As New frmMain, picker As New frmPurchasesReOrderPicker(#3/1/2026#, #3/31/2026#)
                mSystemVariables.MainForm = main
                Dim result As DialogResult
                DialogPlay.Play(Sub() result = picker.ShowDialog(),
                    Function(dlg)
                        If dlg IsNot picker Then Return False
                        If strListed IsNot Nothing Then Return True
                        strListed = picker.lvwPurchDocs.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).ToArray()
                        picker.lvwPurchDocs.Items(1).Selected = True
                        picker.BeginInvoke(New Action(Sub() picker.OK_Button.PerformClick()))
                        Return True
                    End Function)
                ' March's two reorders, the latest number first; the second picked.
                Assert.Equal({"RO-000000002", "RO-000000001"}, strListed)
                Assert.Equal(DialogResult.OK, result)
                Assert.Equal("RO-000000001", picker.strPickedDocNumber)
                mSystemVariables.MainForm = Nothing
            End Using
        End Sub

    End Class

End Namespace
