' Handles the bill-of-materials entries attached to sales quote grid lines, and includes a button
' that opens the CRM dashboard for the quote. Every BOM entry lives in the form-level list lstBOM,
' keyed to a grid row through intMainLineNo. The BOM button edits those entries in a dialog, and
' LoadBOM rebuilds them or rescales them from the line quantity. LoadSalesBOM loads the stored
' entries for the document, SaveSoftBOMItem writes them inside the caller's transaction, and
' deleting a grid row drops its entries. Both edit paths may reprice grid column 8 from the
' component total when tblInv flags the part as auto-built with summed components.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesQuote
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This is Main Button event to open the CRM 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCRM_Click(sender As Object, e As EventArgs) Handles btnCRM.Click
        ' The dashboard runs modally. Once it closes, activity details are reloaded for the same
        ' customer and document, so changes made in the dialog show up. Any error goes to
        ' ErrorDialog and is not rethrown.
        Try
            Dim crm As New Global.Palladium.Views.CRM.CRMDashboard(crmWinDBCallViewModel.GetCRMActivtiyViewModelForDashboard(txtCustNumber.Text, txtDocNumber.Text, _cRMCount, (Global.Palladium.Common.Enums.ARSalesTypeCRM.Quote)))
            crm.ShowDialog()
            GetCRMActivityDetails(txtCustNumber.Text, txtDocNumber.Text)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub btnLoadBOM_Click(sender As Object, e As EventArgs) Handles btnLoadBOM.Click
        Dim lstTempBOM As List(Of Global.Palladium.DAL.InvBOM)

        ' Only entries for the selected grid row go to the dialog. The dialog gets the row's
        ' columns 0, 1, 2 and 4, the document date, the customer pricelist, and btnRecord.Enabled
        ' to decide whether editing is allowed.
        lstTempBOM = lstBOM.Where(Function(X) X.intMainLineNo = flxSales.RowSel).ToList

        Dim frm As New NorreLio.PalladiumEnterprise.winSalesBOM(flxSales.Item(flxSales.Row, 1), flxSales.Item(flxSales.Row, 2), flxSales.Item(flxSales.Row, 4), frmSales.SalesType.Quote, flxSales.Item(flxSales.Row, 0), btnRecord.Enabled, lstTempBOM, dtpDocDate.Value, strCustomerPricelist)

        frm.ShowDialog()
        ' If the dialog returns without a result, lstBOM and the grid stay untouched.
        If Not frm.blnResult Then
            Return
        End If

        ' The row's old entries are replaced as a whole by the dialog's list rather than merged,
        ' so lines the user removed in the dialog disappear too.
        If lstBOM.FindIndex(Function(x) x.intMainLineNo = flxSales.RowSel) >= 0 Then
            lstBOM.RemoveAll(Function(x) x.intMainLineNo = flxSales.RowSel)
        End If

        Dim intBOMLineNo As Integer = 1
        Dim totalBOMPrice As Decimal = 0

        ' Entries with a blank part number are dropped. The rest are renumbered from 1 in order
        ' and get their amount as quantity times selling price: 2 at 25 gives 50.
        For Each b As Global.Palladium.DAL.InvBOM In frm.lstBOM
            If String.IsNullOrWhiteSpace(b.strItemPartNumber) Then
                Continue For
            End If

            b.strDocId = txtDocNumber.Text
            b.intMainLineNo = flxSales.RowSel
            b.intLineNo = intBOMLineNo
            b.decAmount = b.decQty * b.decSelling
            lstBOM.Add(b)
            intBOMLineNo = intBOMLineNo + 1

            If b.intMainLineNo = flxSales.RowSel Then
                totalBOMPrice = totalBOMPrice + b.decAmount
            End If

        Next

        If cn.State = ConnectionState.Closed Then
            cn.Open()
        End If
        Dim cmdCheckSumComp As New SqlCommand("SELECT bitSumComp FROM tblInv (NOLOCK) WHERE strPartNumber=@SQPartNumber AND bitAutoBuild=1 AND bitSumComp=1", cn)
        cmdCheckSumComp.Parameters.AddWithValue("@SQPartNumber", CStr(flxSales.Item(flxSales.Row, 1)))
        ' The query returns a row only for a part that is both auto-built and set to sum
        ' components. With no row, ExecuteScalar gives Nothing, CBool turns that into False, and
        ' the price is left alone.
        Dim blnSumComp As Boolean = CBool(cmdCheckSumComp.ExecuteScalar)
        If blnSumComp AndAlso CDec(flxSales.Item(flxSales.Row, 4)) <> 0 Then
            ' Column 8 gets the unit price: the component total over the line quantity, so 150
            ' over a quantity of 3 gives 50. A zero quantity in column 4 keeps the typed price.
            flxSales.Item(flxSales.Row, 8) = totalBOMPrice / CDec(flxSales.Item(flxSales.Row, 4))
            ' Sends the computed price through FlxAfterEdit for column 8, the same as an edit to
            ' that cell.
            FlxAfterEdit(8, flxSales.Row, False)
        End If

    End Sub

    ''' <summary>
    ''' Builds the BOM entries for one grid row. With IsReset it fetches them fresh from the item's
    ''' definition. Without it, it rescales the entries already in lstBOM to the row's current
    ''' quantity in column 4.
    ''' </summary>
    Private Sub LoadBOM(row As Integer, Optional IsReset As Boolean = True)


        Dim intRowNo As Integer = row

        dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

        Dim decMainLineNoTotal As Decimal = 0

        If IsReset Then
            If lstBOM.FindIndex(Function(x) x.intMainLineNo = intRowNo) >= 0 Then
                lstBOM.RemoveAll(Function(x) x.intMainLineNo = intRowNo)
            End If

            If lstBOM Is Nothing OrElse lstBOM.Count <= 0 Then
                lstBOM = New List(Of Global.Palladium.DAL.InvBOM)
            End If
            Dim lstBOMDetail As List(Of Global.Palladium.DAL.InvBOM) = New List(Of Global.Palladium.DAL.InvBOM)

            ' Gets the component list for the part in columns 1 and 2. The customer pricelist is
            ' used, or the default pricelist when the customer has none.
            lstBOMDetail = dal.GetItemBOM(dtpDocDate.Value, flxSales.Item(intRowNo, 1), flxSales.Item(intRowNo, 2), "", "", 0, GPCalcLPP, GPCalcInvLevel, IIf(Len(strCustomerPricelist) = 0, strDefaultPricelist, strCustomerPricelist))

            Dim intLineNo As Integer = 1

            For Each Bom As Global.Palladium.DAL.InvBOM In lstBOMDetail
                ' The used quantity is the per-unit BOM quantity times the line quantity: 0.5 per
                ' unit on a line of 4 gives 2.
                Bom.decUsedQty = Bom.decBOMQty * CDec(flxSales.Item(intRowNo, 4))
                Bom.decQty = Bom.decUsedQty
                Bom.intMainLineNo = intRowNo
                Bom.intLineNo = intLineNo
                Bom.strDocId = txtDocNumber.Text
                Bom.decAmount = Bom.decQty * CDec(Bom.decSelling)
                If Bom.intMainLineNo = intRowNo Then
                    decMainLineNoTotal += Bom.decAmount
                End If

                lstBOM.Add(Bom)
                intLineNo = intLineNo + 1
            Next
        Else
            If lstBOM.FindIndex(Function(x) x.intMainLineNo = row) >= 0 Then
                Dim lstBOMcurrent As IEnumerable(Of Global.Palladium.DAL.InvBOM) = lstBOM.Where(Function(X) X.intMainLineNo = row)
                For Each itmBom As Global.Palladium.DAL.InvBOM In lstBOMcurrent

                    ' A zero decBOMQty marks an entry whose quantity does not follow the line, so
                    ' it keeps decQty as is.
                    If itmBom.decBOMQty = 0 Then
                        itmBom.decUsedQty = itmBom.decQty
                    Else
                        If decOldQty = 0 Then
                            itmBom.decUsedQty = itmBom.decUsedQty - (itmBom.decBOMQty * CDec(flxSales.Item(row, 4))) + (itmBom.decBOMQty * CDec(flxSales.Item(row, 4)))
                        Else
                            ' Takes out the old line quantity's share and adds the new one, which
                            ' keeps any manual change to the entry. With used 6, BOMQty 2, old
                            ' quantity 3 and new quantity 5: 6 − 6 + 10 = 10. When decOldQty is 0,
                            ' the subtraction and addition are the same term, so decUsedQty does
                            ' not move.
                            itmBom.decUsedQty = itmBom.decUsedQty - (itmBom.decBOMQty * decOldQty) + (itmBom.decBOMQty * CDec(flxSales.Item(row, 4)))
                        End If
                    End If
                    itmBom.decQty = itmBom.decUsedQty
                    itmBom.intMainLineNo = row
                    itmBom.strDocId = txtDocNumber.Text
                    itmBom.decAmount = itmBom.decQty * CDec(itmBom.decSelling)
                    If itmBom.intMainLineNo = row Then
                        decMainLineNoTotal += itmBom.decAmount
                    End If
                Next
            End If
        End If

        If cn.State = ConnectionState.Closed Then
            cn.Open()
        End If

        Dim cmdCheckSumComp As New SqlCommand("SELECT bitSumComp FROM tblInv (NOLOCK) WHERE strPartNumber=@SQPartNumber AND bitAutoBuild=1 AND bitSumComp=1", cn)
        cmdCheckSumComp.Parameters.AddWithValue("@SQPartNumber", CStr(flxSales.Item(intRowNo, 1)))
        Dim blnSumComp As Boolean = CBool(cmdCheckSumComp.ExecuteScalar)
        ' Same summed-component repricing as in the BOM dialog path. The unit price is the total
        ' of this row's entries divided by the row quantity.
        If blnSumComp AndAlso CDec(flxSales.Item(intRowNo, 4)) <> 0 Then
            flxSales.Item(intRowNo, 8) = decMainLineNoTotal / CDec(flxSales.Item(intRowNo, 4))
            FlxAfterEdit(8, intRowNo, False)
        End If

    End Sub

    ''' <summary>
    ''' Runs inside the caller's transaction Trans. With adjust, the document's stored "QS" BOM rows
    ''' are deleted before the entire lstBOM, covering every grid line, is saved. Errors go back to
    ''' the caller that owns Trans.
    ''' </summary>
    Private Sub SaveSoftBOMItem(Trans As SqlTransaction, adjust As Boolean)

        Try
            dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

            If adjust Then
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                dal.DeleteSalesBOM(txtDocNumber.Text, cn, Trans, "QS")
            End If

            If lstBOM IsNot Nothing AndAlso lstBOM.Count > 0 Then
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                dal.SaveSalesBOM(lstBOM, cn, Trans, "QS")
            End If

        Catch ex As Exception
            Throw ex

        End Try

    End Sub


    Private Sub LoadSalesBOM(strDocID As String)

        Try
            dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            ' Replaces lstBOM completely with the entries stored for this document under "QS".
            ' Unlike LoadBOM, it passes strCustomerPricelist without falling back to the default
            ' pricelist.
            lstBOM = dal.GetItemBOM(dtpDocDate.Value, "", "", txtDocNumber.Text, "QS", 0, GPCalcLPP, GPCalcInvLevel, strCustomerPricelist)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub flxSales_BeforeDeleteRow(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.BeforeDeleteRow
        ' Entries are keyed by grid row number, so those of the row being deleted are removed from
        ' lstBOM before the row goes.
        intDeletingRowNo = e.Row
        lstBOM.RemoveAll(Function(x) x.intMainLineNo = e.Row)

    End Sub

End Class
End Namespace
