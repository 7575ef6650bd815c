' 001's bulk request for quotation (frmPurchasesBulkRFQ): a request for widgets to one vendor,
' recorded and opened again as the bulk RFQ report's link opens it (frmRptBulkRFQ), against the
' sample company (CreateDB + InstallCompany) on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Records a bulk request for quotation through the form's grids, then opens it again by
    ''' document number in a second instance of the form and checks that the item, the quantity, the
    ''' vendor, the vendor's email and the approval row all come back. The sample company is built
    ''' first. The shared connection string, the signed-in user and the session date window are set
    ''' before frmMain and the RFQ form are constructed. The document number read after recording is
    ''' the only value carried from the first form instance to the second.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class BulkRFQTests
        ''' <summary>
        ''' Shared by every test in the VBSqlServer collection and injected by xUnit through the
        ''' constructor.
        ''' </summary>
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>
        ''' Goes through the cell editor instead of assigning the cell, so the grid's edit events
        ''' fire as they would for typed text. If the cell cannot start editing, the test fails
        ''' here. FinishEditing(False) commits the text rather than cancelling it.
        ''' </summary>
        Private Shared Sub Edit(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid, ByVal row As Integer, ByVal col As Integer, ByVal strValue As String)
            Assert.True(flx.StartEditing(row, col))
            flx.Editor.Text = strValue
            flx.FinishEditing(False)
        End Sub

        <Fact>
        Public Sub RequestRecordedOpensAgainFromTheReportLink()
            ' The second update gives the vendor the email that the reload later expects in column
            ' 4 of the vendor grid.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "UPDATE tblInv SET strDimProCode = '', strExtendedDesc = '' WHERE strPartNumber = 'WIDGET'",
                "UPDATE tblVendors SET strEmail = 'acme@example.com' WHERE strVendName = 'Acme Supplies'")
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            frmMain.LoadSessionDates()
            ' The maximum allowed date and the session date bracket the document date set below,
            ' so the record step accepts it.
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            mSysVariables.dteSessionDate = #6/15/2026#

            Dim strDoc As String
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Using frm As New frmPurchasesBulkRFQ
                    DialogPlay.Play(Sub() frm.Show(), Function(dlg) False)
                    Edit(frm.flxRequiredItems, 1, 1, "WIDGET")
                    Edit(frm.flxRequiredItems, 1, 3, "5")
                    Edit(frm.flxVendors, 1, 1, "Acme Supplies")
                    frm.dtpDocDate.Value = #6/15/2026#
                    frm.txtReference.Text = "Q3 widgets"
                    DialogPlay.Play(Sub() frm.btnRecord.PerformClick(), Function(dlg) False)
                    ' A disabled Record button is how the form shows that the request was
                    ' committed and locked.
                    Assert.False(frm.btnRecord.Enabled)
                    strDoc = frm.txtDocNumber.Text
                End Using
                ' As frmRptBulkRFQ's hyperlink opens the request it lists.
                Using frm As New frmPurchasesBulkRFQ
                    DialogPlay.Play(Sub() frm.Show(), Function(dlg) False)
                    ' Only the document number is passed, as the report's link passes it.
                    frm.LoadDocument(strDoc)
                    ' The fields are joined into one string so that a failure shows every field at
                    ' once. The quantity is formatted because the grid holds a number, and the
                    ' approval grid's first row is expected to name the item.
                    Assert.Equal(strDoc & "|WIDGET|5.00|Acme Supplies|acme@example.com|WIDGET",
                                 frm.txtDocNumber.Text & "|" & CStr(frm.flxRequiredItems(1, 1)) & "|" & CDec(frm.flxRequiredItems(1, 3)).ToString("0.00") & "|" &
                                 CStr(frm.flxVendors(1, 1)) & "|" & CStr(frm.flxVendors(1, 4)) & "|" & CStr(frm.flxRequireApproval(1, 1)))
                End Using
                ' Cleared before main is disposed, so later tests in the collection do not find a
                ' disposed form in the global.
                mSystemVariables.MainForm = Nothing
            End Using
        End Sub

    End Class

End Namespace
