' 001's repacking (frmInvRepacking, the Inventory panel's Repacking item): the original item typed
' into its grid leaves stock at its average cost and the repackaged item typed into theirs comes in,
' its quantity and cost taken from the weight and cost left over, under one balanced journal,
' against the sample company (CreateDB + InstallCompany) on the SQL Server stand-in.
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
    Public Class InvRepackingTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>The sample company with a box in bin B1 and no units in bin U1, at MAIN, and the settings the form reads.</summary>
        Private Function CreateCompany() As String
            ' Climbs from the test binaries' folder until an ancestor holds InstallCompany.sql. If
            ' none does, dir becomes Nothing and the next check throws.
            Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until File.Exists(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql"))
                dir = dir.Parent
            Loop
            ' GO is a batch separator of the SQL client tools, not T-SQL, so the script is split
            ' on lines holding only GO (any case, spaces allowed) and each piece is sent as its
            ' own batch. Multiline makes ^ and $ match at every line.
            Dim batches As New List(Of String)(Regex.Split(File.ReadAllText(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql")), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase))
            batches.Add("INSERT INTO tblInvLocBin (strLocName, strBinCode, strDescription, bitInactive) VALUES ('MAIN', 'B1', 'Boxes', 0), ('MAIN', 'U1', 'Units', 0)")
            ' The last box (24 kg, 24.00) sits in B1: the original line takes the bin whose available
            ' quantity equals its own (1) without the bin picker; the units' (1 kg) line takes U1.
            For Each item As String() In {New String() {"BOX", "1", "24", "B1", "24"}, New String() {"UNIT", "0", "0", "U1", "1"}}
                ' The placeholders are {0} part number, {1} quantity on hand and available, {2}
                ' stock value, {3} bin code, and {4} both mass and last cost. So BOX is 1 on hand
                ' worth 24 with mass 24, and UNIT is 0 on hand with mass 1.
                batches.Add(String.Format("INSERT INTO tblInv (strPartNumber, strDesc, intType, strAcctSet, strStockUnit, decBuyToStock, decLastPPUnit, decMass, bitInactive, decSumOnHand, decSumAvail, decSumValue) VALUES ('{0}', '{0}', 1, 'STOCK', 'Each', 1, {4}, {4}, 0, {1}, {1}, {2})", item))
                batches.Add(String.Format("INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet, decOnHand, decAlloc, decAvail, decOnOrder, decValue, bitInactive, bitDefault) VALUES ('{0}', 'MAIN', 'STOCK', {1}, 0, {1}, 0, {2}, 0, 1)", item))
                ' INSERT ... SELECT looks the bin's lngId up by its code instead of writing the id
                ' as a literal.
                batches.Add(String.Format("INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decAvail, decAlloc, decOnHand, bitAllowed, bitDefault) SELECT '{0}', 'MAIN', lngId, {1}, 0, {1}, 1, 1 FROM tblInvLocBin WHERE strBinCode = '{3}'", item))
            Next
            Dim strCompany As String = server.CreateCompany(batches.ToArray())
            mSysVariables.PL_CurrentConnectionString = strCompany
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .DefaultInvLocation = "MAIN", .InvShowItemCost = True, .IsAdmin = True}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            ' dteMaximumAllowed is assigned after LoadSessionDates, so the end of 2026 is the
            ' value left in place, whatever the load set.
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            Return strCompany
        End Function

        ''' <summary>Opens Repacking from the Inventory panel, runs the user's steps and clicks Record; gives the messages shown, and the number recorded ("" when nothing was).</summary>
        Private Shared Function Repack(ByVal steps As Action(Of frmInvRepacking), ByRef strNumber As String) As List(Of String)
            ' Collects the text of each error dialog and message box that opens while the steps
            ' run.
            Dim lstMessages As New List(Of String)
            ' VB does not allow a ByRef parameter such as strNumber to be used inside a lambda. So
            ' the number is held here and copied out once Play returns.
            Dim strRecorded As String = Nothing
            DialogPlay.Play(Sub()
                                Using panel As New frmMain_Inventory
                                    ' Opens the form the way the panel's Repacking item does,
                                    ' through that item's Tag. First throws if the panel has no
                                    ' item with that text.
                                    OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Repacking").Tag))
                                End Using
                                ' Single fails unless exactly one repacking form is open, and
                                ' Using disposes it once the steps and Record are done.
                                Using frm As frmInvRepacking = Application.OpenForms.OfType(Of frmInvRepacking)().Single()
                                    steps(frm)
                                    frm.btnRecord.PerformClick()
                                    ' A Record button that is still enabled means nothing was
                                    ' recorded, which gives "". Otherwise the number shown on the
                                    ' form is taken as the one saved.
                                    strRecorded = If(frm.btnRecord.Enabled, "", frm.lblDocNumber.Text)
                                End Using
                            End Sub,
                            Function(dlg)
                                ' Error dialogs give their lblErrorMessage text and message boxes
                                ' their window text. Those two kinds are closed and reported
                                ' handled with True; any other dialog returns False and is left
                                ' alone.
                                If TypeOf dlg Is frmErrorDialog Then
                                    lstMessages.Add(dlg.Controls.Find("lblErrorMessage", True)(0).Text)
                                ElseIf dlg.GetType().Name = "MessageBoxForm" Then
                                    lstMessages.Add(dlg.Text)
                                Else
                                    Return False
                                End If
                                dlg.Close()
                                Return True
                            End Function)
            strNumber = strRecorded
            Return lstMessages
        End Function

        <Fact>
        Public Sub ABoxRepackedIntoUnitsLeavesAndComesInUnderOneJournal()
            Dim strCompany As String = CreateCompany()
            Dim strNumber As String = Nothing
            Dim lstMessages As List(Of String) = Repack(Sub(frm)
                                                            ' Row 1, column 1 of each grid: the box leaves
                                                            ' through the originals grid, and the units come in
                                                            ' through the repackaged grid.
                                                            Edit(frm.flxOriginalIItems, 1, 1, "BOX")
                                                            Edit(frm.flxRepackagedItems, 1, 1, "UNIT")
                                                        End Sub, strNumber)
            ' No error or message box may open, and a number must have been recorded.
            Assert.Empty(lstMessages)
            Assert.NotEqual("", strNumber)

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Dim value = Function(strSql As String) CStr(New SqlCommand(strSql, cn).ExecuteScalar())
                ' The box's 24 kg at 1 kg a unit gives 24 units, and its whole 24.00 cost moves
                ' with them. That leaves BOX at 0 on hand and 0 value.
                Assert.Equal({"BOX 0.0000 0.0000", "UNIT 24.0000 24.0000"}, {"BOX", "UNIT"}.Select(Function(p) value("SELECT strPartNumber + ' ' + CAST(decOnHand AS varchar) + ' ' + CAST(decValue AS varchar) FROM tblInvExt WHERE strPartNumber = '" & p & "'")))
                ' One journal, with debits and credits both 24.00, so the move out and the move in
                ' balance.
                Assert.Equal("1|24.00|24.00", value("SELECT CAST(COUNT(DISTINCT lngJourID) AS varchar) + '|' + CAST(CAST(SUM(decDebits) AS decimal(19,2)) AS varchar) + '|' + CAST(CAST(SUM(decCredits) AS decimal(19,2)) AS varchar) FROM tblJournalEnt"))
                ' One repack document under the recorded number, with two lines: the box and the
                ' units.
                Assert.Equal(strNumber & "|2", value("SELECT d.strRepackDocID + '|' + CAST(COUNT(*) AS varchar) FROM tblInvRepackDoc d INNER JOIN tblInvRepackDocDT l ON l.strRepackDocID = d.strRepackDocID GROUP BY d.strRepackDocID"))
            End Using
        End Sub

        <Fact>
        Public Sub ALineInsertedAboveTheBoxLeavesTheBoxTakenFromItsBin()
            Dim strCompany As String = CreateCompany()
            Dim strNumber As String = Nothing
            Dim lstMessages As List(Of String) = Repack(Sub(frm)
                                                            Edit(frm.flxOriginalIItems, 1, 1, "BOX")
                                                            Edit(frm.flxRepackagedItems, 1, 1, "UNIT")
                                                            ' The box's line right-clicked: Insert Row Above.
                                                            frm.flxOriginalIItems.Select(1, 1)
                                                            frm.InsertRowAboveToolStripMenuItemOI.PerformClick()
                                                        End Sub, strNumber)
            Assert.Empty(lstMessages)
            Assert.NotEqual("", strNumber)

            ' Only the original item's line is read, joined to its bin record and that bin's code.
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT l.strPartNumber + ' ' + b.strBinCode + ' ' + CAST(CAST(d.decQty AS int) AS varchar) FROM tblInvRepackDocDTBin d JOIN tblInvRepackDocDT l ON l.strRepackDocID = d.strRepackDocID AND l.intLineNo = d.intLineNo JOIN tblInvLocBin b ON b.lngId = d.lngBinId WHERE l.bitOriginalItem = 1", cn)
                cn.Open()
                ' After the row above it was inserted, the box is still taken as 1 from B1.
                Assert.Equal("BOX B1 1", CStr(cmd.ExecuteScalar()))
            End Using
        End Sub

        ''' <summary>Types a value into a grid cell as the user does, so the form's AfterEdit runs.</summary>
        Private Shared Sub Edit(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid, ByVal row As Integer, ByVal col As Integer, ByVal strValue As String)
            ' StartEditing returns False for a cell that cannot be edited, so the test fails here
            ' rather than later. FinishEditing(False) commits the typed text.
            Assert.True(flx.StartEditing(row, col))
            flx.Editor.Text = strValue
            flx.FinishEditing(False)
        End Sub

    End Class

End Namespace
