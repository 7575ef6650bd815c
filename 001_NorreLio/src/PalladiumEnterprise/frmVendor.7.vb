' Drives the vendor form's contact list, e-commerce and ERP sync options, inactive-vendor check,
' renumbering, the item-price grid flxItemVendors and the withholding-tax panel. Each database
' handler opens the shared connection cn only if it is not already open, and closes it in a
' Finally block whose own errors are ignored, so no handler leaves cn open for the next one.
' Queries are keyed on strVendNameInDB, the vendor's name as stored in the database. The price
' grid uses fixed columns: 1 item code, 6 price, 7 quantity, 8 local price, 9 discount percent, 10
' landed cost factor, 11 computed cost, 12 preferred, 13 database id (0 when not yet stored) and
' 14 a changed flag.
Imports System.IO
Imports DevComponents.DotNetBar
Imports System.Data.SqlClient
Imports NorreLio.PalladiumEnterprise.PalladiumDal
Imports C1.Win.Olap.C1Olap
Imports DevExpress.XtraGrid
Imports DevExpress.XtraRichEdit.API.Native

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmVendor
    Inherits System.Windows.Forms.Form

#Region "Form Events"

    ''' <summary>
    ''' Loads the first selected contact into a new frmContact, then loops on the dialog. Cancel
    ''' refreshes all forms and ends the loop. Otherwise the edits are saved in one transaction, and
    ''' a failed save shows the error and reopens the same dialog with the user's entries still in
    ''' it.
    ''' </summary>
    Private Sub btnContactEdit_Click(sender As System.Object, e As System.EventArgs) Handles btnContactEdit.Click
        Dim lngContactId As Integer
        Dim cmdSQLCommand As SqlClient.SqlCommand
        Dim ms As MemoryStream
        Dim SqlTrans As SqlClient.SqlTransaction
        Dim lngJobTitleId As Integer

        'get the contact id
        If lvwContacts.SelectedItems.Count <> 0 Then
            ' The list item's text holds the contact id and is converted implicitly to Integer;
            ' this runs before the Try, so text that is not a number raises an exception outside
            ' the handler's error handling.
            lngContactId = lvwContacts.SelectedItems(0).Text
        Else
            Exit Sub
        End If

        ' The form is created outside the Try and the loop so that both the load step and every
        ' save attempt work on the same controls.
        Dim frmNewContact As New frmContact

        ' Edit Contact
        Try
            'open the connection
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            'fill the job title combo box
            cmdSQLCommand = New SqlCommand("SELECT lngID, strJobTitle FROM tblJobTitles ORDER BY strJobTitle ASC", cn)
            ' Only the title text goes into the combo; the matching id is looked up again by text
            ' when saving.
            Using drSQLReader As SqlDataReader = cmdSQLCommand.ExecuteReader
                While drSQLReader.Read()
                    frmNewContact.ddlJobTitle.Items.Add(drSQLReader.Item(1).ToString)
                End While
                drSQLReader.Close()
            End Using

            'select the contact information to edit
            cmdSQLCommand = New SqlCommand("SELECT c.strName, j.strJobTitle, c.strEmail, c.strTel, c.strFax, c.strCell, " & _
                                           "c.strStreet1, c.strStreet2, c.strCity, c.strProvince, c.strPostal,  " & _
                                           "c.strNotes, c.strFacebook, c.strLinkedIn, c.strSkype, c.imgPicture " & _
                                           "FROM tblVendorContacts AS c LEFT JOIN tblJobTitles AS j ON c.intJobTitle = j.lngID " & _
                                           "WHERE c.lngID = @SQintContactId", cn)
            cmdSQLCommand.Parameters.AddWithValue("@SQintContactId", lngContactId)

            'execute reader
            Using drSQLReader As SqlDataReader = cmdSQLCommand.ExecuteReader

                'read the data reader
                drSQLReader.Read()

                'display the details
                With frmNewContact
                    ' If no contact row matches, Read has returned False and this first Item
                    ' access throws, so the Catch shows the error and the dialog never opens. A
                    ' DBNull in any column assigned without ToString fails the same way; column 1
                    ' uses ToString, so a contact whose title has no matching row (LEFT JOIN) just
                    ' shows an empty title.
                    .txtName.Text = drSQLReader.Item(0)
                    .ddlJobTitle.Text = drSQLReader.Item(1).ToString
                    .txtEmail.Text = drSQLReader.Item(2)
                    .txtPhone.Text = drSQLReader.Item(3)
                    .txtFax.Text = drSQLReader.Item(4)
                    .txtCell.Text = drSQLReader.Item(5)
                    .txtStreet1.Text = drSQLReader.Item(6)
                    .txtStreet2.Text = drSQLReader.Item(7)
                    .txtCity.Text = drSQLReader.Item(8)
                    ' FindStringExact returns -1 when the stored province is not in the list,
                    ' which leaves the combo with no selection.
                    .cboProvince.SelectedIndex = .cboProvince.FindStringExact(drSQLReader.Item(9))
                    .txtPostal.Text = drSQLReader.Item(10)
                    .txtNotes.Text = drSQLReader.Item(11)
                    .txtFacebook.Text = drSQLReader.Item(12)
                    .txtLinkedIn.Text = drSQLReader.Item(13)
                    .txtSkype.Text = drSQLReader.Item(14)
                    ' A NULL picture leaves the picture box and chkCustomImage untouched. The
                    ' stream is not disposed because Image.FromStream needs its stream to stay
                    ' open for as long as the image is used.
                    If Not drSQLReader.IsDBNull(15) Then
                        ms = New MemoryStream(DirectCast(drSQLReader.Item(15), Byte()))
                        .pbImage.Image = Image.FromStream(ms)
                        .chkCustomImage.Checked = True ' YES
                    End If
                End With
            End Using

        Catch ex As Exception
            'Display the error message
            ErrorDialog.Show(ex, Me, False)
            ' Exit Sub skips the dialog when loading fails; the Finally below still runs first and
            ' closes the connection.
            Exit Sub

        Finally
            'close the connection
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
                'Do nothing...
            End Try
        End Try

        ' The loop condition 1 = 1 is constant, so the loop ends only through Exit Do on Cancel or
        ' after a successful commit.
        Do

            'show the contact form
            If frmNewContact.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                MainForm.RefreshAllForms()
                Exit Do
            End If

            'clear the transaction object
            SqlTrans = Nothing

            'it is possible that changes were made
            Try
                'open the connection
                If cn.State <> ConnectionState.Open Then
                    ' The connection is reopened on each attempt because the Finally of the
                    ' previous attempt closed it.
                    cn.Open()
                End If

                'begin transaction
                SqlTrans = cn.BeginTransaction

                'get the job title id
                lngJobTitleId = 0
                ' An empty title leaves the id at 0. Title text with no matching row in
                ' tblJobTitles also leaves it at 0, because HasRows is False.
                If frmNewContact.ddlJobTitle.Text <> "" Then
                    ' The command takes SqlTrans because SqlClient rejects commands on a
                    ' connection that has a pending transaction unless the command is enlisted in
                    ' it.
                    cmdSQLCommand = New SqlCommand("SELECT lngID FROM tblJobTitles WHERE strJobtitle = @SQstrJobTitle", cn, SqlTrans)
                    cmdSQLCommand.Parameters.AddWithValue("@SQstrJobTitle", frmNewContact.ddlJobTitle.Text)
                    Using drSQLReader As SqlDataReader = cmdSQLCommand.ExecuteReader()
                        If drSQLReader.HasRows Then
                            drSQLReader.Read()
                            lngJobTitleId = drSQLReader.Item(0)
                        End If
                    End Using
                End If

                'update the contact
                cmdSQLCommand = New SqlCommand("UPDATE tblVendorContacts SET strName = @SQstrName, strVendName = @SQstrVendName, intJobTitle = @SQintJobTitle, " & _
                                               "strEmail = @SQstrEmail, strTel = @SQstrTel, strFax = @SQstrFax, strCell = @SQstrCell, " & _
                                               "strStreet1 = @SQstrStreet1, strStreet2 = @SQstrStreet2, strCity = @SQstrCity, " & _
                                               "strProvince = @SQstrProvince, strPostal = @SQstrPostal, strNotes = @SQstrNotes, " & _
                                               "strFacebook = @SQstrFacebook, strLinkedIn = @SQstrLinkedIn, strSkype = @SQstrSkype, " & _
                                               "imgPicture = @SQimgPicture WHERE lngID = @SQintContactId", cn, SqlTrans)

                With frmNewContact
                    cmdSQLCommand.Parameters.AddWithValue("@SQintContactId", lngContactId)
                    cmdSQLCommand.Parameters.AddWithValue("@SQstrName", .txtName.Text)
                    ' The contact's vendor name is written from strVendNameInDB, so the contact
                    ' stays tied to this form's vendor.
                    cmdSQLCommand.Parameters.AddWithValue("@SQstrVendName", strVendNameInDB)
                    cmdSQLCommand.Parameters.AddWithValue("@SQintJobTitle", lngJobTitleId)
                    cmdSQLCommand.Parameters.AddWithValue("@SQstrEmail", .txtEmail.Text)
                    cmdSQLCommand.Parameters.AddWithValue("@SQstrTel", .txtPhone.Text)
                    cmdSQLCommand.Parameters.AddWithValue("@SQstrFax", .txtFax.Text)
                    cmdSQLCommand.Parameters.AddWithValue("@SQstrCell", .txtCell.Text)
                    cmdSQLCommand.Parameters.AddWithValue("@SQstrStreet1", .txtStreet1.Text)
                    cmdSQLCommand.Parameters.AddWithValue("@SQstrStreet2", .txtStreet2.Text)
                    cmdSQLCommand.Parameters.AddWithValue("@SQstrCity", .txtCity.Text)
                    cmdSQLCommand.Parameters.AddWithValue("@SQstrProvince", .cboProvince.Text)
                    cmdSQLCommand.Parameters.AddWithValue("@SQstrPostal", .txtPostal.Text)
                    cmdSQLCommand.Parameters.AddWithValue("@SQstrNotes", .txtNotes.Text)
                    cmdSQLCommand.Parameters.AddWithValue("@SQstrFacebook", .txtFacebook.Text)
                    cmdSQLCommand.Parameters.AddWithValue("@SQstrLinkedIn", .txtLinkedIn.Text)
                    cmdSQLCommand.Parameters.AddWithValue("@SQstrSkype", .txtSkype.Text)
                    'save the image
                    If .chkCustomImage.Checked Then
                        ms = New MemoryStream()
                        .pbImage.Image.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                        cmdSQLCommand.Parameters.Add("@SQimgPicture", SqlDbType.Image).Value = ms.ToArray()
                    Else
                        cmdSQLCommand.Parameters.Add("@SQimgPicture", SqlDbType.Image).Value = System.DBNull.Value
                    End If

                End With

                ' The result is not checked; if the contact row no longer exists, zero rows change
                ' and the transaction still commits.
                cmdSQLCommand.ExecuteNonQuery()

                'commit update
                SqlTrans.Commit()

                'refresh the listview
                RefreshContacts()

                'exit the loop
                Exit Do

            Catch ex As Exception
                'Roll it back
                Try
                    ' SqlTrans is still Nothing when the failure happened before BeginTransaction,
                    ' for example when Open failed, so there is nothing to roll back.
                    If SqlTrans IsNot Nothing Then SqlTrans.Rollback()
                Catch
                    'Do nothing...the rollback failed.  this can happen, for example, because
                    '   the connection with the database was lost.
                End Try

                'Display the error message
                ErrorDialog.Show(ex, Me, False)
                'give the user the chance to fix it or cancel
            Finally
                'close the connection
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                    'Do nothing...
                End Try

            End Try

        Loop While 1 = 1

    End Sub

    ''' <summary>
    ''' Activating an item, by double-click or Enter, runs the edit handler through PerformClick, so
    ''' both paths share one code path.
    ''' </summary>
    Private Sub lvwContacts_ItemActivate(sender As System.Object, e As System.EventArgs) Handles lvwContacts.ItemActivate
        btnContactEdit.PerformClick()
    End Sub

    ''' <summary>
    ''' Deletes every selected contact, each in its own transaction. A failure on one contact shows
    ''' the error, rolls back only that delete and moves on to the next selected item. The list is
    ''' refreshed after each successful commit.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As System.Object, e As System.EventArgs) Handles btnContactDelete.Click
        Dim lngContactId As Integer
        Dim SqlTrans As SqlClient.SqlTransaction
        Dim SqlCmd As SqlClient.SqlCommand

        'get the contact id
        If lvwContacts.SelectedItems.Count <> 0 Then
            For Each lvItem As ListViewItem In lvwContacts.SelectedItems
                ' As in the edit handler, the item text is the contact id.
                lngContactId = lvItem.Text

                'clear the transaction object
                SqlTrans = Nothing

                'it is possible that changes were made
                Try
                    'open the connection
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If

                    'begin transaction
                    SqlTrans = cn.BeginTransaction

                    'delete the contact
                    SqlCmd = New SqlCommand("DELETE FROM tblVendorContacts WHERE lngID = @intContactId", cn, SqlTrans)

                    SqlCmd.Parameters.AddWithValue("@intContactId", lngContactId)

                    SqlCmd.ExecuteNonQuery()

                    'commit update
                    SqlTrans.Commit()

                    'refresh the listview
                    RefreshContacts()

                Catch ex As Exception
                    'Roll it back
                    Try
                        If SqlTrans IsNot Nothing Then SqlTrans.Rollback()
                    Catch
                        'Do nothing...the rollback failed.  this can happen, for example, because
                        '   the connection with the database was lost.
                    End Try

                    'Display the error message
                    ErrorDialog.Show(ex, Me, False)
                Finally
                    'close the connection
                    Try
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch
                        'Do nothing...
                    End Try

                End Try

            Next

        End If

    End Sub

    Private Sub chkDisableECommerce_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkDisableECommerce.CheckedChanged
        ' The three group boxes follow the checkbox in the opposite sense: ticking it disables
        ' them and unticking it enables them.
        gbxECOMSettings.Enabled = Not chkDisableECommerce.Checked
        gbxECOMSync.Enabled = Not chkDisableECommerce.Checked
        gbxCustDetails.Enabled = Not chkDisableECommerce.Checked

        If chkDisableECommerce.Checked Then
            ' Clearing the ERP combo raises its SelectedIndexChanged, and so GoodToGo, if it had a
            ' selection. Unticking each sync box below raises its own handler, which also disables
            ' and clears that box's dependent option.
            cboERPSystem.SelectedIndex = -1
            txtURLAddress.Clear()
            txtERPAccountNo.Clear()
            txtERPPassword.Clear()
            txtCustomerName.Clear()

            chkSyncItems.Checked = False
            chkSyncItemBOM.Checked = False
            chkSyncItemPrices.Checked = False
            chkSyncCust.Checked = False
            chkSyncPO.Checked = False
            chkSyncAR.Checked = False
            chkEnablePOeSubmit.Checked = False
            chkEnableDSeSubmit.Checked = False
            chkItemMasterFile.Checked = False
            chkItemBOM.Checked = False
            chkItemPricing.Checked = False
            chkLinkedCustomers.Checked = False
            chkPurchaseOrders.Checked = False
        End If

    End Sub

    Private Sub cboERPSystem_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboERPSystem.SelectedIndexChanged
        ' GoodToGo is re-run whenever the ERP system selection changes.
        GoodToGo()
    End Sub

    Private Sub chkSyncItems_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSyncItems.CheckedChanged
        ' Each sync checkbox enables its dependent option and clears that option in both
        ' directions. For example, ticking chkSyncItems enables chkItemMasterFile but leaves it
        ' unchecked, so the user has to choose it again.
        chkItemMasterFile.Enabled = chkSyncItems.Checked : chkItemMasterFile.Checked = False
    End Sub

    Private Sub chkSyncItemBOM_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSyncItemBOM.CheckedChanged
        chkItemBOM.Enabled = chkSyncItemBOM.Checked : chkItemBOM.Checked = False
    End Sub

    Private Sub chkSyncItemPrices_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSyncItemPrices.CheckedChanged
        ' Besides the dependent option, chkUpdateSP is also cleared here, but its Enabled state is
        ' not changed.
        chkItemPricing.Enabled = chkSyncItemPrices.Checked : chkItemPricing.Checked = False : chkUpdateSP.Checked = False
    End Sub

    Private Sub chkSyncCust_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSyncCust.CheckedChanged
        chkLinkedCustomers.Enabled = chkSyncCust.Checked : chkLinkedCustomers.Checked = False
    End Sub

    Private Sub chkSyncPO_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSyncPO.CheckedChanged
        chkPurchaseOrders.Enabled = chkSyncPO.Checked : chkPurchaseOrders.Checked = False
    End Sub

    Private Sub chkInactive_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkInactive.CheckedChanged

        ' The check runs only for user changes made after loading and only when the box is being
        ' ticked; unticking, or the programmatic untick at the end, passes straight through.
        If Not blnLoadingForm AndAlso chkInactive.Checked Then
            Try
                Dim decBalDue As Decimal = 0
                Dim strCurr As String = ""
                'open the connection
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                'Get all outstanding invoices
                Dim cmdSQLCommand As SqlCommand = New SqlCommand("SELECT tblVendors.decBalDue, tblVendors.decBalDueF, tblVendors.strCurrency, " & _
                                                                 "tblCurrency.strCurrSymbol " & _
                                                                "FROM tblVendors INNER JOIN tblCurrency ON tblVendors.strCurrency = tblCurrency.strCurrency " & _
                                                                "WHERE tblVendors.strVendName = @SQVendName", cn)
                cmdSQLCommand.Parameters.AddWithValue("@SQVendName", strVendNameInDB)
                ' The vendor's currency is compared case-insensitively with PL_HomeCurrencyCode. A
                ' home-currency vendor uses decBalDue, and any other currency uses the foreign
                ' balance decBalDueF. If several rows come back, the last one read wins. If the
                ' vendor's currency has no tblCurrency row, the INNER JOIN returns nothing and the
                ' balance stays 0, so no prompt appears.
                Using drSQLReader As SqlDataReader = cmdSQLCommand.ExecuteReader()
                    While drSQLReader.Read
                        strCurr = drSQLReader.Item(3)
                        If StrComp(drSQLReader.Item(2), PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then
                            decBalDue = drSQLReader.Item(0)
                        Else
                            decBalDue = drSQLReader.Item(1)
                        End If
                    End While
                    drSQLReader.Close()
                End Using

                ' Only a positive balance asks for confirmation; a zero or credit balance lets the
                ' box stay ticked. Answering Yes keeps it ticked, and any other answer unticks it.
                If decBalDue > 0 Then
                    If MessageBox.Show("This " & PL_NameVendors & " Contains an Outstanding Balance: " & strCurr & " " & Format(decBalDue, "#,##0.00") & vbCrLf & vbCrLf & PL_MessageDisplay,
                                        Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Else
                        chkInactive.Checked = False
                    End If
                End If

            Catch ex As Exception
                'Display the error message
                ErrorDialog.Show(ex, Me, False)
            Finally
                'make sure connection closed
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                    'Do nothing...
                End Try
            End Try
        End If

    End Sub

    Private Sub btnRenumber_Click(sender As System.Object, e As System.EventArgs) Handles btnRenumber.Click
        Dim frmVRenumber As New frmVendorRenumber

        ' The current number is passed in, and on OK the renumber dialog's masked text is copied
        ' back. Nothing is written to the database here.
        frmVRenumber.txtVendorNumber.Text = txtVendorNumber.Text

        If frmVRenumber.ShowDialog(Me) = DialogResult.OK Then
            txtVendorNumber.Text = frmVRenumber.mtbVendorNumber.Text
        End If

    End Sub

    Private Sub btnPriceNew_Click(sender As System.Object, e As System.EventArgs) Handles btnPriceNew.Click

        ' The picker is opened to find items and services. Each selected item is then added to the
        ' price grid unless it is already there.
        Dim frmNewCust As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.ItemService, "", "", False, "REGULAR", "", False, False, "", False, "")
        Dim blnFound As Boolean

        If frmNewCust.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Try
                For Each selItem In frmNewCust.SelectedItems
                    blnFound = False

                    ' Row 0 is the header, so the scan starts at 1. Item codes are compared
                    ' case-insensitively, and rows added earlier in this same loop are included,
                    ' so a code picked twice is only added once.
                    For i As Integer = 1 To flxItemVendors.Rows.Count - 1
                        If StrComp(flxItemVendors.Item(i, 1), selItem.ItemCode, CompareMethod.Text) = 0 Then
                            blnFound = True
                            Exit For
                        End If
                    Next

                    If Not blnFound Then
                        Dim row As C1.Win.C1FlexGrid.Row = flxItemVendors.Rows.Add

                        row.Item(1) = selItem.ItemCode
                        row.Item(2) = selItem.ItemDescription
                        row.Item(3) = ""
                        row.Item(4) = ""
                        ' A new row starts with price 0, quantity 1 and zero local price,
                        ' discount, landed cost and computed cost.
                        row.Item(5) = 0
                        row.Item(6) = 0D
                        row.Item(7) = 1
                        row.Item(8) = 0D
                        row.Item(9) = 0D
                        row.Item(10) = 0D
                        row.Item(11) = 0D
                        ' Rows.Count is 2 only when this is the first data row below the header.
                        ' For example, an empty grid has Count 1 and goes to 2 after Add, so only
                        ' the first item added to an empty grid becomes preferred.
                        If flxItemVendors.Rows.Count = 2 Then
                            row.Item(12) = True
                        End If
                        ' Id 0 marks a row not yet stored in tblInvVend, and column 14 True flags
                        ' it as changed.
                        row.Item(13) = 0
                        row.Item(14) = True

                    End If

                Next
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try

        End If

    End Sub

    Private Sub btnPriceDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnPriceDelete.Click
        Dim lngID As Integer
        Dim SqlCmd As SqlClient.SqlCommand

        ' RowSel > 0 rules out the header row, but the id and the removed row are taken from the
        ' current Row.
        If flxItemVendors.RowSel > 0 Then

            Try
                lngID = CInt(flxItemVendors.Item(flxItemVendors.Row, 13))

                ' Only rows already stored (id above 0) are deleted from tblInvVend, immediately
                ' and without a transaction. Rows with id 0 exist only in the grid and are just
                ' removed from it.
                If lngID > 0 Then
                    'open the connection
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If

                    SqlCmd = New SqlCommand("DELETE FROM tblInvVend WHERE lngID = @SQlngID", cn)
                    SqlCmd.Parameters.AddWithValue("@SQlngID", lngID)
                    SqlCmd.ExecuteNonQuery()
                End If

                ' The row leaves the grid only once the database delete succeeded.
                flxItemVendors.Rows.Remove(flxItemVendors.Row)
            Catch ex As Exception
                'Display the error message
                ErrorDialog.Show(ex, Me, False)
            Finally
                'close the connection
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                    'Do nothing...
                End Try
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Keeps the price columns consistent after a cell edit and marks the row as changed in column
    ''' 14, whichever column was edited.
    ''' </summary>
    Private Sub flxItemVendors_AfterEdit(sender As System.Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxItemVendors.AfterEdit
        Dim blnUpdate As Boolean

        Try
            blnUpdate = False

            Dim decPrice As Decimal = 0
            Dim decQty As Decimal = 0
            Dim decLocalPrice As Decimal = 0
            Dim decDiscPerc As Decimal = 0
            Dim decLandedCostFactor As Decimal = 0

            If e.Col = 6 Or e.Col = 7 Then
                'Qty and Price have changed
                blnUpdate = True
                ' Editing price or quantity recalculates the local price as price times quantity.
                ' For example, price 50 and quantity 4 give a local price of 200.
                flxItemVendors.Item(e.Row, 8) = flxItemVendors.Item(e.Row, 6) * flxItemVendors.Item(e.Row, 7)

            ElseIf e.Col = 8 Then
                blnUpdate = True

                'update Qty
                If CDec(flxItemVendors.Item(e.Row, 6)) > 0 Then
                    ' Editing the local price works backward to the quantity, local price divided
                    ' by price. A price of zero sets the quantity to 1 so the division is avoided.
                    flxItemVendors.Item(e.Row, 7) = flxItemVendors.Item(e.Row, 8) / flxItemVendors.Item(e.Row, 6)
                Else
                    flxItemVendors.Item(e.Row, 7) = 1
                End If

            ElseIf e.Col = 9 Or e.Col = 10 Then
                blnUpdate = True
            End If

            If blnUpdate Then
                With flxItemVendors
                    decPrice = CDec(.Item(e.Row, 6))
                    decQty = CDec(.Item(e.Row, 7))
                    decLocalPrice = CDec(.Item(e.Row, 8))
                    decDiscPerc = CDec(.Item(e.Row, 9))
                    decLandedCostFactor = CDec(.Item(e.Row, 10))

                    ' The cost adds the landed cost factor and then takes off the discount, both
                    ' as percentages. For example, local price 200, landed cost 10 and discount 5
                    ' give 200 × 1.10 × 0.95 = 209.
                    .Item(e.Row, 11) = (decLocalPrice * ((decLandedCostFactor + 100) / 100) * ((100 - decDiscPerc) / 100))
                End With
            End If

            ' Column 14 flags the row as changed even when the edited column triggers no
            ' recalculation.
            flxItemVendors.Item(e.Row, 14) = True

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    Private Sub btnVendorPrices_Click(sender As System.Object, e As System.EventArgs) Handles btnVendorPrices.Click

        Try
            ' The import/export dialog receives the vendor name and the selected currency code.
            ' The grid is reloaded from the database only when the dialog returns OK.
            Dim frmInvImpExp As New frmInvImportExportVend(strVendNameInDB, cboCurrencyCodes.Text)

            If frmInvImpExp.ShowDialog = Windows.Forms.DialogResult.OK Then

                'open the connection
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                ' Setting Count to 1 removes every data row and keeps the header. BeginUpdate
                ' suspends repainting while the rows are refilled.
                flxItemVendors.Rows.Count = 1
                flxItemVendors.BeginUpdate()

                'select the vendor's item prices
                Dim cmdSQLCommand As SqlCommand = New SqlCommand("SELECT tblInvVend.strPartNumber, tblInv.strDesc, strItemCode, strItemDesc, intWarrantyDays, " & _
                                                                 "decPrice, decLocalPrice, decDiscPerc, decLandedCostFactor, bitPreferred, lngID " & _
                                                                 "FROM tblInvVend INNER JOIN tblInv ON tblInvVend.strPartNumber = tblInv.strPartNumber " & _
                                                                 "WHERE strVendName = @SQVendName " & _
                                                                 "ORDER BY tblInvVend.strPartNumber", cn)
                cmdSQLCommand.Parameters.AddWithValue("@SQVendName", strVendNameInDB)
                Using drSQLReader As SqlDataReader = cmdSQLCommand.ExecuteReader()
                    While drSQLReader.Read
                        Dim row As C1.Win.C1FlexGrid.Row = flxItemVendors.Rows.Add

                        row.Item(1) = CStr(drSQLReader.Item(0))
                        row.Item(2) = CStr(drSQLReader.Item(1))
                        row.Item(3) = CStr(drSQLReader.Item(2))
                        row.Item(4) = CStr(drSQLReader.Item(3))
                        row.Item(5) = CInt(drSQLReader.Item(4))
                        row.Item(6) = CDec(drSQLReader.Item(5))
                        ' The quantity is not read from a column. It is derived the same way as in
                        ' AfterEdit, local price divided by price, or 1 when the price is 0, and
                        ' the cost in column 11 uses the same formula as AfterEdit.
                        row.Item(7) = If(CDec(drSQLReader.Item(5)) > 0, CDec(drSQLReader.Item(6)) / CDec(drSQLReader.Item(5)), 1)
                        row.Item(8) = CDec(drSQLReader.Item(6))
                        row.Item(9) = CDec(drSQLReader.Item(7))
                        row.Item(10) = CDec(drSQLReader.Item(8))
                        row.Item(11) = CDec(drSQLReader.Item(6)) * ((CDec(drSQLReader.Item(8)) + 100) / 100) * ((100 - CDec(drSQLReader.Item(7))) / 100)
                        row.Item(12) = CBool(drSQLReader.Item(9))
                        row.Item(13) = CInt(drSQLReader.Item(10))
                        ' Rows loaded from the database start unflagged in column 14, unlike rows
                        ' added or edited in the grid.
                        row.Item(14) = False
                    End While
                    drSQLReader.Close()
                End Using

            End If

        Catch ex As Exception
            'Display the error message
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' EndUpdate sits in the Finally so repainting resumes even when loading fails.
            flxItemVendors.EndUpdate()
            'close the connection
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'Do nothing...
            End Try
        End Try

    End Sub

    Private Sub chkWithHoldTax_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkWithHoldTax.CheckedChanged
        ' The panel follows the checkbox. Unticking also clears the chosen tax code and the
        ' exemption list, so nothing stale stays behind if it is ticked again.
        pnlWithholdTaxSetup.Enabled = chkWithHoldTax.Checked
        If Not chkWithHoldTax.Checked Then
            cboWTTaxCode.SelectedIndex = -1
            lstWTExempt.Items.Clear()
        End If
        ' GoodToGo is re-run after every change to the withholding-tax checkbox.
        GoodToGo()
    End Sub

#End Region

End Class
End Namespace
