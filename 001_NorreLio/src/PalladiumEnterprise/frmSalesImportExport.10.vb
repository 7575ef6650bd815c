' Works out delivery charges and their tax for a sales document during import, using the form's
' shared connection `cn`, the grid `flxImportExport`, the table `dtDeliveryCosts` and the tax
' codes `oTaxCodes`. `FetchDeliveryCosts` fills `dtDeliveryCosts` from delivery-cost lines already
' stored against the document. `CalcDeliveryCost` uses those stored lines when any exist and
' otherwise prices the document's delivery method from its rate bands. Each priced amount passes
' through a `clTaxLine` built with customer and part exemptions, and the results are summed into
' two ByRef totals. `RemoveDiscountLine` drops the last discount-tax line from a document.
Imports System.Net.Mail
Imports Excel = Microsoft.Office.Interop.Excel
Imports MimeKit
Imports OpenPop.Pop3
Imports System.Windows.Forms
Imports GrapeCity.ActiveReports
Imports Palladium.Controls
Imports Palladium.DAL
Imports NorreLio.DatabaseHelper
Imports Palladium.BusinessService.DocumentServices
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesImportExport
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns the net delivery cost and its tax through the two ByRef arguments, which are zeroed
    ''' first. Both stay 0 when the document has no delivery method. Queries run on `cn` inside
    ''' `Trans`, and the connection is reopened before each block if it has closed.
    ''' </summary>
    Public Sub CalcDeliveryCost(ByRef decDeliveryCostTotal As Decimal, ByRef decDeliveryVATTotal As Decimal, ByVal oSalesOrder As clSalesDocument, ByVal Trans As SqlClient.SqlTransaction)
        decDeliveryCostTotal = 0
        decDeliveryVATTotal = 0

        Dim decDeliveryCostLineTotal As Decimal = 0
        Dim strPrevPart As String = ""
        Dim strPrevTaxCode As String = ""
        Dim decMinCharge As Decimal = 0
        Dim decFrom As Decimal = 0
        Dim decTo As Decimal = 0
        Dim intMethod As Integer = 0
        Dim intType As Integer = 0
        Dim decAmount As Decimal = 0
        Dim dtDeliveryRates As New DataTable
        Dim tl As NorreLio.Palladium.Common.Tax.clTaxLine
        Dim ex As NorreLio.Palladium.Common.Tax.clTaxExemptions
        Dim exInv As NorreLio.Palladium.Common.Tax.clTaxExemptions
        Dim dblDistance As Decimal = 0
        Dim dblPalletValue As Decimal = 0
        Dim dblTotalVolumeWeight As Decimal = 0

        ' Customer-level tax exemptions are loaded once here and reused for every tax line built
        ' below. Each tax line pairs them with that line's own part exemptions.
        ex = New NorreLio.Palladium.Common.Tax.clTaxExemptions
        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim exCmd As New SqlClient.SqlCommand("SELECT strTaxName FROM tblCustomerEx WHERE strCustName = @SQCustName", cn, Trans)
        exCmd.Parameters.AddWithValue("@SQCustName", oSalesOrder.CustAcct)
        Using exR As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(exCmd)
            While exR.Read
                ex.Add(exR.Item(0))
            End While
            exR.Close()
        End Using

        If Not String.IsNullOrEmpty(oSalesOrder.DeliveryMethod) Then
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The grid scan starts at row 1. Column 54 is looked up as a part number and column 57
            ' is read as a decimal. Column 57 is summed into `dblTotalVolumeWeight` for every row,
            ' and also into `dblPalletValue` when the part is flagged in `tblInv.bitPallet`.
            For i = 1 To flxImportExport.Rows.Count - 1

                ' *** Check if the Product is a Pallet - if it is add the Line cost to the Pallet Value for pallet Rate calculation

                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim nocmd As New SqlClient.SqlCommand("SELECT bitPallet FROM tblInv WHERE strPartNumber = @SQstrPartNumber", cn, Trans)
                    nocmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxImportExport.Rows(i).Item(54)))

                    Dim noexists As Boolean = False
                    ' If no part matches, `ExecuteScalar` returns Nothing, which converts to
                    ' False. A NULL flag fails conversion and is swallowed, so `noexists` stays
                    ' False and the row is not treated as a pallet.
                    Try : noexists = nocmd.ExecuteScalar : Catch : End Try

                    If noexists Then
                        Try : dblPalletValue += CDec(flxImportExport.Rows(i).Item(57)) : Catch : End Try
                    End If


                Catch : End Try

                Try
                    ' A blank or non-numeric cell in column 57 throws inside this Try and is
                    ' skipped, so that row adds nothing to the total.
                    dblTotalVolumeWeight += CDec(flxImportExport.Rows(i).Item(57))
                Catch : End Try


            Next

            ' Distance comes from the customer's location named `<< DEFAULT >>`. If there is no
            ' row, a NULL value or any error, `dblDistance` stays 0, so only distance bands that
            ' include 0 can match.
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim distanceCmd As New SqlClient.SqlCommand("SELECT decDistance FROM tblCustomerLoc WHERE strCustName = @SQstrCustName and strLocName = @SQstrLocName", cn, Trans)
                distanceCmd.Parameters.AddWithValue("@SQstrCustName", oSalesOrder.CustAcct)
                distanceCmd.Parameters.AddWithValue("@SQstrLocName", "<< DEFAULT >>")
                dblDistance = CDec(distanceCmd.ExecuteScalar)

            Catch ex1 As Exception


            End Try

            ' Stored delivery lines from `FetchDeliveryCosts` take priority over the rate tables,
            ' so a document that already carries delivery-cost lines is re-taxed rather than
            ' re-priced. `FetchDeliveryCosts` must run first for this branch to be taken.
            If dtDeliveryCosts.Rows.Count > 0 Then
                If cn.State <> ConnectionState.Open Then cn.Open()

                For Each dr As DataRow In dtDeliveryCosts.Rows
                    Try
                        ' Column 0 is the include flag set by `FetchDeliveryCosts`. Column 1 holds
                        ' the part number, column 3 the amount, column 4 the tax code and column 5
                        ' the billing method. A row that throws anywhere in this block adds
                        ' nothing to either total.
                        If CBool(dr.Item(0)) Then

                            exInv = New clTaxExemptions
                            Dim exCmd2 As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn, Trans)
                            exCmd2.Parameters.AddWithValue("@SQPart", CStr(dr.Item(1)))
                            Using exR As SqlClient.SqlDataReader = exCmd2.ExecuteReader
                                While exR.Read
                                    exInv.Add(exR.Item(0))
                                End While
                                exR.Close()
                            End Using

                            tl = New clTaxLine(oTaxCodes, ex, exInv)


                            tl.InputTaxCode = dr.Item(4)

                            ' *************************************************************************************************************
                            ' Temporary change to toggle pallets ONLY in a Delivery Charge Matrix being deducted from the Matrix.
                            ' Calculation left in for possible future instructions to re-include pallets.

                            If CInt(dr.Item(5)) = 7 And dblPalletValue = 0 Then

                                ' A stored line billed by method 7 is charged 0 when the grid
                                ' holds no pallet value, even though the stored amount is
                                ' non-zero.
                                tl.InputLineAmount = 0

                            Else

                                tl.InputLineAmount = CDec(dr.Item(3))

                            End If

                            ' *************************************************************************************************************

                            decDeliveryCostTotal += tl.ReturnSubTotal()
                            ' Subtotal and tax both come from the same `clTaxLine`, so the two
                            ' totals always reflect the same amount, tax code and exemptions.
                            decDeliveryVATTotal += tl.ReturnTotalTax()

                        End If




                    Catch
                    End Try
                Next

            Else


                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    ' The query returns every rate band for the document's delivery method, joined
                    ' to its service part and tax-code data. Rows are ordered by part number so
                    ' that bands for the same service arrive consecutively and can be accumulated
                    ' into one charge.
                    Dim deliveryRatesCmd As New SqlClient.SqlCommand("SELECT tblDeliveryMethodRateBilling.intDeliveryMethodRateBilling, tblDeliveryMethodRatesServices.strPartNumber, tblDeliveryMethodRateBilling.intDelMethodRateService, tblDeliveryMethodRateBilling.decFrom," & _
                                                                                                 " tblDeliveryMethodRateBilling.decTo, tblDeliveryMethodRateBilling.decAmount, tblDeliveryMethodRatesServices.strDelMethodCode, tblDeliveryMethodRatesServices.intBillingMethod," & _
                                                                                                 " tblDeliveryMethodRatesServices.strTaxCode, tblDeliveryMethodRatesServices.decMinCharge, tblDeliveryMethodRatesServices.intDeliveryRateType, tblTaxCodeExt.decRate," & _
                                                                                                 " tblTaxCodeExt.bitIncluded" & _
                                                                                                 " FROM tblDeliveryMethodRateBilling INNER JOIN tblDeliveryMethodRatesServices ON tblDeliveryMethodRateBilling.intDelMethodRateService = tblDeliveryMethodRatesServices.intDelMethodRateService" & _
                                                                                                 " INNER JOIN tblTaxCodeExt ON tblDeliveryMethodRatesServices.strTaxCode = tblTaxCodeExt.strTaxCode" & _
                                                                                                 " WHERE (tblDeliveryMethodRatesServices.strDelMethodCode = @SQstrDelMethodCode) ORDER BY tblDeliveryMethodRatesServices.strPartNumber", cn, Trans)

                    deliveryRatesCmd.Parameters.AddWithValue("@SQstrDelMethodCode", oSalesOrder.DeliveryMethod)

                    dtDeliveryRates = New DataTable
                    ' Any failure in the query or the band loop reaches the Catch below and is
                    ' rethrown to the caller. The only exceptions are per-band errors inside cases
                    ' 6 and 7, which are swallowed there.
                    Dim dr As SqlClient.SqlDataReader = deliveryRatesCmd.ExecuteReader
                    dtDeliveryRates.Load(dr)


                    For Each row As DataRow In dtDeliveryRates.Rows

                        'If new part then add line to tax lines 
                        If (strPrevPart <> CStr(row.Item("strPartNumber")) Or intMethod <> CInt(row.Item("intBillingMethod")) Or decMinCharge <> CDec(row.Item("decMinCharge")) Or strPrevTaxCode <> CStr(row.Item("strTaxCode"))) AndAlso strPrevPart <> "" Then
                            ' A group closes when the part, billing method, minimum charge or tax
                            ' code differs from the previous band. `strPrevPart <> ""` stops a
                            ' group from closing before the first band has been read. On close,
                            ' the accumulated amount is raised to the minimum charge, for example
                            ' 8 becomes 10 when `decMinCharge` is 10. A method-7 group with no
                            ' pallet value is forced to 0 instead, bypassing the minimum.
                            If intMethod = 7 And dblPalletValue = 0 Then
                                decDeliveryCostLineTotal = 0
                            Else
                                decDeliveryCostLineTotal = IIf(decDeliveryCostLineTotal > decMinCharge, decDeliveryCostLineTotal, decMinCharge)
                            End If

                            ' Part-level exemptions are looked up for the group's service part,
                            ' not the current band's part, because `strPrevPart` still holds the
                            ' group just closed.
                            exInv = New NorreLio.Palladium.Common.Tax.clTaxExemptions
                            Dim exCmd2 As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn, Trans)
                            exCmd2.Parameters.AddWithValue("@SQPart", strPrevPart)
                            Using exR As SqlClient.SqlDataReader = exCmd2.ExecuteReader
                                While exR.Read
                                    exInv.Add(exR.Item(0))
                                End While
                                exR.Close()
                            End Using

                            tl = New clTaxLine(oTaxCodes, ex, exInv)


                            tl.InputTaxCode = strPrevTaxCode
                            tl.InputLineAmount = decDeliveryCostLineTotal


                            decDeliveryCostTotal += tl.ReturnSubTotal()
                            decDeliveryVATTotal += tl.ReturnTotalTax()


                            ' The accumulator is reset only after the closed group has been taxed,
                            ' so the current band starts a fresh group.
                            decDeliveryCostLineTotal = 0

                        End If

                        Dim decTaxRate As Decimal = CDec(row.Item("decRate"))
                        Dim bolTaxInc As Boolean = CBool(row.Item("bitIncluded"))

                        ' The previous-band values are updated only after the group check above.
                        ' The next band is therefore compared against this one, and the Select
                        ' below prices this band with its own values.
                        strPrevPart = CStr(row.Item("strPartNumber"))
                        strPrevTaxCode = CStr(row.Item("strTaxCode"))

                        decMinCharge = CDec(row.Item("decMinCharge"))
                        decFrom = CDec(row.Item("decFrom"))
                        decTo = CDec(row.Item("decTo"))
                        intMethod = CInt(row.Item("intBillingMethod"))
                        intType = CInt(row.Item("intDeliveryRateType"))
                        decAmount = CDec(row.Item("decAmount"))


                        ' In every case except 1, a band applies only when its measure falls
                        ' within `decFrom` to `decTo`, with both ends inclusive. Rate type 2 adds
                        ' a flat `decAmount`, and type 3 adds `decAmount` times the measure. Any
                        ' other rate type adds nothing. Method 1 adds every band unconditionally.
                        Select Case intMethod
                            Case 1 ' Matrix Table
                                decDeliveryCostLineTotal += decAmount
                            Case 2 ' Total Order Weight
                                ' For example, with a total weight of 12 and a band from 10 to 20
                                ' at 1.5, type 3 adds 18 and type 2 adds 1.5. If a weight sits on
                                ' a boundary shared by two bands, both bands add.
                                If oSalesOrder.TotalWeight >= decFrom And oSalesOrder.TotalWeight <= decTo Then
                                    If intType = 2 Then
                                        decDeliveryCostLineTotal += decAmount

                                    ElseIf intType = 3 Then
                                        decDeliveryCostLineTotal += decAmount * oSalesOrder.TotalWeight
                                    End If
                                End If
                            Case 3 ' Volume Weight 

                                If oSalesOrder.TotalVolWeight >= decFrom And oSalesOrder.TotalVolWeight <= decTo Then

                                    If intType = 2 Then
                                        decDeliveryCostLineTotal += decAmount

                                    ElseIf intType = 3 Then
                                        decDeliveryCostLineTotal += decAmount * oSalesOrder.TotalVolWeight
                                    End If
                                End If

                            ' Whichever of volume weight and weight is larger is banded, and a tie
                            ' uses volume weight. For example, with volume weight 30 and weight
                            ' 25, only 30 is tested against the band.
                            Case 4 ' Greater of Volume Weight vs Weight
                                If oSalesOrder.TotalVolWeight >= oSalesOrder.TotalWeight Then
                                    If oSalesOrder.TotalVolWeight >= decFrom And oSalesOrder.TotalVolWeight <= decTo Then

                                        If intType = 2 Then
                                            decDeliveryCostLineTotal += decAmount

                                        ElseIf intType = 3 Then
                                            decDeliveryCostLineTotal += decAmount * oSalesOrder.TotalVolWeight
                                        End If
                                    End If
                                Else
                                    If oSalesOrder.TotalWeight >= decFrom And oSalesOrder.TotalWeight <= decTo Then

                                        If intType = 2 Then
                                            decDeliveryCostLineTotal += decAmount

                                        ElseIf intType = 3 Then
                                            decDeliveryCostLineTotal += decAmount * oSalesOrder.TotalWeight
                                        End If
                                    End If
                                End If

                            Case 5 ' Total Pallets
                                ' This method bands on the column-57 sum taken over every grid
                                ' row, not on the pallet-only sum.
                                If dblTotalVolumeWeight >= decFrom And dblTotalVolumeWeight <= decTo Then

                                    If intType = 2 Then
                                        decDeliveryCostLineTotal += decAmount

                                    ElseIf intType = 3 Then
                                        decDeliveryCostLineTotal += decAmount * dblTotalVolumeWeight
                                    End If
                                End If

                            Case 6 'Distance
                                Try
                                    ' With distance 0 from a failed lookup, only bands starting at
                                    ' 0 can match. Type 3 then adds 0.
                                    If dblDistance >= decFrom And dblDistance <= decTo Then

                                        If intType = 2 Then
                                            decDeliveryCostLineTotal += decAmount

                                        ElseIf intType = 3 Then
                                            decDeliveryCostLineTotal += decAmount * dblDistance
                                        End If
                                    End If
                                Catch ex1 As Exception

                                End Try
                            Case 7 ' Pallet Value

                                Try
                                    ' When the pallet value is 0 no band adds anything, and the
                                    ' group close also forces the method-7 charge to 0, overriding
                                    ' the minimum charge.
                                    If dblPalletValue <> 0 Then
                                        If dblPalletValue >= decFrom And dblPalletValue <= decTo Then

                                            If intType = 2 Then
                                                decDeliveryCostLineTotal += decAmount

                                            ElseIf intType = 3 Then
                                                decDeliveryCostLineTotal += decAmount * dblPalletValue
                                            End If
                                        End If
                                    End If
                                Catch ex2 As Exception

                                End Try
                        End Select

                    Next

                    ' The final group never meets a following band that would close it, so it is
                    ' closed here with the same minimum-charge and method-7 rules. The check is
                    ' skipped when the query returned no bands, leaving both totals at 0.
                    If strPrevPart <> "" Then
                        If intMethod = 7 And dblPalletValue = 0 Then
                            decDeliveryCostLineTotal = 0
                        Else
                            decDeliveryCostLineTotal = IIf(decDeliveryCostLineTotal > decMinCharge, decDeliveryCostLineTotal, decMinCharge)
                        End If
                        exInv = New NorreLio.Palladium.Common.Tax.clTaxExemptions
                        Dim exCmd2 As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn, Trans)
                        exCmd2.Parameters.AddWithValue("@SQPart", strPrevPart)
                        Using exR As SqlClient.SqlDataReader = exCmd2.ExecuteReader
                            While exR.Read
                                exInv.Add(exR.Item(0))
                            End While
                            exR.Close()
                        End Using

                        tl = New clTaxLine(oTaxCodes, ex, exInv)


                        tl.InputTaxCode = strPrevTaxCode
                        tl.InputLineAmount = decDeliveryCostLineTotal

                        decDeliveryCostTotal += tl.ReturnSubTotal()
                        decDeliveryVATTotal += tl.ReturnTotalTax()

                        decDeliveryCostLineTotal = 0
                    End If
                Catch ex3 As Exception
                    ' Rethrowing leaves the totals partly accumulated, holding whatever groups
                    ' were closed before the failure.
                    Throw
                End Try

            End If


        End If

    End Sub

    ''' <summary>
    ''' Copies the document's stored delivery-cost lines (`bitDelCost = 1`) into `dtDeliveryCosts`
    ''' using the column layout `CalcDeliveryCost` reads. The table is not cleared first, so each
    ''' call appends. Every error is swallowed, so a failed read simply leaves the table as it was.
    ''' </summary>
    Private Sub FetchDeliveryCosts(ByVal oSalesOrder As clSalesDocument)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim rsCOLines As New SqlClient.SqlCommand
            rsCOLines = New SqlClient.SqlCommand("SELECT strPartNumber, strPartDesc, decLineTotInc, strTaxCode, intBillingMethod FROM tblInvoiceDocDT" & _
                                                 " WHERE bitDelCost = 1 AND strInvDocID = @SQstrInvDocID", cn)

            rsCOLines.Parameters.AddWithValue("@SQstrInvDocID", oSalesOrder.DocID)

            Try
                Using dr As SqlClient.SqlDataReader = rsCOLines.ExecuteReader
                    If dr.HasRows Then
                        While dr.Read
                            ' Each row is marked included, and every value is stored as a string.
                            ' `CalcDeliveryCost` converts the values back with `CDec`/`CInt` when
                            ' it reads them. A NULL column fails `CStr` and stops the copy, with
                            ' the rows added so far kept.
                            Dim dr1 As DataRow = dtDeliveryCosts.Rows.Add()
                            dr1(0) = True
                            dr1(1) = CStr(dr.Item(0))
                            dr1(2) = CStr(dr.Item(1))
                            dr1(3) = CStr(dr.Item(2))
                            dr1(4) = CStr(dr.Item(3))
                            dr1(5) = CStr(dr.Item(4))
                        End While
                    End If
                    dr.Close()
                End Using
            Catch : End Try

        Catch ex As Exception
        Finally

        End Try
    End Sub


    ''' <summary>
    ''' Removes at most one line, the discount-tax line nearest the end of the document. An empty
    ''' line list, or one with no discount-tax line, is left unchanged.
    ''' </summary>
    Private Sub RemoveDiscountLine(ByVal SalesInvoiceList As clSalesDocument)
        Try
            'now lets delete the discount line we inserted so we can add it back in at the end of the invoice
            For i As Integer = SalesInvoiceList.Lines.Count - 1 To 0 Step -1
                ' Scanning from the last index down finds the latest discount line first. `Exit
                ' For` stops after that single removal.
                If SalesInvoiceList.Lines(i).IsDiscountTax Then
                    SalesInvoiceList.Lines.RemoveAt(i)
                    Exit For
                End If
            Next
        Catch : End Try
    End Sub


End Class
End Namespace
