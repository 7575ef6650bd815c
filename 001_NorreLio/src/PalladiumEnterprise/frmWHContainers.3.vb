' Loads, browses, edits and records warehouse container documents on a Windows form backed by SQL
' Server. LoadContainer reads one header row and its shipment lines through the shared connection
' into the header controls and the flxSales grid, then marks the form as posted; the four
' navigation handlers look up a neighbouring document number and reload through it. The flags
' blnPosted and blnAdjusting decide which actions run: customer navigation, adjust and remove need
' a posted document, and adjust clears blnPosted so the form can be saved again. Recording passes
' a re-entrancy guard and checks on fields, cube volume, date range and grid lines before
' ProcessDocument. Each database step opens mSystemVariables.cn when needed and closes it in a
' Finally.
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHContainers
  Inherits System.Windows.Forms.Form

  Friend Sub LoadContainer(ByVal DocNumber As String)

    txtDocNumber.Text = DocNumber
    ' strTempGuid is set to the document number so the attachment lookup in the navigation
    ' handlers uses the document just loaded.
    strTempGuid = DocNumber

    Try

      If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

      ' The form is marked posted here, before any read. If the load fails, the Catch below calls
      ' ClearForm(True).
      blnPosted = True
      blnAdjusting = False

      ' Keeps only the header row (row 0) so detail rows from an earlier document do not remain.
      flxSales.Rows.Count = 1

      Dim cm As New SqlClient.SqlCommand("SELECT tblContainers.*, tblDeliveryRoutes.strDelRouteDesc, tblDeliveryVehicles.strDelVehicleDesc, tblDeliveryDrivers.strDelDriverDesc FROM tblContainers LEFT OUTER JOIN tblDeliveryRoutes ON tblContainers.strDelRouteCode = tblDeliveryRoutes.strDelRouteCode LEFT OUTER JOIN tblDeliveryVehicles ON tblContainers.strDelVehicleCode = tblDeliveryVehicles.strDelVehicleCode LEFT OUTER JOIN tblDeliveryDrivers ON tblContainers.strDelDriverCode = tblDeliveryDrivers.strDelDriverCode WHERE tblContainers.strCntDocID = @SQDocNumber", mSystemVariables.cn)
      Dim cmDT As New SqlClient.SqlCommand("SELECT tblContainersDT.*, tblShipments.strCustName, tblShipments.strSoldTo, tblShipments.strShipTo, tblShipments.strNotes, tblShipments.bitCustMultiple FROM tblContainersDT LEFT OUTER JOIN tblShipments ON tblContainersDT.strShpDocID = tblShipments.strShpDocID WHERE tblContainersDT.strCntDocID = @SQDocNumber ORDER BY tblContainersDT.strShpDocID", mSystemVariables.cn)

      cm.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
      cmDT.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

      Using dr As Data.SqlClient.SqlDataReader = cm.ExecuteReader
        ' The result of Read is not checked. If no row matches, the first dr.Item access throws,
        ' and the Catch shows the error and clears the form.
        dr.Read()

        ' Header fields are read by position, so these indexes depend on the column order of
        ' tblContainers.* followed by the three joined description columns.
        blnCustMultiple = dr.Item(22)

        ' The picker's MinDate is lowered to an older document date so that setting Value on the
        ' next line does not fail on the range.
        If CDate(dr.Item(2)) < dtpDocDate.MinDate Then dtpDocDate.MinDate = dr.Item(2)

        dtpDocDate.Value = dr.Item(2)
        dtpRequested.Value = dr.Item(3)
        ' A container that spans several customers shows no single customer number. With an empty
        ' number, the customer-scoped Previous and Next queries cannot match a real customer.
        If blnCustMultiple Then
          txtCustNumber.Text = ""
        Else
          txtCustNumber.Text = dr.Item(5)
        End If
        txtCustInfo.Text = dr.Item(6)
        txtShipTo.Text = dr.Item(7)
        txtReference.Text = dr.Item(8)
        cboType.Text = dr.Item(9)
        txtNotes.Text = dr.Item(11)
        txtTrackingNo.Text = dr.Item(12)
        txtWaybillNo.Text = dr.Item(13)
        nudWidth.Value = dr.Item(17)
        nudHeight.Value = dr.Item(18)
        nudDeep.Value = dr.Item(19)
        nudCube.Value = dr.Item(20)
        nudWeight.Value = dr.Item(21)

        ' The route, vehicle and driver codes and their joined descriptions can be NULL, either in
        ' the row or because the LEFT OUTER JOIN found no match. DBNull is mapped to an empty
        ' string because assigning it to Text would throw.
        If dr.IsDBNull(23) Then txtDelRouteCode.Text = "" Else txtDelRouteCode.Text = dr.Item(23)
        If dr.IsDBNull(24) Then txtDelVehicleCode.Text = "" Else txtDelVehicleCode.Text = dr.Item(24)
        If dr.IsDBNull(25) Then txtDelDriverCode.Text = "" Else txtDelDriverCode.Text = dr.Item(25)

        If dr.IsDBNull(26) Then txtDelRouteDesc.Text = "" Else txtDelRouteDesc.Text = dr.Item(26)
        If dr.IsDBNull(27) Then txtDelVehicleDesc.Text = "" Else txtDelVehicleDesc.Text = dr.Item(27)
        If dr.IsDBNull(28) Then txtDelDriverDesc.Text = "" Else txtDelDriverDesc.Text = dr.Item(28)

        dr.Close()

      End Using

      ' Grid repainting is paused while rows are added. The Finally turns it back on even if a
      ' read fails.
      flxSales.Redraw = False

      Using drDT As Data.SqlClient.SqlDataReader = cmDT.ExecuteReader
        Do While drDT.Read()
          ' Each detail record adds one grid row. Grid columns 1 to 7 take reader columns 1 to 7,
          ' and grid column 13 takes reader column 8.
          Dim myRow As C1.Win.C1FlexGrid.Row = flxSales.Rows.Add

          'Detail rows
          myRow.Item(1) = CStr(drDT.Item(1))
          myRow.Item(2) = CDec(drDT.Item(2))
          myRow.Item(3) = CDec(drDT.Item(3))
          myRow.Item(4) = CDec(drDT.Item(4))
          myRow.Item(5) = CDec(drDT.Item(5))
          myRow.Item(6) = CDec(drDT.Item(6))
          myRow.Item(7) = CDec(drDT.Item(7))
          myRow.Item(8) = CBool(drDT.Item(13))

          ' Reader column 13 is the multiple-customer flag. When it is true, the per-customer text
          ' columns are replaced by the marker and blanks instead of the values from that line.
          If drDT.Item(13) Then
            myRow.Item(9) = "<MULTIPLE>"
            myRow.Item(10) = ""
            myRow.Item(11) = ""
            myRow.Item(12) = ""
          Else
            myRow.Item(9) = CStr(drDT.Item(9))
            myRow.Item(10) = CStr(drDT.Item(10))
            myRow.Item(11) = CStr(drDT.Item(11))
            myRow.Item(12) = CStr(drDT.Item(12))
          End If

          myRow.Item(13) = CDec(drDT.Item(8))

        Loop

        drDT.Close()

      End Using

      LockDownAfterRecord()

    Catch ex As Exception

      ' After an error the form is cleared and the method exits. The Finally still closes the
      ' connection and restores redraw, but the row sizing below is skipped.
      ErrorDialog.Show(ex, Me, False)
      ClearForm(True)
      Exit Sub

    Finally

      Try
        If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
      Catch
      End Try

      flxSales.Redraw = True

    End Try

    flxSales.AutoSizeRows()
    ' Runs only when there is at least one detail row. Selecting column 2 and then column 1 of the
    ' first data row leaves the cursor on column 1 through an actual cell change, even if that
    ' cell was already current.
    If flxSales.Rows.Count - 1 > 0 Then
      flxSales.Select(1, 2, True)
      flxSales.Select(1, 1, True)
    End If

  End Sub

  Private Sub mnuNavPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNavPrevious.Click

    ' Customer-scoped navigation works only while viewing a posted document, not during an
    ' adjustment or new entry.
    If blnPosted = False Then Exit Sub

    Try

      If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

      ' Finds the nearest lower document for the same customer name, skipping history
      ' transactions. String comparison orders the numbers, so "C100" comes before "C99".
      Dim myCommand As New SqlClient.SqlCommand("SELECT MAX(strCntDocID) FROM tblContainers WHERE strCustName = @SQCustomer AND strCntDocID < @SQDocNumber AND bitHistoryTrans = 0", mSystemVariables.cn)
      myCommand.Parameters.AddWithValue("@SQCustomer", txtCustNumber.Text)
      myCommand.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

      ' When nothing matches, MAX returns NULL and ExecuteScalar gives DBNull. Converting that to
      ' String throws, so control goes to the Catch message and the current form is left as it is.
      Dim DocNumber As String = myCommand.ExecuteScalar

      ClearForm(True)

      LoadContainer(DocNumber)

    Catch

      MessageBox.Show("No further documents found for this " & mSystemVariables.PL_NameCustomer & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    Finally

      Try
        If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
      Catch
      End Try

    End Try

  End Sub

  Private Sub mnuNavNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNavNext.Click

    ' Same guard as the Previous handler. MIN with ">" returns the nearest higher document for
    ' this customer.
    If blnPosted = False Then Exit Sub

    Try

      If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

      Dim myCommand As New SqlClient.SqlCommand("SELECT MIN(strCntDocID) FROM tblContainers WHERE strCustName = @SQCustomer AND strCntDocID > @SQDocNumber AND bitHistoryTrans = 0", mSystemVariables.cn)
      myCommand.Parameters.AddWithValue("@SQCustomer", txtCustNumber.Text)
      myCommand.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

      Dim DocNumber As String = myCommand.ExecuteScalar

      ClearForm(True)

      LoadContainer(DocNumber)

    Catch

      MessageBox.Show("No further documents found for this " & mSystemVariables.PL_NameCustomer & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    Finally

      Try
        If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
      Catch
      End Try

    End Try

  End Sub

  Private Sub mnuNavPreviousNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNavPreviousNumber.Click, btnPrev.Click

    Try

      If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

      ' Browses by document number across all customers. The inner join to tblCustomers drops
      ' containers whose customer name has no matching customer row.
      Dim myCommand As New SqlClient.SqlCommand("SELECT MAX(strCntDocID) FROM tblContainers INNER JOIN tblCustomers ON tblContainers.strCustName = tblCustomers.strCustName WHERE strCntDocID < @SQDocNumber AND bitHistoryTrans = 0", mSystemVariables.cn)

      ' Outside tools mode, results are limited to customer categories that have no rows in
      ' tblCustomerCatSec, plus categories where a row exists for the current user name.
      If Not mSystemVariables.MainForm.blnBPToolsMode Then
        myCommand.CommandText += " AND (tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)))"
        myCommand.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
      End If

      myCommand.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

      ' A NULL result throws on conversion to String here, before ClearForm, so the current
      ' document stays on screen and the Catch shows the message.
      Dim DocNumber As String = myCommand.ExecuteScalar

      ' When ClearForm returns False, navigation stops and nothing is loaded.
      If ClearForm(False) = False Then Exit Sub

      LoadContainer(DocNumber)
      ' Refreshes the attachments button for the newly loaded document, using strTempGuid set by
      ' LoadContainer.
      Global.Palladium.Controls.General.SetExistingFiles(Me.strTempGuid, mSysVariables.PL_CurrentConnectionString, Me.btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)

    Catch

      MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    Finally

      Try
        If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
      Catch
      End Try

    End Try

  End Sub

  Private Sub mnuNavNextNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNavNextNumber.Click, btnNext.Click

    Try

      If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

      ' This mirrors the previous-number handler but uses MIN and ">" to step forward. The same
      ' category security filter is appended below.
      Dim myCommand As New SqlClient.SqlCommand("SELECT MIN(strCntDocID) FROM tblContainers INNER JOIN tblCustomers ON tblContainers.strCustName = tblCustomers.strCustName WHERE strCntDocID > @SQDocNumber AND bitHistoryTrans = 0", mSystemVariables.cn)

      If Not mSystemVariables.MainForm.blnBPToolsMode Then
        myCommand.CommandText += " AND (tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)))"
        myCommand.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
      End If

      myCommand.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

      Dim DocNumber As String = myCommand.ExecuteScalar

      If ClearForm(False) = False Then Exit Sub

      LoadContainer(DocNumber)
      Global.Palladium.Controls.General.SetExistingFiles(Me.strTempGuid, mSysVariables.PL_CurrentConnectionString, Me.btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)

    Catch

      MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    Finally

      Try
        If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
      Catch
      End Try

    End Try

  End Sub

  Private Sub mnuViewPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewPrice.Click

    Dim frm As New frmPriceCheck("", "")
    frm.ShowDialog(Me)

  End Sub

  Private Sub mnuFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click

    Me.Close()

  End Sub

  Private Sub mnuFileFormsSetup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileFormsSetup.Click

    Dim frm As New Global.Palladium.Views.ControlPanel.FormsSetup
    If Not frm.IsWindowClosed Then frm.ShowDialog()

  End Sub

  Private Sub cmdCalcCube_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCalcCube.Click

    Try

      ' Cube is width × height × depth, rounded to 2 places. For example, 1.2 × 0.8 × 0.55 =
      ' 0.528, which becomes 0.53.
      Dim decTotalCube As Decimal = (nudWidth.Value * nudHeight.Value) * nudDeep.Value

      decTotalCube = Math.Round(decTotalCube, 2)

      nudCube.Value = decTotalCube

    Catch ex As Exception

      ' Shows the error, for example when the product falls outside nudCube's Minimum or Maximum,
      ' and leaves the cube value unchanged.
      ErrorDialog.Show(ex, Me, False)

    End Try

  End Sub

  Private Sub mnuFileRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileRecord.Click, btnRecord.Click

    'Ensure we do not have a post thread already in progress
    If blnRecordInProgress Or btnRecord.Tag = "Record" Then Exit Sub

    Try

      'Set the global flag
      blnRecordInProgress = True

      'Change the Tag of the button to tell us that it has been clicked
      btnRecord.Tag = "Record"

      'Display a wait cursor to indicate Posting process is in process
      Me.Cursor = Cursors.WaitCursor

      ' FileRecord shows its own validation errors. Any exception that reaches this point is
      ' dropped, and the Finally still resets the cursor and both guards.
      FileRecord()

    Catch

      'Exit this sub and return to parent sub
      Exit Sub

    Finally

      Me.Cursor = Cursors.Default

      blnRecordInProgress = False

      btnRecord.Tag = ""

    End Try

  End Sub

  Private Sub FileRecord()

    ' Commits any cell still being edited so its value is in the grid before the lines are checked
    ' below.
    flxSales.FinishEditing()

    Dim decTotalCube As Decimal

    'CHECK THE FORM IS VALID BEFORE ALLOWING THE DOCUMENT TO BE PROCESSED
    Try
      ' A delivery address is required only for single-customer containers. Multi-customer ones
      ' keep the address read-only.
      If Len(txtShipTo.Text) = 0 And blnCustMultiple = False Then Throw New InvalidUserOperationException("Please enter a delivery address.")
      If Len(cboType.Text) = 0 Then Throw New InvalidUserOperationException("Please enter a container type.")
    Catch ex As Exception
      ErrorDialog.Show(ex, Me, False)
      Exit Sub
    End Try

    ' Recomputes the cube the same way cmdCalcCube does. A zero product, meaning some dimension is
    ' 0, skips the check, so a manually entered cube is kept.
    decTotalCube = (nudWidth.Value * nudHeight.Value) * nudDeep.Value
    decTotalCube = Math.Round(decTotalCube, 2)

    If decTotalCube <> nudCube.Value And decTotalCube <> 0 Then
      ' Cancel stops the save. Yes recalculates the cube before saving. No saves with the
      ' mismatched cube as entered.
      Dim myResult As DialogResult = MessageBox.Show("The container dimensions do not equal the container cube volume. Would you like to calculate this now and then save the document?", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
      If myResult = Windows.Forms.DialogResult.Cancel Then
        Exit Sub
      ElseIf myResult = Windows.Forms.DialogResult.Yes Then
        cmdCalcCube.PerformClick()
      End If
    End If

    'Make sure they wish to record a transaction which has a far back date
    If dtpDocDate.Value <= DateAdd(DateInterval.Day, 7, mSysVariables.dteSessionDate) OrElse MessageBox.Show("The transaction date you have selected is more than 7 days beyond your session date." & Constants.vbNewLine & Constants.vbNewLine & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
      ' The same rule applies backwards: with a session date of the 10th, the 3rd passes and the
      ' 2nd asks. Answering No to either prompt ends without saving.
      If dtpDocDate.Value >= DateAdd(DateInterval.Day, -7, mSysVariables.dteSessionDate) OrElse MessageBox.Show("The transaction date you have selected is more than 7 days before your session date." & Constants.vbNewLine & Constants.vbNewLine & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

        'FORM IS VALID LETS CONTINUE. FIRST FORMAT OUR FLEX
        Try

          Dim ValidLineCount As Boolean = False
          'Check we have enough detail
          For myR As Integer = flxSales.Rows.Count - 1 To 1 Step -1
            If Len(CStr(flxSales(myR, 1))) > 0 Then
              ValidLineCount = True
            Else
              flxSales.Rows.Remove(myR)
            End If
          Next

          If ValidLineCount = False Then Throw New InvalidUserOperationException("Please Enter at Least 1 Valid Line to Continue.")
          If flxSales.Rows.Count = 1 Then Throw New InvalidUserOperationException("Transaction cancelled. No valid items were found to process.")

        Catch ex As Exception
          ErrorDialog.Show(ex, Me, False)
          Exit Sub
        End Try

        ' Runs only when all checks have passed and the grid holds only rows with a value in
        ' column 1.
        ProcessDocument()

      End If
    End If

  End Sub

  Private Sub btnRecord_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.EnabledChanged

    ' Keeps the Record menu item in step with the button, and refreshes the attachments button for
    ' the document number in the text box.
    mnuFileRecord.Enabled = btnRecord.Enabled
    Global.Palladium.Controls.General.SetExistingFiles(Me.txtDocNumber.Text, mSysVariables.PL_CurrentConnectionString, Me.btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)

  End Sub

  Private Sub mnuEditAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjust.Click, mnuEditAdjust.Click

    If blnPosted = False Then Exit Sub

    Try

      ' A document dated before the earliest allowed date is refused. The picker range is narrowed
      ' only after this check, so a closed-period date is never squeezed into the allowed range.
      If dtpDocDate.Value < mSysVariables.dteEarliestAllowed Then Throw New InvalidUserOperationException("This transaction occurred in a closed or historical period and therefore cannot be adjusted.")

      dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
      dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed

      ' The delivery address stays read-only for multi-customer containers, matching the rule in
      ' FileRecord that only single-customer containers need one.
      If blnCustMultiple Then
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
      cmdCalcCube.Enabled = True
      txtNotes.ReadOnly = False
      cmdDelVehicle.Enabled = True
      cmdDelDriver.Enabled = True

      btnRecord.Enabled = True
      btnAdjust.Enabled = False

      btnConvert.Enabled = True
      mnuFileRemove.Enabled = False

      ' Customer-scoped navigation is turned off while adjusting. Those handlers also exit because
      ' blnPosted becomes False below.
      mnuNavPrevious.Enabled = False
      mnuNavNext.Enabled = False

      flxSales.AllowEditing = True

    Catch ex As Exception

      ErrorDialog.Show(ex, Me, False)
      ClearForm(True)
      Exit Sub

    Finally

      Try
        If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
      Catch
      End Try

    End Try

    ' These flags are reached only when the Try succeeds, because the Catch exits first. blnPosted
    ' = False blocks a second adjust, customer navigation and remove until the document is
    ' reloaded.
    blnPosted = False
    blnAdjusting = True

    flxSales.AutoSizeRows()

  End Sub

  Private Sub btnAdjust_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjust.EnabledChanged

    mnuEditAdjust.Enabled = btnAdjust.Enabled

  End Sub

  Private Sub mnuFileRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileRemove.Click

    If blnPosted = False Then Exit Sub

    ' Removal needs the current user's WHContainersRemove permission and a Yes on the confirmation
    ' before RemoveDocument runs. Without the permission, nothing happens and no message is shown.
    If mSystemVariables.PL_oCurrentUser.WHContainersRemove Then

      If MessageBox.Show("By removing this Container, the shipments will be restored and ready for shipping again." & Constants.vbNewLine & Constants.vbNewLine & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then RemoveDocument()

    End If

  End Sub

End Class
End Namespace
