' Handles the interactive parts of the inventory item form: switching between item, service and
' buyout modes, cascading category, subcategory and group lists from SQL tables, serial type and
' air voucher settings, and the editable vendor grid flxItemVendors with its price calculations.
' Database methods share the form's connection cn and open it only when it is not already open.
' GetVendCurrency and btnDelete_Click close it again, while the list-binding methods leave it
' open. Most change handlers end by calling GoodToGo. The combo handlers skip their cascades while
' blnLoadingForm is True, so loading code can set values without triggering reloads.
Imports System.Data.SqlClient
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvItem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs for each of the three option buttons. Changing the selection raises CheckedChanged on
    ''' both the button being cleared and the one being set, so this can run twice per switch. Each
    ''' run reads the current Checked state, so the last run leaves the form consistent. Service and
    ''' buyout both force the buy and sell factors to 1, disable reorder and history, and zero their
    ''' grids.
    ''' </summary>
    Private Sub optPRIMARY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItem.CheckedChanged, optService.CheckedChanged, optBuyout.CheckedChanged

        Dim intCounter As Integer

        If optService.Checked = True Then
            lblStandardCost.Text = "Standard/Recovery Cost:"
            nudBuyToStock.Value = 1
            nudSellFromStock.Value = 1
            nudBuyToStock.Enabled = False
            nudSellFromStock.Enabled = False
            gbxBOM.Enabled = False
            flxReorder.Enabled = False
            pnlReorder.Enabled = False

            nudReorderPoint.Value = 0
            ' Loops start at 1 because row 0 of the grid is the header row; a grid with only that
            ' row skips the loop.
            For intCounter = 1 To flxReorder.Rows.Count - 1
                flxReorder(intCounter, 1) = 0
                flxReorder(intCounter, 2) = 0
                txtMinLevel.Text = 0
            Next
            lblReorderNotAvail.Visible = True
            flxInvHist.Enabled = False
            For intCounter = 1 To flxInvHist.Rows.Count - 1
                flxInvHist(intCounter, 1) = 0D
                flxInvHist(intCounter, 2) = 0D
            Next
            lblHistoryNotAvail.Visible = True
            chkSerialTypes.Enabled = False
            cboSerialType.Enabled = False
            ' If the box was checked, this re-enters chkSerialTypes_CheckedChanged, whose Else
            ' branch also clears and disables cboSerialType and calls GoodToGo.
            chkSerialTypes.Checked = False
            cboSerialType.SelectedIndex = -1
            gbxAirSettings.Visible = True
            gbxSerialType.Visible = False
            ' Setting index 0 requires the profile combo to hold at least one entry, otherwise the
            ' assignment throws.
            cboDimensionProfile.SelectedIndex = 0
            cboDimensionProfile.Enabled = False
            chkInclInvForecast.Checked = True
            chkInclInvForecast.Visible = False

        ElseIf optItem.Checked = True Then  ' If this is an item
            ' Item mode only re-enables controls; values zeroed by an earlier service or buyout
            ' switch stay zeroed, and no serial type is chosen for the user.
            lblStandardCost.Text = "Standard Cost:"
            nudBuyToStock.Enabled = True
            nudSellFromStock.Enabled = True
            gbxBOM.Enabled = True
            flxReorder.Enabled = True
            pnlReorder.Enabled = True
            lblReorderNotAvail.Visible = False
            flxInvHist.Enabled = True
            lblHistoryNotAvail.Visible = False
            chkSerialTypes.Enabled = True
            cboSerialType.Enabled = True
            gbxSerialType.Visible = True
            gbxAirSettings.Visible = False
            cboDimensionProfile.Enabled = True
            chkInclInvForecast.Checked = True
            chkInclInvForecast.Visible = True


        Else
            ' Buyout differs from service only in this label and in showing gbxSerialType instead
            ' of gbxAirSettings; the serial controls inside it stay disabled and cleared.
            lblStandardCost.Text = "Default Buyout Cost:"
            nudBuyToStock.Value = 1
            nudSellFromStock.Value = 1
            nudBuyToStock.Enabled = False
            nudSellFromStock.Enabled = False
            gbxBOM.Enabled = False
            flxReorder.Enabled = False
            pnlReorder.Enabled = False

            nudReorderPoint.Value = 0
            For intCounter = 1 To flxReorder.Rows.Count - 1
                flxReorder(intCounter, 1) = 0
                flxReorder(intCounter, 2) = 0
                txtMinLevel.Text = 0
            Next
            lblReorderNotAvail.Visible = True
            flxInvHist.Enabled = False
            For intCounter = 1 To flxInvHist.Rows.Count - 1
                flxInvHist(intCounter, 1) = 0D
                flxInvHist(intCounter, 2) = 0D
            Next
            lblHistoryNotAvail.Visible = True
            chkSerialTypes.Enabled = False
            cboSerialType.Enabled = False
            chkSerialTypes.Checked = False
            cboSerialType.SelectedIndex = -1
            gbxAirSettings.Visible = False
            gbxSerialType.Visible = True

            cboDimensionProfile.SelectedIndex = 0
            cboDimensionProfile.Enabled = False
            chkInclInvForecast.Checked = True
            chkInclInvForecast.Visible = False

        End If
        ' Runs after whichever branch applied, so the conversion refresh and GoodToGo see the
        ' final enabled state and the factors of 1 set above.
        RefreshItemNumConv()
        blnTpgLocationLoaded = False

        GoodToGo()
    End Sub

    ''' <summary>
    ''' Category drives the subcategory list, which drives the group list, so they are rebuilt in
    ''' that order. PopulateSubCategory leaves cboSubCategory with no selection, so the following
    ''' PopulateSubCategoryGroup finds its SelectedValue to be Nothing and binds an empty group
    ''' list.
    ''' </summary>
    Private Sub cboCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCategory.SelectedIndexChanged
        ' During form load, values are set by code, and this guard stops the cascade from clearing
        ' them.
        If blnLoadingForm = False Then
            PopulateSubCategory()
            PopulateSubCategoryGroup()

            'Needed to do this because if the Category is changed, the Location Matrix must follow the new category
            populateLocationFg(True)
            GoodToGo()
        End If

    End Sub

    Private Sub cboSubCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSubCategory.SelectedIndexChanged
        If blnLoadingForm = False Then
            PopulateSubCategoryGroup()
            GoodToGo()
        End If


    End Sub

    ''' <summary>
    ''' Lists the subcategories whose strParentCategory equals the selected category code, ordered
    ''' by code. With no category selected, an empty list is still bound, which clears any previous
    ''' subcategory items.
    ''' </summary>
    Public Sub PopulateSubCategory()

        If cn.State <> ConnectionState.Open Then cn.Open()

        Try

            Dim cmdDispMethods As SqlCommand

            Dim DisposalList As New List(Of InvCat)

            If cboCategory.SelectedValue IsNot Nothing Then
                ' The third column joins code and description, e.g. code "A1" with description
                ' "Tools" gives "A1 | Tools"; ISNULL turns a NULL part into an empty string so the
                ' joined text is never NULL.
                cmdDispMethods = New SqlCommand("SELECT strCategory,strDesc,Isnull(strCategory,'')+' | '+Isnull(strDesc,'') as strCatDesc FROM tblInvSubCat " & _
                                                "WHERE strParentCategory = @SQCategory " & _
                                                "ORDER BY strCategory", cn)
                cmdDispMethods.Parameters.AddWithValue("@SQCategory", cboCategory.SelectedValue)
                Using drDispMethods As SqlDataReader = cmdDispMethods.ExecuteReader

                    While drDispMethods.Read

                        Dim objDisposal As New InvCat
                        objDisposal.strCategory = CType(drDispMethods("strCategory"), String)
                        ' strDesc receives the joined text rather than the plain description, so
                        ' the combo's DisplayMember shows "code | description".
                        objDisposal.strDesc = CType(drDispMethods("strCatDesc"), String)
                        DisposalList.Add(objDisposal)

                    End While
                    drDispMethods.Close()
                End Using
            End If

            cboSubCategory.ValueMember = "strCategory"
            cboSubCategory.DisplayMember = "strDesc"
            ' ValueMember and DisplayMember are set before DataSource so the binding uses them
            ' immediately; SelectedIndex -1 then leaves nothing chosen.
            cboSubCategory.DataSource = DisposalList
            cboSubCategory.SelectedIndex = -1

        Catch ex As Exception
            ' If the query fails, the error is shown in the shared dialog and the combo keeps its
            ' previous binding, because the rebinding steps are skipped.
            mSystemVariables.ErrorDialog.ShowDialog(ex, Me, False)
        End Try

    End Sub


    ''' <summary>
    ''' Same pattern one level down: rows from tblInvGroupSubCat must match both the parent category
    ''' and the parent subcategory, so both combos need a value, otherwise an empty list is bound.
    ''' </summary>
    Public Sub PopulateSubCategoryGroup()

        If cn.State <> ConnectionState.Open Then cn.Open()

        Try

            Dim cmdDispMethods As SqlCommand

            Dim DisposalList As New List(Of InvCat)

            If cboCategory.SelectedValue IsNot Nothing AndAlso cboSubCategory.SelectedValue IsNot Nothing AndAlso cboSubCategory.SelectedItem IsNot Nothing Then
                cmdDispMethods = New SqlCommand("SELECT strCategory,strDesc,Isnull(strCategory,'')+' | '+Isnull(strDesc,'') as strCatDesc FROM tblInvGroupSubCat " & _
                                                "WHERE strParentCategory = @SQParentCategory and strParentSubCategory=@SQParentSubCategory " & _
                                                "ORDER BY strCategory", cn)
                cmdDispMethods.Parameters.AddWithValue("@SQParentCategory", cboCategory.SelectedValue)
                cmdDispMethods.Parameters.AddWithValue("@SQParentSubCategory", cboSubCategory.SelectedValue)

                Using drDispMethods As SqlDataReader = cmdDispMethods.ExecuteReader

                    While drDispMethods.Read

                        Dim objDisposal As New InvCat
                        objDisposal.strCategory = CType(drDispMethods("strCategory"), String)
                        objDisposal.strDesc = CType(drDispMethods("strCatDesc"), String)
                        DisposalList.Add(objDisposal)

                    End While
                    drDispMethods.Close()
                End Using
            End If

            cboSubCategoryGroup.ValueMember = "strCategory"
            cboSubCategoryGroup.DisplayMember = "strDesc"
            cboSubCategoryGroup.DataSource = DisposalList
            cboSubCategoryGroup.SelectedIndex = -1

        Catch ex As Exception
            mSystemVariables.ErrorDialog.ShowDialog(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Serial/lot tracking and kit assembly exclude each other. Checking this while chkAutoBuild is
    ''' on is refused with a message, except during form load, so stored data loads unchanged.
    ''' </summary>
    Private Sub chkSerialTypes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSerialTypes.CheckedChanged

        If chkSerialTypes.Checked = True Then
            If chkAutoBuild.Checked = True And blnLoadingForm = False Then
                MessageBox.Show("Kit Items cannot be Serial / Lot Items as the Inventory Movement is at Component Level and not at Kit Item Level.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Resetting Checked re-enters this handler through its Else branch, which clears
                ' and disables cboSerialType and calls GoodToGo; Exit Sub then stops the outer
                ' call from repeating that work.
                chkSerialTypes.Checked = False
                Exit Sub
            Else
                cboSerialType.Enabled = True
                cmdSerialType.Enabled = True

                ' Choosing the first serial type raises cboSerialType_SelectedIndexChanged, so its
                ' dimension check runs straight away.
                If cboSerialType.Items.Count > 0 Then
                    cboSerialType.SelectedIndex = 0
                End If

            End If

        Else
            cboSerialType.SelectedIndex = -1
            cboSerialType.Enabled = False
            cmdSerialType.Enabled = False
        End If

        cboDecimalQuantity.Enabled = True

        GoodToGo()

    End Sub

    ''' <summary>
    ''' When the chosen entry is a serial-number type and CheckDimensionConflict reports a conflict,
    ''' the choice is refused and cleared. Setting SelectedIndex to -1 raises this event again with
    ''' no selection. Each path that keeps the choice enables cboDecimalQuantity before GoodToGo.
    ''' </summary>
    Private Sub cboSerialType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSerialType.SelectedIndexChanged

        If IsSerialNumberType(cboSerialType.Text) Then
            If CheckDimensionConflict() = True Then
                MessageBox.Show("This Serial Type contains Dimensions, which can't be assigned to an Item that contains Item Dimensions.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                cboSerialType.SelectedIndex = -1
                Exit Sub
            Else
                cboDecimalQuantity.Enabled = True
            End If
        Else
            cboDecimalQuantity.Enabled = True
        End If
        GoodToGo()


    End Sub

    Private Sub Unit_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStockUnits.TextChanged, txtBuyUnits.TextChanged, txtSellUnits.TextChanged
        GoodToGo()
    End Sub

    Private Sub nudBuyToStock_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles nudBuyToStock.Enter
        ' Selecting from 0 with a length of 1000 covers the whole displayed value, so typing
        ' replaces it instead of inserting; the other _Enter handlers below do the same for their
        ' controls.
        Me.nudBuyToStock.Select(0, 1000)
    End Sub

    Private Sub nudSellFromStock_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles nudSellFromStock.Enter
        Me.nudSellFromStock.Select(0, 1000)
    End Sub

    Private Sub nudCostUsedPOs_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles nudCostUsedPOs.Enter
        Me.nudCostUsedPOs.Select(0, 1000)
    End Sub

    Private Sub nudStandardCost_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles nudStandardCost.Enter
        Me.nudStandardCost.Select(0, 1000)
    End Sub

    Private Sub nudRepairCharge_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles nudRepairCharge.Enter
        Me.nudRepairCharge.Select(0, 1000)
    End Sub

    Private Sub nudDefSaleQty_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles nudDefSaleQty.Enter
        Me.nudDefSaleQty.Select(0, 1000)
    End Sub

    Private Sub nudDimensionCL_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles nudDimensionCL.Enter
        Me.nudDimensionCL.Select(0, 1000)
    End Sub

    Private Sub nudHeightCL_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles nudHeightCL.Enter
        Me.nudHeightCL.Select(0, 1000)
    End Sub

    Private Sub nudMassCL_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles nudMassCL.Enter
        Me.nudMassCL.Select(0, 1000)
    End Sub

    Private Sub nudVolWeightCL_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles nudVolWeightCL.Enter
        Me.nudVolWeightCL.Select(0, 1000)
    End Sub

    Private Sub nudCubeCL_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles nudCubeCL.Enter
        Me.nudCubeCL.Select(0, 1000)
    End Sub

    Private Sub nudFactorCL_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles nudFactorCL.Enter
        Me.nudFactorCL.Select(0, 1000)
    End Sub

    Private Sub nudWeightCL_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles nudWeightCL.Enter
        Me.nudWeightCL.Select(0, 1000)
    End Sub

    Private Sub chkAllowChgSellingPrice_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAllowChgSellingPrice.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkAirVoucherLink_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAirVoucherLink.CheckedChanged
        ' The voucher picker button is usable only while the link is checked and the current
        ' user's InvVouchers flag is set.
        cmdAirVoucher.Enabled = chkAirVoucherLink.Checked And mSystemVariables.PL_oCurrentUser.InvVouchers
        ' Clearing the code raises txtAirVoucherCode_TextChanged, so GoodToGo runs from there as
        ' well.
        If chkAirVoucherLink.Checked = False Then txtAirVoucherCode.Clear()
        GoodToGo()
    End Sub

    Private Sub txtAirVoucherCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAirVoucherCode.TextChanged
        GoodToGo()
    End Sub

    Private Sub txtUnitofMeasureCL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUnitofMeasureCL.TextChanged
        GoodToGo()

    End Sub

    Private Sub cmdAirVoucher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAirVoucher.Click
        Dim frm As New frmVoucherPicker
        ' Only an OK result copies the picked code, and cancelling keeps the old one. Setting Text
        ' raises TextChanged, which calls GoodToGo.
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtAirVoucherCode.Text = frm.strPickedVoucherCode
        End If
    End Sub

    Private Sub chkUseLLP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseLLP.CheckedChanged
        ' While chkUseLLP is checked, nudCostUsedPOs cannot be edited, but its value is left
        ' unchanged.
        nudCostUsedPOs.Enabled = Not chkUseLLP.Checked
    End Sub

    ''' <summary>
    ''' Binds cboCategory to active categories only (bitInactive = 0), using the same "code |
    ''' description" display text as the subcategory lists. It also stores the display text of the
    ''' row flagged bitDefault in strDefaultInvCat. If several rows carry the flag, the last one
    ''' read wins; if none does, the field keeps its previous value.
    ''' </summary>
    Public Sub BindCategory()
        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim CategoryList As New List(Of InvCat)

            Dim cmdDispMethods As New SqlCommand("SELECT strCategory,strDesc,Isnull(strCategory,'')+' | '+Isnull(strDesc,'') as strCatDesc, bitDefault FROM tblInvCat " & _
                                                  "WHERE bitInactive = 0 " & _
                                                  "ORDER BY strCategory", cn)

            Using drDispMethods As SqlDataReader = cmdDispMethods.ExecuteReader

                While drDispMethods.Read
                    Dim k As New InvCat
                    k.strCategory = CType(drDispMethods("strCategory"), String)
                    k.strDesc = CType(drDispMethods("strCatDesc"), String)
                    If CType(drDispMethods("bitDefault"), Boolean) Then
                        strDefaultInvCat = CType(drDispMethods("strCatDesc"), String)
                    End If
                    CategoryList.Add(k)

                End While
                drDispMethods.Close()

            End Using
            cboCategory.DisplayMember = "strDesc"
            cboCategory.ValueMember = "strCategory"
            ' Unlike the subcategory lists, the selection is not reset to -1 after binding.
            cboCategory.DataSource = CategoryList

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    Private Sub cmdCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCategory.Click
        'Display the Category Form then resync the Cats. Then if there was a Category leave it, else it will go back to default.

        Dim frmInvCat As New frmInvCat
        ' The three current codes are saved before the dialog opens because the dialog may change
        ' the category tables and BindCategory then replaces the category list.
        Dim strStartCat As String = ""
        Dim strStartSubCat As String = ""
        Dim strStartGroup As String = ""

        If cboCategory.SelectedIndex >= 0 Then
            strStartCat = CType(cboCategory.SelectedValue, String)
        End If
        If cboSubCategory.SelectedIndex >= 0 Then
            strStartSubCat = CType(cboSubCategory.SelectedValue, String)
        End If
        If cboSubCategoryGroup.SelectedIndex >= 0 Then
            strStartGroup = CType(cboSubCategoryGroup.SelectedValue, String)
        End If

        frmInvCat.ShowDialog(Me)

        BindCategory()

        ' Restored from parent to child: setting the category raises
        ' cboCategory_SelectedIndexChanged, which rebuilds the subcategory and group lists unless
        ' the form is loading, so the lower levels can only be restored afterwards. An empty saved
        ' code leaves that level as bound.
        If Len(strStartCat) > 0 Then cboCategory.SelectedValue = strStartCat

        If Len(strStartSubCat) > 0 Then cboSubCategory.SelectedValue = strStartSubCat
        If Len(strStartGroup) > 0 Then cboSubCategoryGroup.SelectedValue = strStartGroup
        'need to notify that Category was modified 
        GoodToGo()

    End Sub

    Private Sub cmdSerialType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSerialType.Click
        'Display the Serial Form then resync. 

        Dim frmSerial As New frmInvSerialNumberTypes
        Dim strStartSerial As String = ""

        If cboSerialType.SelectedIndex >= 0 Then
            strStartSerial = cboSerialType.Text
        End If

        frmSerial.ShowDialog(Me)

        ' The list is rebuilt from the dialog's list view after it closes, keeping only entries
        ' whose ImageIndex is 0 and taking the text of their second column.
        cboSerialType.Items.Clear()
        For Each Item As ListViewItem In frmSerial.lvwSerialTypes.Items
            If Item.ImageIndex = 0 Then cboSerialType.Items.Add(Item.SubItems(1).Text)
        Next

        ' FindStringExact ignores case and returns -1 when the saved name is no longer listed,
        ' which leaves no serial type selected.
        If Len(strStartSerial) > 0 Then cboSerialType.SelectedIndex = cboSerialType.FindStringExact(strStartSerial)

        'need to notify that the Serial Type was modified 
        GoodToGo()

    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' The picker is created with fixed arguments, and only an OK result adds a row.
        Dim frmNewVendor As New frmVendorPickerNew(True, "", "", Date.MinValue, False, "", Nothing)
        Dim GridRow As C1.Win.C1FlexGrid.Row

        If frmNewVendor.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            'check if the vendor number exists in the current list

            Try
                Dim intCounter As Integer
                For intCounter = 1 To flxItemVendors.Rows.Count - 1
                    ' Vendor numbers in column 1 are compared without regard to case
                    ' (CompareMethod.Text), so "v01" matches "V01". The sub then returns without
                    ' adding a row or telling the user.
                    If StrComp(flxItemVendors.Item(intCounter, 1), frmNewVendor.strVendNumberPicked, CompareMethod.Text) = 0 Then
                        'vend already exists so leave the sub.
                        Exit Sub
                    End If
                Next

                ' add changes to dataset for saving later
                GridRow = flxItemVendors.Rows.Add
                ' New rows start with 1 in column 7 and zeros in price columns 8 to 11. Column 13
                ' holds 0, which btnDelete_Click treats as a row not yet stored in tblInvVend.
                GridRow(1) = frmNewVendor.strVendNumberPicked
                GridRow(2) = frmNewVendor.strVendNamePicked
                GridRow(3) = ""
                GridRow(4) = ""
                GridRow(5) = 0
                GridRow(6) = 0D
                GridRow(7) = 1

                GridRow(8) = 0D
                GridRow(9) = 0D
                GridRow(10) = 0D
                GridRow(11) = 0D

                'to make sure the first one entered is the default one
                If flxItemVendors.Rows.Count = 2 Then
                    ' A Rows.Count of 2 means the header plus this new row, so only the first
                    ' vendor is flagged in column 12, and later vendors get no value there.
                    GridRow(12) = True
                End If

                GridRow(13) = 0
                ' Column 14 receives the vendor's currency, which flxItemVendors_BeforeEdit
                ' compares with the home currency to decide whether column 7 may be edited.
                GridRow(14) = GetVendCurrency(frmNewVendor.strVendNumberPicked)

                'move focus to the datagrid to show the new vendor
                flxItemVendors.Focus()

                ' Selects column 3 of the last row, which is the row just added.
                flxItemVendors.Select(flxItemVendors.Rows.Count - 1, 3, True)

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns strCurrency for the given value. Convert.ToString turns both a missing row (Nothing)
    ''' and a NULL column (DBNull) into an empty string. After an error, it shows the dialog and
    ''' returns Nothing. The Finally block closes cn even after Return, so the caller's connection
    ''' is left closed.
    ''' </summary>
    Private Function GetVendCurrency(ByVal Vendor As String) As String

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdGetVendCurr As New SqlCommand("SELECT strCurrency FROM tblVendors " & _
                                   "WHERE strVendName = @SQstrVendName", cn)

            cmdGetVendCurr.Parameters.AddWithValue("@SQstrVendName", Vendor)

            Return Convert.ToString(cmdGetVendCurr.ExecuteScalar)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception

            End Try
        End Try
    End Function

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If flxItemVendors.RowSel > 0 Then
            Try
                ' Column 13 holds the tblInvVend ID. Rows added by btnNew_Click carry 0, so they
                ' are only removed from the grid and no DELETE is sent.
                Dim lngID As Integer = CType(flxItemVendors.Item(flxItemVendors.Row, 13), Integer)
                If lngID > 0 Then
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    Dim cmdDeleteVend As New SqlCommand("DELETE FROM tblInvVend WHERE lngID = @SQlngID", cn)
                    cmdDeleteVend.Parameters.AddWithValue("@SQlngID", lngID)
                    cmdDeleteVend.ExecuteNonQuery()

                End If

                ' The grid row is removed only after the DELETE and the connection succeeded.
                flxItemVendors.Rows.Remove(flxItemVendors.Row)

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch ex2 As Exception

                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Keeps the price columns consistent after each edit. Editing column 6 or 7 sets column 8 to
    ''' their product, e.g. 2 × 1.5 = 3. Editing column 8 recalculates column 7 as column 8 / column
    ''' 6, e.g. 3 / 2 = 1.5, and falls back to 1 when column 6 is not above 0, which avoids dividing
    ''' by zero.
    ''' </summary>
    Private Sub flxItemVendors_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxItemVendors.AfterEdit
        Try
            Dim blnForceCalc As Boolean = False
            Dim decTotQty As Decimal = 0
            Dim decUnitQty As Decimal = 0
            Dim decFOC As Decimal = 0

            Dim decPrice As Decimal = 0
            Dim decMultiple As Decimal = 0
            Dim decUnitPrice As Decimal = 0

            Select Case e.Col
                Case 6, 7
                    blnForceCalc = True
                    flxItemVendors(e.Row, 8) = flxItemVendors(e.Row, 6) * flxItemVendors(e.Row, 7)

                Case 8
                    blnForceCalc = True
                    If CDec(flxItemVendors(e.Row, 6)) > 0 Then
                        flxItemVendors(e.Row, 7) = flxItemVendors(e.Row, 8) / flxItemVendors(e.Row, 6)
                    Else
                        flxItemVendors(e.Row, 7) = 1
                    End If

                Case 9, 10
                    blnForceCalc = True
                Case 12       'preferred as the default
                    ' Checking column 12 on one row clears it on every other data row, so at most
                    ' one vendor is flagged; unchecking changes no other row.
                    If flxItemVendors(e.Row, e.Col) Then
                        Dim intCounter As Integer

                        For intCounter = 1 To flxItemVendors.Rows.Count - 1
                            If intCounter <> e.Row Then flxItemVendors(intCounter, e.Col) = False
                        Next
                    End If
            End Select

            If blnForceCalc Then
                decTotQty = flxItemVendors(e.Row, 6)
                decUnitQty = flxItemVendors(e.Row, 7)

                decPrice = flxItemVendors(e.Row, 8)
                decMultiple = flxItemVendors(e.Row, 9)
                decFOC = flxItemVendors(e.Row, 10)

                ' Column 11 = price × (decFOC + 100)/100 × (100 − decMultiple)/100; e.g. price
                ' 200, decFOC 10 and decMultiple 5 give 200 × 1.10 × 0.95 = 209. Column 8 is
                ' written above before it is read here, so edits to columns 6 and 7 also reach
                ' column 11.
                flxItemVendors(e.Row, 11) = decPrice * ((decFOC + 100) / 100) * ((100 - decMultiple) / 100)
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub flxItemVendors_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxItemVendors.BeforeEdit
        ' Column 7 can be edited only in rows whose currency in column 14 differs from
        ' PL_HomeCurrencyCode. StrComp uses its default binary comparison here, so a difference in
        ' case counts as a different currency. For editable rows, the grid's cell button image is
        ' set to the Refresh resource.
        If e.Col = 7 Then
            If StrComp(CType(flxItemVendors.Item(e.Row, 14), String), PL_HomeCurrencyCode) = 0 Then e.Cancel = True

            If Not (StrComp(CType(flxItemVendors.Item(e.Row, 14), String), PL_HomeCurrencyCode) = 0) Then
                Dim objimg As Image = My.Resources.Refresh
                CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).CellButtonImage = objimg
            End If

        End If
    End Sub

End Class
End Namespace
