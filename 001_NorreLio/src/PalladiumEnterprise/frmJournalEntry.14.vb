' Manages the journal entry form's line grid and its lifecycle. Grid handlers keep one blank row
' available at the end, insert and delete rows, toggle the verify column, and move rows that are
' blank in the sorted column back to the bottom after a sort. ClearForm resets everything for a
' new entry. It loads the next JE and GLA counters from tblLastIDs and formats the document number
' from them. LockDownAfterRecord freezes the recorded entry. The two counter fields are shared
' state: ClearForm fills them, and GetNextDocNumber and GetNextDocNumberApproval read and advance
' them, so ClearForm must run before either formatter.
Imports Palladium.DAL
Imports NorreLio.Palladium.Common
Imports Palladium.Common.[Shared]
Imports System.Text.RegularExpressions
Imports C1.C1Excel
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form

#Region "Form Variables"
    ''' <summary>
    ''' Next journal number, loaded by ClearForm as MAX(lngJENumber)+1 and advanced permanently by
    ''' any nonzero AddIncrement passed to GetNextDocNumber.
    ''' </summary>
    Private lngNextJENumber As Long
    Private blnImportRunning As Boolean
    Private blnDTLinesChanged As Boolean
    Private blnAdjustingEntry As Boolean
    Private blnFirstTime As Boolean
    ''' <summary>
    ''' Toggle state for btnVerifyAll; True means the last click ticked column 27 on every row that
    ''' has a value in column 2.
    ''' </summary>
    Private blnVerifyAll As Boolean

    'only use these once - put them in the flxEntry.AfterSort event to retain the sorting if they change vlues in a column
    Private intSortCol As Integer
    Private intSortOrder As Integer
    Private blnSaved As Boolean

    ''' <summary>
    ''' Next approval number, loaded together with lngNextJENumber and advanced by
    ''' GetNextDocNumberApproval.
    ''' </summary>
    Private lngNextGLANumber As Long
    ''' <summary>
    ''' Emptied by ClearForm whenever journal approvals are activated.
    ''' </summary>
    Private strLastApprover As String

#End Region

    Private Sub flxEntries_MouseEnterCell(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs)
        ' Columns 14 and 15 show a hint unless column 24 or 25 of the hovered row holds 15, in
        ' which case the tooltip is cleared. Over the header row (row 0), the hint is always
        ' shown.
        If e.Col = 14 Then
            If e.Row > 0 Then
                If CInt(flxEntries(e.Row, 24)) = 15 Or CInt(flxEntries(e.Row, 25)) = 15 Then
                    C1SuperTooltip1.SetToolTip(flxEntries, "")
                Else
                    C1SuperTooltip1.SetToolTip(flxEntries, "Select Tax Inclusive Tax Type Only")
                End If
            Else
                C1SuperTooltip1.SetToolTip(flxEntries, "Select Tax Inclusive Tax Type Only")
            End If
        ElseIf e.Col = 15 Then
            If e.Row > 0 Then
                If CInt(flxEntries(e.Row, 24)) = 15 Or CInt(flxEntries(e.Row, 25)) = 15 Then
                    C1SuperTooltip1.SetToolTip(flxEntries, "")
                Else
                    C1SuperTooltip1.SetToolTip(flxEntries, "GL Module - Amount Exclusive / Inclusive Depending on Tax Code")
                End If
            Else
                C1SuperTooltip1.SetToolTip(flxEntries, "GL Module - Amount Exclusive / Inclusive Depending on Tax Code")
            End If
        Else
            C1SuperTooltip1.SetToolTip(flxEntries, "")
        End If
    End Sub

    ''' <summary>
    ''' Adds a blank line only when every existing data row is complete. A row counts as incomplete
    ''' if column 2 or column 3 is empty, or if columns 8, 9 and 12 are all zero; the first
    ''' incomplete row stops the method. With only the header row, the loop does not run and a first
    ''' line is always added.
    ''' </summary>
    Private Sub ValidateGridAddNewIfNeeded()
        If blnPayrollImportRunning Then Exit Sub

        'if none of the existing rows are blank & total amount is not zero, then add another blank row at the end
        For i = 1 To flxEntries.Rows.Count - 1
            If Strings.Len(CStr(flxEntries(i, 2))) = 0 Or Strings.Len(CStr(flxEntries(i, 3))) = 0 _
            OrElse CDec(flxEntries(i, 8)) = 0 And CDec(flxEntries(i, 9)) = 0 And CDec(flxEntries(i, 12)) = 0 Then Exit Sub
        Next i

        ' The new row inherits column 1 from the row above. When it is the only data row, it
        ' defaults to "GL".
        flxEntries.Rows.Count += 1
        If flxEntries.Rows.Count > 2 Then
            flxEntries(flxEntries.Rows.Count - 1, 1) = flxEntries(flxEntries.Rows.Count - 2, 1)
        Else
            flxEntries(flxEntries.Rows.Count - 1, 1) = "GL"
        End If
        flxEntries(flxEntries.Rows.Count - 1, 7) = ""
        flxEntries.ShowCell(flxEntries.Rows.Count - 1, 0)
    End Sub

    Private Sub InsertRowAboveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertRowAboveToolStripMenuItem.Click
        If flxEntries.AllowEditing Then
            blnDTLinesChanged = True
            Dim intRowNumber As Integer
            ' With no data rows there is nothing to insert above, so the normal blank-row logic
            ' creates the first line instead.
            If flxEntries.Rows.Count = 1 Then
                ValidateGridAddNewIfNeeded()
                Exit Sub
            End If

            If flxEntries.Row < 1 Then Exit Sub
            intRowNumber = flxEntries.Row
            ' After the insert, the selected row index points one past the new row, so Row-1 is
            ' the new blank line. It copies column 1 from the row below it and then becomes the
            ' selection at column 2.
            flxEntries.Rows.Insert(flxEntries.Row)
            flxEntries(flxEntries.Row - 1, 1) = flxEntries(flxEntries.Row, 1)
            flxEntries.Select(flxEntries.Row - 1, 2, True)
        End If
    End Sub

    Private Sub DeleteRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRowToolStripMenuItem.Click
        If flxEntries.AllowEditing Then
            If flxEntries.Row < 1 Then Exit Sub
            blnDTLinesChanged = True
            ' Totals are recalculated after removal. If the grid is left with only the header, a
            ' blank line is restored. If exactly one line remains, it is selected.
            flxEntries.Rows.Remove(flxEntries.Row)
            CalcGLTotals()
            If flxEntries.Rows.Count = 1 Then
                ValidateGridAddNewIfNeeded()
            End If
            If flxEntries.Rows.Count = 2 Then
                flxEntries.Select(1, 2, True)
            End If
        End If
    End Sub

    Private Sub btnVerifyAll_Click(sender As Object, e As EventArgs) Handles btnVerifyAll.Click
        If blnVerifyAll = False Then
            ' Only rows with a value in column 2 are touched, so blank trailing rows keep their
            ' verify flag.
            For i = 1 To flxEntries.Rows.Count - 1
                If Strings.Len(CStr(flxEntries(i, 2))) > 0 Then
                    flxEntries(i, 27) = True
                End If
            Next i
            blnVerifyAll = True
        Else
            For i = 1 To flxEntries.Rows.Count - 1
                If Strings.Len(CStr(flxEntries(i, 2))) > 0 Then
                    flxEntries(i, 27) = False
                End If
            Next i
            blnVerifyAll = False
        End If
    End Sub

    Private Sub flxEntries_AfterSort(sender As Object, e As C1.Win.C1FlexGrid.SortColEventArgs)
        Dim lst As New List(Of String)

        ' Walks bottom-up so that removing a row does not shift the rows still to be visited. For
        ' example, blanks at rows 3 and 5 give lst = [row5, row3].
        For i = flxEntries.Rows.Count - 1 To 1 Step -1
            'if the new sorted column is empty, copy the row to a list and delete
            If flxEntries(i, e.Col) Is Nothing OrElse flxEntries(i, e.Col).ToString = "" Then
                Dim row As C1.Win.C1FlexGrid.Row = flxEntries.Rows(i)
                ' Clip yields the row's cells as tab-separated text, which is split back into
                ' cells when the row is re-added.
                lst.Add(flxEntries.GetCellRange(i, 0, i, flxEntries.Cols.Count - 1).Clip)
                flxEntries.Rows.Remove(row)
            End If
        Next

        'set to previously sorted column & order
        intSortCol = e.Col
        intSortOrder = e.Order

        If lst.Count > 0 Then
            'add back deleted rows
            For intRow As Integer = lst.Count - 1 To 0 Step -1
                Dim list As String() = Regex.Split(lst(intRow), vbTab)
                flxEntries.AddItem(list)
            Next
            lst.Clear()
        End If
    End Sub

    Private Sub flxEntries_RowColChange(sender As Object, e As EventArgs)
        lblGLContraInfo.Text = String.Empty
        If flxEntries.Row < 1 Then Exit Sub
        Me.GetGLContraDescription(flxEntries.Row)
    End Sub

    Private Sub GetGLContraDescription(intRow As Integer)
        ' The contra description in column 21 is shown only when the contra account in column 13
        ' is non-blank.
        If Not String.IsNullOrWhiteSpace(flxEntries(intRow, 13)) Then
            Me.lblGLContraInfo.Text = String.Format("GL Contra Account Description: {0}", flxEntries(intRow, 21))
        Else
            lblGLContraInfo.Text = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Returns False when the user declines to discard, or when loading the next numbers fails.
    ''' Returns True after a full reset. ForceClear skips both the discard prompt and the temporary
    ''' document cleanup.
    ''' </summary>
    Private Function ClearForm(ByVal ForceClear As Boolean, Optional ByVal ChangeCurrency As Boolean = True) As Boolean

        ' The prompt applies only while the entry is still unrecorded (btnRecord enabled). It
        ' appears at most once, on the first row with a value in column 2; Exit For stops further
        ' prompts.
        If btnRecord.Enabled And ForceClear = False Then
            For i As Integer = 1 To flxEntries.Rows.Count - 1
                If Strings.Len(CStr(flxEntries(i, 2))) > 0 Then
                    'If they attempting to save and there are more then 1 lines open - display prompt
                    If Not (MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No) Then
                        blnRevaluationClicked = False
                        Exit For
                    Else
                        Return False
                    End If
                End If
            Next

            ' Documents linked to an unrecorded, non-adjusting entry are stored under strTempGuid.
            ' They are deleted here because a new GUID replaces that key further down.
            If Me.btnRecord.Enabled = True And Not blnAdjustingEntry Then
                Dim oDal As New DAL(Settings.mSysVariables.PL_CurrentConnectionString)

                'if an active record is set.  Remove all temp associations of linked files
                Dim oTempDocuments As New Document
                oTempDocuments.strDocumentNumber = strTempGuid
                Dim documents As List(Of Document) = oDal.Documents_Search(oTempDocuments)
                For Each oDoc As Document In documents
                    oDal.Documents_Delete(oDoc.lngDocumentID.Value)
                Next
            End If
        End If

        lngJournalID = 0
        blnRecordInProgress = False
        blnSaved = False
        blnRecall = False
        'set fx values
        If CInt(Me.cboCurrencyCodes.SelectedIndex) < 0 Or mSystemVariables.PL_MulticurrencyEnabled = False Then
            Me.lblExchange.Visible = False
            Me.nudExchange.Visible = False
            Me.cmdExchange.Visible = False
        Else
            If StrComp(CStr(Me.cboCurrencyCodes.Text), PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then
                Me.lblExchange.Visible = True
                Me.nudExchange.Visible = True
                Me.cmdExchange.Visible = True
                LoadExchangeRate()
            Else
                Me.lblExchange.Visible = False
                Me.nudExchange.Visible = False
                Me.cmdExchange.Visible = False
            End If
        End If

        'unlock fx controls
        Me.cboCurrency.Enabled = True
        Me.nudExchange.Enabled = True
        Me.cmdExchange.Enabled = True

        'unlock the header info

        Me.txtComment.ReadOnly = False

        Me.txtComment.Clear()
        Me.chkReversing.Checked = False
        dtpReversingDate.Value = Settings.mSysVariables.dteSessionDate
        Me.dtpDate.Enabled = True
        Me.dtpDate.MaxDate = Settings.mSysVariables.dteMaximumAllowed
        Me.dtpDate.MinDate = Settings.mSysVariables.dteEarliestAllowed

        Me.dtpDate.Value = Settings.mSysVariables.dteSessionDate

        'clear the Grid 
        Me.flxEntries.Rows.Count = 1
        Me.flxEntries.Rows.Count = 2

        Me.flxEntries.AllowEditing = True
        Me.flxEntries.AllowDelete = True
        flxEntries(flxEntries.Rows.Count - 1, 1) = "GL"
        flxEntries(flxEntries.Rows.Count - 1, 25) = False

        CheckCurColRequired()

        'change buttons of the toolstrip
        Me.btnRecord.Enabled = True
        Me.mnuFileImport.Enabled = True
        Me.mnuFileImportPayroll.Enabled = True
        'clear the debits and credits
        Me.nudDebits.Value = 0
        Me.nudCredits.Value = 0
        Me.lblDebits.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Me.lblCredits.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        'clear control name of reverseing
        strREName = ""
        blnAdjustingEntry = False
        blnDTLinesChanged = False
        blnImportRunning = False
        Me.pnlReversing.Enabled = True
        Me.btnFPReports.Enabled = True
        Me.btnCenters.Enabled = False
        Me.btnProject.Enabled = False
        Me.btnAdjust.Enabled = False
        Me.btnDocInfoEdit.Enabled = False
        Me.btnReceipts.Enabled = False
        btnReceipts.Text = "Allocated Receipts"
        If blnAdjustClicked = True Then
            Me.btnCurrencyRevaluation.Enabled = True
        Else
            Me.btnCurrencyRevaluation.Enabled = False
        End If


        ' On the first clear, the revaluation button is enabled regardless of blnAdjustClicked.
        If blnFirstTime Then
            btnCurrencyRevaluation.Enabled = True
            blnFirstTime = False
        End If

        If ChangeCurrency Then
            Me.cboCurrency.Text = mSystemVariables.PL_HomeCurrencyName
        End If

        'Approval code - clears session variable
        If SystemVariables.PL_IsGeneralLedgerJournalApprovalsActivated Then
            strLastApprover = String.Empty
        End If

        If SystemVariables.PL_IsGeneralLedgerJournalApprovalsActivated Then
            strLastApprover = String.Empty
            cboApprovers.Enabled = True
            ' Failures from resetting the approver selection are ignored so the rest of the reset
            ' can continue.
            Try
                cboApprovers.SelectedIndex = -1
            Catch ex As Exception

            End Try
        End If


        Me.flxApprovers.Rows.Count = 1

        'set journal number
        Try
            ' The connection is opened only if needed, and the Finally block closes it whether or
            ' not the query succeeds.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' ISNULL makes an empty table yield 1 for both counters. For example, a stored maximum
            ' of 41 gives 42.
            Dim cmd As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngJENumber), 0) + 1 ,ISNULL(MAX(lngGLANumber), 0) + 1 FROM tblLastIDs", cn)

            Using rs As SqlDataReader = cmd.ExecuteReader
                rs.Read()
                lngNextJENumber = rs(0)
                lngNextGLANumber = rs(1)
                rs.Close()
            End Using

            ' Formats the freshly loaded counter without advancing it.
            Me.txtDocNumber.Text = GetNextDocNumber()
        Catch ex As Exception
            Call ErrorDialog.Show(ex, Me, False)
            ' Exit Function returns the default False, leaving strTempGuid, focus and the approval
            ' count unchanged.
            Exit Function
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' A new key groups temporary document links for this entry; the next unforced ClearForm
        ' deletes them.
        strTempGuid = System.Guid.NewGuid.ToString()

        'give focus to the date control
        Me.dtpDate.Focus()

        Me.lblGLContraInfo.Text = String.Empty

        'Reset JE User Name - used when permission activated
        strJEUserName = String.Empty

        GetPendingApprovelCount()

        Return True

    End Function

    ''' <summary>
    ''' Makes a recorded entry read-only while enabling follow-up actions (adjust, centers, save,
    ''' document info). It then refreshes approvals and receipts for the current document number.
    ''' </summary>
    Private Sub LockDownAfterRecord()
        Me.txtComment.ReadOnly = True
        Me.dtpDate.Enabled = False
        Me.flxEntries.AllowEditing = False
        Me.flxEntries.AllowDelete = False
        Me.btnRecord.Enabled = False
        Me.mnuFileImport.Enabled = False
        Me.mnuFileImportPayroll.Enabled = False
        Me.btnAdjust.Enabled = True
        Me.btnCenters.Enabled = True
        Me.btnSave.Enabled = True
        Me.btnDocInfoEdit.Enabled = True
        Me.cboCurrency.Enabled = False
        Me.nudExchange.Enabled = False
        Me.cmdExchange.Enabled = False
        Me.pnlReversing.Enabled = False
        Me.btnFPReports.Enabled = False
        Me.cboApprovers.Enabled = False
        'this function will get the completed approvals and level based on the current doc #
        GetPendingApprovelCount()
        GetReceiptDetails(Me.txtDocNumber.Text)
    End Sub

    'this function will return the next journal entry number
    'with the correct number of preceeding '0's
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String
        ' Left-pads the number with zeros to 9 digits. For example, 42 gets seven zeros, giving
        ' "JE-000000042", or "JE-AB-000000042" when the user's JENumber is "AB". Numbers of 9 or
        ' more digits get no padding. AddIncrement changes the field itself, not just the returned
        ' text.
        lngNextJENumber += AddIncrement
        Dim doc As String = ""
        For i As Integer = 1 To 9 - Len(CStr(lngNextJENumber))
            doc += "0"
        Next
        If Strings.Len(mSystemVariables.PL_oCurrentUser.JENumber) > 0 Then
            doc = PL_oCurrentUser.JENumber & "-" + doc
        End If
        Return "JE" & "-" & doc & lngNextJENumber
    End Function

    'Approval Code for Approval System
    Private Function GetNextDocNumberApproval(Optional ByVal AddIncrement As Long = 0) As String
        ' Same padding rule as GetNextDocNumber, using the GLA counter and the user's GLANumber
        ' prefix. For example, 7 gives "GLA-000000007".
        lngNextGLANumber += AddIncrement
        Dim doc As String = ""
        For i As Integer = 1 To 9 - Len(CStr(lngNextGLANumber))
            doc += "0"
        Next
        If Strings.Len(mSystemVariables.PL_oCurrentUser.GLANumber) > 0 Then
            doc = PL_oCurrentUser.GLANumber & "-" + doc
        End If
        Return "GLA" & "-" & doc & lngNextGLANumber
    End Function

    Private Sub ResetDateCombo()
        ' Uses the PL_MinDate and PL_MaxDate bounds rather than the earliest and maximum allowed
        ' session dates that ClearForm applies.
        Me.dtpDate.MinDate = mSystemVariables.PL_MinDate
        Me.dtpDate.MaxDate = mSystemVariables.PL_MaxDate
    End Sub

#Region " Windows Form Designer generated code "

    Friend WithEvents btnReceipts As ToolStripButton
#End Region
End Class
End Namespace
