' Handles sales-form actions for reserving and reusing document numbers, opening the document the
' current one was converted from, offering upsell items for lines in the sales grid, and
' converting delivery advices or internal issue requisitions into the current document. Most
' handlers call ClearForm(False, True) and stop when it returns False, then show a dialog and copy
' its results back into form fields. The upsell handler reads through the shared connection cn,
' fills the dialog's grid, and then appends the chosen items to flxSales through
' ValidateGridAddNewIfNeeded and FlxAfterEdit. The picker handlers store the picker's date range
' back into dtePickerStartDate and dtePickerEndDate after the picker closes, unless a later
' ClearForm call refuses.
Imports NorreLio.PalladiumEnterprise
Imports Palladium.Entities
Imports Palladium.EntityAdapter


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
  Inherits System.Windows.Forms.Form

  Friend WithEvents toolPayment As System.Windows.Forms.ToolStrip

  ''' <summary>
  ''' Set by mnuSalesReserve_Click to one more than the last invoice or credit note number reserved
  ''' in frmSalesReserve, just before the form is cleared again.
  ''' </summary>
  Dim lngNextInvoiceNumber As Long
  Dim lngNextCNNumber As Long

  Private Sub mnuSalesReserve_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSalesReserve.Click
    ' When ClearForm returns False the reservation dialog is never shown.
    If Not ClearForm(False, True) Then Exit Sub
    Dim n As New frmSalesReserve
    ' The dialog receives the inverse of this form's blnPODRequired flag.
    n.blnPODRequired = Not blnPODRequired
    If n.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
      ' Both numbers zero means nothing was reserved, so the form is left alone; for example,
      ' reserving invoices up to 1050 stores 1051.
      If n.lngNextInvoiceNumber = 0 And n.lngNextCNNumber = 0 Then Exit Sub
      If n.optInvoice.Checked Then
        lngNextInvoiceNumber = n.lngNextInvoiceNumber + 1
      Else
        lngNextCNNumber = n.lngNextCNNumber + 1
      End If
      ' The form is cleared a second time, with True as the first argument, only after the next
      ' number has been stored.
      ClearForm(True, True)
    End If
  End Sub

  Private Sub mnuSalesUseReserve_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSalesUseReserve.Click
    Dim n As frmSalesReserveUse
    ' Only invoices and credit notes can use a reserved number; other types ignore the menu item.
    If TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Then
      If Not ClearForm(False, True) Then Exit Sub
      n = New frmSalesReserveUse
      If n.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
        If n.lvwReserved.SelectedItems.Count = 0 Then Exit Sub
        ' The first selected reserved entry becomes the document number, and the red background
        ' plus blnFixDocNumber mark it as fixed.
        txtDocNumber.Text = n.lvwReserved.SelectedItems(0).Text
        txtDocNumber.BackColor = Color.Red
        blnFixDocNumber = True
      End If
    End If
  End Sub

  Private Sub mnuViewConvDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewConvDoc.Click
    Dim n As frmSales
    ' Nothing opens when all four source numbers are empty; a source is opened only for quote or
    ' sales-order conversions, so DA and SOSQ numbers alone open nothing.
    If Len(strExistingQuoteNumber) = 0 And Len(strExistingSoNumber) = 0 And Len(strExistingDANumber) = 0 And Len(strExistingSOSQNumber) = 0 Then Exit Sub
    If blnQuoteToSo = True Or blnQuoteToInvoice = True Then
      n = New frmSales(SalesType.Quote, False, False, False, "", "")
      ' The new form is shown before the document loads, and its toolbars and menu are hidden
      ' afterwards, giving a view without editing controls.
      n.Show()
      n.Text = strExistingQuoteNumber
      n.LoadDocument(strExistingQuoteNumber)
      n.ToolStrip1.Visible = False
      n.toolPayment.Visible = False
      n.MenuStrip1.Visible = False
    ElseIf blnSoToInvoice = True Then
      n = New frmSales(SalesType.SalesOrder, False, False, False, "", "")
      n.Show()
      n.Text = strExistingSoNumber
      n.LoadDocument(strExistingSoNumber)
      n.ToolStrip1.Visible = False
      n.toolPayment.Visible = False
      n.MenuStrip1.Visible = False
    End If
  End Sub

  Private Sub mnuUpsellItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUpsellItem.Click, btnUpsellItem.Click
    Try
      Dim n As New frmInvUpsell
      With n
        Try
          ' Opens cn only if it is not already open; the inner Finally closes it unless it is
          ' already closed.
          If cn.State <> ConnectionState.Open Then cn.Open()
          ' Setting the row count to 1 leaves only the header row before new rows are added.
          .flxUpsellItems.Rows.Count = 1
          .flxUpsellItems.Redraw = False

          ' Row 0 of flxSales is the header and column 1 holds the part number, so rows without a
          ' part are skipped.
          For j As Integer = 1 To flxSales.Rows.Count - 1
            If Len(flxSales.Item(j, 1)) > 0 Then
              ' Returns the part's upsell items priced from the customer's price list, or from
              ' 'REGULAR' when the customer has no row or a null list, keeping only prices whose
              ' date window contains the document date.
              Dim strSQL As New SqlClient.SqlCommand("" _
                & "SELECT tblInvUpsell.strPartNumber ,tblInvUpsell.strPartItemNumber ,tblInv.strDesc ,tblInvUpSell.intQtyToUse ,tblInvPrice.decSelling" _
                   & " ,tblInvUpsell.bitUseProportionateQty" _
                & " FROM tblInvUpsell" _
                & " LEFT OUTER JOIN tblInv ON tblInvUpsell.strPartItemNumber = tblInv.strPartNumber" _
                & " LEFT OUTER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber" _
                & " LEFT OUTER JOIN tblPriceListsByDate ON tblInvPrice.uidPriceBasedID = tblPriceListsByDate.uidPriceBasedID and tblInvPrice.strPricelist = tblPriceListsByDate.strPricelist" _
                & " WHERE" _
                & " ( tblInvPrice.strPricelist" _
                & " IN ( ISNULL(( SELECT strPriceList FROM tblCustomers WHERE strCustName = @SQstrCustName ), 'REGULAR') )" _
                & " ) AND (" _
                & " CAST(@SQdteDocDate as DATE)" _
                & " between tblPriceListsByDate.dteStartDate and tblPriceListsByDate.dteFinishDate" _
                & " ) AND (tblInvUpsell.strPartNumber = @SQstrPartNumber)" _
                & " ORDER BY tblInvUpsell.strPartItemNumber", cn)
              strSQL.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales.Item(j, 1)))
              strSQL.Parameters.AddWithValue("@SQstrCustName", CStr(txtCustNumber.Text))
              strSQL.Parameters.AddWithValue("@SQdteDocDate", CDate(dtpDocDate.Value))
              Using reader As SqlClient.SqlDataReader = strSQL.ExecuteReader()
                While reader.Read()
                  Dim r As C1.Win.C1FlexGrid.Row = .flxUpsellItems.Rows.Add
                  r(0) = CStr(reader(0))
                  ' Column 1 is the selection checkbox, unticked by default and read back after
                  ' the dialog closes.
                  r(1) = False
                  r(2) = CStr(reader(1))
                  r(3) = CStr(reader(2))
                  ' With proportionate quantity, an intQtyToUse of 2 and a sales line quantity of
                  ' 3 gives 6; otherwise the fixed 2 is used.
                  If CBool(reader(5)) Then
                    r(4) = CDec(reader(3)) * CDec(flxSales.Item(j, 4))
                  Else
                    r(4) = reader(3)
                  End If
                  r(5) = CDec(reader(4))
                End While
                reader.Close()
              End Using
            End If
          Next
          ' Existing subtotals are cleared before regrouping by column 0, the parent part, with a
          ' bold header row above each group.
          .flxUpsellItems.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Clear)
          .flxUpsellItems.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.AboveData
          .flxUpsellItems.Tree.Column = 0
          .flxUpsellItems.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.CompleteLeaf
          With .flxUpsellItems.Styles(C1.Win.C1FlexGrid.CellStyleEnum.Subtotal0)
            .BackColor = Color.LightSkyBlue
            .ForeColor = Color.Black
            .Font = New Font(Me.Font, FontStyle.Bold)
          End With
          .flxUpsellItems.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.None, 0, 0, .flxUpsellItems.Cols(4).SafeIndex, "Group {0}")
          .flxUpsellItems.Cols.Fixed = 1
          ' Shows the tree expanded to level 1, so each group header and its items are visible.
          .flxUpsellItems.Tree.Show(1)


          .flxUpsellItems.Redraw = True
        Catch ex As Exception
          ErrorDialog.Show(ex, Me, False)
          ' On a query error the dialog is never shown; the Finally blocks still close the
          ' connection and reset blnUpsellItemLoad.
          Exit Sub
        Finally
          Try
            If cn.State <> ConnectionState.Closed Then cn.Close()
          Catch ex2 As Exception
          End Try
        End Try
      End With

      If n.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
        ' The flag stays True while upsell lines are added and is reset in the outer Finally even
        ' if an error occurs.
        blnUpsellItemLoad = True

        For k As Integer = 1 To n.flxUpsellItems.Rows.Count - 1
          If CBool(n.flxUpsellItems.Item(k, 1)) Then
            ' Ensures a blank last row exists, which is then hidden, cleared and filled: column 1
            ' part, 3 location, 2 description, 4 quantity, 11 tax code.
            ValidateGridAddNewIfNeeded(False, False, False, False)
            Dim l As Integer = flxSales.Rows.Count - 1
            flxSales.Rows(l).Visible = False
            flxSales.Rows(l).Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            flxSales.RowSel = l
            flxSales.Item(l, 1) = CStr(n.flxUpsellItems.Item(k, 2))
            flxSales.Item(l, 3) = FetchInvLocation(CStr(n.flxUpsellItems.Item(k, 2)), False, "", False)
            flxSales.Item(l, 2) = CStr(n.flxUpsellItems.Item(k, 3))
            flxSales.Item(l, 4) = CDec(n.flxUpsellItems.Item(k, 4))
            flxSales.Item(l, 11) = strTaxCode
            ' Called again after filling so a fresh blank row follows the new line.
            ValidateGridAddNewIfNeeded(False, False, False, False)
            FlxAfterEdit(1, l, False, False, False, False, False, False, False, False, 1D, False, False, False)
            ' The quantity is written again after the part-number edit handler runs, so the
            ' quantity edit handler runs last on the upsell quantity.
            flxSales.Item(l, 4) = CDec(n.flxUpsellItems.Item(k, 4))
            FlxAfterEdit(4, l, False, False, False, False, False, False, False, False, 1D, False, False, False)
          End If
        Next
      End If
    Catch ex As Exception
      ErrorDialog.Show(ex, Me, False)
    Finally
      blnUpsellItemLoad = False
    End Try

  End Sub


  Private Sub mnuFileConvertDA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileConvertDA.Click, btnConvertDA.Click

    If TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Then
      ' With blnLaunchConvertDA the first clear is skipped so the current customer can be passed
      ' to the picker; the form is cleared only after OK.
      If blnLaunchConvertDA OrElse ClearForm(False, True) Then
        Dim n = New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.DeliveryAdvice, dtePickerStartDate, dtePickerEndDate, True, True, False, "", blnSPLineLevel, "")

        ' The following line has been added same as in Bug 106
        If blnLaunchConvertDA Then
          n.txtCustName.Text = txtCustNumber.Text
        End If

        ' On cancel the chosen dates are kept and the launch flag is reset.
        If Not n.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
          dtePickerStartDate = n.dtpStart.Value
          dtePickerEndDate = n.dtpEnd.Value
          blnLaunchConvertDA = False
          Exit Sub
        Else
          If blnLaunchConvertDA Then
            If Not ClearForm(False, True) Then Exit Sub
          End If
          dtePickerStartDate = n.dtpStart.Value
          dtePickerEndDate = n.dtpEnd.Value
          ' single DA-to-DA conversion
          If Len(n.strPickedDocNumber) > 0 Then
            PickedDocumentNumber = n.strPickedDocNumber
            Call LoadDAForConversion(n.strPickedDocNumber)
            Call RemoveDeliveryCostLines(True, True)
          Else
            Dim DocNumList As String = ""

            With n.flxPicker
              For i As Integer = 1 To .Rows.Count - 1
                ' Column 0 is the checkbox and column 4 the document number; checking DA1 and DA2
                ' builds 'DA1','DA2'.
                If CBool(.Item(i, 0)) = True Then
                  If DocNumList.Length = 0 Then
                    DocNumList = "'" & CStr(.Item(i, 4)) & "'"
                  Else
                    DocNumList = DocNumList & ",'" & CStr(.Item(i, 4)) & "'"
                  End If
                End If
              Next
            End With

            ' multiple DA-to-DA conversion
            blnMultipleDA = True
            Call LoadMultipleDAsForConversion(DocNumList)
            Call RemoveDeliveryCostLines(True, True)
          End If
        End If

        ' The buyout cost button is enabled and highlighted only when the loaded grid contains a
        ' buyout and recording is still enabled.
        If GridContainsBuyout() And btnRecord.Enabled Then
          btnEditBuyoutCost.Enabled = True
          blnBuyoutItemSelected = True
          btnEditBuyoutCost.BackColor = Color.DodgerBlue
        Else
          blnBuyoutItemSelected = False
        End If
      End If
    End If

  End Sub

  Private Sub btnConvertIssueReq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConvertIssueReq.Click

    If TransactionType = SalesType.Invoice Then

      ' The customer is read before ClearForm empties the form, then passed to the picker's
      ' constructor and its name box.
      Dim strCustname As String = txtCustNumber.Text
      If Not ClearForm(False, True) Then Exit Sub

      Dim n = New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.InternalIssues, dtePickerStartDate, dtePickerEndDate, True, True, False, strCustname, False, "")


      ' The following line has been added same as in Bug 106
      n.txtCustName.Text = strCustname


      n.blnMultipleSelection = False


      If Not n.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
        dtePickerStartDate = n.dtpStart.Value
        dtePickerEndDate = n.dtpEnd.Value

      Else
        ' Unlike the DA conversion, the form is cleared both before the picker opens and again
        ' after OK.
        If Not ClearForm(False, True) Then Exit Sub
        dtePickerStartDate = n.dtpStart.Value
        dtePickerEndDate = n.dtpEnd.Value
        If Len(n.strPickedDocNumber) > 0 Then
          PickedDocumentNumber = n.strPickedDocNumber
          Call LoadReqForConversion(n.strPickedDocNumber)
          Call RemoveDeliveryCostLines(True, True)
        Else

          ' Used when no single document was picked; it builds the same quoted list from checked
          ' rows as the DA conversion.
          Dim DocNumList As String = ""

          With n.flxPicker
            For i As Integer = 1 To .Rows.Count - 1
              If CBool(.Item(i, 0)) = True Then
                If DocNumList.Length = 0 Then
                  DocNumList = "'" & CStr(.Item(i, 4)) & "'"
                Else
                  DocNumList = DocNumList & ",'" & CStr(.Item(i, 4)) & "'"
                End If
              End If
            Next
          End With

          blnMultipleDA = True
          Call LoadMultipleReqsForConversion(DocNumList)
          Call RemoveDeliveryCostLines(True, True)
        End If

      End If
    End If

  End Sub
End Class
End Namespace
