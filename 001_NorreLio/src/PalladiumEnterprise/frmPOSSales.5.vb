' Handles the point-of-sale form's gated actions: removing lines, adding a discount line and
' voiding the sale. It also toggles refunds mode and saves new optional-field values for
' autocomplete. Removal, discount and void share one pattern: when the current user lacks the
' POSDrawers flag, an authorisation dialog listing eligible users loops until a password matches
' or the user cancels, and then a clAuthTrack entry is appended to oAuthorizeTracking before the
' action runs. Each of those works on the flxSales grid, where two rows or fewer means there is no
' sale line to act on, and refunds mode is carried by lblReturn.Visible.
' SaveOptionalFieldsAutoComplete writes to tblAutoComplete over the shared connection, optionally
' inside a caller's transaction.
Imports System.Data.SqlClient
Imports C1.C1Excel
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxType
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Imports NorreLio.Palladium.Common.Settings.mSystemVariables
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.DAL
Imports NorreLio.Palladium.Views
Imports PallComLibDB.clDataAccess
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPOSSales
    Inherits System.Windows.Forms.Form

#Region " Member Variables "

#End Region


#Region "Authorized User Methods "

    ''' <summary>
    ''' Lets the cashier pick sale lines to delete in a separate dialog, after the void permission
    ''' check and, when needed, another user's sign-off. Ticked lines are removed from flxSales one
    ''' at a time, each followed by the after-delete handler, and CheckForReturns runs once all
    ''' removals are done.
    ''' </summary>
    Private Sub cmdRemoveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveItem.Click
        Dim frmNewfrmAuthorization As frmAuthorization

        '//Check to see there is a line to remove
        If Me.flxSales.Rows.Count <= 2 Then
            Me.txtInput.Focus()
            Exit Sub
        End If

        '//Check to see function to void is allowed
        If Not PL_POSAllowVoids Then
            Me.txtInput.Focus()
            Exit Sub
        End If

        '//Authorisation if not administrator
        If Not PL_oCurrentUser.POSDrawers Then
            ' Users without the POSDrawers flag need sign-off from another user who has it; users
            ' with the flag skip straight to the removal list.
            frmNewfrmAuthorization = New frmAuthorization(frmAuthorization.AuthType.POS)
            frmNewfrmAuthorization.Text = "Remove " & frmNewfrmAuthorization.Text

            Try
                Dim clUsers As New clUsers
                For Each user As cUser In clUsers
                    ' Only users holding POSDrawers who are not locked out are offered as
                    ' authorisers.
                    If user.POSDrawers AndAlso Not user.IsLockedOut Then frmNewfrmAuthorization.lvwUsers.Items.Add(user.UserName, 0)
                Next

                ' Repeats until the selected user's password matches or the dialog is cancelled; a
                ' wrong password clears the box and shows the dialog again, for as many attempts
                ' as it takes.
                Do
