' Deleting an asset's depreciation history rows (008's AssetViewModel, after its WPF confirmation)
' reverses them in the ledger: the view model finds 001's clWPFOptions by name and calls
' OpenJournalEntryFormFromAssetAdd, which fills frmJournalEntry with the asset type's depreciation
' and expense accounts; the user records it. Against the sample company (CreateDB + InstallCompany)
' on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.Entities
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class AssetDepreciationJournalTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub DeletedDepreciationIsReversedByAJournalOnTheAssetTypesAccounts()
            ' The VEH type points its depreciation account at 1510 and its expense account at
            ' 6300. Of its two update flags, only the second is set.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency) VALUES ('1510', 'Accumulated Depreciation', 1, 1, 9, 'ZAR'), ('6300', 'Depreciation', 5, 1, 37, 'ZAR')",
                "INSERT INTO tblAssetTypes (strCode, strDescription, intDepAccNo, intExpAccNo, blnUpdateGLCode1, blnUpdateGLCode2) VALUES ('VEH', 'Vehicles', '1510', '6300', 0, 1)")
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            frmMain.LoadSessionDates()
            ' The session's maximum date is moved to the end of 2026.
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            Dim vm As New Global.Palladium.ViewModels.FixedAssets.AssetViewModel()
            vm.SelectedAssetType = New AssetTypeEntity With {.Code = "VEH"}
            ' decOtherValue1 totals 999 + 999 = 1998 and decOtherValue2 totals 300 + 200 = 500, so
            ' the amount on the journal shows which value was used.
            vm.SelectedDepreciationHistoryData = New ObjectModel.ObservableCollection(Of DepreciationHistoryEntity) From {
                New DepreciationHistoryEntity With {.decOtherValue1 = 999D, .decOtherValue2 = 300D},
                New DepreciationHistoryEntity With {.decOtherValue1 = 999D, .decOtherValue2 = 200D}}
            Dim lstLines As New List(Of String)
            Dim blnRecorded As Boolean
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub() vm.OpenVBFormFromAssetAdd(),
                    Function(dlg)
                        ' Only the first message box, shown before any journal line is read, is
                        ' answered Yes. lstLines.Count keeps later message boxes out of this
                        ' branch.
                        If dlg.GetType().Name = "MessageBoxForm" AndAlso lstLines.Count = 0 Then
                            dlg.DialogResult = DialogResult.Yes ' post the journal now
                            Return True
                        End If
                        Dim frm As frmJournalEntry = TryCast(dlg, frmJournalEntry)
                        If frm Is Nothing Then Return False
                        ' Once its lines have been read, the journal form seen again is the one
                        ' closing after the record, so it is treated as handled.
                        If lstLines.Count > 0 Then Return True ' recorded and closing
                        ' Row 0 is the header. Columns 2, 8 and 9 give each line's account and its
                        ' two amounts.
                        For r As Integer = 1 To frm.flxEntries.Rows.Count - 1
                            lstLines.Add(String.Format("{0} {1:0.00} {2:0.00}", frm.flxEntries(r, 2), frm.flxEntries(r, 8), frm.flxEntries(r, 9)))
                        Next
                        frm.btnRecord.PerformClick()
                        ' A successful record leaves btnRecord disabled, so its Enabled state
                        ' tells whether the journal was posted.
                        blnRecorded = Not frm.btnRecord.Enabled
                        frm.DialogResult = DialogResult.Cancel
                        Return True
                    End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            ' The second depreciation method is the one the type posts: 500 in all.
            Assert.Equal({"1510 500.00 0.00", "6300 0.00 500.00"}, lstLines.OrderBy(Function(s) s))
            Assert.True(blnRecorded)

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Using cmd As New SqlCommand("SELECT (SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1510'), (SELECT decBalance FROM tblAccounts WHERE intGLNumber = '6300')", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    dr.Read()
                    ' The 500 lands as a debit on 1510 and a credit on 6300, so their balances
                    ' come out +500 and −500.
                    Assert.Equal("500.00|-500.00", String.Format("{0:0.00}|{1:0.00}", dr(0), dr(1)))
                End Using
            End Using
        End Sub

    End Class

End Namespace
