' Handles the warehouse shipment form's navigation, saving, adjusting, removal and "user entered"
' lookup. Each database handler opens the shared connection `cn` on demand and closes it in its
' Finally block. Navigation finds a neighbouring document ID in tblShipments with MIN or MAX, then
' calls ClearForm and LoadShipment. Saving runs mnuFileRecord_Click, then FileRecord, which
' validates and numbers the document, then ProcessDocument. Adjusting clears `blnPosted` and sets
' `blnAdjusting`, which makes FileRecord keep the existing document number. The flags `blnPosted`,
' `blnAdjusting` and `blnRecordInProgress` decide which actions are allowed at any moment.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Controls.General
Imports Palladium.DAL
Imports Palladium.Views.ControlPanel

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHShipments
    Inherits System.Windows.Forms.Form

    ' thread guard

#Region " Navigation "

    ''' <summary>
    ''' Runs only for a posted document and steps to the next document of the same customer. IDs are
    ''' compared as strings, so ordering is textual: "100" sorts before "99".
    ''' </summary>
    Private Sub mnuNavNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavNext.Click

        If blnPosted = True Then
            Try
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                ' When no later row matches, MIN returns NULL. The DBNull cannot convert to the
                ' String below, so the exception lands in the Catch and shows the message. The
                ' form is left unchanged because ClearForm is never reached.
                Dim cmdSQL As New SqlCommand("SELECT MIN(strShpDocID) FROM tblShipments" _
                & " WHERE strCustName = @SQCustomer" _
                & " AND strShpDocID > @SQDocNumber" _
                & " AND bitHistoryTrans = 0", cn)
                cmdSQL.Parameters.AddWithValue("@SQCustomer", txtCustNumber.Text)
                cmdSQL.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

                Dim SQDocNumber As String = cmdSQL.ExecuteScalar

                ClearForm(True)
                LoadShipment(SQDocNumber)

            Catch
                MessageBox.Show("No further documents found for this " & PL_NameCustomer & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Finally
                Try
                    ' ConnectionState.Closed is zero, so CBool is True for every other state and
                    ' the connection is closed unless already closed.
                    If CBool(cn.State) = True Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Unlike mnuNavNext, this step is not limited to the current customer; it moves to the highest
    ''' document ID below the current one across all visible customers.
    ''' </summary>
    Private Sub mnuNavPreviousNumber_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavPreviousNumber.Click, btnPrev.Click
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim cmdSQL As New SqlCommand("SELECT MAX(strShpDocID) FROM tblShipments" _
            & " INNER JOIN tblCustomers ON tblShipments.strCustName = tblCustomers.strCustName" _
            & " WHERE strShpDocID < @SQDocNumber" _
            & " AND bitHistoryTrans = 0", cn)

            ' Outside BP tools mode, only customers whose category either has no security rows, or
            ' has one for the current user, are reachable.
            If Not MainForm.blnBPToolsMode Then
                cmdSQL.CommandText &= " AND (tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)))"
                cmdSQL.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            End If

            cmdSQL.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            Dim SQDocNumber As String = cmdSQL.ExecuteScalar

            ' Nothing is loaded when ClearForm returns False, so the current document stays on
            ' screen.
            If ClearForm(Nothing) = False Then Exit Sub
            LoadShipment(SQDocNumber)
        Catch
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Try
                If CBool(cn.State) = True Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors mnuNavPreviousNumber_Click, using MIN and "&gt;" to find the next document ID in
    ''' string order, with the same category security filter.
    ''' </summary>
    Private Sub mnuNavNextNumber_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavNextNumber.Click, btnNext.Click
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim cmdSQL As New SqlCommand("SELECT MIN(strShpDocID) FROM tblShipments" _
            & " INNER JOIN tblCustomers ON tblShipments.strCustName = tblCustomers.strCustName" _
            & " WHERE strShpDocID > @SQDocNumber" _
            & " AND bitHistoryTrans = 0", cn)

            If Not MainForm.blnBPToolsMode Then
                cmdSQL.CommandText &= " AND (tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)))"
                cmdSQL.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            End If

            cmdSQL.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            Dim SQDocNumber As String = cmdSQL.ExecuteScalar

            If ClearForm(Nothing) = False Then Exit Sub
            LoadShipment(SQDocNumber)
        Catch
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Try
                If CBool(cn.State) = True Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Sub mnuViewPrice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewPrice.Click
        ' Opens the price check dialog with empty arguments, modal to this form.
        Dim oForm As New frmPriceCheck("", "")
        oForm.ShowDialog(Me)
    End Sub

#End Region

#Region " Ribbon Toolbar "

    Private Sub mnuFileClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    Private Sub mnuFileFormsSetup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileFormsSetup.Click
        ' The dialog is shown only when the new FormsSetup reports its window as not closed.
        Dim frm As New FormsSetup
        If Not frm.IsWindowClosed Then
            frm.ShowDialog()
        End If
    End Sub

    Private Sub cmdCalcCube_Click(ByVal sender As Object, _
                                  ByVal e As EventArgs) Handles cmdCalcCube.Click
        Try
            ' The cube is width × height × depth, rounded to 3 decimals. For example, 1.2 × 0.5 ×
            ' 0.75 gives 0.45.
            Dim decCube As Decimal = (Me.nudWidth.Value * Me.nudHeight.Value) * Me.nudDeep.Value
            decCube = Math.Round(decCube, 3)
            Me.nudCube.Value = decCube

            ' Volumetric weight is the cube divided by the factor. A zero factor throws
            ' DivideByZeroException, and so does a result outside the control's range; in either
            ' case the Catch resets the weight to 0 and reports the error.
            Me.nudVolWeightCL.Value = Convert.ToDouble(decCube / Me.nudFactorCL.Value)
        Catch ex As Exception
            Me.nudVolWeightCL.Value = 0
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Re-entry is blocked both by the flag and by the button Tag, so a second click while saving
    ''' does nothing. Errors thrown by FileRecord are swallowed here, and the Finally always
    ''' releases the guard and cursor.
    ''' </summary>
    Private Sub mnuFileRecord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileRecord.Click, btnRecord.Click

        ' thread guard
        If blnRecordInProgress = True Or btnRecord.Tag = "Record" Then Exit Sub

        Try
            blnRecordInProgress = True
            btnRecord.Tag = "Record"

            Cursor = Cursors.WaitCursor

            ' save
            FileRecord()
        Catch
        Finally
            Cursor = Cursors.Default

            blnRecordInProgress = False
            btnRecord.Tag = ""
        End Try
    End Sub

    ''' <summary>
    ''' Validates the header, dimensions, date and grid, assigns a document number for new
    ''' documents, and then hands over to ProcessDocument. Any failed check shows a message and
    ''' returns without saving.
    ''' </summary>
    Private Sub FileRecord()

        'finish any editing taking place, so we get a true sale cost
        flxSales.FinishEditing()

        Dim decCube As Decimal

        Try
            If Len(txtShipTo.Text) = 0 Then
                Throw New InvalidUserOperationException("Please enter a delivery address.")
            End If

            If Len(cboType.Text) = 0 Then
                Throw New InvalidUserOperationException("Please enter a shipment type.")
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try

        ' The recomputed cube is compared with the stored one. A zero product (any dimension left
        ' at 0) skips the prompt.
        decCube = (nudWidth.Value * nudHeight.Value) * nudDeep.Value
        decCube = Math.Round(decCube, 3)

        If decCube <> nudCube.Value And decCube <> Decimal.Zero Then
            Dim strMsg As DialogResult = MessageBox.Show("The shipment dimensions do not equal the shipment cube volume. Would you like to calculate this now and then save the document?", _
                                                       Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            ' Cancel aborts the save, Yes recalculates the cube and weight first, and No saves
            ' with the cube as entered.
            If strMsg = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            ElseIf strMsg = Windows.Forms.DialogResult.Yes Then
                'recalculate
                cmdCalcCube.PerformClick()
            End If
        End If

        ' Dates more than 7 days past the session date need confirmation. For example, with a
        ' session date of the 10th, a document date of the 18th prompts, while the 17th does not.
        If DateTime.Compare(dtpDocDate.Value, DateAdd(DateInterval.Day, 7, mSysVariables.dteSessionDate)) > 0 Then

            If MessageBox.Show("The transaction date you have selected is more than 7 days beyond your session date." _
                           & ControlChars.NewLine + ControlChars.NewLine & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then

                Exit Sub

            End If

        End If

        ' Applies the same 7-day rule in the other direction. With a session date of the 10th, the
        ' 2nd prompts and the 3rd does not.
        If DateTime.Compare(dtpDocDate.Value, DateAdd(DateInterval.Day, -7, mSysVariables.dteSessionDate)) < 0 Then

            If MessageBox.Show("The transaction date you have selected is more than 7 days before your session date." _
                           & ControlChars.NewLine + ControlChars.NewLine & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then

                Exit Sub

            End If

        End If

        Try
            Dim decTotal As Decimal

            Dim blnValidLine As Boolean = False

            'take out any rows not filled in
            For L As Integer = flxSales.Rows.Count - 1 To 1 Step -1

                If Len(CStr(flxSales.Item(L, 1))) > 0 Then

                    blnValidLine = True

                Else

                    flxSales.Rows.Remove(L)

                End If

            Next

            If blnValidLine = False Then
                Throw New InvalidUserOperationException("Please Enter at Least 1 Valid Line to Continue.")
            End If

            'perform a last check on the grid total value to make sure we don't create an adjustment for a nonevent
            decTotal = 0

            ' Sums column 8 over the data rows, writing 0 into empty cells so that later code
            ' never meets Nothing there.
            For K As Integer = 1 To flxSales.Rows.Count - 1

                If flxSales.Item(K, 8) Is Nothing Then
                    flxSales.Item(K, 8) = 0D
                Else
                    decTotal = decTotal + CDec(flxSales.Item(K, 8))
                End If

            Next

            ' A grid whose lines total exactly zero is rejected even if rows remain, for example
            ' +5 and -5.
            If decTotal = 0 Then
                Throw New InvalidUserOperationException("Please Enter at Least 1 Valid Line to Continue.")
            End If

            'test for header only records
            If flxSales.Rows.Count = 1 Then
                Throw New InvalidUserOperationException("Transaction cancelled. No valid items were found to process.")
            End If

        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)
            Exit Sub

        End Try

        ' Only a new document gets a number; an adjustment keeps its existing document number.
        If blnAdjusting = False Then

            Try
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                ' The next shipment number is the highest lngSHNumber in tblLastIDs plus one, or 1
                ' when the table has no number yet. It is stored in lngNextSHNumber for
                ' GetNextDocNumber.
                Dim cmd As New SqlCommand("SELECT ISNULL(MAX(lngSHNumber), 0) + 1 FROM tblLastIDs", cn)
                Using dr = cmd.ExecuteReader
                    dr.Read()
                    lngNextSHNumber = dr.Item(0)
                    dr.Close()
                End Using

                txtDocNumber.Text = GetNextDocNumber(0)

            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                Exit Sub
            Finally
                Try
                    If CBool(cn.State) = True Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try

        End If

        ' Reached only after every check above has passed and, for a new document, after a number
        ' has been assigned.
        ProcessDocument()

    End Sub

    ''' <summary>
    ''' Keeps the menu item enabled in step with the button and refreshes the attachment button for
    ''' the current strTempGuid.
    ''' </summary>
    Private Sub btnRecord_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnRecord.EnabledChanged
        mnuFileRecord.Enabled = btnRecord.Enabled
        SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap(), My.Resources.PaperclipHot.ToBitmap())
    End Sub

    ''' <summary>
    ''' Turns a posted document back into an editable one. Posted documents dated before the
    ''' earliest allowed date are refused, and the form is cleared.
    ''' </summary>
    Private Sub mnuEditAdjust_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdjust.Click, mnuEditAdjust.Click
        If blnPosted = True Then
            Try
                'test if the end of the period has been closed
                If DateTime.Compare(dtpDocDate.Value, mSysVariables.dteEarliestAllowed) < 0 Then

                    Throw New InvalidUserOperationException("This transaction occurred in a closed or historical period and therefore cannot be adjusted.")

                End If

                ' Limits the editable date to the open period so that the adjusted document cannot
                ' move outside it.
                dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
                dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed

                'if the customer is not multiple them allow them to change
                If blnCustMultiple = True Then
                    txtShipTo.ReadOnly = True
                Else
                    txtShipTo.ReadOnly = False
                End If

                dtpRequested.Enabled = True
                txtReference.ReadOnly = False
                dtpDocDate.Enabled = True
                cboType.Enabled = True
                txtTrackingNo.ReadOnly = False
                txtWaybillNo.ReadOnly = False
                nudWeight.Enabled = True
                nudWidth.Enabled = True
                nudHeight.Enabled = True
                nudDeep.Enabled = True
                nudCube.Enabled = True
                nudVolWeightCL.Enabled = True
                txtUnitOfMeasureCL.Enabled = True
                cmdCalcCube.Enabled = True
                txtNotes.ReadOnly = False
                cmdDelVehicle.Enabled = True
                cmdDelDriver.Enabled = True

                ' During an adjustment, Record and Convert are enabled, while Adjust, Remove and
                ' record navigation are disabled.
                btnRecord.Enabled = True
                btnAdjust.Enabled = False
                btnConvert.Enabled = True
                mnuFileRemove.Enabled = False
                mnuNavPrevious.Enabled = False
                mnuNavNext.Enabled = False
                flxSales.AllowEditing = True
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                ClearForm(True)
                Exit Sub
            Finally
                Try

                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If

                Catch ex As Exception

                End Try

            End Try

            ' Runs only when no exception occurred, because the Catch exits. Setting blnAdjusting
            ' makes FileRecord skip assigning a new number.
            blnPosted = False
            blnAdjusting = True
            flxSales.AutoSizeRows()

        End If

    End Sub

    Private Sub btnAdjust_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdjust.EnabledChanged
        mnuEditAdjust.Enabled = btnAdjust.Enabled
    End Sub

    Private Sub mnuFileRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileRemove.Click

        ' Removal needs both a posted document and the user's WHShipmentsRemove permission;
        ' otherwise the click does nothing.
        If blnPosted = True _
            AndAlso PL_oCurrentUser.WHShipmentsRemove = True Then

            If MessageBox.Show("By removing this Shipment, the invoice will be restored and ready for shipping again." & ControlChars.NewLine & _
                               ControlChars.NewLine & PL_MessageDisplay, Application.ProductName, _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                RemoveDocument()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Deletes the shipment row inside a transaction, then deletes the attached documents that
    ''' share its number. On success it refreshes all forms and clears this one.
    ''' </summary>
    Private Sub RemoveDocument()

        Dim tran As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            tran = cn.BeginTransaction()

            Dim cmdExec As SqlCommand = New SqlCommand("DELETE FROM tblShipments" _
                & " WHERE strShpDocID = @SQDocID", cn, tran)

            cmdExec.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)

            cmdExec.ExecuteNonQuery()

            tran.Commit()

            ' These deletions run through the DAL after the commit, so they are not covered by the
            ' transaction.
            Dim oDal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            Dim oDocument = New Document()

            oDocument.strDocumentNumber = txtDocNumber.Text
            Dim documents = oDal.Documents_Search(oDocument)

            ' Attached documents with this document number are deleted after the shipment row is committed.
            For Each doc In documents
                oDal.Documents_Delete(doc.lngDocumentID.Value)
            Next
        Catch ex As Exception

            ' A failed rollback is swallowed. This includes the case where the error came after
            ' the commit, since a committed transaction cannot be rolled back.
            Try
                If tran IsNot Nothing Then
                    tran.Rollback()
                End If
            Catch
            End Try

            ClearForm(True)
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally

            Try
                If CBool(cn.State) = True Then
                    cn.Close()
                End If
            Catch ex As Exception

            End Try

        End Try

        ' Runs only on success, because both error paths exit before this point.
        MainForm.RefreshAllForms()

        ClearForm(True)

    End Sub

    Private Sub btnUserEntered_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUserEntered.Click, mnuReportUserEntered.Click
        ' The exception is thrown and caught locally only to show it through ErrorDialog and
        ' leave.
        If blnPosted = False Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to read user information.")
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                Exit Sub
            End Try
        End If

        Dim frm As frmUserEntered
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim cmd As New SqlCommand
            cmd.Connection = cn
            ' Reads who recorded the shipment and when. A missing row raises NoDataFoundException,
            ' which is reported and ends the handler.
            cmd.CommandText = "SELECT dteSystemDate,strUserName FROM tblShipments WHERE strShpDocID = @SQDocID"
            cmd.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)

            Using dr As SqlDataReader = cmd.ExecuteReader
                If dr.HasRows = False Then
                    Throw New NoDataFoundException("User / Document not found.")
                End If
                dr.Read()
                ' Passes the user name (column 1) first and the system date (column 0) second.
                frm = New frmUserEntered(dr.Item(1), dr.Item(0))
                dr.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                If CBool(cn.State) = True Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        ' `frm` is assigned only when the read succeeded, and the dialog opens after the
        ' connection has been closed.
        frm.ShowDialog(Me)

    End Sub

#End Region

End Class
End Namespace
