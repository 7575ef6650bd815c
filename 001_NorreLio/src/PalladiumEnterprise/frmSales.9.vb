' Converts an existing sales document into the form's current transaction type and handles a few
' related actions. The convert handler clears the form and opens a picker configured for the
' target type. It routes the picked number by its prefix to LoadDocumentForConversion, or sends a
' quoted list of ticked numbers to LoadMultipleSOSQsForConversion. It then sets the buyout button
' state and restores the delivery location and method while blnSPIgnore is held True. Other
' members check Uganda ESD approval for credit requests, open profit centre allocation for posted
' invoices, and read merchant-copy print flags through the shared connection cn.
Imports System.Data.SqlClient
Imports System.Environment
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports Palladium.Common
Imports Palladium.Common.Enums
Imports Palladium.BusinessService.HelperService

Imports Palladium.Controls
Imports Palladium.Controls.Common
Imports Palladium.Controls.Helpers
Imports Palladium.DAL

Imports Palladium.Entities

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turned on and coloured DodgerBlue after a load only when the grid holds a buyout item and
    ''' btnRecord is enabled.
    ''' </summary>
    Friend WithEvents btnEditBuyoutCost As System.Windows.Forms.Button
    Friend WithEvents lblPayment As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboPayment As System.Windows.Forms.ToolStripComboBox
    ''' <summary>
    ''' These three payment controls are hidden when an LB document is converted to an invoice.
    ''' </summary>
    Friend WithEvents btnSplitPayment As System.Windows.Forms.ToolStripButton

#Region "Declarations"

    'Document holders
    Private strExistingQuoteNumber As String
    ''' <summary>
    ''' Holds the picked number for SO, LB and CR sources alike, not only sales orders.
    ''' </summary>
    Private strExistingSoNumber As String

    'Do Not Split Payment at line level, only at Invoice level


    'Profit centers


    Private blnLBToInvoice As Boolean
    ''' <summary>
    ''' Set True by the convert handler once the form has cleared; nothing in this code sets it back
    ''' to False.
    ''' </summary>
    Public blnIsConvertingDoc As Boolean

#End Region

