' Validation and lookup helpers for the manufacture WIP posting form, all sharing the form's
' connection cn. FileRecord checks the job number, the work centre and the Inventory, Labour,
' Machinery and Overheads grids, including bin-location security, and calls ProcessWIP only after
' every check passes. FetchInvLocation resolves the stock location for a part number or barcode,
' falling back to the item's default location. AllowProfitCenterAlloc looks at the journal behind
' a WIP document and, if the user confirms, deletes profit-center entries on accounts that no
' longer allow them. Each method closes cn when it finishes, apart from FetchInvLocation when the
' caller had it open.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise.mTransactions
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports Palladium.Common
Imports Palladium.Controls
Imports Palladium.Views.BusinessService
Imports Palladium.Views.AppResources
Imports System.IO

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufacturePostWIP
    Inherits System.Windows.Forms.Form

#Region "File Record"

    ''' <summary>
    ''' Any failed check throws inside the Try, so the Catch shows it in a dialog and leaves the
    ''' Sub, and ProcessWIP is never reached.
    ''' </summary>
    Private Sub FileRecord()
        Try
            'Connect to DataBase
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Commits any cell still being edited, so the grid values read below include what the
            ' user just typed.
            Me.flxInventory.FinishEditing()
            Me.flxLabour.FinishEditing()
            Me.flxMachinery.FinishEditing()
            Me.flxOverheads.FinishEditing()

            ' Exit Sub inside the Try still runs the Finally, which closes cn, and skips
            ' ProcessWIP; this method shows no dialog for this case.
            If Me.CheckBinQtyandRowIds() = False Then
                Exit Sub
            End If

            If Len(Me.txtJobNumber.Text) = 0 Then
                Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Please Select a Job Number.")
            End If

            'Check Work Center
            If Me.cboWorkCentre.SelectedIndex = -1 Then
                Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Please Select a Work Centre.")
            End If

            ' Set to True as soon as any row in any grid carries a positive value, and tested at
            ' label 100.
            Dim blnIsValid As Boolean = False

            'Check Inventory Grid For Changes
            For I As Integer = 1 To Me.flxInventory.Rows.Count - 1
                ' A row counts when column 8 or column 9 is positive. Rows with both at zero are
                ' skipped, unless blnScaleRead is set, in which case the ElseIf rejects them.
                If CDec(Me.flxInventory(I, 8)) > 0 Or CDec(Me.flxInventory(I, 9)) > 0 Then
                    'Lot and Serial Numbers must be provided
                    If CBool(Me.flxInventory(I, 15)) And (Me.flxInventory.Rows(I).UserData Is Nothing Or Me.flxInventory(I, 14) = "Unassigned") Then
                        Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Line #" & I & " Does Not Have Serial / Lot Numbers Assigned.")
                    End If

                    'Begin Bin Location Code
                    If mSystemVariables.PL_BinAllow AndAlso (Me.flxInventory(I, 22) Is Nothing OrElse Len(CStr(Me.flxInventory(I, 22))) <= 0) Then
                        Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Line #" & I & " has no bin assigned.")
                    End If
                    'End Bin Location Code

                    'ValueToIssue Counter
                    blnIsValid = True

                    'Check On Locked Out Fields - Begin
                    If Not String.IsNullOrEmpty(CStr(flxInventory(I, 13))) Then
                        Dim strBinCodes As String = CStr(flxInventory(I, 13))
                        If strBinCodes = "<Multiple>" Then strBinCodes = CStr(flxInventory(I, 22))
                        For Each strBinCode As String In strBinCodes.Split(","c)
                            Dim cmdBinLocCheck As New SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strBinCode = @SQBinLocCode", cn)
                            cmdBinLocCheck.Parameters.AddWithValue("@SQLocName", CStr(flxInventory(I, 4)))
                            cmdBinLocCheck.Parameters.AddWithValue("@SQBinLocCode", strBinCode)
                            ' A bin is restricted only if tblInvLocBinSec has some row for this
                            ' location (column 4) and bin. A restricted bin then needs a row for
                            ' the current user, otherwise a UserPrivilegeException is raised.
                            If CInt(cmdBinLocCheck.ExecuteScalar()) > 0 Then
                                'Now perform the Normal Security Check - Bin Loc Sec is Applicable
                                Dim cmdBinLocSec As New SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strUserName = @SQUserID AND strBinCode = @SQBinLocCode", cn)
                                cmdBinLocSec.Parameters.AddWithValue("@SQLocName", CStr(flxInventory(I, 4)))
                                cmdBinLocSec.Parameters.AddWithValue("@SQUserID", PL_oCurrentUser.UserName)
                                cmdBinLocSec.Parameters.AddWithValue("@SQBinLocCode", strBinCode)
                                If CInt(cmdBinLocSec.ExecuteScalar()) = 0 Then
                                    Throw New NorreLio.Palladium.Common.Settings.UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & strBinCode)
                                End If
                            End If
                        Next
                    End If
                    'Check On Locked Out Fields - End
                ElseIf Me.blnScaleRead Then
                    Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Line " & I & " has no Value to Issue / Return (Inventory).")
                End If
            Next

            'Check Labour Grid For Changes
            For I As Integer = 1 To flxLabour.Rows.Count - 1
                ' A labour row counts if any of the six value columns is positive; for example, a
                ' row with only column 19 = 2.5 is valid. With blnScaleRead False, the first valid
                ' row jumps to label 100, so the machinery and overhead grids are never scanned.
                ' With blnScaleRead True, every row of every grid must carry a value.
                If CDec(flxLabour(I, 13)) > 0 Or CDec(flxLabour(I, 14)) > 0 Or CDec(flxLabour(I, 15)) > 0 Or CDec(flxLabour(I, 19)) > 0 Or CDec(flxLabour(I, 20)) > 0 Or CDec(flxLabour(I, 21)) > 0 Then
                    blnIsValid = True
                    If Not Me.blnScaleRead Then
                        GoTo 100
                    End If
                ElseIf Me.blnScaleRead Then
                    Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Line " & I & " has no Value to Issue (Labour).")
                End If
            Next

            'Check Machinery Grid For Changes
            For I As Integer = 1 To flxMachinery.Rows.Count - 1
                ' Same rule as labour: with blnScaleRead False, the first valid machinery row
                ' jumps past the overheads scan.
                If CDec(flxMachinery(I, 13)) > 0 Or CDec(flxMachinery(I, 14)) > 0 Or CDec(flxMachinery(I, 15)) > 0 Or CDec(flxMachinery(I, 19)) > 0 Or CDec(flxMachinery(I, 20)) > 0 Or CDec(flxMachinery(I, 21)) > 0 Then
                    blnIsValid = True
                    If Not Me.blnScaleRead Then
                        GoTo 100
                    End If
                ElseIf Me.blnScaleRead Then
                    Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Line " & I & " has no Value to Issue (Machinery).")
                End If
            Next

            'Check Overheads Grid For Changes
            For I As Integer = 1 To flxOverheads.Rows.Count - 1
                ' Overheads use columns 8 and 9. Exit For also falls through to label 100.
                If CDec(flxOverheads(I, 8)) > 0 Or CDec(flxOverheads(I, 9)) > 0 Then
                    blnIsValid = True
                    If Not Me.blnScaleRead Then
                        Exit For
                    End If
                ElseIf Me.blnScaleRead Then
                    Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Line " & I & " has no Value to Issue (Recovery Costs).")
                End If
            Next

