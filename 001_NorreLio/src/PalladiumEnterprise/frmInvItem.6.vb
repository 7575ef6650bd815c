' Supports the inventory item form: it validates required fields, checks serial types and
' dimension profiles in the database, loads company dimension defaults and looks up an item's
' location. It also opens the item-number and description builders, spreads a purchase budget over
' twelve months and keeps the tax controls consistent. Most handlers end by calling GoodToGo, so
' the OK button and the red required labels follow each change. The database helpers share the
' form's connection field cn. Most of them note whether cn was already open and close it in
' Finally only if they opened it themselves, so a caller's open connection stays open.
Imports System.Data.SqlClient
Imports Palladium.DAL
Imports NorreLio.PalladiumEnterprise.Classes
Imports Palladium.Controls.Documents
Imports System.IO.Path
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common
Imports NorreLio.PalladiumEnterprise.Forms
Imports NorreLio.PalladiumEnterprise.Common
Imports NorreLio.PalladiumEnterprise.Controls
Imports Palladium.ControlPanel.CompanySetup
Imports Palladium.Entities

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvItem
    Inherits System.Windows.Forms.Form

    Private Sub btnHtmlPreview_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnHtmlPreview.ItemClick
        ' The Tag records the current mode and the caption mirrors it. Each press moves the
        ' content between the editor's HtmlText and Text properties, so what was edited in one
        ' mode carries into the other.
        If btnHtmlPreview.Tag.Equals("Html") Then
            btnHtmlPreview.Tag = "Preview"
            btnHtmlPreview.Caption = "Preview"
            txtExtendedDesc.Text = txtExtendedDesc.HtmlText
        Else
            btnHtmlPreview.Tag = "Html"
            btnHtmlPreview.Caption = "Html"
            txtExtendedDesc.HtmlText = txtExtendedDesc.Text
        End If
    End Sub

    ''' <summary>
    ''' Re-runs every required-field check from scratch, in the form's tab order, and enables OK
    ''' only when all pass. Each failing check shows its own marker label. blnWarningShown makes
    ''' lblRequired carry only the first failure's message, so reordering the checks changes which
    ''' message the user sees.
    ''' </summary>
    Friend Sub GoodToGo()
        Dim blnTest As Boolean = True
        Dim blnWarningShown As Boolean = False

        ' The message names the selected item kind, using the caption of whichever of optService,
        ' optBuyout or optItem applies, with optItem as the fallback.
        If Len(Me.mskPartNumber.Text) = 0 Then
            If Not blnWarningShown Then
                If optService.Checked Then
                    lblRequired.Text = "* " & optService.Text & " Number Required"
                ElseIf optBuyout.Checked Then
                    lblRequired.Text = "* " & optBuyout.Text & " Number Required"
                Else
                    lblRequired.Text = "* " & optItem.Text & " Number Required"
                End If
                blnWarningShown = True
            End If

            lblNumReq.Visible = True
            blnTest = False

        Else
            ' Part numbers longer than 50 characters are cut to their first 50, so this check both
            ' validates the field and changes it.
            If Len(mskPartNumber.Text) > 50 Then
                mskPartNumber.Text = mskPartNumber.Text.Substring(0, 50)
            End If
            lblNumReq.Visible = False
        End If

        If Len(txtDescription.Text) = 0 Then
            If Not blnWarningShown Then
                If optService.Checked Then
                    lblRequired.Text = "* " & optService.Text & " Description Required"
                ElseIf optBuyout.Checked Then
                    lblRequired.Text = "* " & optBuyout.Text & " Description Required"
                Else
                    lblRequired.Text = "* " & optItem.Text & " Description Required"
                End If
                blnWarningShown = True
            End If
            lblDescReq.Visible = True
            blnTest = False
        Else
            lblDescReq.Visible = False
        End If

        If cboCategory.SelectedIndex < 0 Then
            If Not blnWarningShown Then
                lblRequired.Text = "* Category Required (Item Summary)"
                blnWarningShown = True
            End If
            lblCategoryReq.Visible = True
            blnTest = False
        Else
            lblCategoryReq.Visible = False
        End If

        ' A serial type is needed only while serial tracking is ticked. Unticking it hides the
        ' marker even if no type is chosen.
        If chkSerialTypes.Checked = True And cboSerialType.SelectedIndex < 0 Then
            If Not blnWarningShown Then
                lblRequired.Text = "* " & chkSerialTypes.Text & " Required (Item Summary)"
                blnWarningShown = True
            End If
            lblSNReq.Visible = True
            blnTest = False
        Else
            lblSNReq.Visible = False
        End If

        If chkAirVoucherLink.Checked = True And Len(txtAirVoucherCode.Text) = 0 Then
            If Not blnWarningShown Then
                lblRequired.Text = "* " & chkAirVoucherLink.Text & " Required (Item Summary)"
                blnWarningShown = True
            End If
            lblAirVoucherCodeRequired.Visible = True
            blnTest = False
        Else
            lblAirVoucherCodeRequired.Visible = False
        End If

        If Len(txtStockUnits.Text) = 0 Then
            If Not blnWarningShown Then
                lblRequired.Text = "* Stock Unit Required (Item Summary)"
                blnWarningShown = True
            End If
            lblBSUReq.Visible = True
            blnTest = False
        Else
            lblBSUReq.Visible = False
        End If

        If Len(txtBuyUnits.Text) = 0 Then
            If Not blnWarningShown Then
                lblRequired.Text = "* Buy Unit Required (Item Summary)"
                blnWarningShown = True
            End If
            lblBUReq.Visible = True
            blnTest = False
        Else
            lblBUReq.Visible = False
        End If

        If Len(txtSellUnits.Text) = 0 Then
            If Not blnWarningShown Then
                lblRequired.Text = "* Sell Unit Required (Item Summary)"
                blnWarningShown = True
            End If
            lblSUReq.Visible = True
            blnTest = False
        Else
            lblSUReq.Visible = False
        End If

        If Me.cboDimensionProfile.SelectedIndex < 0 Then
            If Not blnWarningShown Then
                lblRequired.Text = "* Dimension Profile Required (Item Summary)"
                blnWarningShown = True
            End If
            lblDimProfileReq.Visible = True
            blnTest = False
        Else
            lblDimProfileReq.Visible = False
        End If


        If Len(txtUnitofMeasureCL.Text) = 0 Then
            If Not blnWarningShown Then
                lblRequired.Text = "* Unit of Measure Required (Item Summary)"
                blnWarningShown = True
            End If
            lblUOMReq.Visible = True
            blnTest = False
        Else
            lblUOMReq.Visible = False
        End If

        'Location Tab

        If cboDefaultLoc.SelectedIndex < 0 Then
            If Not blnWarningShown Then
                lblRequired.Text = "* Location Default Required (Location)"
                blnWarningShown = True
            End If
            lblDefLocReq.Visible = True
            blnTest = False
        Else
            lblDefLocReq.Visible = False
        End If


        ' Affected tax codes are required only while the minimum tax value is in use.
        ' chkUseMinTaxValue_CheckedChanged unticks them all when that option is turned off.
        If Me.chkUseMinTaxValue.Checked = True And cboAffectedTaxCodes.CheckedItems.Count = 0 Then
            If Not blnWarningShown Then
                lblRequired.Text = "* Affected Tax Codes Required (Taxes)"
                blnWarningShown = True
            End If
            lblAffectedTaxCode1Req.Visible = True
            blnTest = False
        Else
            lblAffectedTaxCode1Req.Visible = False
        End If

        ' Grid row 0 is skipped, so data starts at row 1. Column 14 flags a location that needs an
        ' account set, and column 5 holds that set. The first flagged row with no set stops the
        ' loop. This check shows no marker label of its own, only the lblRequired message. Any
        ' conversion error is swallowed, and the results gathered so far stand.
        Try
            For i As Integer = 1 To fgAcctSetLoc.Rows.Count - 1
                If CBool(fgAcctSetLoc.Item(i, 14)) Then
                    If fgAcctSetLoc.Item(i, 5) Is Nothing Then
                        If Not blnWarningShown Then
                            lblRequired.Text = "* Account Set Required (Location)"
                            blnWarningShown = True
                        End If
                        blnTest = False
                        Exit For
                    Else
                        If CStr(fgAcctSetLoc.Item(i, 5)).Length = 0 Then
                            If Not blnWarningShown Then
                                lblRequired.Text = "* Account Set Required (Location)"
                                blnWarningShown = True
                            End If
                            blnTest = False
                            Exit For
                        End If
                    End If
                End If
            Next
        Catch
        End Try

        If chkAutoBuild.Checked = True Then
            ' With auto-build on, the grid must have more than two rows (Rows.Count > 2) and a
            ' non-empty cell at row 1, column 1. OrElse keeps the cell from being read when the
            ' grid is too small.
            If flxBOM.Rows.Count - 1 <= 1 OrElse Len(CStr(flxBOM(1, 1))) = 0 Then
                If Not blnWarningShown Then
                    lblRequired.Text = "* Bill Of Materials Required (BOM)"
                    blnWarningShown = True
                End If
                lblBOMReq.Visible = True
                blnTest = False
            Else
                lblBOMReq.Visible = False
            End If
        Else
            lblBOMReq.Visible = False
        End If

        ' lblRequired is cleared and hidden only when every check passed. Otherwise it keeps the
        ' first failure's message set above.
        If blnTest = True Then
            lblRequired.Text = ""
            lblRequired.Visible = False
            OK_Button.Enabled = True
        Else
            lblRequired.Visible = True
            OK_Button.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Counts rows in tblInvSerialTypes with the given name whose type is serial numbers, and
    ''' returns True for a count above zero. Any error gives False. cn is closed in Finally only
    ''' when this call opened it.
    ''' </summary>
    Private Function IsSerialNumberType(ByVal strSerialType As String) As Boolean
        Dim cmdCheckNumber As SqlCommand
        Dim blnDBOpen As Boolean = False

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            Else
                blnDBOpen = True
            End If

            cmdCheckNumber = New SqlCommand("SELECT COUNT(intType) FROM tblInvSerialTypes WHERE strInvSerialType = @SQSerialType AND intType = @SQType", cn)
            cmdCheckNumber.Parameters.AddWithValue("@SQSerialType", strSerialType)
            cmdCheckNumber.Parameters.AddWithValue("@SQType", mEntEnums.PL_SerialLotType.SerialNumbers)
            If CInt(cmdCheckNumber.ExecuteScalar) > 0 Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        Finally
            Try
                If blnDBOpen = False Then
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                End If
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Returns False without a query during form load, when the profile list is on its first entry,
    ''' or when serial tracking is unticked. Otherwise it counts serial-number types named as in
    ''' cboSerialType whose strDimProCode joins to a row in tblDimensionProfiles. True means the
    ''' chosen serial type already carries its own dimension profile.
    ''' </summary>
    Private Function CheckDimensionConflict() As Boolean
        Dim cmdCheckForDimension As SqlCommand
        Dim blnDBOpen As Boolean = False

        If blnLoadingForm Then
            Return False
        End If

        If cboDimensionProfile.SelectedIndex = 0 Then
            Return False
        End If

        If Not chkSerialTypes.Checked Then
            Return False
        End If

        Try
            If cn.State = ConnectionState.Open Then
                blnDBOpen = True
            Else
                cn.Open()
            End If

            cmdCheckForDimension = New SqlCommand("SELECT COUNT(DP.strDimProCode) FROM tblInvSerialTypes IST INNER JOIN tblDimensionProfiles DP ON IST.strDimProCode = DP.strDimProCode " _
                & "WHERE (IST.strInvSerialType = @SQInvSerialType) AND (IST.intType = @SQType)", cn)
            cmdCheckForDimension.Parameters.AddWithValue("@SQInvSerialType", cboSerialType.Text)
            cmdCheckForDimension.Parameters.AddWithValue("@SQType", mEntEnums.PL_SerialLotType.SerialNumbers)
            ' The profile-index test repeats the early exit above, so a non-zero count alone
            ' decides the result here.
            If CInt(cmdCheckForDimension.ExecuteScalar) > 0 And cboDimensionProfile.SelectedIndex > 0 Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        Finally
            Try
                If blnDBOpen = False Then
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                End If
            Catch
            End Try
        End Try
    End Function
    ''' <summary>
    ''' A selection whose text contains "None" turns dimension use off and restores the default
    ''' decimal quantity. During form load, only the enabled states are set: the boxes are neither
    ''' ticked nor checked for a conflict, so saved values are kept.
    ''' </summary>
    Private Sub cboDimensionProfile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDimensionProfile.SelectedIndexChanged
        Dim dtblDimensions As DataTable
        'Checking Dimensions and item Assignment if item has SerialType Assigned  


        If InStr(cboDimensionProfile.SelectedItem, "None") > 0 Then
            chkDimensionSales.Checked = False
            chkDimensionSales.Enabled = False
            chkDimensionPurchases.Checked = False
            chkDimensionPurchases.Enabled = False
            cboDecimalQuantity.Enabled = True
            cboDecimalQuantity.Text = PL_DecimalQuantiy
        Else

            If blnLoadingForm Then
                chkDimensionSales.Enabled = True
                chkDimensionPurchases.Enabled = True
                cboDecimalQuantity.Enabled = False
            Else
                If CheckDimensionConflict() Then
                    MessageBox.Show("Item Dimensions can't be assigned to an Item that contains a Serial Type with Dimensions.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' Setting index 0 raises this handler again. The nested call cannot conflict,
                    ' because CheckDimensionConflict returns False for index 0, and it makes its
                    ' own GoodToGo call. Exit Sub then skips the rest of this outer call.
                    cboDimensionProfile.SelectedIndex = 0
                    Exit Sub
                End If

                chkDimensionSales.Enabled = True
                chkDimensionPurchases.Enabled = True
                chkDimensionSales.Checked = True
                chkDimensionPurchases.Checked = True
                ' The profile is matched by description with LIKE. The match whose description
                ' equals the selection, else the first match, supplies the rounding decimals. With
                ' no match, the decimal quantity box is left as it was.
                dtblDimensions = GetDBRecordsasDataset("SELECT * FROM tblDimensionProfiles WHERE strDescription LIKE '%" & Replace(CStr(cboDimensionProfile.SelectedItem), "'", "''") & "%'")
                If dtblDimensions.Rows.Count > 0 Then
                    Dim rowProfile As DataRow = dtblDimensions.Rows(0)
                    For Each rowMatch As DataRow In dtblDimensions.Rows
                        If CStr(rowMatch.Item("strDescription")) = CStr(cboDimensionProfile.SelectedItem) Then
                            rowProfile = rowMatch
                            Exit For
                        End If
                    Next
                    cboDecimalQuantity.Enabled = False
                    cboDecimalQuantity.Text = rowProfile.Item("introundingDecimals")
                End If
            End If
        End If
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Shared, so it builds its own SqlConnection from the current connection string and does not
    ''' use the form's cn. Any exception is shown in a message box, and the table is still returned,
    ''' empty or partly filled.
    ''' </summary>
    Public Shared Function GetDBRecordsasDataset(sqlString As String) As DataTable
        Dim Dataset As New DataTable
        Dim Connstring As String
        Dim cn As SqlConnection
        Dim cmd As SqlDataAdapter

        Try
            Connstring = mSysVariables.PL_CurrentConnectionString
            cn = New SqlConnection(Connstring)
            cn.Open()

            cmd = New SqlDataAdapter(sqlString, cn)

            ' SqlDataAdapter.Fill opens a closed connection for the query and closes it again, so
            ' closing here does not stop the fill.
            cn.Close()
            cmd.Fill(Dataset)
            Return Dataset
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Dataset
        Finally
            Dataset.Dispose()
            If cn IsNot Nothing Then cn.Dispose()
            Connstring = ""
            If cmd IsNot Nothing Then cmd.Dispose()
            sqlString = ""
        End Try
    End Function

    ''' <summary>
    ''' Runs only while blnLoadForm is False. It reads every row of tblCoOpts, so with several rows
    ''' the last one's factor and unit of measure end up in the controls. Unlike the other helpers,
    ''' its Finally closes cn even if cn was open on entry.
    ''' </summary>
    Private Sub PopulateFactorUOM()
        Dim FactorUOMCmd As SqlCommand
        If blnLoadForm = False Then

            Try
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                FactorUOMCmd = New SqlCommand("SELECT decDimensionFactor, strDimUnitOfMeasure FROM tblCoOpts", cn)
                Using FactorUOM As SqlDataReader = FactorUOMCmd.ExecuteReader

                    Do While FactorUOM.Read = True
                        ' Assigning the factor to the NumericUpDown and the unit to the text box
                        ' raises their change events. A non-empty unit clears the unit-of-measure
                        ' marker on the next GoodToGo.
                        nudFactorCL.Value = FactorUOM.Item(0)
                        txtUnitofMeasureCL.Text = FactorUOM.Item(1)
                    Loop
                    FactorUOM.Close()
                End Using

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Finds the item by part number or either barcode, active items only. The default location is
    ''' that of the current user. Any query error is swallowed, and the initial empty string is
    ''' returned.
    ''' </summary>
    Private Function FetchInvLocation(ByVal strPartNumber As String) As String
        Dim cmdloc As SqlCommand
        Dim blnDBOpen As Boolean = False
        Dim strLocationName As String = ""

        Try
            If cn.State = ConnectionState.Open Then
                blnDBOpen = True
            Else
                cn.Open()
            End If

            ' With no rows in tblUsers, the item's default location is returned. Otherwise the
            ' user's default location is returned, unless the item is inactive or has no row
            ' there; then the item's default location is returned. If neither location has a
            ' row, the result is an empty string.
            cmdloc = New SqlCommand("SELECT ISNULL(CASE WHEN ISNULL((SELECT COUNT(strUserName) FROM tblUsers),0) = 0 THEN " _
                & "ISNULL((SELECT EXT.strLocName FROM tblInvExt EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') " _
                & "ELSE CASE WHEN ISNULL(IE.bitInactive,0) = 1 OR IE.strLocName IS NULL THEN ISNULL((SELECT EXT.strLocName FROM tblInvExt EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') ELSE IE.strLocName END END,'') " _
                & "FROM tblInv INV LEFT JOIN tblInvExt IE ON INV.strPartNumber = IE.strPartNumber AND IE.strLocName = @SQDefLocName " _
                & "WHERE (INV.strPartNumber = @SQPartNumber OR INV.strBarCode = @SQPartNumber OR INV.strBarCode2 = @SQPartNumber) AND (INV.bitInactive = 0)", cn)
            cmdloc.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
            cmdloc.Parameters.AddWithValue("@SQDefLocName", mSystemVariables.PL_oCurrentUser.DefaultInvLocation)
            strLocationName = CStr(cmdloc.ExecuteScalar)
        Catch
        Finally
            Try
                If blnDBOpen = False Then
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                End If
            Catch
            End Try
        End Try
        Return strLocationName
    End Function

    ''' <summary>
    ''' The builder is first given the convention for the selected cboInvNumConv text and loads its
    ''' segment data. That data decides the path: with bitSeg1 the user builds the number in a
    ''' dialog; otherwise a number is generated directly, with no dialog. Focus moves to the
    ''' description only when a number was applied.
    ''' </summary>
    Private Sub cmdSegmentItmNoBuild_Click(sender As System.Object, e As System.EventArgs) Handles cmdSegmentItmNoBuild.Click
        Try
            Dim _numGen As New winSegmentedItemNoBuilder
            _numGen.invNumConv = mSystemVariables.MainForm.FetchItemNumConvBuild(cboInvNumConv.Text)
            _numGen.GetSegmentData()
            If _numGen.bitSeg1 Then
                ' A dialog that is not confirmed leaves the part number and description untouched.
                If Not _numGen.ShowDialog Then Exit Sub
                Me.mskPartNumber.Text = _numGen.txtAccountNo.Text
                Me.txtDescription.Text = _numGen.txtAccountDescription.Text.Trim
            Else
                _numGen.GeneratedCustNumber("")
                ' A failed generation has already shown its error and leaves the number empty.
                If String.IsNullOrEmpty(_numGen.strItemNumber) Then Exit Sub
                Me.mskPartNumber.Text = _numGen.strItemNumber
                Me.txtDescription.Text = _numGen.strItemNumberDescription.Trim
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try
        Me.txtDescription.Focus()
    End Sub

    ''' <summary>
    ''' Only users whose InvNumConv flag is set can open the convention editor. RefreshItemNumConv
    ''' runs after the dialog closes, whatever its result.
    ''' </summary>
    Private Sub cmdAddSegmentCodes_Click(sender As System.Object, e As System.EventArgs) Handles cmdAddSegmentCodes.Click
        Dim addSegCode As frmInvNumConvention

        Try
            If PL_oCurrentUser.InvNumConv = False Then
                Exit Sub
            End If
            addSegCode = New frmInvNumConvention
            addSegCode.ShowDialog()
            Me.RefreshItemNumConv()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub


    Private Sub cmdDescriptionBuilder_Click(sender As System.Object, e As System.EventArgs) Handles cmdDescriptionBuilder.Click
        Try
            ' Each entry is cloned, so changes made in the builder reach lstUserDescriptionlist
            ' only when the dialog is confirmed. Cancelling leaves the list as it was.
            Dim _newdescEntity As List(Of InvItemDescriptionEntity) = New List(Of InvItemDescriptionEntity)
            For Each udesc As InvItemDescriptionEntity In lstUserDescriptionlist
                _newdescEntity.Add(udesc.Clone())
            Next

            Dim ItemDescriptionBuilderEdit As New ItemDescriptionBuilderEdit(_newdescEntity)

            If Not ItemDescriptionBuilderEdit.ShowDialog Then Exit Sub
            txtDescription.Text = ItemDescriptionBuilderEdit._itemDescriptionBuilderViewModel.ItemDescription

            lstUserDescriptionlist = New List(Of InvItemDescriptionEntity)(ItemDescriptionBuilderEdit._itemDescriptionBuilderViewModel.ItemDescriptionEntities.ToList())
            ' The description box is disabled when the builder produced non-blank text, and
            ' enabled when it produced only blanks.
            txtDescription.Enabled = String.IsNullOrWhiteSpace(txtDescription.Text)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub


    Private Sub chkPurchaseBudget_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPurchaseBudget.CheckedChanged
        pnlPurchaseBudget.Enabled = chkPurchaseBudget.Checked
        GoodToGo()
    End Sub

    Private Sub nudTotalPurchaseBudget_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudTotalPurchaseBudget.Enter
        ' Selecting from 0 for 1000 characters covers the whole value, so typing replaces it
        ' rather than appending.
        nudTotalPurchaseBudget.Select(0, 1000)
    End Sub

    ''' <summary>
    ''' Splits the total evenly over twelve months, rounded to cents, and gives month 12 the
    ''' remainder so the months add up to the total exactly. For example, 1000 / 12 rounds to 83.33,
    ''' 83.33 × 11 = 916.63, and month 12 gets 83.37. Each assignment raises ValueChanged, which
    ''' recomputes the total as the months change.
    ''' </summary>
    Private Sub cmdAllocatePurchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllocatePurchase.Click
        Dim decAllocation As Decimal
        Dim decPerAllocatedValue As Decimal
        ' A zero total returns early and leaves the monthly values unchanged.
        If nudTotalPurchaseBudget.Value = 0 Then Exit Sub

        decAllocation = nudTotalPurchaseBudget.Value
        decPerAllocatedValue = Decimal.Round((decAllocation / 12), 2)

        nudPurchaseBudget1.Value = decPerAllocatedValue
        nudPurchaseBudget2.Value = decPerAllocatedValue
        nudPurchaseBudget3.Value = decPerAllocatedValue
        nudPurchaseBudget4.Value = decPerAllocatedValue
        nudPurchaseBudget5.Value = decPerAllocatedValue
        nudPurchaseBudget6.Value = decPerAllocatedValue
        nudPurchaseBudget7.Value = decPerAllocatedValue
        nudPurchaseBudget8.Value = decPerAllocatedValue
        nudPurchaseBudget9.Value = decPerAllocatedValue
        nudPurchaseBudget10.Value = decPerAllocatedValue
        nudPurchaseBudget11.Value = decPerAllocatedValue

        ' rounding errors
        nudPurchaseBudget12.Value = decAllocation - (decPerAllocatedValue * 11)
        GoodToGo()
    End Sub

    Private Sub nudPurchaseBudget_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPurchaseBudget1.Enter, nudPurchaseBudget10.Enter, nudPurchaseBudget11.Enter, nudPurchaseBudget12.Enter, nudPurchaseBudget2.Enter, nudPurchaseBudget3.Enter, nudPurchaseBudget4.Enter, nudPurchaseBudget5.Enter, nudPurchaseBudget6.Enter, nudPurchaseBudget7.Enter, nudPurchaseBudget8.Enter, nudPurchaseBudget9.Enter
        DirectCast(sender, NumericUpDown).Select(0, 1000)
    End Sub

    ''' <summary>
    ''' Any month edit rewrites the total from the twelve months, so the total always shows their
    ''' sum rather than what was last typed into it.
    ''' </summary>
    Private Sub nudPurchaseBudget_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPurchaseBudget1.ValueChanged, nudPurchaseBudget10.ValueChanged, nudPurchaseBudget11.ValueChanged, nudPurchaseBudget12.ValueChanged, nudPurchaseBudget2.ValueChanged, nudPurchaseBudget3.ValueChanged, nudPurchaseBudget4.ValueChanged, nudPurchaseBudget5.ValueChanged, nudPurchaseBudget6.ValueChanged, nudPurchaseBudget7.ValueChanged, nudPurchaseBudget8.ValueChanged, nudPurchaseBudget9.ValueChanged
        TotalPurchaseBudgets()
        GoodToGo()
    End Sub

    Private Sub TotalPurchaseBudgets()
        Dim decTotal As Decimal
        decTotal = nudPurchaseBudget1.Value + nudPurchaseBudget2.Value + nudPurchaseBudget3.Value + nudPurchaseBudget4.Value + nudPurchaseBudget5.Value + nudPurchaseBudget6.Value + nudPurchaseBudget7.Value + nudPurchaseBudget8.Value + nudPurchaseBudget9.Value + nudPurchaseBudget10.Value + nudPurchaseBudget11.Value + nudPurchaseBudget12.Value
        nudTotalPurchaseBudget.Value = decTotal
    End Sub

    ''' <summary>
    ''' With the default tax off, the overriding code goes back to its first entry and the minimum
    ''' tax to zero. That zero raises txtMinTaxAmount_ValueChanged when the value changes.
    ''' </summary>
    Public Sub EnabledDisabledRRP(ByVal isMTV As Boolean, ByVal isDefaultTax As Boolean)
        Try
            If isDefaultTax = True Then 'The default sales tax code is enabled, so enabling other items for the MTV tax code.

                lblTaxCode.Enabled = True
                cboOverridingTaxCode.Enabled = True
                lblRRP.Enabled = (isMTV)
                txtMinTaxAmount.Enabled = (isMTV)
            Else ' The default sales tax code is disabled, disabling all related items 
                lblTaxCode.Enabled = False
                cboOverridingTaxCode.Enabled = False
                lblRRP.Enabled = False
                txtMinTaxAmount.Enabled = False
                If Me.cboOverridingTaxCode.Items.Count > 0 Then Me.cboOverridingTaxCode.SelectedIndex = 0
                txtMinTaxAmount.Value = 0D
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before CalculateRRP, so the required markers reflect the new amount first.
    ''' </summary>
    Private Sub txtMinTaxAmount_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMinTaxAmount.ValueChanged
        GoodToGo()
        CalculateRRP()
    End Sub

    Private Sub tpgTaxes_Click(sender As System.Object, e As System.EventArgs) Handles tpgTaxes.Click

    End Sub

    ''' <summary>
    ''' Unticking clears the selection to -1, so no overriding code stays chosen while the box is
    ''' disabled.
    ''' </summary>
    Private Sub chkOverridingTax_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOverridingTax.CheckedChanged
        If chkOverridingTax.Checked = True Then
            cboOverridingTaxCode.Enabled = True
        Else
            cboOverridingTaxCode.Enabled = False
            cboOverridingTaxCode.SelectedIndex = -1
        End If
    End Sub

    Private Sub chkUseMinTaxValue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseMinTaxValue.CheckedChanged

        If chkUseMinTaxValue.Checked = True Then
            txtMinTaxAmount.Enabled = True
            cboAffectedTaxCodes.Enabled = True
        Else
            ' Zeroing the amount and unticking every affected code keeps the hidden tax settings
            ' empty. Each SetItemChecked raises ItemCheck, which runs GoodToGo once per item.
            txtMinTaxAmount.Value = 0D
            For i As Integer = 0 To cboAffectedTaxCodes.Items.Count - 1
                cboAffectedTaxCodes.SetItemChecked(i, False)
            Next
            txtMinTaxAmount.Enabled = False
            cboAffectedTaxCodes.Enabled = False
        End If

        GoodToGo()

    End Sub

    Private Sub cboAffectedTaxCodesCheckedChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ItemCheckEventArgs) Handles cboAffectedTaxCodes.ItemCheck
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Finds the rate for the selected tax code and sets the RRP to the gross price whose tax share
    ''' at that rate equals the minimum tax. For example, a minimum tax of 16 at a 16 percent rate
    ''' gives 16 / 16 × 116 = 116. When the rate is zero or no row is found, the RRP becomes 0. cn
    ''' is always closed in Finally.
    ''' </summary>
    Private Sub CalculateKenyaTax()
        Try
            Dim minTax As Decimal = 0D
            Dim taxRate As Decimal = 0D
            Dim strSelectedTax As String = Convert.ToString(cboKenyaTaxCode.SelectedItem)
            ' For text with a hyphen, the code keeps the part before it and also drops the one
            ' character just before the hyphen. For example, "VAT - 16%" has its hyphen at index
            ' 4, so Substring(0, 3) yields "VAT".
            If strSelectedTax.Contains("-") Then strSelectedTax = strSelectedTax.Substring(0, strSelectedTax.IndexOf("-") - 1)
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdgetTaxRate As New SqlCommand("select decRate from tblTaxCodeExt where strTaxCode= @SQstrTaxCode", cn)
            cmdgetTaxRate.Parameters.AddWithValue("@SQstrTaxCode", strSelectedTax)
            Using rdrTaxRate As Object = cmdgetTaxRate.ExecuteReader
                ' With several rows for the code, the last row's rate is used.
                Do While rdrTaxRate.Read
                    taxRate = rdrTaxRate(0)
                Loop
                rdrTaxRate.Close()
            End Using

            If taxRate > 0 Then minTax = (txtMinTaxAmount.Value / taxRate) * (100 + taxRate)
            txtRRP.Value = minTax
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

End Class
End Namespace