200:
                    'Display the Authorisation form
                    If frmNewfrmAuthorization.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                        Me.txtInput.Focus()
                        Exit Sub
                    End If
                    'Check to make sure password is correct
                    If clUsers.Item(frmNewfrmAuthorization.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(frmNewfrmAuthorization.txtPassword.Text) Then
                        Exit Do
                    Else
                        MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        frmNewfrmAuthorization.txtPassword.Clear()
                    End If
                Loop

                ' Records the authorising user, the current user, the line-removal change type and
                ' an optional reason; it is built only after the password matched.
                Dim oAuthTracking As New clAuthTrack

                oAuthTracking.DocType = mEntEnums.PL_AuthID.SalesOrder
                oAuthTracking.Adjust = False

                oAuthTracking.AuthUserName = frmNewfrmAuthorization.lvwUsers.SelectedItems(0).Text
                oAuthTracking.UserName = PL_oCurrentUser.UserName
                oAuthTracking.ChangeType = PL_AdjustAreas.PL_POSLnRem

                If Len(frmNewfrmAuthorization.cboAuthReason.Text) > 0 Then
                    oAuthTracking.ReasonCode = frmNewfrmAuthorization.cboAuthReason.Text
                End If

                ' This method only appends to oAuthorizeTracking, one entry per authorised
                ' removal.
                Me.oAuthorizeTracking.Add(oAuthTracking)

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Me.txtInput.Focus()
                Exit Sub
            End Try
        End If

100:
        ' The removal list is built from every grid row after the first whose part column is
        ' non-empty, so blank rows never appear as choices.
        Dim frmNewfrmFrmPOSSalesRemoveItem As New frmPOSSalesRemoveItem

        '//Build Arraylist to pass to Remove Item form
        For intRowID As Integer = 1 To Me.flxSales.Rows.Count - 1
            If Len(CStr(Me.flxSales(intRowID, 1))) > 0 Then
                With frmNewfrmFrmPOSSalesRemoveItem.flxRemove.Rows.Add
                    .Item(0) = Me.flxSales(intRowID, 1) '//Part ID
                    .Item(1) = Me.flxSales(intRowID, 3) '//Part Description
                    .Item(2) = Me.flxSales(intRowID, 6) '//Sales Units
                    ' The grid row index is kept so a chosen entry can be mapped back to flxSales;
                    ' column 4 is the tick flag and starts unticked.
                    .Item(3) = intRowID '//Row ID of grid
                    .Item(4) = False
                End With
            End If
        Next

        If frmNewfrmFrmPOSSalesRemoveItem.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Walks the list bottom-up so higher grid rows are removed first and the stored
            ' indices of lower rows stay valid; with rows 3 and 5 ticked, removing 5 then 3 hits
            ' both lines, whereas removing 3 first would shift the old row 5 up to index 4.
            For intList As Integer = frmNewfrmFrmPOSSalesRemoveItem.flxRemove.Rows.Count - 1 To 1 Step -1
                If CBool(frmNewfrmFrmPOSSalesRemoveItem.flxRemove(intList, 4)) Then
                    Dim intRowToRemove As Integer = CInt(frmNewfrmFrmPOSSalesRemoveItem.flxRemove(intList, 3))
                    Me.flxSales.Rows.Remove(intRowToRemove)
                    ' Runs the after-delete handler once per removed row, passing Nothing for both
                    ' sender and arguments, so that handler must not depend on them.
                    flxSales_AfterDeleteRow(Nothing, Nothing)
                End If
            Next

            ' Runs whenever the dialog returned OK, even if nothing was ticked.
            CheckForReturns()
            Me.txtInput.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Adds a discount line after checking that discounts are allowed, that both totals are
    ''' positive and that refunds mode is off, with sign-off when needed. The discount dialog is
    ''' given the total to discount against, and its result is written into the grid's last row
    ''' before totals are recalculated.
    ''' </summary>
    Private Sub cmdDiscount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDiscount.Click
        Dim frmNewfrmAuthorization As frmAuthorization

        Dim blnIncExc As Boolean
        Dim frmNewClsPOSDiscount As frmDiscount
        Dim lngStep As Integer
        Dim lngRowCount As Integer

        '//Check to see there are lines to apply discount to
        If Me.flxSales.Rows.Count <= 2 Then
            Me.txtInput.Focus()
            Exit Sub
        End If

        '//Check to see function is allowed
        If Not PL_POSAllowDisc Then
            Me.txtInput.Focus()
            Exit Sub
        End If

        '//Check to see there is a total value
        If decGrandTotal <= 0 Or decSubTotal <= 0 Or Me.lblReturn.Visible = True Then
            Me.txtInput.Focus()
            Exit Sub
        End If

        ' Same authorisation pattern as cmdRemoveItem_Click, recorded with the discount change
        ' type; here the Finally disposes the dialog on every path out of the Try, including a
        ' cancel that exits directly.
        If Not PL_oCurrentUser.POSDrawers Then
            frmNewfrmAuthorization = New frmAuthorization(frmAuthorization.AuthType.POS)
            frmNewfrmAuthorization.Text = "Line Discount " & frmNewfrmAuthorization.Text

            Try
                Dim clUsers As New clUsers
                For Each user As cUser In clUsers
                    If user.POSDrawers AndAlso Not user.IsLockedOut Then frmNewfrmAuthorization.lvwUsers.Items.Add(user.UserName, 0)
                Next

                Do
                    lngStep = 200
                    'Display the Authorisation form
                    If frmNewfrmAuthorization.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                    lngStep = 220
                    'Check to make sure password is correct
                    If clUsers.Item(frmNewfrmAuthorization.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(frmNewfrmAuthorization.txtPassword.Text) Then
                        Exit Do
                    Else
                        MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        frmNewfrmAuthorization.txtPassword.Clear()
                    End If
                Loop

                Dim oAuthTracking As New clAuthTrack

                oAuthTracking.DocType = mEntEnums.PL_AuthID.SalesOrder
                oAuthTracking.Adjust = False

                oAuthTracking.AuthUserName = frmNewfrmAuthorization.lvwUsers.SelectedItems(0).Text
                oAuthTracking.UserName = PL_oCurrentUser.UserName
                oAuthTracking.ChangeType = PL_AdjustAreas.PL_POSDisc

                If Len(frmNewfrmAuthorization.cboAuthReason.Text) > 0 Then
                    oAuthTracking.ReasonCode = frmNewfrmAuthorization.cboAuthReason.Text
                End If

                Me.oAuthorizeTracking.Add(oAuthTracking)

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Me.txtInput.Focus()
                Exit Sub
            Finally
                frmNewfrmAuthorization.Dispose()
            End Try
        End If

        lngStep = 100

        '//Find out if Settings includes tax
        Try
            ' Tax inclusion is taken from the first definition of the current tax code; when tax
            ' is not set up, or reading the code throws, the discount is treated as excluding tax.
            If oTaxCodes.TaxNotSetup = False Then
                blnIncExc = oTaxCodes.Code(strTaxCode).Definition(1).Included
            Else
                blnIncExc = False
            End If
        Catch Ex As Exception
            blnIncExc = False
        End Try

        '//Show Form
        frmNewClsPOSDiscount = New frmDiscount(PL_SalesReceivablesApply)

        ' The choice decides which total the discount is measured against: with a subtotal of 100
        ' and a grand total of 115, an exclusive setting passes 100 and an inclusive one passes
        ' 115.
        If blnIncExc = False Then
            frmNewClsPOSDiscount.lblIncExc.Text = "Discount Excludes Taxes"
            frmNewClsPOSDiscount.lblIncExc.ForeColor = Color.Blue
            frmNewClsPOSDiscount.decOrderTotal = decSubTotal
        Else
            frmNewClsPOSDiscount.lblIncExc.Text = "Discount Includes Taxes"
            frmNewClsPOSDiscount.lblIncExc.ForeColor = Color.Green
            frmNewClsPOSDiscount.decOrderTotal = decGrandTotal
        End If

        '//Display form and retrieve results
        If frmNewClsPOSDiscount.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Me.txtInput.Focus()
            Exit Sub
        End If

        '//Add result to Grid
        lngRowCount = Me.flxSales.Rows.Count - 1
        ' The last grid row is wiped of data and formatting and locked against editing, so the
        ' discount occupies whatever row is last at this moment.
        Me.flxSales.Rows(lngRowCount).Clear(C1.Win.C1FlexGrid.ClearFlags.All)
        Me.flxSales.Rows(lngRowCount).AllowEditing = False
        Me.flxSales(lngRowCount, 1) = frmNewClsPOSDiscount.txtPartNumber.Text
        Me.flxSales(lngRowCount, 3) = frmNewClsPOSDiscount.txtDesc.Text
        ' Each written column goes to FlxAfterEdit with its column and row before the next is set:
        ' part number, then quantity -1, then the discount value in column 6, so processing tied
        ' to each column runs in that order.
        FlxAfterEdit(1, lngRowCount, 0)
        Me.flxSales(lngRowCount, 4) = -1
        FlxAfterEdit(4, lngRowCount, 0)
        Me.flxSales(lngRowCount, 6) = frmNewClsPOSDiscount.decDisValue
        FlxAfterEdit(6, lngRowCount, 0)

        '//Clear up
        Me.CalcTotals()
        ' CalcTotals has already run when the selection moves to the new last row, so the
        ' displayed totals include the discount.
        Me.flxSales.Select(Me.flxSales.Rows.Count - 1, 1, True)
        Me.txtInput.Focus()

    End Sub

    ''' <summary>
    ''' Voids the current sale by resetting the form through ClearForm(True), after the void
    ''' permission check, sign-off when needed and a confirmation prompt.
    ''' </summary>
    Private Sub cmdVoid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoid.Click
        Dim frmNewfrmAuthorization As frmAuthorization

        '//Check to see there is a sale to void
        If Me.flxSales.Rows.Count <= 2 And PL_POSCashMode = True Then
            ' Only in cash mode does an empty grid stop the void here; outside cash mode the
            ' method carries on even with no sale lines.
            Me.txtInput.Focus()
            Exit Sub
        End If

        '//Check to see function to void is allowed
        If Not PL_POSAllowVoids Then
            Me.txtInput.Focus()
            Exit Sub
        End If

        '//Authorisation if not administrator
        If Not PL_oCurrentUser.POSDrawers Then
            ' Same authorisation pattern as cmdRemoveItem_Click, recorded with the void change
            ' type.
            frmNewfrmAuthorization = New frmAuthorization(frmAuthorization.AuthType.POS)
            frmNewfrmAuthorization.Text = "Void " & frmNewfrmAuthorization.Text

            Try
                Dim clUsers As New clUsers
                For Each user As cUser In clUsers
                    If user.POSDrawers AndAlso Not user.IsLockedOut Then frmNewfrmAuthorization.lvwUsers.Items.Add(user.UserName, 0)
                Next

                Do
200:
                    'Display the Authorisation form
                    If frmNewfrmAuthorization.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                        Me.txtInput.Focus()
                        Exit Sub
                    End If
                    'Check to make sure password is correct
                    If clUsers.Item(frmNewfrmAuthorization.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(frmNewfrmAuthorization.txtPassword.Text) Then
                        Exit Do
                    Else
                        MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        frmNewfrmAuthorization.txtPassword.Clear()
                    End If
                Loop

                Dim oAuthTracking As New clAuthTrack

                oAuthTracking.DocType = mEntEnums.PL_AuthID.SalesOrder
                oAuthTracking.Adjust = False

                oAuthTracking.AuthUserName = frmNewfrmAuthorization.lvwUsers.SelectedItems(0).Text
                oAuthTracking.UserName = PL_oCurrentUser.UserName
                oAuthTracking.ChangeType = PL_AdjustAreas.PL_POSVoid

                If Len(frmNewfrmAuthorization.cboAuthReason.Text) > 0 Then
                    oAuthTracking.ReasonCode = frmNewfrmAuthorization.cboAuthReason.Text
                End If

                Me.oAuthorizeTracking.Add(oAuthTracking)

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Me.txtInput.Focus()
                Exit Sub
            End Try
        End If

100:
        '//Check to see if want to Clear form
        If PL_POSCashMode Or (Not PL_POSCashMode And Me.flxSales.Rows.Count > 2) Then
            ' In cash mode the prompt is always shown; outside cash mode it is shown only when the
            ' grid has sale lines, so an empty form there is cleared without asking, while in cash
            ' mode an empty grid never reaches this point.
            If MessageBox.Show("Void / Clear current Sale?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Me.txtInput.Focus()
                Exit Sub
            End If
        End If

        '//Clear form to new state
        ClearForm(True)
        Me.txtInput.Focus()

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' Toggles refunds mode, which is held entirely in lblReturn.Visible and which
    ''' cmdDiscount_Click checks to refuse discounts.
    ''' </summary>
    Private Sub cmdReturns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReturns.Click

        '//Check to see if we have an open sale
        Try
            ' Both refusals are thrown as InvalidUserOperationException so they share one error
            ' dialog and exit path; because they run before the toggle, refunds mode can be
            ' neither entered nor left while the grid has sale lines or while returns are
            ' disallowed.
            If flxSales.Rows.Count > 2 Then Throw New InvalidUserOperationException("Refunds mode cannot be set while entering a sale.")

            '//Check to see function to Refunds is allowed
            If Not PL_POSAllowReturns Then Throw New InvalidUserOperationException("Refunds have been disabled by your administrator.")
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.txtInput.Focus()
            Exit Sub
        End Try

        '//Toggle mode on/off
        If lblReturn.Visible Then
            ' Leaving refunds mode needs a Yes; answering No keeps it on.
            If MessageBox.Show("Do you wish to cancel refunds mode?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                lblReturn.Visible = False
            End If
            Me.txtInput.Focus()
            Exit Sub
        End If

        Dim blnAdmin As Boolean = mSystemVariables.PL_oCurrentUser.POSDrawers

100:
        ' Reached only when refunds mode was off, so this switches it on without a prompt.
        lblReturn.Visible = True
        Me.txtInput.Focus()
    End Sub

#End Region


#Region "Miscellaneous Methods"

    ''' <summary>
    ''' Stores each of the twelve optional-field combo values that is non-blank and not already in
    ''' its own list as a new tblAutoComplete row for the POS module. Passing ACTIVETRANS enlists
    ''' the inserts in the caller's transaction; without it each insert commits on its own.
    ''' </summary>
    Private Sub SaveOptionalFieldsAutoComplete(Optional ByVal ACTIVETRANS As SqlTransaction = Nothing)
        Dim blnReopen As Boolean


        Try
            ' The shared connection is opened only if it is not already open, and blnReopen
            ' remembers that so the Finally closes only a connection this method opened.
            If Not mSystemVariables.cn.State = ConnectionState.Open Then
                mSystemVariables.cn.Open()
                blnReopen = True
            End If

            ' One command is reused for every field, and its parameters are cleared before each
            ' field so exactly three are present per execution.
            Dim ocmdB As SqlCommand = New SqlCommand("INSERT INTO tblAutoComplete(intField, strValue, intModule) VALUES (@SQintField,@SQstrValue,@SQintModule)", mSystemVariables.cn)
            If ACTIVETRANS IsNot Nothing Then ocmdB.Transaction = ACTIVETRANS

            '//Optional Field 1
            If Len(Trim(Me.cboField1.Text)) > 0 And Me.cboField1.FindStringExact(Me.cboField1.Text) = -1 Then
                Try
                    ocmdB.Parameters.Clear()
                    ocmdB.Parameters.AddWithValue("@SQintField", PL_FieldAutoCompleteFields.Field1).SqlDbType = SqlDbType.TinyInt
                    ocmdB.Parameters.AddWithValue("@SQstrValue", Me.cboField1.Text).SqlDbType = SqlDbType.NVarChar
                    ocmdB.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.POS).SqlDbType = SqlDbType.TinyInt

                    ' SQL Server error 2627 is a unique-key violation, so a value already stored
                    ' is skipped silently; any other error is rethrown and ends the method,
                    ' leaving the later fields unsaved.
                    ocmdB.ExecuteNonQuery()
                Catch SQLex1 As SqlClient.SqlException When SQLex1.Number = 2627

                Catch ex As Exception
                    Throw ex
                End Try
            End If

            '//Optional Field 2
            If Len(Trim(Me.cboField2.Text)) > 0 And Me.cboField2.FindStringExact(Me.cboField2.Text) = -1 Then
                Try
                    ocmdB.Parameters.Clear()
                    ' The blocks for fields 2 to 12 repeat field 1 and differ only in the combo
                    ' box read and the PL_FieldAutoCompleteFields value sent.
                    ocmdB.Parameters.AddWithValue("@SQintField", PL_FieldAutoCompleteFields.Field2).SqlDbType = SqlDbType.TinyInt
                    ocmdB.Parameters.AddWithValue("@SQstrValue", Me.cboField2.Text).SqlDbType = SqlDbType.NVarChar
                    ocmdB.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.POS).SqlDbType = SqlDbType.TinyInt

                    ocmdB.ExecuteNonQuery()
                Catch SQLex2 As SqlClient.SqlException When SQLex2.Number = 2627

                Catch ex As Exception
                    Throw ex
                End Try
            End If

            '//Optional Field 3
            If Len(Trim(Me.cboField3.Text)) > 0 And Me.cboField3.FindStringExact(Me.cboField3.Text) = -1 Then
                Try
                    ocmdB.Parameters.Clear()
                    ocmdB.Parameters.AddWithValue("@SQintField", PL_FieldAutoCompleteFields.Field3).SqlDbType = SqlDbType.TinyInt
                    ocmdB.Parameters.AddWithValue("@SQstrValue", Me.cboField3.Text).SqlDbType = SqlDbType.NVarChar
                    ocmdB.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.POS).SqlDbType = SqlDbType.TinyInt

                    ocmdB.ExecuteNonQuery()
                Catch SQLex3 As SqlClient.SqlException When SQLex3.Number = 2627

                Catch ex As Exception
                    Throw ex
                End Try
            End If

            '//Optional Field 4
            If Len(Trim(Me.cboField4.Text)) > 0 And Me.cboField4.FindStringExact(Me.cboField4.Text) = -1 Then
                Try
                    ocmdB.Parameters.Clear()
                    ocmdB.Parameters.AddWithValue("@SQintField", PL_FieldAutoCompleteFields.Field4).SqlDbType = SqlDbType.TinyInt
                    ocmdB.Parameters.AddWithValue("@SQstrValue", Me.cboField4.Text).SqlDbType = SqlDbType.NVarChar
                    ocmdB.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.POS).SqlDbType = SqlDbType.TinyInt

                    ocmdB.ExecuteNonQuery()
                Catch SQLex4 As SqlClient.SqlException When SQLex4.Number = 2627

                Catch ex As Exception
                    Throw ex
                End Try
            End If

            '//Optional Field 5
            If Len(Trim(Me.cboField5.Text)) > 0 And Me.cboField5.FindStringExact(Me.cboField5.Text) = -1 Then
                Try
                    ocmdB.Parameters.Clear()
                    ocmdB.Parameters.AddWithValue("@SQintField", PL_FieldAutoCompleteFields.Field5).SqlDbType = SqlDbType.TinyInt
                    ocmdB.Parameters.AddWithValue("@SQstrValue", Me.cboField5.Text).SqlDbType = SqlDbType.NVarChar
                    ocmdB.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.POS).SqlDbType = SqlDbType.TinyInt

                    ocmdB.ExecuteNonQuery()
                Catch SQLex5 As SqlClient.SqlException When SQLex5.Number = 2627

                Catch ex As Exception
                    Throw ex
                End Try
            End If

            '//Optional Field 6
            If Len(Trim(Me.cboField6.Text)) > 0 And Me.cboField6.FindStringExact(Me.cboField6.Text) = -1 Then
                Try
                    ocmdB.Parameters.Clear()
                    ocmdB.Parameters.AddWithValue("@SQintField", PL_FieldAutoCompleteFields.Field6).SqlDbType = SqlDbType.TinyInt
                    ocmdB.Parameters.AddWithValue("@SQstrValue", Me.cboField6.Text).SqlDbType = SqlDbType.NVarChar
                    ocmdB.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.POS).SqlDbType = SqlDbType.TinyInt

                    ocmdB.ExecuteNonQuery()
                Catch SQLex6 As SqlClient.SqlException When SQLex6.Number = 2627

                Catch ex As Exception
                    Throw ex
                End Try
            End If

            '//Optional Field 7
            If Len(Trim(Me.cboField7.Text)) > 0 And Me.cboField7.FindStringExact(Me.cboField7.Text) = -1 Then
                Try
                    ocmdB.Parameters.Clear()
                    ocmdB.Parameters.AddWithValue("@SQintField", PL_FieldAutoCompleteFields.Field7).SqlDbType = SqlDbType.TinyInt
                    ocmdB.Parameters.AddWithValue("@SQstrValue", Me.cboField7.Text).SqlDbType = SqlDbType.NVarChar
                    ocmdB.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.POS).SqlDbType = SqlDbType.TinyInt

                    ocmdB.ExecuteNonQuery()
                Catch SQLex7 As SqlClient.SqlException When SQLex7.Number = 2627

                Catch ex As Exception
                    Throw ex
                End Try
            End If

            '//Optional Field 8
            If Len(Trim(Me.cboField8.Text)) > 0 And Me.cboField8.FindStringExact(Me.cboField8.Text) = -1 Then
                Try
                    ocmdB.Parameters.Clear()
                    ocmdB.Parameters.AddWithValue("@SQintField", PL_FieldAutoCompleteFields.Field8).SqlDbType = SqlDbType.TinyInt
                    ocmdB.Parameters.AddWithValue("@SQstrValue", Me.cboField8.Text).SqlDbType = SqlDbType.NVarChar
                    ocmdB.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.POS).SqlDbType = SqlDbType.TinyInt

                    ocmdB.ExecuteNonQuery()
                Catch SQLex8 As SqlClient.SqlException When SQLex8.Number = 2627

                Catch ex As Exception
                    Throw ex
                End Try
            End If

            '//Optional Field 9
            If Len(Trim(Me.cboField9.Text)) > 0 And Me.cboField9.FindStringExact(Me.cboField9.Text) = -1 Then
                Try
                    ocmdB.Parameters.Clear()
                    ocmdB.Parameters.AddWithValue("@SQintField", PL_FieldAutoCompleteFields.Field9).SqlDbType = SqlDbType.TinyInt
                    ocmdB.Parameters.AddWithValue("@SQstrValue", Me.cboField9.Text).SqlDbType = SqlDbType.NVarChar
                    ocmdB.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.POS).SqlDbType = SqlDbType.TinyInt

                    ocmdB.ExecuteNonQuery()
                Catch SQLex9 As SqlClient.SqlException When SQLex9.Number = 2627

                Catch ex As Exception
                    Throw ex
                End Try
            End If

            '//Optional Field 10
            If Len(Trim(Me.cboField10.Text)) > 0 And Me.cboField10.FindStringExact(Me.cboField10.Text) = -1 Then
                Try
                    ocmdB.Parameters.Clear()
                    ocmdB.Parameters.AddWithValue("@SQintField", PL_FieldAutoCompleteFields.Field10).SqlDbType = SqlDbType.TinyInt
                    ocmdB.Parameters.AddWithValue("@SQstrValue", Me.cboField10.Text).SqlDbType = SqlDbType.NVarChar
                    ocmdB.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.POS).SqlDbType = SqlDbType.TinyInt

                    ocmdB.ExecuteNonQuery()
                Catch SQLex10 As SqlClient.SqlException When SQLex10.Number = 2627

                Catch ex As Exception
                    Throw ex
                End Try
            End If

            '//Optional Field 11
            If Len(Trim(Me.cboField11.Text)) > 0 And Me.cboField11.FindStringExact(Me.cboField11.Text) = -1 Then
                Try
                    ocmdB.Parameters.Clear()
                    ocmdB.Parameters.AddWithValue("@SQintField", PL_FieldAutoCompleteFields.Field11).SqlDbType = SqlDbType.TinyInt
                    ocmdB.Parameters.AddWithValue("@SQstrValue", Me.cboField11.Text).SqlDbType = SqlDbType.NVarChar
                    ocmdB.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.POS).SqlDbType = SqlDbType.TinyInt

                    ocmdB.ExecuteNonQuery()
                Catch SQLex11 As SqlClient.SqlException When SQLex11.Number = 2627

                Catch ex As Exception
                    Throw ex
                End Try
            End If

            '//Optional Field 12
            If Len(Trim(Me.cboField12.Text)) > 0 And Me.cboField12.FindStringExact(Me.cboField12.Text) = -1 Then
                Try
                    ocmdB.Parameters.Clear()
                    ocmdB.Parameters.AddWithValue("@SQintField", PL_FieldAutoCompleteFields.Field12).SqlDbType = SqlDbType.TinyInt
                    ocmdB.Parameters.AddWithValue("@SQstrValue", Me.cboField12.Text).SqlDbType = SqlDbType.NVarChar
                    ocmdB.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.POS).SqlDbType = SqlDbType.TinyInt

                    ocmdB.ExecuteNonQuery()
                Catch SQLex12 As SqlClient.SqlException When SQLex12.Number = 2627

                Catch ex As Exception
                    Throw ex
                End Try
            End If

        Catch ex As Exception
            ' Errors from any field arrive here after the inner rethrow and go on to the caller,
            ' and the Finally still closes the connection first if it was opened here.
            Throw ex
        Finally
            If blnReopen Then
                Try
                    ' Errors on closing are swallowed so they cannot replace the result or an
                    ' exception already on its way out.
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch
                End Try
            End If
        End Try
    End Sub

#End Region

End Class
End Namespace
