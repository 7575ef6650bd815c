' Handles bin assignment for purchase lines, plus the grid, budget, approver and file-drop events
' of the purchases form. openBinPicker shows the bin picker for one grid row, sends each chosen
' bin through UpdateBinQtyAssignList, and writes the chosen bin codes and ids back into the grid.
' Two shared lists carry the state: listInvBinExt holds each bin with its available quantity
' (decAvail), and listInvBinExtRowId holds what each row has assigned to each bin (decIssueQty).
' AdjustPreviousLocationQty undoes a row's assignments against decAvail. PrepareBinForAdjust
' rebuilds the row list from the bins of a source GRV or invoice when one is converted.
Imports System.Collections.Generic
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevExpress.XtraRichEdit
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Excel
Imports Microsoft.Office.Interop
Imports Palladium.DAL
Imports Palladium.Entities
Imports C1.Win.C1Report
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports Palladium.BusinessService
Imports Palladium.BusinessService.Interface
Imports DevExpress.XtraEditors
Imports Palladium.DataAccess.Repository
Imports System.Linq
Imports DevExpress


Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens bin picker.
    ''' </summary>
    ''' <param name="row">The flexgrid current row.</param>
    Private Sub openBinPicker(row As Integer)

        ' Column 1 must hold text, and column 22 must be 1, before the picker opens; other rows
        ' are left unchanged.
        Try
            'Skip blank part number
            If Len(CStr(flxPurchases.Item(row, 1))) = 0 Then Exit Sub

            If CInt(flxPurchases.Item(row, 22)) = 1 Then

                Dim strPartNumber As String = flxPurchases.Item(row, 3)
                Dim strLocation As String = flxPurchases.Item(row, 1)
                Dim decQuantity As Decimal = flxPurchases.Item(row, 4)
                Dim oldBinNumber As String = flxPurchases.Item(row, 63)
                ' Column 54 holds the row's own document id; when it is blank the form's document
                ' number is used, so row-list entries match the keys written by the update
                ' methods.
                Dim strDocId As String = ""
                If Not String.IsNullOrWhiteSpace(flxPurchases.Item(row, 54)) Then
                    strDocId = flxPurchases.Item(row, 54)
                Else
                    strDocId = txtDocNumber.Text
                End If
                Dim binList As String = String.Empty
                Dim binIdList As String = String.Empty
                Dim winLocBinPicker As New winInvLocBinPicker
                ' Only purchase returns open the picker in issue mode; every other transaction
                ' type opens it in add mode. The picker gets this row's current assignments and
                ' the bins whose location name matches column 3.
                If TransactionType = PurchaseType.PurchaseReturns Then
                    winLocBinPicker = New winInvLocBinPicker(InvLocationBinPickerModuleType.MultipleIssueQty,
                                                             strLocation,
                                                             strPartNumber,
                                                             flxPurchases.Item(row, 4),
                                            (listInvBinExtRowId.Where(Function(x) x.intRowId = row AndAlso x.strDocId = strDocId).ToList),
                                                             (listInvBinExt.Where(Function(x) x.strLocName = CStr(flxPurchases.Item(row, 3))).ToList),
                                                             False, "", "", False, False, False, False, False, False, 0D)
                Else
                    winLocBinPicker = New winInvLocBinPicker(InvLocationBinPickerModuleType.MultipleAddQty,
                                                             strLocation,
                                                             strPartNumber,
                                                             flxPurchases.Item(row, 4),
                                                             (listInvBinExtRowId.Where(Function(x) x.intRowId = row AndAlso x.strDocId = strDocId).ToList),
                                                             (listInvBinExt.Where(Function(x) x.strLocName = CStr(flxPurchases.Item(row, 3))).ToList),
                                                             False, "", "", False, False, blnConvertingGV, False, False, False, 0D)
                End If

                ' ShowDialog's result is treated as a Boolean, so a cancelled dialog takes the
                ' Else branch and the row is restored.
                With winLocBinPicker
                    If .ShowDialog Then
                        For i = 0 To .dtLocationBin.Rows.Count - 1
                            'Update List
                            UpdateBinQtyAssignList(row,
                                                           strLocation,
                                                           .dtLocationBin.Rows(i).Item("strBinCode"),
                                                           .dtLocationBin.Rows(i).Item("decIssueQty"),
                                                           .dtLocationBin.Rows(i).Item("lngBinId"))

                            ' A bin is listed only when its quantity has the same sign as the line
                            ' quantity. For example, with a line quantity of 5 and picker rows
                            ' A=3, B=2 and C=0, binList becomes ",A,B", which is trimmed to "A,B".
                            ' C is still passed to UpdateBinQtyAssignList but is not shown.
                            If (decQuantity > 0 AndAlso
                                    CDec(.dtLocationBin.Rows(i).Item("decIssueQty")) > 0) Or
                                (decQuantity < 0 AndAlso
                                    CDec(.dtLocationBin.Rows(i).Item("decIssueQty")) < 0) Then
                                binList += "," & CStr(.dtLocationBin.Rows(i).Item("strBinCode"))
                                binIdList += "," & CStr(.dtLocationBin.Rows(i).Item("lngBinId"))
                            End If
                        Next
                        ' The comma-prefixed build leaves a leading comma, which the trim removes;
                        ' an empty selection gives an empty string.
                        binList = binList.Trim(","c)
                        binIdList = binIdList.Trim(","c)
                        'Write binlist to flexgrid
                        flxPurchases.Item(row, 63) = binList
                        ' Column 63 holds the full list and column 5 the display text. "A,B" shows
                        ' "<Multiple>", while a single bin "A" shows as itself.
                        If binList.Contains(",") Then
                            flxPurchases.Item(row, 5) = "<Multiple>"
                        Else
                            flxPurchases.Item(row, 5) = binList
                        End If
                        flxPurchases.Item(row, 59) = binIdList
                        ' Zero-quantity entries are pruned across the whole row list, not just
                        ' this row, so bins cleared in the picker do not linger as assignments.
                        listInvBinExtRowId.RemoveAll(Function(x) x.decIssueQty = 0)
                        ' When the column 48 flag is set and the quantity in column 4 no longer
                        ' equals column 61, column 47 is marked "Unassigned" unless it already
                        ' reads "Assigned". Otherwise, if the flag is set and the bin list
                        ' changed, FlxAfterEdit runs for column 63 as though that cell had been
                        ' edited.
                        If CBool(flxPurchases.Item(row, 48)) And CDec(flxPurchases.Item(row, 4)) <> CDec(flxPurchases.Item(row, 61)) Then
                            If Not CStr(flxPurchases.Item(row, 47)).Equals("Assigned") Then
                                flxPurchases.Item(row, 47) = "Unassigned"
                            End If
                        ElseIf CBool(flxPurchases.Item(row, 48)) And oldBinNumber <> binList Then
                            FlxAfterEdit(63, row, False, False, False, False, False)
                        End If

                    Else
                        ' On cancel, columns 4 and 3 are put back from the values held in columns
                        ' 61 and 62.
                        flxPurchases.Item(row, 4) = flxPurchases.Item(row, 61)
                        flxPurchases.Item(row, 3) = flxPurchases.Item(row, 62)
                    End If
                End With
            End If
        Catch ex As Exception
            ' Any failure here shows the error and then closes the whole form.
            ErrorDialog.Show(ex, Me, False)
            Me.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Updates the binQtyAssignList.
    ''' </summary>
    ''' <param name="row">The flexgrid row.</param>
    ''' <param name="strPartNumber">The part number.</param>
    ''' <param name="strBinCode">The bin number.</param>
    ''' <param name="decQty">The bin quantity.</param>
    ''' <param name="lngBinId">The bin Id.</param>
    Private Sub UpdateBinQtyAssignList(row As Integer,
                                   strPartNumber As String,
                                   strBinCode As String,
                                   decQty As Decimal,
                                   lngBinId As Long)

        'If PurchaseType.PurchaseInvoice Or PurchaseType.PurchaseOrder 
        '   No need to check if row bin part doc number combination exist on listInvBinExt

        If TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseOrder Then
            ' Only purchase invoices and purchase orders take the add path. All other types,
            ' including returns, take the issue path, which stores quantities negated.
            UpdateBinQtyAssignListAdd(row, strPartNumber, strBinCode, decQty, lngBinId)
        Else
            UpdateBinQtyAssignListIssue(row, strPartNumber, strBinCode, decQty, lngBinId)
        End If


    End Sub

    ''' <summary>
    ''' Update the binqtyAssignList for add
    ''' </summary>
    Private Sub UpdateBinQtyAssignListAdd(row As Integer,
                                          strPartNumber As String,
                                          strBinCode As String,
                                          decQty As Decimal,
                                          lngBinId As Long)
        ' The entry key is the row id from column 60 together with part, bin and document id. The
        ' quantity is recorded as given, a positive receipt.
        Dim binExt = New InvBinExt
        binExt.intRowId = flxPurchases.Item(row, 60)
        binExt.strPartNumber = strPartNumber
        binExt.strBinCode = strBinCode
        binExt.strLocName = flxPurchases.Item(row, 3)
        If Not String.IsNullOrWhiteSpace(flxPurchases.Item(row, 54)) Then
            binExt.strDocId = flxPurchases.Item(row, 54)
        Else
            binExt.strDocId = txtDocNumber.Text
        End If
        binExt.decIssueQty = decQty
        binExt.lngBinId = lngBinId
        ' The bin a line is received into holds its stock (CheckBinQtyandRowIds counts these).
        binExt.bitStockingBin = True
        ' The bin is looked up by row id, part and bin. When the row has no document id of its
        ' own, a second lookup on part and bin alone is tried. If neither lookup finds the bin,
        ' nothing is recorded.
        Dim index As Integer = listInvBinExt.FindIndex(Function(x) x.intRowId = binExt.intRowId And x.strPartNumber = binExt.strPartNumber And x.strBinCode = binExt.strBinCode)
        If index < 0 AndAlso String.IsNullOrWhiteSpace(flxPurchases.Item(row, 54)) Then
            index = listInvBinExt.FindIndex(Function(x) x.strPartNumber = binExt.strPartNumber And x.strBinCode = binExt.strBinCode)
        End If
        If index > -1 Then
            ' The new quantity is added to the bin's availability first, and any earlier quantity
            ' for this row is subtracted next. For example, with decAvail 10, an earlier 3 and a
            ' new 5, the result is 10+5-3 = 12, and the entry's decIssueQty becomes 5.
            listInvBinExt(index).decAvail += decQty
            Dim indexIssueQty As Integer = listInvBinExtRowId.FindIndex(Function(x) x.intRowId = binExt.intRowId And
                                                                  x.strPartNumber = binExt.strPartNumber And
                                                                  x.strBinCode = binExt.strBinCode And x.strDocId = binExt.strDocId)
            ' The same fallback to part and bin applies to the row entry when the row has no
            ' document id of its own. The document id must still match.
            If indexIssueQty < 0 AndAlso String.IsNullOrWhiteSpace(flxPurchases.Item(row, 54)) Then
                indexIssueQty = listInvBinExtRowId.FindIndex(Function(x) x.strPartNumber = binExt.strPartNumber And
                                                                       x.strBinCode = binExt.strBinCode And x.strDocId = binExt.strDocId)
            End If
            If indexIssueQty > -1 Then
                listInvBinExt(index).decAvail -= listInvBinExtRowId(indexIssueQty).decIssueQty
                listInvBinExtRowId(indexIssueQty).decIssueQty = decQty
                listInvBinExtRowId(indexIssueQty).decAvail = listInvBinExt(index).decAvail
            Else
                ' There is no earlier assignment for this row, so a new entry is added carrying
                ' the bin's updated availability.
                binExt.decAvail = listInvBinExt(index).decAvail
                binExt.decIssueQty = decQty
                listInvBinExtRowId.Add(binExt)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Update the binqtyAssignList for issue
    ''' </summary>
    Private Sub UpdateBinQtyAssignListIssue(row As Integer,
                                           strPartNumber As String,
                                           strBinCode As String,
                                           decQty As Decimal,
                                           lngBinId As Long)
        ' This mirrors the add path, but the quantity is stored negated and the bin lookup also
        ' requires a matching row id and document id, with no fallback.
        Dim binExt = New InvBinExt
        binExt.intRowId = flxPurchases.Item(row, 60)
        binExt.strPartNumber = strPartNumber
        binExt.strBinCode = strBinCode
        binExt.strLocName = flxPurchases.Item(row, 3)
        If Not String.IsNullOrWhiteSpace(flxPurchases.Item(row, 54)) Then
            binExt.strDocId = flxPurchases.Item(row, 54)
        Else
            binExt.strDocId = txtDocNumber.Text
        End If
        binExt.decIssueQty = decQty * -1
        binExt.lngBinId = lngBinId
        Dim index As Integer = listInvBinExt.FindIndex(Function(x) x.intRowId = binExt.intRowId And
                                                                  x.strPartNumber = binExt.strPartNumber And
                                                                  x.strBinCode = binExt.strBinCode And x.strDocId = binExt.strDocId)
        ' Availability drops by the new quantity, and the earlier (negative) issue is subtracted,
        ' which adds it back. For example, with decAvail 10, an earlier -2 and a new 4, the result
        ' is 10-4+2 = 8, and decIssueQty becomes -4.
        If index > -1 Then
            listInvBinExt(index).decAvail -= decQty
            Dim indexIssueQty As Integer = listInvBinExtRowId.FindIndex(Function(x) x.intRowId = binExt.intRowId And
                                                                  x.strPartNumber = binExt.strPartNumber And
                                                                  x.strBinCode = binExt.strBinCode And x.strDocId = binExt.strDocId)
            If indexIssueQty > -1 Then
                listInvBinExt(index).decAvail -= listInvBinExtRowId(indexIssueQty).decIssueQty
                listInvBinExtRowId(indexIssueQty).decIssueQty = decQty * -1
                listInvBinExtRowId(indexIssueQty).decAvail = listInvBinExt(index).decAvail
            Else
                binExt.decAvail = listInvBinExt(index).decAvail
                binExt.decIssueQty = decQty * -1
                listInvBinExtRowId.Add(binExt)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Adjust the previoust location bin qty add back the location bin qty for the previous location
    ''' </summary>
    Private Sub AdjustPreviousLocationQty(row As Integer)
        ' Column 62 is read as the row's previous location name and column 1 as the part number.
        Dim oldValue As String
        Dim strPartNumber As String
        oldValue = flxPurchases.Item(row, 62)
        strPartNumber = flxPurchases.Item(row, 1)

        ' Only entries for this row index, part and old location are reversed. Subtracting each
        ' decIssueQty undoes both kinds: a receipt of 5 takes 5 off the bin, and an issue of -4
        ' gives 4 back.
        Dim allRowBin = listInvBinExtRowId.Where(Function(y) y.intRowId = row AndAlso y.strPartNumber = strPartNumber AndAlso y.strLocName = oldValue).ToList
        If Not allRowBin Is Nothing Then
            For Each singlebin In allRowBin
                Dim index As Integer = listInvBinExt.FindIndex(Function(x) x.strPartNumber = singlebin.strPartNumber And
                                                                           x.strLocName = singlebin.strLocName And
                                                                           x.strBinCode = singlebin.strBinCode)
                If index > -1 Then
                    listInvBinExt(index).decAvail -= singlebin.decIssueQty
                End If
            Next
        End If
        ' All of the row's entries are dropped afterwards, whatever their location, so the row
        ' starts with no bin assignments.
        listInvBinExtRowId.RemoveAll(Function(x) x.intRowId = row)

    End Sub


    ''' <summary>
    ''' For conversion of GRV/Invoice to credit/Issue
    ''' </summary>
    Private Sub PrepareBinForAdjust(strDocNumber As String,
                                    strConverFrom As String)
        Try
            ' The row list is rebuilt from scratch, so any assignments made before the conversion
            ' are discarded.
            listInvBinExtRowId.Clear()
            Dim listAllBin As New List(Of InvDocDTBin)
            ' The data layer is created on first use from the current connection string.
            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
            End If

            If strConverFrom = "GRV" Then
                ' Single quotes are stripped from the document number before the lookup.
                listAllBin = dal.ListOrderDocPGDTBin(strDocNumber.Replace("'", ""))
            Else
                listAllBin = dal.ListInvoiceDocPDTBin(strDocNumber.Replace("'", ""))
            End If

            ' Grid row 0 is skipped, and each later row picks up the source bins whose part number
            ' equals column 1. The GRV rows expose strPartNum, while the invoice rows expose
            ' strPartNumber. Rows with blank part numbers never match.
            For rw = 1 To flxPurchases.Rows.Count - 1
                Dim listBinRowWise = New List(Of InvDocDTBin)
                If strConverFrom = "GRV" Then
                    listBinRowWise = listAllBin.Where(Function(z) Not String.IsNullOrWhiteSpace(z.strPartNum) AndAlso z.strPartNum.Equals(flxPurchases.Item(rw, 1))).ToList
                Else
                    listBinRowWise = listAllBin.Where(Function(z) Not String.IsNullOrWhiteSpace(z.strPartNumber) AndAlso z.strPartNumber.Equals(flxPurchases.Item(rw, 1))).ToList
                End If

                Dim binExt = New InvBinExt
                If Not listBinRowWise Is Nothing Then
                    For Each singleBin In listBinRowWise
                        binExt = New InvBinExt
                        binExt.intRowId = flxPurchases.Item(rw, 60)
                        binExt.strPartNumber = flxPurchases.Item(rw, 1)
                        binExt.strLocName = flxPurchases.Item(rw, 3)
                        binExt.strBinCode = singleBin.strBinCode
                        binExt.lngBinId = singleBin.lngBinId
                        ' An invoice's own bin rows are the bins its stock went into.
                        binExt.bitStockingBin = (strConverFrom <> "GRV")
                        ' For returns the source quantity is negated, so it follows the same
                        ' negative-issue convention used by UpdateBinQtyAssignListIssue.
                        If TransactionType = PurchaseType.PurchaseReturns Then
                            binExt.decIssueQty = singleBin.decQty * -1
                        Else
                            binExt.decIssueQty = singleBin.decQty
                        End If

                        If Not String.IsNullOrWhiteSpace(flxPurchases.Item(rw, 54)) Then
                            binExt.strDocId = flxPurchases.Item(rw, 54)
                        Else
                            ' Without a row document id, a return created through the credit
                            ' button takes the next document number, while every other case uses
                            ' the form's document number.
                            If TransactionType = PurchaseType.PurchaseReturns And blnCreditBtnSelected = True Then
                                binExt.strDocId = GetNextDocNumber(0)
                            Else
                                binExt.strDocId = txtDocNumber.Text
                            End If
                        End If
                        ' Availability is copied from the first bin entry with the same row id and
                        ' part, without matching the bin code. If none exists, decAvail keeps its
                        ' default.
                        Dim indexBinQty As Integer = listInvBinExt.FindIndex(Function(x) x.intRowId = binExt.intRowId And
                                                                      x.strPartNumber = binExt.strPartNumber)
                        If indexBinQty > -1 Then
                            binExt.decAvail = listInvBinExt(indexBinQty).decAvail
                        End If

                        listInvBinExtRowId.Add(binExt)

                    Next
                End If

            Next
        Catch ex As Exception
            ' Unlike openBinPicker, an error here is shown but the form stays open.
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

