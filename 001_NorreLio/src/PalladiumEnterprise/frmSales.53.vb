' Refreshes CRM activity details and customer notes when the customer or document number changes,
' and opens a BOM dialog for the current sales grid row. The dialog's result replaces that row's
' entries in the shared lstBOM list and, for invoices and credit notes, in listInvBinExtRowIdBOM;
' both are keyed by the main line number in grid column 82. The bin list is rebuilt before lstBOM
' is expanded, because the expansion reads it. The row's price and margin are then recalculated.
Imports Palladium.DAL
Imports Palladium.ViewModels

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region "BOM Parts grid Add - BOM"    '1M-PE-MSS-(3.1)

    Private Sub txtCustNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCustNumber.TextChanged
        ' Enquiries is enabled only when a customer number is entered and the current user has
        ' ARBrowser rights.
        If txtCustNumber.Text.Length > 0 And PL_oCurrentUser.ARBrowser = True Then
            cmdEnquiries.Enabled = True
        Else
            cmdEnquiries.Enabled = False
        End If
        ' CRM activity is refreshed on every change, even when the field is empty, but the
        ' customer note is only fetched for a non-blank customer.
        GetCRMActivityDetails(txtCustNumber.Text, txtDocNumber.Text)
        '16812 20/12/2021
        If String.IsNullOrWhiteSpace(txtCustNumber.Text) = False Then
            crmWinDBCallViewModel.GetCRMCustomerNote(txtCustNumber.Text, TransactionType.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the same CRM activity view as the customer field, so either edit keeps it in step
    ''' with both values.
    ''' </summary>
    Private Sub txtDocNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDocNumber.TextChanged
        GetCRMActivityDetails(txtCustNumber.Text, txtDocNumber.Text)
    End Sub

    Private Sub btnLoadBOM_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoadBOM.Click

        ' The default selection is every BOM entry for the row's main line number; the branches
        ' below narrow it.
        Dim lstInvBOM As List(Of InvBOM) = (From x As InvBOM In lstBOM
                                            Where x.intMainLineNo.Equals(Convert.ToInt32(flxSales(flxSales.Row, 82)))).ToList

        ' While adjusting, only entries already stamped with the current document number are
        ' offered.
        If blnAdjusting = True Or blnAdjustingDA = True Then
            lstInvBOM = (From x As InvBOM In lstBOM
                     Where x.intMainLineNo.Equals(Convert.ToInt32(flxSales(flxSales.Row, 82))) And If(x.strDocId = txtDocNumber.Text, True, False)).ToList
        Else
            ' Otherwise the first non-blank of columns 67, 66, 88 and 92 supplies a second
            ' accepted document ID. If all are blank, the default selection stands.
            If String.IsNullOrWhiteSpace(flxSales(flxSales.Row, 67)) = False Then
                lstInvBOM = (From x As InvBOM In lstBOM
                             Where x.intMainLineNo = Convert.ToInt32(flxSales(flxSales.Row, 82)) And (x.strDocId = flxSales(flxSales.Row, 67) Or x.strDocId = txtDocNumber.Text)).ToList
            ElseIf String.IsNullOrWhiteSpace(flxSales(flxSales.Row, 66)) = False Then
                lstInvBOM = (From x As InvBOM In lstBOM
                             Where x.intMainLineNo = Convert.ToInt32(flxSales(flxSales.Row, 82)) And (x.strDocId = flxSales(flxSales.Row, 66) Or x.strDocId = txtDocNumber.Text)).ToList
            ElseIf String.IsNullOrWhiteSpace(flxSales(flxSales.Row, 88)) = False Then
                lstInvBOM = (From x As InvBOM In lstBOM
                             Where x.intMainLineNo = Convert.ToInt32(flxSales(flxSales.Row, 82)) And (x.strDocId = flxSales(flxSales.Row, 88) Or x.strDocId = txtDocNumber.Text)).ToList
            ElseIf String.IsNullOrWhiteSpace(flxSales(flxSales.Row, 92)) = False Then
                lstInvBOM = (From x As InvBOM In lstBOM
                             Where x.intMainLineNo = Convert.ToInt32(flxSales(flxSales.Row, 82)) And (x.strDocId = flxSales(flxSales.Row, 92) Or x.strDocId = txtDocNumber.Text)).ToList
            End If
        End If
        Dim objBOM As New winSalesBOM(flxSales(flxSales.Row, 1), flxSales(flxSales.Row, 3), flxSales(flxSales.Row, 4), TransactionType, flxSales(flxSales.Row, 82), btnRecord.Enabled, lstInvBOM, dtpDocDate.Value, strCustomerPricelist)
        objBOM.ShowDialog()

        ' Only an accepted dialog changes anything: the row's old entries are removed and the
        ' dialog's entries take their place.
        If objBOM.blnResult Then
            If lstBOM.FindIndex(Function(x As InvBOM) If(x.intMainLineNo = flxSales(flxSales.Row, 82), True, False)) >= 0 Then
                lstBOM.RemoveAll(Function(x As InvBOM) If(x.intMainLineNo = flxSales(flxSales.Row, 82), True, False))
            End If
            Dim lnln As Integer = 1
            For Each ctd As InvBOM In objBOM.lstBOM
                If String.IsNullOrWhiteSpace(ctd.strItemPartNumber) = False Then
                    ctd.strDocId = txtDocNumber.Text
                    ctd.intLineNo = lnln
                    ctd.intMainLineNo = flxSales(flxSales.Row, 82)
                    ctd.decAmount = Math.Round(ctd.decQty.Value * ctd.decSelling.Value, intDecPlaces)
                    lstBOM.Add(ctd)
                    lnln += 1
                End If
            Next
            ' Bin issue records are kept only for invoices and credit notes, again replacing the
            ' row's previous set.
            If Me.TransactionType = SalesType.Invoice Or Me.TransactionType = SalesType.CreditNote Then
                If listInvBinExtRowIdBOM.FindIndex(Function(x As InvBinExt) x.intMainRowId = Convert.ToInt32(flxSales(flxSales.Row, 82))) >= 0 Then
                    listInvBinExtRowIdBOM.RemoveAll(Function(x As InvBinExt) x.intMainRowId = Convert.ToInt32(flxSales(flxSales.Row, 82)))
                End If
                Dim lnlnBIN As Integer = 1
                For Each ctd As InvBinExt In objBOM.listInvBinExtRowId
                    If String.IsNullOrWhiteSpace(ctd.strPartNumber) = False Then
                        ctd.strDocId = txtDocNumber.Text
                        ctd.intMainRowId = flxSales(flxSales.Row, 82)
                        listInvBinExtRowIdBOM.Add(ctd)
                        lnlnBIN += 1
                    End If
                Next
            End If

            Dim lstB As List(Of InvBOM) = New List(Of InvBOM)
            Dim decAMT As Decimal
            ' Each entry whose lngBinId holds several comma-separated bins becomes one entry per
            ' matching bin issue record (same main row and part). The issued quantity becomes the
            ' new quantity, and the old quantity is kept in decOldQty. For example, bins "12,15"
            ' with issues of 2 and 1 yield two entries of 2 and 1. With no matching issue record,
            ' the entry is dropped.
            If Not lstBOM Is Nothing And lstBOM.Count > 0 Then
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim lnlnALL As Integer = 1
                For Each l In lstBOM
                    l.strDocId = txtDocNumber.Text
                    lnlnALL += 1
                    If l.lngBinId.Contains(",") Then
                        Dim tmpBin As String() = l.lngBinId.Split(",")
                        Dim tmpBinCode As String() = l.strBinLocation.Split(",")

                        Dim lstInvBinExt As List(Of InvBinExt) = listInvBinExtRowIdBOM.Where(Function(x) x.intMainRowId = l.intMainLineNo AndAlso x.strPartNumber = l.strItemPartNumber).ToList
                        For i As Integer = 0 To lstInvBinExt.Count - 1
                            Dim ctd As InvBOM = New InvBOM
                            ctd.decQty = lstInvBinExt(i).decIssueQty
                            ctd.intLineNo = l.intLineNo
                            ctd.intMainLineNo = l.intMainLineNo
                            ctd.strBinCode = l.strBinCode
                            ctd.strBinLocation = lstInvBinExt(i).strBinCode
                            ctd.lngBinId = lstInvBinExt(i).lngBinId
                            ctd.strDocId = txtDocNumber.Text
                            ctd.strItemPartNumber = l.strItemPartNumber
                            ctd.strDesc = l.strDesc
                            ctd.strItemPartNumberDesc = l.strItemPartNumberDesc
                            ctd.strUOM = l.strUOM
                            ctd.strLocName = l.strLocName
                            ctd.strPartNumber = l.strPartNumber
                            ctd.decBOMQty = l.decBOMQty
                            ctd.decUsedQty = l.decUsedQty
                            ctd.decOldQty = l.decQty
                            ctd.decGLCalc = l.decGLCalc
                            ctd.decSelling = l.decSelling
                            ctd.IsAutoBuildSameLoc = l.IsAutoBuildSameLoc
                            ctd.decAmount = Math.Round(ctd.decQty.Value * ctd.decSelling.Value, intDecPlaces)
                            lstB.Add(ctd)
                        Next
                    Else
                        lstB.Add(l)
                    End If
                    ' decAMT sums the unexpanded amounts of the current row's entries only, to
                    ' price the main line below.
                    If l.intMainLineNo = flxSales(flxSales.Row, 82) Then
                        decAMT += l.decAmount
                    End If
                Next
            End If

            ' The expanded list replaces lstBOM, so later reads see one entry per bin.
            lstBOM = lstB
            If cn.State = ConnectionState.Closed Then cn.Open()     'CS20190924
            ' Returns a value only for an auto-build part that sums its components; no row gives
            ' Nothing, which the If treats as False.
            Dim cmd As New SqlClient.SqlCommand("SELECT bitSumComp FROM tblInv (NOLOCK) WHERE strPartNumber=@SQPartNumber AND bitAutoBuild=1 AND bitSumComp=1", cn)     'CS20190924
            cmd.Parameters.AddWithValue("@SQPartNumber", CStr(flxSales(flxSales.Row, 1)))     'CS20190924
            If cmd.ExecuteScalar Then    'CS20200617
                ' The unit price becomes the BOM total divided by the line quantity: components
                ' totalling 120 over a quantity of 4 give 30. FlxAfterEdit then runs the normal
                ' column-8 edit handling.
                flxSales(flxSales.Row, 8) = decAMT / CDec(flxSales(flxSales.Row, 4))
                FlxAfterEdit(8, flxSales.Row, False, False, False, False, False, False, False, False, 1D, False, False, False)   'CS20190524
            End If   'CS20190924
            ' Margin and totals are recalculated on every accepted dialog, whether or not the
            ' price changed.
            flxSales(flxSales.Row, 10) = GetLineMarginPercentage(flxSales.Row, "", 0) 'MZ20240304
            CalcMarginTotals()
        End If

    End Sub

#End Region


End Class
End Namespace
