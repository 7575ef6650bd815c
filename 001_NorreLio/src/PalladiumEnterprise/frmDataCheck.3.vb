' Runs a data-integrity check over serial tracking, inventory quantities, bin locations and bank
' journal entries, showing each result in list views and grids on the form, and offers two repair
' actions. The check queries read through the shared connection cn and append rows to the lists;
' the location and incorrect-entry loaders open cn themselves and bind data sets to tree grids.
' The inventory fix posts one journal from the values already shown in lvwInvSum inside a single
' transaction, and the script fix runs update scripts on a worker thread while the form keeps
' pumping messages. The location grid's column layout comes from "ShowColumns" extended properties
' on each table, applied when the grid raises SetupColumns.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Threading

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmDataCheck
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills three list views in turn, each section in its own Try so a failure in one only
    ''' replaces that list's contents with a single "ERROR" row while the later sections still run.
    ''' It does not open cn, so the connection must already be open or every section shows ERROR.
    ''' Successful rows are added to the lists without clearing them first.
    ''' </summary>
    Public Sub RefreshSerialLotRecord()

        'Fill up duplicate moves
        Try
            ' Lets pending UI messages run before each long query, so the form repaints between
            ' sections.
            Application.DoEvents()
            ' For every tracking record of a part whose serial type has intType 0, the inner query
            ' finds the status of the next record for the same part and serial (the smallest
            ' higher lngID). Rows where the two statuses match are reported, with 1 shown as IN
            ' and anything else as OUT. Example: records 10 and 15 for one serial, both status 1,
            ' give IN / IN. The newest record has no successor, so its next status becomes 0 and
            ' it matches only a record whose own status is 0.
            Dim cmrd As New SqlCommand("SELECT Z.strPartNumber, Z.strSerialNumber, CASE WHEN Z.intStatus = 1 THEN 'IN' ELSE 'OUT' END, " & _
                                       "CASE WHEN Z.intStatusNext = 1 THEN 'IN' ELSE 'OUT' END FROM (" & _
                                       "SELECT lngID, tblSerialNumberTracking.strPartNumber, strSerialNumber, intStatus, ISNULL((" & _
                                       "SELECT SNT2.intStatus FROM tblSerialNumberTracking SNT2 WHERE SNT2.lngID = (" & _
                                       "SELECT MIN(SNT.lngID) FROM tblSerialNumberTracking SNT WHERE SNT.strPartNumber = tblSerialNumberTracking.strPartNumber " & _
                                       "AND SNT.strSerialNumber = tblSerialNumberTracking.strSerialNumber AND SNT.lngID > tblSerialNumberTracking.lngID)), 0) " & _
                                       "AS intStatusNext FROM tblSerialNumberTracking INNER JOIN tblInv ON tblSerialNumberTracking.strPartNumber = tblInv.strPartNumber" & vbTab & _
                                       "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInvSerialTypes.intType = 0) Z WHERE Z.intStatus = Z.intStatusNext ORDER BY Z.strPartNumber, Z.strSerialNumber", cn)

            ' The timeout is in seconds, so each section may run for up to ten minutes before
            ' failing into the ERROR row.
            cmrd.CommandTimeout = 600
            Using rdr As SqlDataReader = cmrd.ExecuteReader
                Dim lvw As ListViewItem
                While rdr.Read
                    ' Columns are part, serial, this status and next status; CStr fails on a NULL
                    ' part or serial and sends the section to its ERROR row.
                    lvw = lvwSNDupMove.Items.Add(CStr(rdr.Item(0)))
                    lvw.SubItems.Add(CStr(rdr.Item(1)))
                    lvw.SubItems.Add(CStr(rdr.Item(2)))
                    lvw.SubItems.Add(CStr(rdr.Item(3)))
                End While
                rdr.Close()
            End Using
        Catch ex As Exception
            lvwSNDupMove.Items.Clear()
            lvwSNDupMove.Items.Add("ERROR")
        End Try

        'Fill up location wrong
        Try
            Application.DoEvents()
            ' For each tracking record, the next location is normally the location of the
            ' following record for the same part and serial. Records of type 9, type 7 with status
            ' 2 and type 4 with status 2 keep their own location, so they never differ. A
            ' following record of type 4 with status 1, or no following record at all, yields 'NO
            ' RECORD' and is excluded. Example: a serial recorded at A whose next record is at B
            ' is listed as A / B.
            Dim cmrd As New SqlCommand("SELECT Z.strPartNumber, Z.strSerialNumber, Z.strLocation, Z.strLocationNext FROM (" & _
                                       "SELECT lngID, tblSerialNumberTracking.strPartNumber, strSerialNumber, strLocation, tblSerialNumberTracking.intType, " & _
                                       "CASE WHEN tblSerialNumberTracking.intType = 9 THEN strLocation ELSE " & _
                                       "CASE WHEN tblSerialNumberTracking.intType = 7 AND intStatus = 2 THEN strLocation ELSE " & _
                                       "CASE WHEN tblSerialNumberTracking.intType = 4 AND intStatus = 2 THEN strLocation ELSE " & _
                                       "ISNULL((SELECT CASE WHEN SNT2.intType = 4 AND SNT2.intStatus = 1 THEN 'NO RECORD' ELSE SNT2.strLocation " & _
                                       "END FROM tblSerialNumberTracking SNT2 WHERE SNT2.lngID = (SELECT MIN(SNT.lngID) FROM tblSerialNumberTracking SNT " & _
                                       "WHERE SNT.strPartNumber = tblSerialNumberTracking.strPartNumber AND SNT.strSerialNumber = tblSerialNumberTracking.strSerialNumber " & _
                                       "AND SNT.lngID > tblSerialNumberTracking.lngID)), 'NO RECORD') END END END AS strLocationNext " & _
                                       "FROM tblSerialNumberTracking INNER JOIN tblInv ON tblSerialNumberTracking.strPartNumber = tblInv.strPartNumber " & _
                                       "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                       "WHERE tblInvSerialTypes.intType = 0) Z WHERE Z.strLocationNext <> 'NO RECORD' AND Z.strLocation <> Z.strLocationNext " & _
                                       "ORDER BY Z.strPartNumber, Z.strSerialNumber", cn)

            cmrd.CommandTimeout = 600
            Using rdr As SqlDataReader = cmrd.ExecuteReader
                Dim lvw As ListViewItem
                While rdr.Read
                    ' Columns are part, serial, recorded location and the next record's location.
                    lvw = lvwSNDiffLocation.Items.Add(CStr(rdr.Item(0)))
                    lvw.SubItems.Add(CStr(rdr.Item(1)))
                    lvw.SubItems.Add(CStr(rdr.Item(2)))
                    lvw.SubItems.Add(CStr(rdr.Item(3)))
                End While
                rdr.Close()
            End Using
        Catch ex As Exception
            lvwSNDiffLocation.Items.Clear()
            lvwSNDiffLocation.Items.Add("ERROR")
        End Try

        'Fill up Difference in qty
        Try
            Application.DoEvents()
            ' Two branches joined by UNION ALL compare three counts per part and location: on hand
            ' from tblInvExt, a count derived from tracking, and a count from the extension table.
            ' The first branch is for serial type 0. It counts serials whose newest record for
            ' that part, location and serial has status 1, excluding items with tblInv.intType 4
            ' or 11, and compares this with the status-1 rows in tblInvSerialExt. The second
            ' branch is for serial type 1. It sums tracking quantities, negating status 2, so 5 in
            ' and 2 out give 3, and compares this with the summed tblInvLotExt quantities. A row
            ' is listed only when some pair differs and both derived counts are nonzero.
            Dim cmrd As New SqlCommand("SELECT tblInvExt.strPartNumber, tblInvExt.strLocName, CONVERT(INT, tblInvExt.decOnHand) AS LocExt_Cnt, ISNULL(Z.SNCount, 0) AS Track_Cnt, ISNULL(y.SNCount, 0) AS SerialExt_Cnt " & _
                                       "FROM tblInvExt INNER JOIN tblInv ON tblInvExt.strPartNumber = tblInv.strPartNumber INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                       "LEFT JOIN (SELECT tblSerialNumberTracking.strPartNumber, tblSerialNumberTracking.strLocation, COUNT(tblSerialNumberTracking.strSerialNumber) " & _
                                       "AS SNCount FROM tblSerialNumberTracking INNER JOIN tblInv ON tblSerialNumberTracking.strPartNumber = tblInv.strPartNumber " & _
                                       "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                       "WHERE tblInv.intType <> 4 AND tblInv.intType <> 11 AND tblInvSerialTypes.intType = 0 AND intStatus = 1 AND lngID IN (SELECT MAX(lngID) FROM tblSerialNumberTracking GROUP BY strPartNumber, strLocation, strSerialNumber) " & _
                                       "GROUP BY tblSerialNumberTracking.strPartNumber, tblSerialNumberTracking.strLocation) Z ON " & _
                                       "tblInvExt.strPartNumber = Z.strPartNumber AND tblInvExt.strLocName = Z.strLocation LEFT JOIN " & _
                                       "(SELECT tblInvSerialExt.strPartNumber, tblInvSerialExt.strLocName, COUNT(tblInvSerialExt.strSerialNumber) AS SNCount FROM tblInvSerialExt " & _
                                       "INNER JOIN tblInv ON tblInvSerialExt.strPartNumber = tblInv.strPartNumber " & _
                                       "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInvSerialTypes.intType = 0 AND tblInvSerialExt.intStatus = 1 GROUP BY tblInvSerialExt.strPartNumber, " & _
                                       "tblInvSerialExt.strLocName) Y ON tblInvExt.strPartNumber = Y.strPartNumber AND tblInvExt.strLocName = Y.strLocName " & _
                                       "WHERE tblInvSerialTypes.intType = 0 AND (CONVERT(INT, tblInvExt.decOnHand) <> ISNULL(Z.SNCount, 0) OR " & _
                                       "CONVERT(INT, tblInvExt.decOnHand) <> ISNULL(Y.SNCount, 0) OR ISNULL(Z.SNCount, 0) <> ISNULL(Y.SNCount, 0)) AND " & _
                                       "(ISNULL(Z.SNCount, 0) <> 0 AND ISNULL(Y.SNCount, 0) <> 0) UNION ALL " & _
                                       "SELECT tblInvExt.strPartNumber, tblInvExt.strLocName, tblInvExt.decOnHand AS LocExt_Cnt, ISNULL(Z.SNCount, 0) AS " & _
                                       "Track_Cnt, ISNULL(y.SNCount, 0) AS SerialExt_Cnt FROM tblInvExt INNER JOIN tblInv ON tblInvExt.strPartNumber = tblInv.strPartNumber " & _
                                       "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                       "LEFT JOIN (SELECT tblSerialNumberTracking.strPartNumber, tblSerialNumberTracking.strLocation, " & _
                                       "SUM(CASE WHEN tblSerialNumberTracking.intStatus = 2 THEN tblSerialNumberTracking.decQty * -1 ELSE tblSerialNumberTracking.decQty END) " & _
                                       "AS SNCount FROM tblSerialNumberTracking INNER JOIN tblInv ON tblSerialNumberTracking.strPartNumber = tblInv.strPartNumber " & _
                                       "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInvSerialTypes.intType = 1 " & _
                                       "GROUP BY tblSerialNumberTracking.strPartNumber, tblSerialNumberTracking.strLocation) Z ON tblInvExt.strPartNumber = Z.strPartNumber AND tblInvExt.strLocName = Z.strLocation " & _
                                       "LEFT JOIN (SELECT tblInvLotExt.strPartNumber, tblInvLotExt.strLocName, " & _
                                       "SUM(tblInvLotExt.decQty) AS SNCount FROM tblInvLotExt INNER JOIN tblInv ON tblInvLotExt.strPartNumber = tblInv.strPartNumber " & _
                                       "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInvSerialTypes.intType = 1 GROUP BY " & _
                                       "tblInvLotExt.strPartNumber, tblInvLotExt.strLocName) Y ON tblInvExt.strPartNumber = Y.strPartNumber AND tblInvExt.strLocName = Y.strLocName " & _
                                       "WHERE tblInvSerialTypes.intType = 1 AND (tblInvExt.decOnHand <> ISNULL(Z.SNCount, 0) OR " & _
                                       "tblInvExt.decOnHand <> ISNULL(Y.SNCount, 0) OR ISNULL(Z.SNCount, 0) <> ISNULL(Y.SNCount, 0)) AND (ISNULL(Z.SNCount, 0) <> 0 AND " & _
                                       "ISNULL(Y.SNCount, 0) <> 0) ORDER BY strPartNumber, strLocName", cn)

            cmrd.CommandTimeout = 600
            Using rdr As SqlDataReader = cmrd.ExecuteReader
                Dim lvw As ListViewItem
                While rdr.Read
                    lvw = lvwSNDiffQty.Items.Add(CStr(rdr.Item(0)))
                    lvw.SubItems.Add(CStr(rdr.Item(1)))
                    ' Each count is shown with two decimals and thousands separators, so 1234
                    ' appears as 1,234.00; a NULL on-hand value makes CDec fail and turns the list
                    ' into ERROR.
                    lvw.SubItems.Add(Format(CDec(rdr.Item(2)), "#,##0.00"))
                    lvw.SubItems.Add(Format(CDec(rdr.Item(3)), "#,##0.00"))
                    lvw.SubItems.Add(Format(CDec(rdr.Item(4)), "#,##0.00"))

                End While
                rdr.Close()
            End Using
        Catch ex As Exception
            lvwSNDiffQty.Items.Clear()
            lvwSNDiffQty.Items.Add("ERROR")
        End Try

    End Sub

    ''' <summary>
    ''' Posts one journal that moves the per-account balances shown in lvwInvSum, after the user
    ''' confirms, and depends on that list having been filled first. The journal is written through
    ''' clGLEntry on a transaction opened here, and both commits must succeed before other forms are
    ''' refreshed.
    ''' </summary>
    Private Sub cmdInvFix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInvFix.Click

        If MessageBox.Show("You are about to fix the inventory linking’s by passing a journal entry to move balances between the inventory ledger accounts. This action cannot be undone." & vbCrLf & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim frmProgress As New frmProgressDialog
            Dim cTrans As SqlTransaction = Nothing

            Try

                frmProgress.Text = Application.ProductName
                frmProgress.lblStatus.Text = "Creating Journal Entries..."
                frmProgress.Show()
                Application.DoEvents()

                'Open Connection 
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' Every write made by clJournal uses this transaction, so a failure anywhere
                ' before Commit leaves the ledger unchanged.
                cTrans = cn.BeginTransaction

                Dim clJournal As New clGLEntry(cTrans, NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate, PL_HomeCurrencyCode, 1, False)
                clJournal.CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
                clJournal.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
                clJournal.BankReconType = clGLEntry.BankReconTransModuleTypes.General
                clJournal.CustVendGenInvID = "0"
                clJournal.EntryType = clGLEntry.JournalEntryType.aecjet_General
                clJournal.PayType = clGLEntry.JournalEntryPayType.Unclassifed
                clJournal.Comment = "Inventory Fix"
                clJournal.Source = "Inventory Fix"

                ' The account number is the item text and the balance is the fifth column; rows
                ' whose balance is not numeric are skipped.
                For Each lv As ListViewItem In lvwInvSum.Items
                    If IsNumeric(lv.SubItems(4).Text) Then
                        Dim sGLNumber As String = lv.Text
                        Dim decTotal As Decimal = CDec(lv.SubItems(4).Text)

                        ' A negative balance is posted as its absolute value with the boolean flag
                        ' False, and a positive one as it stands with True. Example: -250 becomes
                        ' 250 with False. Zero balances add no line.
                        If decTotal < 0 Then
                            decTotal = decTotal * -1
                            clJournal.AddEntry(sGLNumber, decTotal, False, "Inventory Fix", 0, 0D, "", False, "", 0D, False, False, "", False)
                        ElseIf decTotal > 0 Then
                            clJournal.AddEntry(sGLNumber, decTotal, True, "Inventory Fix", 0, 0D, "", False, "", 0D, False, False, "", False)
                        End If
                    End If
                Next

                ' Writes the collected lines through the open transaction; the transaction itself
                ' is committed only on the next step.
                clJournal.uCommit(False, False, False, 0D)

                cTrans.Commit()

                frmProgress.Close()

                MainForm.RefreshAllForms()

                ' The form reloads itself only in VPN mode, after the app-wide refresh.
                If NorreLio.Palladium.Common.Settings.mSysVariables.PL_VPNModeOn = True Then Call RefreshForm()
            Catch ex As Exception
                ' Roll back the transaction. 
                Try
                    ' The rollback sits in its own empty Try so that a failed rollback cannot
                    ' replace the original exception shown to the user.
                    If cTrans IsNot Nothing Then cTrans.Rollback()
                Catch
                End Try
                frmProgress.Close()
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    ' Runs on success and on failure, so the connection is always left closed
                    ' after this handler.
                    If cn.State Then cn.Close()
                Catch
                End Try
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Sets a label's text from any thread; off the UI thread it re-enters itself through Invoke
    ''' with the same arguments, so the assignment always happens on the thread that owns the label.
    ''' </summary>
    Private Sub SetText(ByVal [text] As String, ByVal tb As Label)
        If tb.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText)
            Me.Invoke(d, New Object() {[text], tb})
        Else
            tb.Text = [text]
        End If
    End Sub

    ''' <summary>
    ''' Runs the database update scripts on a separate STA thread while this thread keeps pumping
    ''' messages, so the progress dialog stays responsive. Any exception the job records is rethrown
    ''' here and shown through the same error dialog as local failures.
    ''' </summary>
    Private Sub cmdFixSP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFixSP.Click

        Dim frmProgress As New frmProgressDialog
        Dim doneEvent As New ManualResetEvent(False)
        Try
            ' Assigned inside the thread lambda and read only after the thread has ended, so the
            ' read sees the job's final value.
            Dim lastException As Exception

            frmProgress.Text = Application.ProductName
            frmProgress.lblStatus.Text = "Running Scripts..."
            frmProgress.Show()
            Application.DoEvents()

            'Open Connection 
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The job gets this form, the progress dialog to report errors to, and the reset event
            ' to signal when it finishes.
            Dim tProgress As New Thread(Sub()
                                            Dim job As RunOCXUpdateScripts = New RunOCXUpdateScripts()

                                            job.ParentForm = Me
                                            job.lblErrorHolder = frmProgress
                                            job.UpdateFinishedEvent = doneEvent
                                            job.DoUpdate()
                                            lastException = job.LastException
                                        End Sub)
            tProgress.SetApartmentState(ApartmentState.STA)
            tProgress.Start()

            ' Polls until the thread ends rather than waiting on doneEvent, which keeps the UI
            ' thread processing messages, including any Invoke calls from the job.
            Do While tProgress.IsAlive
                Application.DoEvents()
            Loop

            If Not IsNothing(lastException) Then Throw lastException

            frmProgress.Close()
            MessageBox.Show("Database Scripts Run Successfully.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            frmProgress.Close()
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Loads three levels of on-hand totals for items with tblInv.intType 1 into dsBinLocation: per
    ''' location, per bin and per part in a bin. It links them with relations so the tree grid can
    ''' nest bins under locations and parts under bins. The relation and property names are fixed,
    ''' so they can be added to dsBinLocation only once.
    ''' </summary>
    Private Sub RefreshLocations()
        'Open Connection 
        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim cSQL As New String("SELECT strLocName, ISNULL(SUM(decOnHand),0) AS decOnHand FROM tblInvExt INNER JOIN tblInv ON tblInv.strPartNumber = tblInvExt.strPartNumber WHERE intType=1 GROUP BY strLocName")

        Dim cmrd As New SqlCommand
        cmrd.CommandText = cSQL
        cmrd.Connection = cn
        Dim da As New SqlDataAdapter(cmrd)
        ' The same adapter and command are reused for all three fills, only the command text
        ' changing between them.
        da.Fill(dsBinLocation, "Locations")

        cSQL = "SELECT tblInvExtBin.strLocName,lngBinID, tblInvLocBin.strBinCode, ISNULL(SUM(decOnHand),0) AS decOnHand FROM tblInvExtBin INNER JOIN tblInvLocBin ON tblInvExtBin.lngBinID = tblInvLocBin.lngID " & _
                    " INNER JOIN tblInv ON tblInv.strPartNumber=tblInvExtBin.strPartNumber WHERE intType=1 GROUP BY tblInvExtBin.strLocName, lngBinID, tblInvLocBin.strBinCode ORDER BY tblInvExtBin.strLocName, tblInvLocBin.strBinCode"
        cmrd.CommandText = cSQL
        da.Fill(dsBinLocation, "BinLocations")

        cSQL = "SELECT tblInvExtBin.strLocName, lngBinID, tblInvLocBin.strBinCode, tblInvExtBin.strPartNumber, tblInv.strDesc, SUM(decOnHand) AS decOnHand " & _
                    " FROM tblInvExtBin INNER JOIN tblInvLocBin ON tblInvExtBin.lngBinID = tblInvLocBin.lngID INNER JOIN tblInv ON tblInv.strPartNumber = tblInvExtBin.strPartNumber WHERE intType=1 " & _
                    "GROUP BY tblInvExtBin.strLocName, lngBinID, tblInvExtBin.strPartNumber, tblInvLocBin.strBinCode, tblInv.strDesc ORDER BY tblInvExtBin.strLocName, tblInvLocBin.strBinCode, tblInvExtBin.strPartNumber"
        cmrd.CommandText = cSQL
        da.Fill(dsBinLocation, "BinLocationsItems")
        da.Dispose()

        ' Nests BinLocations under Locations by location name; every bin row's location must exist
        ' in Locations, or the constraint created with the relation rejects it.
        dsBinLocation.Relations.Add("Locations_Bins", dsBinLocation.Tables("Locations").Columns("strLocName"), _
                                    dsBinLocation.Tables("BinLocations").Columns("strLocName"))

        ' Nests BinLocationsItems under BinLocations by bin ID.
        dsBinLocation.Relations.Add("Bins_Items", dsBinLocation.Tables("BinLocations").Columns("lngBinId"), _
            dsBinLocation.Tables("BinLocationsItems").Columns("lngBinId"))


        ' Each entry is "column, caption[, format]", read by SetupColumns; names a table does not
        ' contain, such as the part columns listed for BinLocations, are skipped there.
        dsBinLocation.Tables("Locations").ExtendedProperties.Add("ShowColumns", _
                                                            New String() {"strLocName, Location", "decOnHand, On Hand, N"})
        dsBinLocation.Tables("BinLocations").ExtendedProperties.Add("ShowColumns", _
                                                            New String() {"strBinCode, Bin", "decOnHand, On Hand, N", "strPartNumber, Part Number", "strDesc, Description"})
        dsBinLocation.Tables("BinLocationsItems").ExtendedProperties.Add("ShowColumns", _
                                                            New String() {"strPartNumber, Part Number", "strDesc, Description", "decOnHand, On Hand, N"})
        fgLocations.SetDataBinding(dsBinLocation, "Locations")

    End Sub

    ''' <summary>
    ''' Lists bank-manager payment lines, customer and vendor, that are flagged foreign, whose batch
    ''' is in a home currency and whose journal date lies between the company's dteLYStarted and
    ''' dteYearEnds, where the line total differs from the matching journal amount. Each call binds
    ''' a fresh data set, replacing what the grid showed before.
    ''' </summary>
    Public Sub RefreshIncorrectEntries()

        Dim ds As DataSet = Nothing

        ds = New DataSet

        'Open Connection 
        If cn.State <> ConnectionState.Open Then cn.Open()

        ' Journal lines are matched on both journal ID and the batch's GL account. The CROSS JOIN
        ' repeats every match once per row in tblCompany.
        Dim cSQL As New String("SELECT DTL.lngJourID AS [Journal ID], DTL.strCuVeGeInID AS [Name], HDR.strBMDocID AS [Document Number], DTL.intLineNo AS [Line No], HDR.intGLNumber AS [Account], DTL.dteJournalDate AS [Journal Date], " & _
                    "DTL.decLineTotInc AS [Amount], JNL.decAmount AS [Bank Amount], 'Customer Payment' AS [Source] " & _
                    "FROM tblBankManagerBatch HDR INNER JOIN tblBankManagerBatchDT DTL ON HDR.strBMDocID = DTL.strBMDocID " & _
                    "INNER JOIN tblJournalEnt JNL ON DTL.lngJourID = JNL.lngJourID AND HDR.intGLNumber = JNL.intGLNumber " & _
                    "CROSS JOIN tblCompany COMP " & _
                    "WHERE (DTL.strAccountType = 'Customer') " & _
                    "AND (DTL.bitIsForeign = 1) " & _
                    "AND (HDR.strCurrency IN (SELECT strCurrency FROM tblCurrency WHERE bitHome = 1)) " & _
                    "AND (DTL.dteJournalDate BETWEEN COMP.dteLYStarted AND COMP.dteYearEnds) " & _
                    "AND (DTL.decLineTotInc <> JNL.decAmount) " & _
                    "UNION ALL " & _
                    "SELECT DTL.lngJourID AS [Journal ID], DTL.strCuVeGeInID AS [Name], HDR.strBMDocID AS [Document Number], DTL.intLineNo AS [Line No], HDR.intGLNumber AS [Account], DTL.dteJournalDate AS [Journal Date], " & _
                    "DTL.decLineTotInc AS [Amount], JNL.decAmount AS [Bank Amount], 'Vendor Payment' AS [Source] " & _
                    "FROM tblBankManagerBatch HDR INNER JOIN tblBankManagerBatchDT DTL ON HDR.strBMDocID = DTL.strBMDocID " & _
                    "INNER JOIN tblJournalEnt JNL ON DTL.lngJourID = JNL.lngJourID AND HDR.intGLNumber = JNL.intGLNumber " & _
                    "CROSS JOIN tblCompany COMP " & _
                    "WHERE (DTL.strAccountType = 'Vendor') " & _
                    "AND (DTL.bitIsForeign = 1) " & _
                     "AND (HDR.strCurrency IN (SELECT strCurrency FROM tblCurrency WHERE bitHome = 1)) " & _
                    "AND (DTL.dteJournalDate BETWEEN COMP.dteLYStarted AND COMP.dteYearEnds) " & _
                    "AND (DTL.decLineTotInc <> JNL.decAmount) " & _
                    "ORDER BY [Document Number], [Line No]")

        Dim cmrd As New SqlCommand
        cmrd.CommandText = cSQL
        cmrd.Connection = cn
        Dim da As New SqlDataAdapter(cmrd)
        da.Fill(ds, "IncorrectEntries")
        da.Dispose()
        C1FlexDataTree1.SetDataBinding(ds, "IncorrectEntries")

    End Sub
    ''' <summary>
    ''' Builds a key-to-value dictionary from two columns of a dsBinLocation table, in the shape
    ''' _flex_SetupColumns expects under a column's "DataMap" property; a repeated key makes Add
    ''' throw.
    ''' </summary>
    Private Function BuildDataMap(ByVal table As String, ByVal key As String, ByVal value As String) As IDictionary
        Dim map As New Collections.Specialized.ListDictionary()
        For Each row As DataRow In dsBinLocation.Tables(table).Rows
            map.Add(row(key), row(value))
        Next

        Return map
    End Function

    ''' <summary>
    ''' Runs for each grid level the data tree builds, so child grids are laid out by their own
    ''' table's settings.
    ''' </summary>
    Private Sub _flex_SetupColumns(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgLocations.SetupColumns
        Dim fg As C1FlexDataTree = TryCast(sender, C1FlexDataTree)

        ' update columns
        If Not fg Is Nothing AndAlso Not fg.DataSource Is Nothing Then

            ' build map used by setup columns to set DataMap for each column
            Dim dt As DataTable = CType(CType(Me.BindingContext(fg.DataSource, fg.DataMember), CurrencyManager).List, DataView).Table

            ' Tables without a "ShowColumns" property keep their default column order and
            ' visibility.
            Dim columns() As String = TryCast(dt.ExtendedProperties("ShowColumns"), String())

            If Not columns Is Nothing Then
                SetupColumns(fg, columns)
            End If

            ' set column DataMaps (if available)
            For Each col As C1.Win.C1FlexGrid.Column In fg.Cols
                Dim dc As DataColumn = dt.Columns(col.Name)
                If Not dc Is Nothing Then
                    ' get new items from data map
                    col.DataMap = TryCast(dc.ExtendedProperties("DataMap"), IDictionary)
                    ' left-align combo columns
                    If col.DataMap IsNot Nothing Then col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                    ' Decimal columns get right-aligned headers to match their numbers.
                    If col.DataType = Type.GetType("System.Decimal") Then col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                End If
            Next

            If fg.AutoResize Then fg.AutoSizeCols(12)
        End If
    End Sub

    ''' <summary>
    ''' Moves the listed columns, in list order, to the first positions after the fixed columns,
    ''' applies their captions and formats, then hides every column after them. Example: with one
    ''' fixed column, the Locations list puts strLocName at 1 and decOnHand at 2 and hides columns
    ''' from 3 on.
    ''' </summary>
    Private Sub SetupColumns(ByVal grid As C1FlexDataTree, ByVal columns() As String)
        Dim i As Integer = grid.Cols.Fixed
        For Each Col As String In columns
            ' split column into Column Id, Header, and Format
            Dim s() As String = Col.Split(","c)

            ' A listed name with no matching grid column is skipped without taking a position.
            Dim c As C1.Win.C1FlexGrid.Column = grid.Cols(s(0).Trim())
            If c IsNot Nothing Then

                ' move it to its new place
                c.Move(i)
                i += 1

                ' set the column header
                If s.Length > 1 Then
                    c.Caption = s(1).Trim()
                End If

                ' set the column format
                If s.Length > 2 Then
                    c.Format = s(2).Trim()
                End If
            End If
        Next

        ' hide remaining columns
        For i = i To grid.Cols.Count - 1
            grid.Cols(i).Visible = False
        Next i
    End Sub

End Class
End Namespace
