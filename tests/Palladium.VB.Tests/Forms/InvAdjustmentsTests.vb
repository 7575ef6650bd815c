' 001's stock adjustments (frmInvAdjustments, the Inventory panel's Adjustments item): stock taken
' in at the line's cost and out at the average cost, each adjustment one journal against the
' write-off account, against the sample company (CreateDB + InstallCompany) on the SQL Server
' stand-in.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class InvAdjustmentsTests
        Private ReadOnly server As SqlServerFixture

        ''' <summary>
        ''' xUnit hands in the one fixture shared by every class in the "VBSqlServer" collection;
        ''' each test builds its own company through it, so no test sees another's rows.
        ''' </summary>
        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub StockInAndOutMoveOnHandAndLedgerValue()
            ' No extra rows, so WID-1 starts with 10 on hand worth 25, an average cost of 2.50.
            Dim strCompany As String = OpenCompany()

            ' Every error dialog's message is gathered here rather than left open, so one
            ' assertion afterwards shows what the form complained of.
            Dim lstErrors As New List(Of String)
            ' Collects one entry per Record click: the document number shown, or "" when Record
            ' stayed enabled and nothing was recorded.
            Dim strNumbers As New List(Of String)
            ' Play runs the first lambda's clicks; the second lambda is handed each dialog and
            ' returns True only for the kinds it dealt with, here the error dialog.
            DialogPlay.Play(Sub()
                                Using panel As New frmMain_Inventory
                                    ' Opens the form the way the panel's Adjustments item does, by
                                    ' the tag on that menu item; the panel itself is only needed
                                    ' for the lookup and is disposed at once.
                                    OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Adjustments").Tag))
                                End Using
                                ' Single() fails the test unless exactly one adjustment form was
                                ' opened; Using disposes it when the two documents are done.
                                Using frm As frmInvAdjustments = Application.OpenForms.OfType(Of frmInvAdjustments)().Single()
                                    ' Grid column 1 takes the item, 4 the quantity and 7 the unit
                                    ' cost; a Nothing cost leaves column 7 as the form fills it,
                                    ' which is how the stock-out line gets the average cost.
                                    Dim adjust = Sub(strQty As String, strCost As String)
                                                     Edit(frm, 1, 1, "WID-1")
                                                     Edit(frm, 1, 4, strQty)
                                                     If strCost IsNot Nothing Then Edit(frm, 1, 7, strCost)
                                                     frm.btnRecord.PerformClick()
                                                     ' A Record that leaves the button enabled is counted
                                                     ' as a failure; its "" makes the number check below
                                                     ' fail visibly.
                                                     strNumbers.Add(If(frm.btnRecord.Enabled, "", frm.lblDocNumber.Text))
                                                 End Sub
                                    ' 10 on hand worth 25 plus 4 at 3.00 gives 14 worth 37.
                                    adjust("4", "3") ' 4 in at 3.00
                                    ' Starts a fresh document, so the stock-out is numbered
                                    ' separately.
                                    frm.btnNew.PerformClick()
                                    adjust("-7", Nothing) ' 7 out at the average cost (37 / 14)
                                End Using
                            End Sub,
                            Function(dlg)
                                If Not TypeOf dlg Is frmErrorDialog Then Return False
                                lstErrors.Add(dlg.Controls.Find("lblErrorMessage", True)(0).Text)
                                dlg.Close()
                                Return True
                            End Function)
            Assert.Empty(lstErrors)
            ' Two recordings, numbered 1 and 2 in the IAJ series, in click order.
            Assert.Equal({"IAJ-000000001", "IAJ-000000002"}, strNumbers)

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' Reads the first cell of a query's result as text through the one open
                ' connection.
                Dim value = Function(strSql As String) CStr(New SqlCommand(strSql, cn).ExecuteScalar())
                ' 7 of the 14 leave at 37 / 14 each, so 37 − 18.50 leaves 18.50 for the remaining
                ' 7.
                Assert.Equal("7.0000|18.5000", value("SELECT CAST(decOnHand AS varchar) + '|' + CAST(decValue AS varchar) FROM tblInvExt WHERE strPartNumber = 'WID-1' AND strLocName = 'MAIN'"))
                ' The stock account gets +12.00 for the 4 taken in and −18.50 for the 7 taken out,
                ' a net of −6.50.
                Assert.Equal("-6.50", value("SELECT CAST(CAST(SUM(decDebits - decCredits) AS decimal(19,2)) AS varchar) FROM tblJournalEnt WHERE intGLNumber = '1200'"))
                ' Each adjustment is its own document, so there are two rows.
                Assert.Equal("2", value("SELECT COUNT(*) FROM tblInvAdjDoc"))
            End Using
        End Sub

        ''' <summary>The sample company with WID-1 (10 at 2.50 in the shelf bin A1 of MAIN) and the given rows.</summary>
        Private Function OpenCompany(ByVal ParamArray extra() As String) As String
            ' Starts at the test binaries' folder and climbs parent by parent until the company
            ' script is found; if it never is, Parent runs out to Nothing and the loop throws.
            Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until File.Exists(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql"))
                dir = dir.Parent
            Loop
            ' GO separates batches for SQL tools and is not T-SQL, so the script is split on lines
            ' holding only GO; Multiline lets ^ and $ match at each line.
            Dim batches As New List(Of String)(Regex.Split(File.ReadAllText(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql")), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase))
            ' The item row comes before its location row so the location row has a part to refer
            ' to.
            batches.Add("INSERT INTO tblInv (strPartNumber, strDesc, intType, strAcctSet, strStockUnit, decBuyToStock, bitInactive) VALUES ('WID-1', 'Widget', 1, 'STOCK', 'Each', 1, 0)")
            ' 10 on hand worth 25 at MAIN gives the 2.50 average cost the tests' figures rest on.
            batches.Add("INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet, decOnHand, decAlloc, decAvail, decOnOrder, decValue, bitInactive) VALUES ('WID-1', 'MAIN', 'STOCK', 10, 0, 10, 0, 25, 0)")
            ' The item's totals are kept equal to its only location's figures.
            batches.Add("UPDATE tblInv SET decSumOnHand = 10, decSumAvail = 10, decSumValue = 25 WHERE strPartNumber = 'WID-1'")
            ' Bin 1 at MAIN holds all 10 and is the default, so lines take it without asking.
            batches.Add("INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decAvail, decAlloc, decOnHand, bitAllowed, bitDefault) VALUES ('WID-1', 'MAIN', 1, 10, 0, 10, 1, 1)")
            ' Extra rows run after the seeded ones, so they may update or add to them.
            batches.AddRange(extra)
            Dim strCompany As String = server.CreateCompany(batches.ToArray())
            ' The connection string is set before the shared connection and the user settings are
            ' built from it.
            mSysVariables.PL_CurrentConnectionString = strCompany
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            ' The user's default location MAIN is where the forms' lines take stock from, and
            ' InvShowItemCost lets cost columns be read.
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .DefaultInvLocation = "MAIN", .InvShowItemCost = True, .IsAdmin = True}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            frmMain.LoadSessionDates()
            ' Set after LoadSessionDates, so this latest allowed date is the one in effect.
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            Return strCompany
        End Function

        <Fact>
        Public Sub RequisitionTransferOrderAndTheRequisitionsIssueAreRecordedAndReloaded()
            ' Adds a second location BR2, with an empty WID-1 row, for the transfer to go to.
            Dim strCompany As String = OpenCompany("INSERT INTO tblInvLoc (strLocName, intType, strDesc, bitDefault) VALUES ('BR2', 0, 'Branch', 0)",
                                                   "INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet, decOnHand, decAlloc, decAvail, decOnOrder, decValue, bitInactive) VALUES ('WID-1', 'BR2', 'STOCK', 0, 0, 0, 0, 0, 0)")
            Dim lstErrors As New List(Of String)
            Dim strDocs As New List(Of String)
            DialogPlay.Play(Sub()
                                ' Opened as the inventory browser opens each document kind.
                                For Each type As mEnums.PL_AdjustmentDocType In {mEnums.PL_AdjustmentDocType.ICR, mEnums.PL_AdjustmentDocType.IBT, mEnums.PL_AdjustmentDocType.InvIssReq}
                                    Dim strDoc As String
                                    Using frm As New frmInvAdjustments
                                        ' The type is set before Show, so the form loads as that
                                        ' kind of document.
                                        frm.SetAdjustmentType(type)
                                        frm.Show()
                                        If type = mEnums.PL_AdjustmentDocType.InvIssReq Then
                                            ' Convert opens the document picker; the handler below
                                            ' picks the first requisition, so this line is never
                                            ' typed.
                                            frm.btnConvert.PerformClick() ' the requisition is issued
                                        Else
                                            ' Only the requisition and the transfer name a
                                            ' destination; the issue goes straight to Record.
                                            frm.cboToLoc.SelectedIndex = frm.cboToLoc.FindStringExact("BR2")
                                            Edit(frm, 1, 1, "WID-1")
                                            Edit(frm, 1, 4, "3")
                                        End If
                                        frm.btnRecord.PerformClick()
                                        ' "" marks a failed recording, and loading "" below then
                                        ' fails the check.
                                        strDoc = If(frm.btnRecord.Enabled, "", frm.lblDocNumber.Text)
                                    End Using
                                    ' A new form reloads the recorded document by number, proving
                                    ' it was stored and not just shown.
                                    Using frm As New frmInvAdjustments
                                        frm.SetAdjustmentType(type)
                                        frm.Show()
                                        frm.LoadDocument(strDoc)
                                        ' Builds "number item quantity", adding " to location"
                                        ' only when the destination box is visible; this is how
                                        ' the issue line gets no suffix.
                                        strDocs.Add(strDoc & " " & CStr(frm.flxAdjustment(1, 1)) & " " & CDec(frm.flxAdjustment(1, 4)).ToString("0.##") & If(frm.cboToLoc.Visible, " to " & frm.cboToLoc.Text, ""))
                                    End Using
                                Next
                            End Sub,
                            Function(dlg)
                                ' The picker is answered with the first requisition's number and
                                ' closed with OK, without the user choosing.
                                If TypeOf dlg Is frmInvDocPicker Then
                                    CType(dlg, frmInvDocPicker).strPickedDocNumber = "ICR-000000001"
                                    dlg.DialogResult = DialogResult.OK
                                    Return True
                                End If
                                If Not TypeOf dlg Is frmErrorDialog Then Return False
                                lstErrors.Add(dlg.Controls.Find("lblErrorMessage", True)(0).Text)
                                dlg.Close()
                                Return True
                            End Function)
            Assert.Empty(lstErrors)
            ' Each kind numbers from 1 in its own series: ICR, BTO and IIR.
            Assert.Equal({"ICR-000000001 WID-1 3", "BTO-000000001 WID-1 3 to BR2", "IIR-000000001 WID-1 3"}, strDocs)

            ' Only the issue moves stock: 3 of 10 leave at the average cost 2.50; the requisition is cleared.
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Dim value = Function(strSql As String) CStr(New SqlCommand(strSql, cn).ExecuteScalar())
                ' The requisition is marked cleared (1) once issued, and its detail line keeps the
                ' 3 asked for.
                Assert.Equal("IIR-000000001|1|3.0000", value("SELECT R.strInvIssReqDocID + '|' + CAST(R.bitCleared AS varchar) + '|' + CAST(D.decReqQty AS varchar) FROM tblInvIntReqDoc R INNER JOIN tblInvIssReqDocDT D ON D.strInvIssReqDocID = R.strInvIssReqDocID"))
                ' 10 − 3 = 7 on hand, and 25 − 3 × 2.50 = 17.50 in value.
                Assert.Equal("7.0000|17.5000", value("SELECT CAST(decOnHand AS varchar) + '|' + CAST(decValue AS varchar) FROM tblInvExt WHERE strPartNumber = 'WID-1' AND strLocName = 'MAIN'"))
                ' Only the issue's 3 × 2.50 leaves the stock account; the requisition and the
                ' transfer post nothing to it.
                Assert.Equal("-7.50", value("SELECT CAST(CAST(SUM(decDebits - decCredits) AS decimal(19,2)) AS varchar) FROM tblJournalEnt WHERE intGLNumber = '1200'"))
            End Using
        End Sub

        <Fact>
        Public Sub ARequisitionLineKeepsItsOwnEmployeeAtLineLevel()
            ' The company keeps employees at line level; Peter is named on the requisition's line.
            OpenCompany("UPDATE tblCoOpts SET bitInvEmpLevel = 1",
                        "INSERT INTO tblInvLoc (strLocName, intType, strDesc, bitDefault) VALUES ('BR2', 0, 'Branch', 0)",
                        "INSERT INTO tblEmployees (strEmpNumber, strEmpName, strSurname, bitInactive) VALUES ('E001', 'Anna', 'Jones', 0), ('E002', 'Peter', 'Smith', 0)")
            ' Unlike the other tests, this one does not keep the connection string, since it
            ' checks only the form.
            Dim lstErrors As New List(Of String)
            Dim strEmployee As String = ""
            DialogPlay.Play(Sub()
                                Dim strDoc As String
                                Using frm As New frmInvAdjustments
                                    frm.SetAdjustmentType(mEnums.PL_AdjustmentDocType.ICR)
                                    frm.Show()
                                    frm.cboToLoc.SelectedIndex = frm.cboToLoc.FindStringExact("BR2")
                                    Edit(frm, 1, 1, "WID-1")
                                    Edit(frm, 1, 4, "3")
                                    ' Column 23 is the line's employee, typed by name.
                                    Edit(frm, 1, 23, "Peter")
                                    frm.btnRecord.PerformClick()
                                    ' Read without checking Record, so a failed recording shows up
                                    ' as a failed reload.
                                    strDoc = frm.lblDocNumber.Text
                                End Using
                                Using frm As New frmInvAdjustments
                                    frm.SetAdjustmentType(mEnums.PL_AdjustmentDocType.ICR)
                                    frm.Show()
                                    frm.LoadDocument(strDoc)
                                    ' The employee is read back from the reloaded line, not from
                                    ' the form that recorded it.
                                    strEmployee = CStr(frm.flxAdjustment(1, 23))
                                End Using
                            End Sub,
                            Function(dlg)
                                If Not TypeOf dlg Is frmErrorDialog Then Return False
                                lstErrors.Add(dlg.Controls.Find("lblErrorMessage", True)(0).Text)
                                dlg.Close()
                                Return True
                            End Function)
            Assert.Empty(lstErrors)
            Assert.Equal("Peter", strEmployee)
        End Sub

        <Fact>
        Public Sub AnIssuedRequisitionLineTakesABinThatCoversItsQuantity()
            ' With bins on, issuing a requisition for 5 takes bin B1 (10 available), not A1 (1 available).
            OpenCompany("UPDATE tblInvExtBin SET decAvail = 1, decOnHand = 1 WHERE strPartNumber = 'WID-1'",
                        "INSERT INTO tblInvLocBin (strLocName, strBinCode, strDescription, bitPickingBin, bitReceivingBin, bitProductionBin, bitStockingBin, bitInactive) VALUES ('MAIN', 'B1', 'Floor', 0, 1, 0, 1, 0)",
                        "INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decAvail, decAlloc, decOnHand, bitAllowed, bitDefault) SELECT 'WID-1', 'MAIN', lngId, 10, 0, 10, 1, 0 FROM tblInvLocBin WHERE strBinCode = 'B1'",
                        "UPDATE tblInvExt SET decOnHand = 11, decAvail = 11, decValue = 27.5 WHERE strPartNumber = 'WID-1'")
            ' Bins are switched on only for this test; the Finally turns them off again so later
            ' tests in the collection see them off.
            mSystemVariables.PL_BinAllow = True
            Dim strBin As String = Nothing
            Try
                DialogPlay.Play(Sub()
                                    Using frm As New frmInvAdjustments
                                        frm.SetAdjustmentType(mEnums.PL_AdjustmentDocType.ICR)
                                        frm.Show()
                                        Edit(frm, 1, 1, "WID-1")
                                        Edit(frm, 1, 4, "5")
                                        ' A requisition for 5, recorded so the issue below has
                                        ' something to convert.
                                        frm.btnRecord.PerformClick()
                                    End Using
                                    Using frm As New frmInvAdjustments
                                        frm.SetAdjustmentType(mEnums.PL_AdjustmentDocType.InvIssReq)
                                        frm.Show()
                                        frm.btnConvert.PerformClick()
                                        ' Column 6 holds the bin the issued line was given.
                                        strBin = CStr(frm.flxAdjustment(1, 6))
                                    End Using
                                End Sub,
                                Function(dlg)
                                    ' Only the picker is answered; any other dialog is left
                                    ' unhandled.
                                    If Not TypeOf dlg Is frmInvDocPicker Then Return False
                                    CType(dlg, frmInvDocPicker).strPickedDocNumber = "ICR-000000001"
                                    dlg.DialogResult = DialogResult.OK
                                    Return True
                                End Function)
            Finally
                mSystemVariables.PL_BinAllow = False
            End Try
            ' B1 is expected because only its 10 covers 5; A1's 1 does not.
            Assert.Equal("B1", strBin)
        End Sub

        ''' <summary>Types a value into a grid cell as the user does, so the form's AfterEdit runs.</summary>
        Friend Shared Sub Edit(ByVal frm As frmInvAdjustments, ByVal row As Integer, ByVal col As Integer, ByVal strValue As String)
            Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = frm.flxAdjustment
            ' StartEditing returns False for a cell that cannot be edited, so the assertion
            ' catches a wrong column or row.
            Assert.True(flx.StartEditing(row, col))
            flx.Editor.Text = strValue
            ' False commits the typed text rather than cancelling it.
            flx.FinishEditing(False)
        End Sub

    End Class

End Namespace