100:
            ' The jumps land here, which is why the job number is tested again. If blnIsValid is
            ' still False, no grid had a positive value anywhere.
            If Len(txtJobNumber.Text) = 0 Then
                Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Please Select a Job Number.")
            ElseIf Not blnIsValid Then
                Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Please Enter a Value to Issue.")
            End If

        Catch ex As Exception
            ' Both the InvalidUserOperationException and UserPrivilegeException messages end up in
            ' this dialog.
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                ' Errors while closing are ignored, and ProcessWIP is then called with cn closed.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        ' Reached only when CheckBinQtyandRowIds returned True and no check threw.
        ProcessWIP()
    End Sub

#End Region

#Region "Get Inventory Location"


    ''' <summary>
    ''' Looks up the location for a part number, and returns it as a string.
    ''' </summary>
    Private Function FetchInvLocation(ByVal strPartNumber As String) As String
        FetchInvLocation = ""

        ' Records whether the caller already had cn open, so the Finally closes it only when it
        ' was opened here.
        Dim blnAlreadyOpen As Boolean = False
        Try
            If cn.State = ConnectionState.Open Then
                blnAlreadyOpen = True
            Else
                cn.Open()
            End If

            'Assign the user's default location to the inventory item
            Dim cmdFetch As New SqlClient.SqlCommand("SELECT ISNULL(CASE WHEN ISNULL((SELECT COUNT(strUserName) FROM tblUsers),0) = 0 THEN ISNULL((SELECT EXT.strLocName FROM tblInvExt EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') ELSE CASE WHEN ISNULL(IE.bitInactive,0) = 1 OR IE.strLocName IS NULL THEN ISNULL((SELECT EXT.strLocName FROM tblInvExt EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') ELSE IE.strLocName END END,'') FROM tblInv INV LEFT JOIN tblInvExt IE ON INV.strPartNumber = IE.strPartNumber AND IE.strLocName = @SQDefLocName WHERE (INV.strPartNumber = @SQPartNumber OR INV.strBarCode = @SQPartNumber OR INV.strBarCode2 = @SQPartNumber) AND (INV.intType = 1) AND (INV.bitInactive = 0)", cn)
            cmdFetch.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
            cmdFetch.Parameters.AddWithValue("@SQDefLocName", PL_oCurrentUser.DefaultInvLocation)
            ' If no item matches, ExecuteScalar gives Nothing and the function returns Nothing
            ' instead of the empty string. Any exception is caught without a message, which leaves
            ' the empty string set at the start.
            FetchInvLocation = cmdFetch.ExecuteScalar()
        Catch
        Finally
            Try
                If blnAlreadyOpen = False Then
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                End If
            Catch
            End Try
        End Try
    End Function

#End Region

#Region "AllowProfitCenterAlloc"
    ''' <summary>
    ''' Returns True when posting may continue. It returns False when the user declines removal of
    ''' the allocations or an error occurs.
    ''' </summary>
    Private Function AllowProfitCenterAlloc(ByVal DocumentNumber As String) As Boolean
        Dim trnProfit As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Only the confirmed delete writes anything under this transaction, and only that path
            ' commits it.
            trnProfit = cn.BeginTransaction

            Dim lngJournal As Long = 0
            Dim strErrors As String = ""
            Dim blnNowYE As Boolean = False
            Dim dteJournalDate As Date

            Dim cmdFetchJournal As New SqlClient.SqlCommand("SELECT lngJourID, dteJournalDate FROM tblManWIP WHERE strWIPDocID = @SQDocID", cn, trnProfit)
            cmdFetchJournal.Parameters.AddWithValue("@SQDocID", DocumentNumber)
            ' If several rows match, the last one wins. If none match, lngJournal stays 0 and
            ' dteJournalDate keeps Date's default value, which lands in the final Else and returns
            ' True.
            Using dtrFetchJournal As DataTableReader = JSqlCommand.ExecuteReader(cmdFetchJournal)
                While dtrFetchJournal.Read
                    lngJournal = dtrFetchJournal.Item(0)
                    dteJournalDate = dtrFetchJournal.Item(1)
                End While
                dtrFetchJournal.Close()
            End Using

            'Check LY Started Field
            If dteJournalDate >= mSysVariables.dteCurrentYearBegan Then
                blnNowYE = True
            ElseIf dteJournalDate >= mSysVariables.dteLYStarted Then
                blnNowYE = False
            Else
                ' Returns while the transaction is neither committed nor rolled back. Nothing has
                ' been written at this point, and the Finally closes the connection.
                Return True
            End If

            Dim cmdFetch As New SqlClient.SqlCommand
            cmdFetch.Connection = cn
            cmdFetch.Transaction = trnProfit
            If blnNowYE = True Then
                ' Lists each account carrying profit-center entries on this journal whose account
                ' now has bitAllowCenters = 0, leaving out intAccType 3.
                cmdFetch.CommandText = "SELECT DISTINCT a.intGLNumber, b.strDesc FROM tblCenterEnt as c INNER JOIN tblJournalEnt as a ON c.lngJourID = a.lngJourID AND c.intLineNum = a.intLineNum INNER JOIN tblAccounts as b ON a.intGLNumber = b.intGLNumber WHERE (c.lngJourID = @SQJournal) AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE bitAllowCenters = 0 AND intAccType <> 3))"
            Else
                cmdFetch.CommandText = "SELECT DISTINCT a.intGLNumber, b.strDesc FROM tblCenterEntLY as c INNER JOIN tblJournalEntLY as a ON c.lngJourID = a.lngJourID AND c.intLineNum = a.intLineNum INNER JOIN tblAccountsLY as b ON a.intGLNumber = b.intGLNumber WHERE (c.lngJourID = @SQJournal) AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccountsLY WHERE bitAllowCenters = 0 AND intAccType <> 3))"
            End If
            cmdFetch.Parameters.AddWithValue("@SQJournal", lngJournal)
            Using dtrFetch As DataTableReader = JSqlCommand.ExecuteReader(cmdFetch)
                While dtrFetch.Read
                    ' Each account becomes one "GL number - description" line in the prompt.
                    strErrors = strErrors & CStr(dtrFetch.Item(0)) & " - " & CStr(dtrFetch.Item(1)) & vbNewLine
                End While
                dtrFetch.Close()
            End Using

            If strErrors.Length > 0 Then
                ' Yes deletes every center entry of the whole journal, not only the ones on the
                ' listed accounts, and then commits. No returns False without writing anything.
                If MessageBox.Show("Profit Center Allocations have been Deactivated for the following Accounts. If you proceed, all Profit Center Allocations will be removed from the Transaction, and need to be reassigned." & vbNewLine & vbNewLine & strErrors, _
                                Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    'User Confirmed to Deactivate Accounts & Delete differs if CY or LY is being affected
                    If blnNowYE = True Then
                        Dim cmdDelete As New SqlClient.SqlCommand("DELETE FROM tblCenterEnt WHERE lngJourID = @SQJournal", cn, trnProfit)
                        cmdDelete.Parameters.AddWithValue("@SQJournal", lngJournal)
                        cmdDelete.ExecuteNonQuery()
                    Else
                        Dim cmdDelete As New SqlClient.SqlCommand("DELETE FROM tblCenterEntLY WHERE lngJourID = @SQJournal", cn, trnProfit)
                        cmdDelete.Parameters.AddWithValue("@SQJournal", lngJournal)
                        cmdDelete.ExecuteNonQuery()
                    End If
                Else
                    Return False
                End If
            Else
                ' No disallowed accounts were found, so it returns True without committing, since
                ' nothing has changed.
                Return True
            End If

            trnProfit.Commit()
            Return True
        Catch ex As Exception
            ' Rollback failures are ignored. After the dialog, the function returns its default
            ' value of False.
            Try
                If trnProfit IsNot Nothing Then
                    trnProfit.Rollback()
                End If
            Catch
            End Try


            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Closes cn even if it was open before the call, unlike FetchInvLocation.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Function
#End Region

End Class
End Namespace