#Region "Form Level Code"

    'this object must be used by all the child classes of this parent class as most the required options are taken from here
    Public DefaultOptions As Global.Palladium.Entities.CoOptEntity

    ''' <summary>
    ''' Flow is clear the form, pick a source, load it, dispose the picker, then refresh buyout
    ''' state and the delivery selections. Quote, CreditRequest and any other type exit before a
    ''' picker exists, so the Finally is never reached for them.
    ''' </summary>
    Private Sub mnuFileConvert_Click(sender As Object, e As EventArgs) Handles mnuFileConvert.Click, btnConvert.Click
        blnFixDocNumber = False
        ' If ClearForm reports failure, nothing is picked and no conversion flags are touched.
        If Not ClearForm(False, True) Then
            Exit Sub
        End If

        blnIsConvertingDoc = True

        'Open Doc selector and returns 
        Dim frmDocSelector As frmSalesDocPicker
        Dim strTempPickedDoc As String

        Select Case TransactionType
            Case SalesType.Quote : Exit Sub
            ' A sales order can only be built from quotes.
            Case SalesType.SalesOrder : frmDocSelector = New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.Quotes, dtePickerStartDate, dtePickerEndDate, True, False, False, "", False, "")
            ' Only the invoice picker allows sales orders as sources and receives blnSPLineLevel.
            Case SalesType.Invoice : frmDocSelector = New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.QuotesAndSalesOrders, dtePickerStartDate, dtePickerEndDate, True, True, False, "", blnSPLineLevel, "")
            Case SalesType.CreditRequest : Exit Sub
            Case SalesType.CreditNote : frmDocSelector = New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.CreditRequestsConvert, dtePickerStartDate, dtePickerEndDate, True, False, False, "", False, "")
            Case Else : Exit Sub
        End Select

        Try
        ' Picker dates are saved on both OK and cancel, so the next picker opens on the same
        ' range.
        If frmDocSelector.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            dtePickerStartDate = frmDocSelector.dtpStart.Value
            dtePickerEndDate = frmDocSelector.dtpEnd.Value

            Select Case TransactionType
                Case SalesType.SalesOrder
                    strExistingQuoteNumber = frmDocSelector.strPickedDocNumber
                    PickedDocumentNumber = frmDocSelector.strPickedDocNumber
                    blnQuoteToSo = True
                    ' No picker is passed here, unlike the invoice paths, and the target given is
                    ' SalesType.Invoice.
                    LoadDocumentForConversion(frmDocSelector.strPickedDocNumber, Nothing, SalesType.Invoice)

                Case SalesType.Invoice
                    strTempPickedDoc = frmDocSelector.strPickedDocNumber
                    PickedDocumentNumber = frmDocSelector.strPickedDocNumber
                    ' An empty picked number means the user ticked several documents instead of
                    ' choosing one.
                    If Len(strTempPickedDoc) > 0 Then
                        ' Routing is by prefix. For example, "LB..." follows the sales-order path
                        ' and then also hides the payment controls. Or evaluates both StartsWith
                        ' calls, which is harmless here.
                        If strTempPickedDoc.StartsWith("SO") Or strTempPickedDoc.StartsWith("LB") Then
                            strExistingSoNumber = frmDocSelector.strPickedDocNumber
                            blnSoToInvoice = True
                            LoadDocumentForConversion(strTempPickedDoc, frmDocSelector, SalesType.Invoice)

                            If strTempPickedDoc.StartsWith("LB") Then
                                blnLBToInvoice = True
                                lblPayment.Visible = False
                                cboPayment.Visible = False
                                btnSplitPayment.Visible = False
                            End If
                        ElseIf strTempPickedDoc.StartsWith("QU") Or strTempPickedDoc.StartsWith("QS") Then
                            strExistingQuoteNumber = frmDocSelector.strPickedDocNumber
                            blnQuoteToInvoice = True
                            LoadDocumentForConversion(strTempPickedDoc, frmDocSelector, SalesType.Invoice)
                        ElseIf strTempPickedDoc.StartsWith("CR") Then
                            strExistingSoNumber = frmDocSelector.strPickedDocNumber
                            blnSoToInvoice = True
                            LoadDocumentForConversion(strTempPickedDoc, frmDocSelector, SalesType.Invoice)
                        Else
                            ' The Exit Sub still runs the Finally below, so the picker is
                            ' disposed.
                            MessageBox.Show("Unknown document type.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If
                        ' Delivery cost lines are removed after every single-document load on the
                        ' invoice path.
                        RemoveDeliveryCostLines(True, True)

                    Else
                        Dim blnHasCheckedDocs As Boolean = False
                        Dim strSelectedDocs As String = ""
                        ' Row 0 is the header. Column 3 is the tick and column 1 the number,
                        ' giving for example 'SO1','SO2' for use in a SQL IN list.
                        For rowindex As Integer = 1 To frmDocSelector.flxSalesDoc.Rows.Count - 1
                            If CBool(frmDocSelector.flxSalesDoc(rowindex, 3)) Then
                                blnHasCheckedDocs = True
                                If strSelectedDocs.Length = 0 Then
                                    strSelectedDocs = "'" & frmDocSelector.flxSalesDoc(rowindex, 1) & "'"
                                Else
                                    strSelectedDocs = strSelectedDocs & ",'" & frmDocSelector.flxSalesDoc(rowindex, 1) & "'"
                                End If
                            End If
                        Next

                        'let's check if any of the multiple documents has been selected in the picker
                        If Not blnHasCheckedDocs Then
                            ' This grid is consulted only when nothing is ticked in flxSalesDoc;
                            ' its tick is column 0 and its number column 4.
                            For rowIndex As Integer = 1 To frmDocSelector.flxPicker.Rows.Count - 1
                                If CBool(frmDocSelector.flxPicker(rowIndex, 0)) Then
                                    If strSelectedDocs.Length = 0 Then
                                        strSelectedDocs = "'" & CStr(frmDocSelector.flxPicker(rowIndex, 4)) & "'"
                                    Else
                                        strSelectedDocs = strSelectedDocs & ",'" & CStr(frmDocSelector.flxPicker(rowIndex, 4)) & "'"
                                    End If
                                End If
                            Next
                        End If

                        ' If neither grid has a ticked row, an empty list is still passed on.
                        blnMultipleSOSQ = True
                        LoadMultipleSOSQsForConversion(strSelectedDocs, frmDocSelector, SalesType.Invoice)
                        RemoveDeliveryCostLines(True, True)
                    End If

                Case SalesType.CreditNote
                    strTempPickedDoc = frmDocSelector.strPickedDocNumber
                    PickedDocumentNumber = frmDocSelector.strPickedDocNumber
                    ' For a credit request, the Uganda check can end the method before any
                    ' conversion flag is set.
                    If strTempPickedDoc.StartsWith("CR") Then
                        'If approved requisition for Uganda then continue, otherwise exit operation

                        If (Not IsUgandaCreditRequestApproved(PickedDocumentNumber)) Then Exit Sub
                        strExistingSoNumber = frmDocSelector.strPickedDocNumber
                        blnSoToInvoice = True
                        LoadDocumentForConversion(strTempPickedDoc, Nothing, SalesType.Invoice)
                    Else
                        MessageBox.Show("Unknown document type.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

            End Select

        Else
            dtePickerStartDate = frmDocSelector.dtpStart.Value
            dtePickerEndDate = frmDocSelector.dtpEnd.Value
            Exit Sub
        End If
        Finally
            ' Runs on every exit from the Try, including the Exit Sub calls, so the picker is
            ' always released.
            frmDocSelector.Dispose()
        End Try

        ' And evaluates both sides, so GridContainsBuyout is called even when btnRecord is
        ' disabled.
        If GridContainsBuyout() And btnRecord.Enabled Then
            btnEditBuyoutCost.Enabled = True
            blnBuyoutItemSelected = True

            btnEditBuyoutCost.BackColor = Color.DodgerBlue
        Else
            blnBuyoutItemSelected = False
        End If

        blnContainerItemsOpened = True

        Dim strDelMethod As String = ""
        Try
            ' Held True only while the delivery combos are reset; the outer Finally clears it even
            ' if the reset throws.
            blnSPIgnore = True
            'remember current delivery method details
            Try
                strDelMethod = CStr(cboDelMethods.SelectedItem)
            Catch : End Try

            'We need these delivery details, so when the items are added to the DataGrid,
            'new delivery cost lines may be added, and that causes an error
            'there following strings are not used in case of SOs

            Dim strDelLocation As String = ""

            'remember current delivery method details
            If txtShipTo.Text.IndexOf(vbCrLf) <= 0 Then
                ' IndexOf returns -1 when there is no line break and 0 when the text starts with
                ' one; both keep the whole text. For "Depot A" & vbCrLf & "Main Rd", the location
                ' is "Depot A".
                strDelLocation = txtShipTo.Text
            Else
                strDelLocation = txtShipTo.Text.Substring(0, txtShipTo.Text.IndexOf(vbCrLf))
            End If

            ' The location is selected only when it exists in the list; otherwise the current
            ' selection stays.
            If cboDelLocations.Items.IndexOf(strDelLocation) <> -1 Then
                cboDelLocations.SelectedIndex = cboDelLocations.Items.IndexOf(strDelLocation)
            End If
            cboDelMethods.SelectedItem = strDelMethod
        Catch
            ' If restoring fails, the first location is chosen and the remembered method is
            ' retried.
            cboDelLocations.SelectedIndex = 0
            Try
                cboDelMethods.SelectedItem = strDelMethod
            Catch : End Try
        Finally
            blnSPIgnore = False
        End Try
    End Sub

    'USED FOR UGANDA ESD SYSTEM
    Public Function IsUgandaCreditRequestApproved(ByVal crDocumentNo As String) As Boolean
        ' Returns True whenever ESD is off or the ESD country is not UG, so other sites pass
        ' straight through. Under UG, only a CreditNote transaction calls the EFRIS service; other
        ' types return False. A Nothing reply is turned into an exception and reported through the
        ' error dialog, and an unsuccessful reply shows its message; both return False.
        Try
            If DefaultOptions.IsESDEnabled Then
                If DefaultOptions.ESDCountry = CountryTeleCodesEnum.UG.ToString() Then
                    Dim cnEFRISService As New UgandaEFRISTaxHelper()
                    Dim ugandaEFRISReturn As CommonEntity.UgandaEFRISReturnEntity
                    Select Case TransactionType
                        'CREDIT REQUEST
                        Case SalesType.CreditNote
                            ugandaEFRISReturn = cnEFRISService.ProcessUgandaEFRISTransactions(UgandaEFRISTransactionType.CREDITREQUEST, crDocumentNo)
                        Case Else 'Currently only credit request
                            Return False
                    End Select

                    If ugandaEFRISReturn Is Nothing Then
                        Throw New Exception("An error has occurred on the Electronic Signature Device (ESD) and as a result this Document has not been Approved.")
                    ElseIf ugandaEFRISReturn IsNot Nothing AndAlso Not ugandaEFRISReturn.IsSuccess Then
                        MessageBox.Show(ugandaEFRISReturn.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                        Return False
                    End If
                End If
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.ShowDialog(ex, Me)

            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Repeats the post-load steps of the convert handler, the buyout button and delivery
    ''' restoration, without a picker or document load. Any error goes to the error dialog.
    ''' </summary>
    Public Sub loadGRVSalesDoc()

        Try
            If GridContainsBuyout() And btnRecord.Enabled Then
                btnEditBuyoutCost.Enabled = True
                blnBuyoutItemSelected = True

                btnEditBuyoutCost.BackColor = Color.DodgerBlue
            Else
                blnBuyoutItemSelected = False
            End If

            blnContainerItemsOpened = True

            Dim strDelMethod As String = ""
            Try
                ' Same guard as in the convert handler: True during the combo reset and cleared in
                ' Finally.
                blnSPIgnore = True
                'remember current delivery method details
                Try
                    strDelMethod = CStr(cboDelMethods.SelectedItem)
                Catch : End Try

                'We need these delivery details, so when the items are added to the DataGrid,
                'new delivery cost lines may be added, and that causes an error
                'there following strings are not used in case of SOs

                Dim strDelLocation As String = ""

                'remember current delivery method details
                If txtShipTo.Text.IndexOf(vbCrLf) <= 0 Then
                    ' The first line of the ship-to text is taken as the location name, with the
                    ' same -1 and 0 handling as in the convert handler.
                    strDelLocation = txtShipTo.Text
                Else
                    strDelLocation = txtShipTo.Text.Substring(0, txtShipTo.Text.IndexOf(vbCrLf))
                End If

                If cboDelLocations.Items.IndexOf(strDelLocation) <> -1 Then
                    cboDelLocations.SelectedIndex = cboDelLocations.Items.IndexOf(strDelLocation)
                End If
                cboDelMethods.SelectedItem = strDelMethod
            Catch
                ' The first location is the fallback when restoring the saved selection throws.
                cboDelLocations.SelectedIndex = 0
                Try
                    cboDelMethods.SelectedItem = strDelMethod
                Catch : End Try
            Finally
                blnSPIgnore = False
            End Try

        Catch ex As Exception
            mSystemVariables.ErrorDialog.ShowDialog(ex, Me)
        End Try
    End Sub

    Private Sub mnuSalesCenters_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSalesCenters.EnabledChanged
        ' Keeps the toolbar button's enabled state matched to the menu item.
        btnCenters.Enabled = mnuSalesCenters.Enabled
    End Sub

    Private Sub mnuSalesCenters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSalesCenters.Click, btnCenters.Click
        ' Allocation opens only for a posted document that AllowProfitCenterAlloc accepts;
        ' otherwise the click does nothing.
        If (blnPosted = True) AndAlso (AllowProfitCenterAlloc(txtDocNumber.Text) = True) Then
            Try
                ' Opens the shared connection only if needed; the Finally below closes it either
                ' way.
                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim cmdGetJournal As SqlCommand = New SqlCommand("SELECT ISNULL(lngJourID,0) " & _
                                                                    "FROM tblInvoiceDoc " & _
                                                                        "WHERE strInvDocID = @SQDocID", cn)
                cmdGetJournal.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)

                ' ISNULL gives 0 for a null journal id, and a missing row returns Nothing, which
                ' also converts to 0.
                Dim lngJourID As Long = cmdGetJournal.ExecuteScalar()

                'Profit Centers for Invoice is the same for Quotes and Sales Orders.
                'THIS INCLUDES ALLOCATION AMOUNTS AND PERCENTAGES
                Dim objcCenterAlloc As clCentersAlloc = New clCentersAlloc(lngJourID, _
                                                                           dtpDocDate.Value, _
                                                                           Me, _
                                                                           blnCenterCalledByAuto, _
                                                                           blnCenterAllocPerc)
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)

            Finally
                ' Reset in every case, so the next click is treated as user-initiated.
                blnCenterCalledByAuto = False

                Try
                    ' ConnectionState.Closed is 0, so any non-zero state counts as True and leads
                    ' to Close.
                    If cn.State Then cn.Close()
                Catch : End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Uses cn without opening it, so the caller must open it first; any failure, including a
    ''' closed connection, yields False.
    ''' </summary>
    Private Function getMurchantCopyPrintDetails(ByVal strDocNum As String, ByVal strTenderType As String) As Boolean

        'check for document Print details of merchant copy

        Try
            ' A split payment needs a merchant copy if at least one of its tender lines uses a
            ' tender type flagged for it.
            If strTenderType = "Split Payment" Then
                Dim cmdPrintSalesMerchant As New SqlCommand("Select Count(TT.bitFEFTPrintMerchantCopy) As MerchantCopy from tblInvoiceDocSplitPmt INVSP inner join tblTenderTypes AS TT ON INVSP.strPaymentTypeName = TT.strName where INVSP.strInvDocID = @SQDocID and TT.bitFEFTPrintMerchantCopy=1", cn)
                cmdPrintSalesMerchant.Parameters.AddWithValue("@SQDocID", strDocNum)

                If CInt(cmdPrintSalesMerchant.ExecuteScalar()) > 0 Then
                    Return True
                Else
                    Return False
                End If

            Else
                Dim cmdPrintSalesMerchant As New SqlCommand("Select top 1 bitFEFTPrintMerchantCopy from tblTenderTypes Where strName = @SQTenderType", cn)
                cmdPrintSalesMerchant.Parameters.AddWithValue("@SQTenderType", strTenderType)
                ' A tender name with no row returns Nothing, which CBool turns into False; a NULL
                ' flag throws and is caught as False.
                Return CBool(cmdPrintSalesMerchant.ExecuteScalar())
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

End Class
End Namespace
