' 001's stock pick (frmWHStockPick, the Warehouse panel's Stock Pick item): a sales order's pick
' ticket converted, its line picked from its shelf bin into the location's picking bin and
' recorded (adjusted, removed), against the sample company (CreateDB + InstallCompany) on the SQL Server stand-in.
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
    Public Class WHStockPickTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub PickTicketIsPickedIntoThePickingBin()
            ' MakeCompany builds a fresh company for each test, so no pick from an earlier test is
            ' present.
            Dim strCompany As String = MakeCompany()
            ' The first entry is the ticket's loaded line (order number, part, quantity 5, and
            ' WIDGET from column 7). The second shows that the record button was disabled
            ' afterwards.
            Assert.Equal({"SO-000000001|WIDGET|5.0000|WIDGET", "recorded"}, Pick(strCompany))

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Dim value = Function(strSql As String) CStr(New SqlCommand(strSql, cn).ExecuteScalar())
                ' The pick sets both the picked flag and the stock-transferred flag, and stores
                ' the 4 entered rather than the 5 ordered.
                Assert.Equal("1|1|4.0000", value("SELECT CAST(CAST(t.bitPicked AS int) AS varchar) + '|' + CAST(CAST(t.bitStockTransferred AS int) AS varchar) + '|' + CAST(d.decQtyPicked AS varchar) FROM tblPickTickets t JOIN tblPickTicketsDT d ON d.strPkTkDocID = t.strPkTkDocID"))
                ' 4 leave the item's shelf bin for the picking bay; the location's stock stays.
                Assert.Equal("PICK 1 4.0000|WIDGET 0 4.0000", Rows(cn, "SELECT b.strBinCode + ' ' + CAST(CAST(ISNULL(d.bitPickingBin, 0) AS int) AS varchar) + ' ' + CAST(d.decQty AS varchar) FROM tblPickTicketsDTBin d JOIN tblInvLocBin b ON b.lngId = d.lngBinId ORDER BY b.strBinCode"))
                ' Bin stock moves 10 − 4 = 6 on the shelf and 0 + 4 = 4 in PICK, ordered by bin
                ' code.
                Assert.Equal("PICK 4.0000|WIDGET 6.0000", Rows(cn, "SELECT b.strBinCode + ' ' + CAST(e.decOnHand AS varchar) FROM tblInvExtBin e JOIN tblInvLocBin b ON b.lngId = e.lngBinId WHERE e.strPartNumber = 'WIDGET' ORDER BY b.strBinCode"))
                ' A move between bins of one location leaves that location's on-hand (10) and
                ' value (100) unchanged.
                Assert.Equal("10.0000|100.0000", value("SELECT CAST(decOnHand AS varchar) + '|' + CAST(decValue AS varchar) FROM tblInvExt WHERE strPartNumber = 'WIDGET' AND strLocName = 'MAIN'"))
            End Using
        End Sub

        <Fact>
        Public Sub RecordedPickIsAdjusted()
            Dim strCompany As String = MakeCompany()
            ' The second call opens the recorded pick and adjusts it to 5, so the loaded line must
            ' read the same as on the first pick.
            Assert.Equal({"SO-000000001|WIDGET|5.0000|WIDGET", "recorded"}, Pick(strCompany))
            Assert.Equal({"SO-000000001|WIDGET|5.0000|WIDGET", "recorded"}, Pick(strCompany, "5", True))
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' The adjustment replaces the picked quantity with 5 rather than adding it to the
                ' earlier 4.
                Assert.Equal("5.0000", CStr(New SqlCommand("SELECT CAST(decQtyPicked AS varchar) FROM tblPickTicketsDT", cn).ExecuteScalar()))
                ' The earlier 4 went back to the shelf before the 5 were picked.
                Assert.Equal("PICK 1 5.0000|WIDGET 0 5.0000", Rows(cn, "SELECT b.strBinCode + ' ' + CAST(CAST(ISNULL(d.bitPickingBin, 0) AS int) AS varchar) + ' ' + CAST(d.decQty AS varchar) FROM tblPickTicketsDTBin d JOIN tblInvLocBin b ON b.lngId = d.lngBinId ORDER BY b.strBinCode"))
                ' Shelf: 10 − 4 + 4 − 5 = 5. Picking bin: 0 + 4 − 4 + 5 = 5.
                Assert.Equal("PICK 5.0000|WIDGET 5.0000", Rows(cn, "SELECT b.strBinCode + ' ' + CAST(e.decOnHand AS varchar) FROM tblInvExtBin e JOIN tblInvLocBin b ON b.lngId = e.lngBinId WHERE e.strPartNumber = 'WIDGET' ORDER BY b.strBinCode"))
                ' The location total stays at 10 through both moves.
                Assert.Equal("10.0000", CStr(New SqlCommand("SELECT CAST(decOnHand AS varchar) FROM tblInvExt WHERE strPartNumber = 'WIDGET' AND strLocName = 'MAIN'", cn).ExecuteScalar()))
            End Using
        End Sub

        <Fact>
        Public Sub RecordedPickIsRemoved()
            Dim strCompany As String = MakeCompany()
            Assert.Equal({"SO-000000001|WIDGET|5.0000|WIDGET", "recorded"}, Pick(strCompany))
            ' Removal returns only "removed", because Pick returns before reading the line or
            ' recording.
            Assert.Equal({"removed"}, Pick(strCompany, blnRemove:=True))
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' The ticket is no longer picked and the 4 are back on their shelf.
                Assert.Equal("0|0.0000|0", CStr(New SqlCommand("SELECT CAST(CAST(t.bitPicked AS int) AS varchar) + '|' + CAST(d.decQtyPicked AS varchar) + '|' + CAST((SELECT COUNT(*) FROM tblPickTicketsDTBin) AS varchar) FROM tblPickTickets t JOIN tblPickTicketsDT d ON d.strPkTkDocID = t.strPkTkDocID", cn).ExecuteScalar()))
                ' The picking bin is back to 0 and the shelf is back to all 10.
                Assert.Equal("PICK 0.0000|WIDGET 10.0000", Rows(cn, "SELECT b.strBinCode + ' ' + CAST(e.decOnHand AS varchar) FROM tblInvExtBin e JOIN tblInvLocBin b ON b.lngId = e.lngBinId WHERE e.strPartNumber = 'WIDGET' ORDER BY b.strBinCode"))
            End Using
        End Sub

        ''' <summary>A customer on credit hold gets no stock pick: the ticket does not load, and recording the empty form is refused.</summary>
        <Fact>
        Public Sub CustomerOnCreditHoldIsRefused()
            ' The extra statement runs after the rest of the setup, so it finds the sample
            ' customer already in place.
            Dim strCompany As String = MakeCompany("UPDATE tblCustomers SET bitCreditHold = 1 WHERE strCustName = 'Blue Bay Traders'")
            ' Expected in order: the credit-hold error raised while converting, the blank line
            ' ("|||" from four empty values), the refusal on recording, and a record button still
            ' enabled.
            Assert.Equal({"Customer is on credit hold. No further stock picks can be made to this Customer.", "|||", "Please Enter at Least 1 Valid Line to Continue.", "not recorded"}, Pick(strCompany))
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' Neither the ticket's picked flag nor any bin row changed.
                Assert.Equal("0|0", CStr(New SqlCommand("SELECT CAST(CAST(bitPicked AS int) AS varchar) + '|' + CAST((SELECT COUNT(*) FROM tblPickTicketsDTBin) AS varchar) FROM tblPickTickets WHERE strPkTkDocID = 'TK-000000001'", cn).ExecuteScalar()))
            End Using
        End Sub

        ''' <summary>The sample company (10 widgets in MAIN) with the widgets on a shelf bin of their own, a picking bay there, and an order's ticket for 5 of them.</summary>
        Private Function MakeCompany(ByVal ParamArray extra As String()) As String
            ' The search walks up from the test binaries' folder until an ancestor holds the
            ' install script. If none does, dir.Parent eventually gives Nothing and the loop fails
            ' with an exception.
            Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until File.Exists(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql"))
                dir = dir.Parent
            Loop
            ' The script is split on lines holding only GO (any case; Multiline makes ^ and $
            ' match per line), because GO separates batches and is not T-SQL itself.
            Dim batches As New List(Of String)(Regex.Split(File.ReadAllText(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql")), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase))
            ' MAIN gets two bins: a shelf named WIDGET that is not a picking bin, and PICK,
            ' flagged as the picking bin.
            batches.Add("INSERT INTO tblInvLocBin (strLocName, strBinCode, strDescription, bitPickingBin, bitInactive) VALUES ('MAIN', 'WIDGET', 'Widget shelf', 0, 0), ('MAIN', 'PICK', 'Picking bay', 1, 0)")
            ' The sample's widgets kept on a shelf named for the part (which the pick takes without asking).
            batches.Add("UPDATE tblInvExtBin SET lngBinId = (SELECT lngId FROM tblInvLocBin WHERE strBinCode = 'WIDGET') WHERE strPartNumber = 'WIDGET'")
            ' WIDGET gets an empty, allowed, non-default row in PICK, so the pick has a bin row to
            ' add the picked quantity to.
            batches.Add("INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decAvail, decAlloc, decOnHand, bitAllowed, bitDefault) SELECT 'WIDGET', 'MAIN', lngId, 0, 0, 0, 1, 0 FROM tblInvLocBin WHERE strBinCode = 'PICK'")
            batches.Add("UPDATE tblCustomers SET strCustCategory = 'GENERAL', strPricelist = 'REGULAR'")
            ' An uncleared order of type 1 for the customer, dated the session date used below.
            batches.Add("INSERT INTO tblOrderDoc (strOrdDocID, intDocType, bitCleared, strCustName, dteJournalDate, dteRequired, strUserName, strReference, decTotal, intDept) VALUES ('SO-000000001', 1, 0, 'Blue Bay Traders', '2026-06-15', '2026-06-20', 'Administrator', 'PO 77', 125, 0)")
            batches.Add("INSERT INTO tblOrderDocDT (strOrdDocID, intLineNo, strPartNumber, strLocation, strPartDesc, decQty, decQtyRemaining, strUnit, intType, bitDelCost, bitDiscountTax) VALUES ('SO-000000001', 1, 'WIDGET', 'MAIN', 'Widget', 5, 5, 'Each', 1, 0, 0)")
            ' The order's ticket as the pick tickets' issue writes it.
            batches.Add("INSERT INTO tblPickTickets (strPkTkDocID, dteJournalDate, bitPicked, strOrdDocID, bitCleared, bitDA, strCustName, strReference, dteRequired, strUserName, bitPrinted, intDocType, decTotal, bitStockTransferred, dteSystemDate) VALUES ('TK-000000001', '2026-06-15', 0, 'SO-000000001', 0, 0, 'Blue Bay Traders', 'PO 77', '2026-06-20', 'Administrator', 0, 1, 125, 0, '2026-06-15')")
            ' The ticket line starts with nothing picked, so the whole quantity of 5 is offered to
            ' pick.
            batches.Add("INSERT INTO tblPickTicketsDT (strPkTkDocID, intLineNo, strPartNumber, strLocation, strPartDesc, decQty, decQtyPicked, strUnit, intType) VALUES ('TK-000000001', 1, 'WIDGET', 'MAIN', 'Widget', 5, 0, 'Each', 1)")
            ' Caller statements are appended last, so they can change any row seeded above.
            batches.AddRange(extra)
            Dim strCompany As String = server.CreateCompany(batches.ToArray())
            ' The session globals are set in the same order the shipments test uses: connection
            ' string, then connection, user and settings.
            mSysVariables.PL_CurrentConnectionString = strCompany
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            ' The default location MAIN is the one the bins and the ticket line use.
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .DefaultInvLocation = "MAIN", .IsAdmin = True}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            frmMain.LoadSessionDates()
            ' The session date of 15 June 2026 matches the seeded journal dates and lies before
            ' the maximum allowed date.
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            mSysVariables.dteSessionDate = #6/15/2026#

            Return strCompany
        End Function

        ''' <summary>Opens Stock Pick from the Warehouse panel, converts the ticket (or opens the recorded pick and adjusts it), picks strQty and records; gives the ticket's line as loaded, the errors shown and whether it was recorded. With blnRemove the recorded pick is opened and removed instead.</summary>
        Private Function Pick(ByVal strCompany As String, Optional ByVal strQty As String = "4", Optional ByVal blnAdjust As Boolean = False, Optional ByVal blnRemove As Boolean = False) As List(Of String)
            ' Dialog texts and form reads are added as they happen, so the list's order is the
            ' order of events.
            Dim lstShown As New List(Of String)
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_Warehouse
                                        ' Single fails if the panel has no item, or more than one,
                                        ' titled Stock Pick.
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Stock Pick").Tag))
                                    End Using
                                    Using frm As frmWHStockPick = Application.OpenForms.OfType(Of frmWHStockPick)().Single()
                                        If blnRemove Then
                                            frm.btnOpen.PerformClick()
                                            frm.mnuFileRemove.PerformClick()
                                            ' The pick counts as removed when the form is left
                                            ' clear (row 1, column 1 empty) with recording enabled
                                            ' again.
                                            lstShown.Add(If(frm.btnRecord.Enabled AndAlso CStr(frm.flxSales(1, 1)) = "", "removed", "not removed"))
                                            ' Return leaves the Sub before the pick steps; the
                                            ' Using block still disposes the form.
                                            Return
                                        ElseIf blnAdjust Then
                                            frm.btnOpen.PerformClick()
                                            frm.btnAdjust.PerformClick()
                                        Else
                                            frm.btnConvert.PerformClick()
                                        End If
                                        ' Order number, part (column 1), quantity (column 4) and
                                        ' bin (column 7) of row 1.
                                        lstShown.Add(String.Join("|", frm.txtSONumber.Text, frm.flxSales(1, 1), frm.flxSales(1, 4), frm.flxSales(1, 7)))
                                        ' 4 of the 5 are picked.
                                        If frm.flxSales.StartEditing(1, 6) Then
                                            frm.flxSales.Editor.Text = strQty
                                            ' Passing False to FinishEditing commits the editor's
                                            ' text instead of discarding it.
                                            frm.flxSales.FinishEditing(False)
                                        End If
                                        frm.btnRecord.PerformClick()
                                        ' The record button is taken to be disabled after a
                                        ' successful record and left enabled after a refused one.
                                        lstShown.Add(If(frm.btnRecord.Enabled, "not recorded", "recorded"))
                                    End Using
                                End Sub,
                                Function(dlg)
                                    If TypeOf dlg Is frmSalesDocPicker Then
                                        Dim picker As frmSalesDocPicker = CType(dlg, frmSalesDocPicker)
                                        ' The first cell of row 1 is ticked, then the non-public
                                        ' AfterEdit and OK handlers are called directly, as the
                                        ' grid and button would call them.
                                        picker.flxPicker(1, 0) = True
                                        Invoke(picker, "flxPicker_AfterEdit", picker.flxPicker, New C1.Win.C1FlexGrid.RowColEventArgs(1, 0))
                                        Invoke(picker, "OK_Button_Click", picker.OK_Button, EventArgs.Empty)
                                        Return True
                                    End If
                                    ' Only during removal is a message box answered Yes. It is
                                    ' matched by type name, and setting its DialogResult closes
                                    ' it.
                                    If blnRemove AndAlso dlg.GetType().Name.Contains("MessageBox") Then
                                        dlg.DialogResult = DialogResult.Yes
                                        Return True
                                    End If
                                    ' Any other dialog that is not an error dialog is left
                                    ' unhandled.
                                    If Not TypeOf dlg Is frmErrorDialog Then Return False
                                    ' The error text is taken from its label and the dialog is
                                    ' closed, so the test can go on.
                                    lstShown.Add(dlg.Controls.Find("lblErrorMessage", True)(0).Text)
                                    dlg.Close()
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            Return lstShown
        End Function

        ''' <summary>
        ''' Rows joins the first column of each row with "|" in query order; an empty result gives
        ''' "". GetString needs that column to be text, which is why each query casts its values to
        ''' varchar.
        ''' </summary>
        Private Shared Function Rows(ByVal cn As SqlConnection, ByVal strSql As String) As String
            Dim lst As New List(Of String)
            Using dr = New SqlCommand(strSql, cn).ExecuteReader()
                While dr.Read()
                    lst.Add(dr.GetString(0))
                End While
            End Using
            Return String.Join("|", lst)
        End Function

        ''' <summary>
        ''' Invoke calls a non-public instance method by name. If no method has that name, GetMethod
        ''' gives Nothing and the call throws.
        ''' </summary>
        Private Shared Sub Invoke(ByVal frm As Object, ByVal name As String, ByVal ParamArray args As Object())
            frm.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, args)
        End Sub

    End Class

End Namespace
