' Runs the navigation, lookup and menu events of a WPF contract billing window. Previous and Next
' find the neighbouring document number for the same customer in tblContractBill, then clear the
' form, lock the contract fields and load that document through LoadInv. The other handlers fill
' the ship-to address from the customer or from one of its locations, pick a customer and open the
' grid for editing, show who entered a recorded document, refresh the attached-file count and keep
' menu items in step with their buttons. Handlers that query the database open the shared
' connection cn first if it is not already open.
Imports NorreLio.PalCom
Imports NorreLio.Palladium.Common.Settings.Messaging
Imports NorreLio.Palladium.Common.Settings

Imports DevExpress.Xpf.Core
Imports DevExpress.Xpf.Editors.Validation
Imports DevExpress.Xpf.Grid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices
    Inherits System.Windows.Window

    'form specific variables


#Region " Events "
    ''' <summary>
    ''' Moves to the previous document for the current customer. It does nothing unless the shown
    ''' document is recorded (blnPosted).
    ''' </summary>
    Private Sub mnuNavPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNavPrevious.Click
        If Not Me.blnPosted Then Exit Sub
        Dim cmd As SqlClient.SqlCommand
        Dim strDocNumber As String

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' IDs are compared as strings, so MAX of those below the current ID is the nearest
            ' earlier one. For example, with C0005, C0007 and C0009 on file and C0007 shown, the
            ' result is C0005. When nothing is lower, MAX returns NULL, and converting that DBNull
            ' to String throws before strDocNumber is set, so the Catch shows the "No further
            ' documents" message.
            cmd = New SqlClient.SqlCommand("SELECT MAX(strContDocID) FROM tblContractBill WHERE strCustName = @SQCustomer AND strContDocID < @SQDocNumber", cn)
            With cmd.Parameters
                .AddWithValue("@SQCustomer", Me.txtCustomerNumber.Text)
                .AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)
            End With

            'get prev Doc
            strDocNumber = cmd.ExecuteScalar

            ' The form and part numbers are cleared before LoadInv fills them, so nothing from the
            ' previous document stays on screen.
            ClearForm(True, True)
            ClearPartNumbers()

            'set form state
            btnRecord.IsEnabled = False
            ' A recorded document is shown read-only. Record stays off and Adjust is the enabled
            ' action.
            mnuFileRecord.IsEnabled = False

            btnAdjust.IsEnabled = True

            ' Locks the contract fields (dates, type, increase, price, payment and the customer
            ' finder) while a loaded document is shown.
            chkBitInactive.IsEnabled = False
            dtpCreateDate.IsEnabled = False

            cboContratType.IsEnabled = False
            dtpBillingSheduleDate.IsEnabled = False
            dtpBillingEndDate.IsEnabled = False
            dtpNextBillingDate.IsEnabled = False

            chkIncrease.IsEnabled = False
            txtContractPrice.IsEnabled = False
            dtpIncreaseStartDate.IsEnabled = False
            dtpSetUpDate.IsEnabled = False

            cboPayment.IsEnabled = False
            cmdFindCustomers.IsEnabled = False

            ' Loads the document found above. Focus then goes to the ship-to text and the first
            ' grid row.
            LoadInv(strDocNumber)
            txtShipTo.Focus()
            txtShipTo.SelectAll()

            With tableView1
                .FocusedRowHandle = 0
            End With

            Me.SetWarehouseDetailsWhenOnlyOneRow()

        Catch ierror As Exception
            ' A failure before a document number is found shows the "No further documents"
            ' message. Later errors from ClearForm or LoadInv go to the error dialog and the form
            ' is reset.
            If strDocNumber Is Nothing Then
                System.Windows.MessageBox.Show("No further documents found for this " & mSystemVariables.PL_NameCustomer & ".", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)
            Else
                mSystemVariables.ErrorDialog.Show(ierror, parentForm, False)
                Me.ClearForm(True, True)
            End If
        Finally
            Try
                ' ConnectionState.Closed is 0, so any other state counts as True and the
                ' connection is closed. The inner Try swallows close errors so they don't replace
                ' the outcome of the main block.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub


    ''' <summary>
    ''' Mirror of Previous. MIN of the IDs greater than the current one gives the next document, so
    ''' with C0005, C0007 and C0009 and C0005 shown, it loads C0007. A NULL result ends in the same
    ''' "No further documents" message.
    ''' </summary>
    Private Sub mnuNavNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNavNext.Click
        If Not Me.blnPosted Then Exit Sub
        Dim cmd As SqlClient.SqlCommand
        Dim strDocNumber As String

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Same customer filter as Previous, with the comparison reversed.
            cmd = New SqlClient.SqlCommand("SELECT MIN(strContDocID) FROM tblContractBill WHERE strCustName = @SQCustomer AND strContDocID > @SQDocNumber", cn)

            With cmd.Parameters
                .AddWithValue("@SQCustomer", Me.txtCustomerNumber.Text)
                .AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)
            End With

            'get next Doc
            strDocNumber = cmd.ExecuteScalar

            ' Same clear-then-lock sequence as Previous, so both directions leave the form in the
            ' same state.
            ClearForm(True, True)
            ClearPartNumbers()
            'set form state
            btnRecord.IsEnabled = False
            mnuFileRecord.IsEnabled = False

            btnAdjust.IsEnabled = True

            chkBitInactive.IsEnabled = False
            dtpCreateDate.IsEnabled = False
            cboContratType.IsEnabled = False
            dtpBillingSheduleDate.IsEnabled = False
            dtpBillingEndDate.IsEnabled = False
            dtpNextBillingDate.IsEnabled = False
            chkIncrease.IsEnabled = False
            txtContractPrice.IsEnabled = False
            dtpIncreaseStartDate.IsEnabled = False
            dtpSetUpDate.IsEnabled = False
            cboPayment.IsEnabled = False
            cmdFindCustomers.IsEnabled = False


            LoadInv(strDocNumber)
            txtShipTo.Focus()
            txtShipTo.SelectAll()


            With tableView1
                .FocusedRowHandle = 0
            End With


            Me.SetWarehouseDetailsWhenOnlyOneRow()


        Catch ierror As Exception
            If strDocNumber Is Nothing Then
                System.Windows.MessageBox.Show("No further documents found for this " & mSystemVariables.PL_NameCustomer & ".", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)
            Else
                mSystemVariables.ErrorDialog.Show(ierror, parentForm, False)
                Me.ClearForm(True, True)
            End If
        Finally
            Try
                ' Closes the connection in any non-closed state and ignores close errors, as in
                ' Previous.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

#Region " Navigation and menu Events "


    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles mnuNavHome.Click, btnHome.Click
        clCommon.BackToHome(Me)
    End Sub
    ''' <summary>
    ''' Shows who recorded the document and when. Unrecorded documents have no such data, so the
    ''' handler stops early.
    ''' </summary>
    Private Sub btnUserEntered_Click_1(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnUserEntered.Click, mnuReportUserEntered.Click
        Dim cmd As SqlClient.SqlCommand
        Dim ue As frmUserEntered

        If Not blnPosted Then
            Try
                ' The exception is thrown and caught at once so that the message goes through the
                ' standard ErrorDialog.
                Throw New InvalidUserOperationException("Document must be recorded to read user information.")
            Catch ierror As Exception
                mSystemVariables.ErrorDialog.Show(ierror, parentForm, False)
            End Try
            Exit Sub
        End If


        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            cmd = New SqlClient.SqlCommand With {.Connection = cn}
            ' Column 0 is the system date and column 1 the user name. The frmUserEntered
            ' constructor takes them in the reverse order (name, then date).
            cmd.CommandText = "SELECT dteSystemDate,strUserName FROM tblContractBill WHERE strContDocID = @SQDocID"
            cmd.Parameters.AddWithValue("@SQDocID", Me.txtDocNumber.Text)
            Using dr As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(cmd)

                ' A missing row raises NoDataFoundException, which the Catch reports before
                ' leaving without a dialog.
                If Not dr.HasRows Then Throw New NoDataFoundException("User / Document not found.")

                dr.Read()
                ue = New frmUserEntered(CStr(dr.Item(1)), CDate(dr.Item(0)))
                dr.Close()
            End Using

        Catch ierror As Exception
            mSystemVariables.ErrorDialog.Show(ierror, parentForm, False)
            Exit Sub
        Finally
            Try
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

        ' The dialog opens only after Finally has run, so the connection is closed before the
        ' modal window waits for the user.
        ue.ShowDialog()
    End Sub
    ''' <summary>
    ''' Opens the file browser for attachments keyed by strTempGuid, then refreshes the count on the
    ''' label.
    ''' </summary>
    Private Sub btnFiles_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnFiles.Click
        Dim childForm As New frmFileBrowser With {.TransactionType = frmFileBrowser.eTransactionTypes.ARSalesInvoice,
                                                  .TransactionID = strTempGuid}

        childForm.ShowDialog()

        Me.changeAttachFilelabel()
    End Sub
    Private Function changeAttachFilelabel() As Object
        If cn.State <> ConnectionState.Open Then cn.Open()

        ' prGetDocumentCount counts the files stored under strTempGuid. A count of 3 gives "Attach
        ' Files (3)", and 0 gives the plain "Attach Files".
        Dim cmd As New SqlClient.SqlCommand("prGetDocumentCount", cn) With {.CommandType = CommandType.StoredProcedure}
        cmd.Parameters.AddWithValue("strDocumentNumber", strTempGuid)

        Dim intCount As Integer = CInt(cmd.ExecuteScalar)
        If intCount = 0 Then
            lblAttchFile.Content = "Attach Files"
        Else
            lblAttchFile.Content = String.Format("Attach Files ({0})", intCount)
        End If
    End Function
    Private Sub btnPrev_IsEnabledChanged(sender As Object, e As System.Windows.DependencyPropertyChangedEventArgs) Handles btnPrev.IsEnabledChanged
        ' Previous-menu items follow the Previous button's enabled state, so code only needs to
        ' set the button.
        mnuNavPrevious.IsEnabled = btnPrev.IsEnabled
        mnuNavPreviousNumber.IsEnabled = btnPrev.IsEnabled
    End Sub


    Private Sub btnNew_IsEnabledChanged(sender As Object, e As System.Windows.DependencyPropertyChangedEventArgs) Handles btnNew.IsEnabledChanged
        ' The File > New menu item follows the New button in the same way.
        mnuFileNew.IsEnabled = btnNew.IsEnabled
    End Sub


#End Region


    Private Sub txt_TextChanged(sender As Object, e As EventArgs) Handles txtDocNumber.TextChanged, txtAdditionalInfo.TextChanged, txtReferrence.TextChanged
        ' Edits to the document number, additional info or reference re-run GoodToGo.
        GoodToGo()
    End Sub

    Private Sub cboContratType_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs) Handles cboContratType.SelectionChanged
        ' blnAdjustCheck suppresses the reload while an adjustment sets the type. A cleared
        ' selection (-1) is skipped as well.
        If Me.blnAdjustCheck = True Then Exit Sub

        If cboContratType.SelectedIndex >= 0 Then
            GetContractInvoiceDetails()
        End If
    End Sub
    Private Sub chkIncrease_Checked(sender As Object, e As System.Windows.RoutedEventArgs) Handles chkIncrease.Checked
        ' When the box is disabled, as after navigation, checking it leaves the price and date
        ' fields alone.
        If chkIncrease.IsEnabled = False Then Exit Sub

        ' Checking enables the increase price and start date for entry.
        chkIncrease.IsHitTestVisible = True
        txtContractPrice.IsEnabled = True
        dtpIncreaseStartDate.IsEnabled = True
    End Sub
    Private Sub chkIncrease_Unchecked(sender As Object, e As System.Windows.RoutedEventArgs) Handles chkIncrease.Unchecked
        ' Same guard as the Checked handler, so a disabled box never resets the values.
        If chkIncrease.IsEnabled = False Then Exit Sub

        ' The box stays clickable, so the user can check it again.
        txtContractPrice.IsEnabled = False
        dtpIncreaseStartDate.IsEnabled = False

        ' Unchecking resets the increase to "0" and clears the start date, so no leftover increase
        ' stays on the form.
        txtContractPrice.Text = "0"
        dtpIncreaseStartDate.Text = ""
    End Sub

    ''' <summary>
    ''' Builds the ship-to text. Index 0 means the customer's own address from tblCustomers. Any
    ''' other index reads the location with the selected name from tblCustomerLoc.
    ''' </summary>
    Private Sub cboDelLocations_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs) Handles cboDelLocations.SelectionChanged
        If cboDelLocations.SelectedIndex = -1 Then Exit Sub
        ' blnDontCalcTotals makes the handler ignore selection changes, leaving the ship-to text
        ' untouched.
        If blnDontCalcTotals Then Exit Sub

        Dim cmd As SqlClient.SqlCommand
        Dim str As String = ""

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            If cboDelLocations.SelectedIndex = 0 Then
                cmd = New SqlClient.SqlCommand("SELECT strCustDesc, strStreet1, strStreet2, " &
                                  "strCity, strProvince, strPostal, strCountry FROM tblCustomers " &
                                  "WHERE strCustName = @SQCustID", cn)
                cmd.Parameters.AddWithValue("@SQCustID", txtCustomerNumber.Text)
                Using reader As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(cmd)
                    While reader.Read
                        ' Name and street lines end with a new line, city and province are
                        ' followed by two spaces, and postal code and country each start a new
                        ' line. For example, "Main St", city "Leeds", empty province and postal
                        ' "LS1" give "Name", "Main St", "Leeds  " and "LS1" on separate lines.
                        ' Empty fields are skipped.
                        If Len(CStr(reader.Item(0))) > 0 Then str = CStr(reader.Item(0)) & vbNewLine
                        If Len(CStr(reader.Item(1))) > 0 Then str = str & CStr(reader.Item(1)) & vbNewLine
                        If Len(CStr(reader.Item(2))) > 0 Then str = str & CStr(reader.Item(2)) & vbNewLine
                        If Len(CStr(reader.Item(3))) > 0 Then str = str & CStr(reader.Item(3)) & "  "
                        If Len(CStr(reader.Item(4))) > 0 Then str = str & CStr(reader.Item(4)) & "  "
                        If Len(CStr(reader.Item(5))) > 0 Then str = str & vbNewLine & CStr(reader.Item(5))
                        If Len(CStr(reader.Item(6))) > 0 Then str = str & vbNewLine & CStr(reader.Item(6))
                    End While
                    reader.Close()
                End Using
            Else
                cmd = New SqlClient.SqlCommand("SELECT strLocName, strStreet1, strStreet2, " &
                                                "strCity, strProvince, strPostal, strCountry, strSalesName FROM tblCustomerLoc " &
                                                "WHERE strCustName = @SQCustID AND strLocName = @SQLocName", cn)
                cmd.Parameters.AddWithValue("@SQCustID", txtCustomerNumber.Text)
                ' The location name used as a parameter is the combo's selected item as text.
                cmd.Parameters.AddWithValue("@SQLocName", cboDelLocations.SelectedItem.ToString)
                Using reader As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(cmd)
                    While reader.Read
                        If Len(CStr(reader.Item(0))) > 0 Then str = CStr(reader.Item(0)) & vbNewLine
                        If Len(CStr(reader.Item(1))) > 0 Then str = str & CStr(reader.Item(1)) & vbNewLine
                        If Len(CStr(reader.Item(2))) > 0 Then str = str & CStr(reader.Item(2)) & vbNewLine
                        If Len(CStr(reader.Item(3))) > 0 Then str = str & CStr(reader.Item(3)) & "  "
                        If Len(CStr(reader.Item(4))) > 0 Then str = str & CStr(reader.Item(4)) & "  "
                        If Len(CStr(reader.Item(5))) > 0 Then str = str & vbNewLine & CStr(reader.Item(5))
                        If Len(CStr(reader.Item(6))) > 0 Then str = str & vbNewLine & CStr(reader.Item(6))
                        ' The salesperson combo is disabled while its selection is set. It is
                        ' re-enabled afterwards only if it was enabled before.
                        Dim blnIsEnabled As Boolean = Me.cboSalesPerson.IsEnabled
                        If blnIsEnabled = True Then cboSalesPerson.IsEnabled = False
                        ' With blnSPIgnore set, the salesperson selection stays as it is.
                        ' Otherwise a NULL location salesperson falls back to
                        ' strDefaultSalesPerson, or clears the selection when that default is
                        ' empty.
                        If blnSPIgnore = False Then
                            If reader.IsDBNull(7) Then
                                If strDefaultSalesPerson = "" Then
                                    Me.cboSalesPerson.SelectedIndex = -1
                                Else
                                    Me.cboSalesPerson.SelectedItem = strDefaultSalesPerson
                                End If
                            Else
                                Me.cboSalesPerson.SelectedItem = CStr(reader.Item(7))
                            End If
                        End If
                        If blnIsEnabled = True Then cboSalesPerson.IsEnabled = blnIsEnabled
                    End While
                    reader.Close()
                End Using
            End If
            ' The built address replaces the ship-to text. If no row was read, this is an empty
            ' string.
            txtShipTo.Text = str
        Catch ierror As Exception
            mSystemVariables.ErrorDialog.Show(ierror, parentForm, False)
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

    End Sub


    ''' <summary>
    ''' Starts a new document for a chosen customer. It clears the form, picks the customer, fills
    ''' terms and customer data, then opens the grid for item entry.
    ''' </summary>
    Private Sub cmdFindCustomers_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles cmdFindCustomers.Click
        Try

            'We use this boolean to prevent row updates (RemoveInventoryPartNumber) after 
            'database events
            blnCustomerSelected = True

            'Clear() clears all the boxes
            If Not ClearForm(False, True) Then
                'Clear() fails if a user in record lock so we stop immediately
                Exit Sub
            End If

            'check if we are entering freehand quotes or using actual partnumbers. (this is the info we brought forward from Visual Basic Version 1.8 of code.
            If blnSalesFreehandQuotes = False Then
                ' In freehand mode the picker is skipped and the customer number already in the
                ' text box is used.
                Dim cus As New frmCustomerPickerNew(True, "", False, "", "", DateTime.MinValue, False, Nothing)
                cus.blnInvoice = True
                LoadEmptyGrid()

                ' A cancelled picker leaves the method. Finally still runs, so blnCustomerSelected
                ' is reset and the description is read if a number is present.
                If cus.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If

                'set visible customer
                txtCustomerNumber.Text = cus.strCustNumberPicked

            End If

            'before setting the customer, populate the cboTerms dropdown
            PopulateCboTerms()

            'set the customer
            SetCustomer(False, False)

            'enable the required fields
            txtShipTo.IsReadOnly = False
            ' The grid, its view and Record become usable only after a customer is set.
            dgDocItems.View.IsEnabled = True
            dgDocItems.View.AllowEditing = True
            dgDocItems.View.AllowDrop = True

            tableView1.IsEnabled = True
            btnRecord.IsEnabled = True
            mnuFileRecord.IsEnabled = True

            ' The part number column opens for editing, so lines can be entered.
            dgDocItems.Columns("strNumbers").AllowEditing = DevExpress.Utils.DefaultBoolean.True

        Catch iErr As Exception
            ' Any failure during selection is reported and the form is fully reset.
            mSystemVariables.ErrorDialog.Show(iErr, parentForm, False)
            Me.ClearForm(True, True)
            Exit Sub
        Finally
            'make sure that strCustomerDescription is set.
            'sometimes it seems that this value remains empty
            If txtCustomerNumber.Text.Length > 0 Then Me.GetCustomerDescription()

            ' Reset in Finally so a later grid update is never left blocked, whether the selection
            ' worked, was cancelled or failed.
            blnCustomerSelected = False
        End Try

        'send the focus to the inventory number
        dgDocItems.Focus()


        'check to see if we are processing auto entered documents
        'at the beginning or at the end of the session
        'we want to add an empty line described above as this 
        'line may be taken away and then kept depending on the 
        'configuration setting.

        If ReferenceProcessDocsSales = mEnums.PL_Processing.Beginning Then
            'then call the code that adds the line... and 
            ButtonRemove_Click(Nothing, Nothing)
        ElseIf ReferenceProcessDocsSales = mEnums.PL_Processing.Ending Then
            'then call the code that adds the line... and 

            ButtonRemove_Click(Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Every cell of a new row starts as an empty string and blnIsInserted as False, so later code
    ''' reading the row gets no null values.
    ''' </summary>
    Private Sub TableView_InitNewRow(sender As Object, e As InitNewRowEventArgs) Handles tableView1.InitNewRow
        dgDocItems.SetCellValue(e.RowHandle, "strNumbers", "")
        dgDocItems.SetCellValue(e.RowHandle, "strLocations", "")
        dgDocItems.SetCellValue(e.RowHandle, "strDescription", "")
        dgDocItems.SetCellValue(e.RowHandle, "strQty", "")
        dgDocItems.SetCellValue(e.RowHandle, "strUnit", "")
        dgDocItems.SetCellValue(e.RowHandle, "strPrice", "")
        dgDocItems.SetCellValue(e.RowHandle, "strDiscount", "")
        dgDocItems.SetCellValue(e.RowHandle, "strAmount", "")

        dgDocItems.SetCellValue(e.RowHandle, "strTaxCodes", "")
        dgDocItems.SetCellValue(e.RowHandle, "strTaxs", "")
        dgDocItems.SetCellValue(e.RowHandle, "strTaxObject", "")

        dgDocItems.SetCellValue(e.RowHandle, "strDiscountTax", "")

        dgDocItems.SetCellValue(e.RowHandle, "blnIsInserted", False)
    End Sub
    Private Sub TableView_ValidateRow(sender As Object, e As GridRowValidationEventArgs)
        Dim rowHandle As Integer = e.RowHandle
    End Sub
    ''' <summary>
    ''' -2147483647 is the DevExpress new-item row handle. An invalid row there is reported as
    ''' missing inventory with an "Input Error" caption.
    ''' </summary>
    Private Sub TableView_InvalidRowException(sender As Object, e As InvalidRowExceptionEventArgs)
        If e.RowHandle = -2147483647 Then
            e.ErrorText = "Please enter the Inventory. "
            e.WindowCaption = "Input Error"
        End If

    End Sub
    Private Sub TableView_ShownEditor(sender As Object, e As EditorEventArgs)
        ' For the new-item row, EditValueChanged is raised with the current value. The editor is
        ' then reloaded from the stored cell value, so it shows what the grid holds.
        If Me.tableView1.FocusedRowHandle = -2147483647 Then
            e.Editor.[RaiseEvent](New DevExpress.Xpf.Editors.EditValueChangedEventArgs(e.Editor.EditValue, e.Editor.EditValue))
            e.Editor.EditValue = dgDocItems.GetCellValue(e.RowHandle, e.Column)
        End If
    End Sub
    Private Sub TableView_ShowingEditor(sender As Object, e As ShowingEditorEventArgs)
        Dim rowHandle As Integer = e.RowHandle
    End Sub
#End Region

End Class
End Namespace