#Region "Document info"

#Region "Validation"

    Private Sub flxPurchases_RowValidated(sender As Object, e As RowColEventArgs) Handles flxPurchases.RowValidated
        ' After a row is validated, the budget info is refreshed for that row.
        Me.SetBudgetInfo(False, False, True, e.Row, False, False, False)
    End Sub

    Private Sub flxPurchases_AfterAddRow(sender As Object, e As RowColEventArgs) Handles flxPurchases.AfterAddRow
        ' After a row is added, the budget info is refreshed with the first flag set, for the new
        ' row.
        Me.SetBudgetInfo(True, False, False, e.Row, False, False, False)
    End Sub

    Private Sub flxPurchases_Leave(sender As Object, e As EventArgs) Handles flxPurchases.Leave
        ' On leaving the grid, the budget info is refreshed with no row, using the fifth flag.
        Me.SetBudgetInfo(False, False, False, 0, True, False, False)
    End Sub

#End Region

#End Region


    Private Sub flxBudget_ChangeEdit(sender As Object, e As EventArgs) Handles flxBudget.ChangeEdit
        Try
            ' Only column 10 of a data row is tracked, and only for requisitions with the budget
            ' enabled. Grid row N maps to list index N-1, because row 0 is the header.
            If flxBudget.RowSel > 0 And flxBudget.ColSel = 10 _
               And TransactionType = PurchaseType.Requisition And IsBudgetEnable() Then

                ' The reason is copied on every change of the editor text, so validation sees the
                ' text as typed. Exceptions in this handler are swallowed.
                Me.listPurchaseTargetBudgetCalculation(flxBudget.RowSel - 1).Reason = flxBudget.Editor.Text
                ValidateBudgetGridForReason()
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub flxApprovers_CellButtonClick(sender As Object, e As RowColEventArgs) Handles flxApprovers.CellButtonClick

        Dim intApprovalStatusId As Integer
        Dim strApprovalStatus As String
        Dim preferredNotification As String
        Dim strApproverName As String
        ' The approver name read from the grid is later replaced by the user name stored for this
        ' approval status id.
        intApprovalStatusId = flxApprovers.Item(e.Row, "intApprovalStatusId")
        strApprovalStatus = flxApprovers.Item(e.Row, "strApprovalStatus")
        preferredNotification = flxApprovers.Item(e.Row, "strNotification")
        strApproverName = flxApprovers.Item(e.Row, "strApproverName")

        ' The shared connection is opened only for these queries and closed again afterwards.
        If cn.State <> ConnectionState.Open Then cn.Open()

        Dim cmdApproverId As SqlCommand
        cmdApproverId = New SqlCommand("SELECT strUserName FROM tblPQApprovalsUserTracking WHERE ID=@SqlID", cn)
        cmdApproverId.Parameters.AddWithValue("@SqlID", intApprovalStatusId)
        strApproverName = cmdApproverId.ExecuteScalar()

        Dim cmdApprovarId As SqlCommand
        Dim strRequisitionCreatedUName As String
        cmdApprovarId = New SqlCommand("SELECT strUserName FROM tblOrderDocP WHERE strOrdPDocID=@SqlDocNumber", cn)
        cmdApprovarId.Parameters.AddWithValue("@SqlDocNumber", Me.txtDocNumber.Text)
        ' The creating user name read here is overwritten by the joined query below when that
        ' query returns a row.
        strRequisitionCreatedUName = cmdApprovarId.ExecuteScalar()

        If cn.State <> ConnectionState.Closed Then
            cn.Close()
        End If

        ' An approval that is already Approved or Rejected gets an information message, and no
        ' notification is sent.
        If strApprovalStatus = ClPOApprovers.PQUserApprovalStatus.Approved.ToString Or
            strApprovalStatus = ClPOApprovers.PQUserApprovalStatus.Rejected.ToString Then
            MessageBox.Show("This Document has already been " + strApprovalStatus + " by " + strApproverName + ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' A one-row table is built, with its columns in the order the notification call reads
        ' them.
        Dim dttable As New DataTable
        dttable.Columns.Add("strUserName", GetType(System.String))
        dttable.Columns.Add("PreferredNotification", GetType(System.String))
        dttable.Columns.Add("strDocStatus", GetType(System.String))
        dttable.Columns.Add("strRequisitionCreatedUName", GetType(System.String))
        dttable.Columns.Add("strSupplierNumber", GetType(System.String))
        dttable.Columns.Add("strSupplierName", GetType(System.String))

        Dim cmd As SqlCommand
        ' The join to the vendors table supplies the supplier number and name. If no row comes
        ' back, both stay empty and the creator name keeps its earlier value.
        cmd = New SqlCommand("SELECT strUserName,tblOrderDocP.strVendName AS 'strSupplierNumber',tblVendors.strVendDesc AS 'strSupplierName' FROM tblOrderDocP JOIN tblVendors ON tblOrderDocP.strVendName = tblVendors.strVendName WHERE strOrdPDocID=@SqlDocNumber", cn)

        cmd.Parameters.AddWithValue("@SqlDocNumber", Me.txtDocNumber.Text)
        Dim strSupplierNumber As String = String.Empty
        Dim strSupplierName As String = String.Empty
        If cn.State <> ConnectionState.Open Then cn.Open()
        Using dr = cmd.ExecuteReader
            If dr.HasRows Then
                dr.Read()
                strRequisitionCreatedUName = (dr("strUserName"))
                strSupplierNumber = (dr("strSupplierNumber"))
                strSupplierName = (dr("strSupplierName"))
            End If
        End Using
        If cn.State <> ConnectionState.Closed Then
            cn.Close()
        End If
        dttable.Rows.Add(strApproverName, preferredNotification, strApprovalStatus, strRequisitionCreatedUName, strSupplierNumber, strSupplierName)

        SendNotificatioToPOApprover(dttable, True)
        MessageBox.Show("Notification has been sent to " + strApproverName + ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub flxApprovers_MouseEnterCell(sender As Object, e As RowColEventArgs) Handles flxApprovers.MouseEnterCell
        ' The tooltip shows only over column 6 of an editable data row, and moving to any other
        ' cell clears it.
        If (e.Col = 6) And (e.Row > 0) Then
            If CType(flxApprovers.Rows(e.Row), RowCol).AllowEditing Then
                Me.tooltipForApproverData.SetToolTip(flxApprovers, "Send Notification")
            End If
        Else
            Me.tooltipForApproverData.SetToolTip(flxApprovers, String.Empty)
        End If
    End Sub

    Private Sub flxApprovers_MouseLeaveCell(sender As Object, e As RowColEventArgs) Handles flxApprovers.MouseLeaveCell
        If (e.Col = 6) And (e.Row > 0) Then
            ' Leaving column 6 clears the tooltip only when the row is editable, which matches
            ' when MouseEnterCell set it.
            If CType(flxApprovers.Rows(e.Row), RowCol).AllowEditing Then
                Me.tooltipForApproverData.SetToolTip(flxApprovers, String.Empty)
            End If
        End If
    End Sub

    Private Sub nudExchange_VisibleChanged(sender As Object, e As EventArgs) Handles nudExchange.VisibleChanged
        ' Whenever the exchange control's visibility changes, the approvers are checked again.
        Me.CheckTheApprovers()
    End Sub

    Private Sub Panel1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Panel1.DragDrop, Panel2.DragDrop
        ' Both panels share this handler, so dropped files go into the same temporary store, keyed
        ' by the form's temp id and updating the files button.
        clCommonFunctions.FileDragDrop(sender, e, Me.strTempGuid, Me.btnFiles)
    End Sub

    Private Sub Panel1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Panel1.DragEnter, Panel2.DragEnter
        clCommonFunctions.FileDragEnter(sender, e)
    End Sub

End Class
End Namespace
