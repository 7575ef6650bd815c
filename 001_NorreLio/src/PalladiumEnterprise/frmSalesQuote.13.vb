' Records a sales quote after a long chain of checks, and holds helpers that move line data
' between the sales grid and tax models, look up an item's inventory location, and keep the file
' and CRM buttons current. The record path first trims blank grid rows and reruns each line's
' after-edit logic and the totals. It then checks mandatory fields through a dialog, then optional
' fields, sales person, department, header fields, the document date and each line, and only then
' calls ProcessDocument. btnRecord.Tag is set at the start and cleared before each return of that
' path. Grid columns are read and written by fixed index, so the conversion and entity mapping
' methods depend on one shared column layout.
#Region " Imports "

Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.Enums
Imports Palladium.Entities
Imports Palladium.ViewModels
Imports C1.Win.C1FlexGrid

#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesQuote
    Inherits Form

#Region " Methods "

    ''' <summary>
    ''' Each check below either returns early, after clearing btnRecord.Tag, or falls through to the
    ''' next check. ProcessDocument is reached only when every check passes, so a new check must
    ''' follow the same clear-and-exit pattern.
    ''' </summary>
    Private Sub FileRecord()

        ' The Tag set here is what the test further down looks at, so the validation body runs on
        ' this path.
        btnRecord.Tag = "Record"

        ' The loop walks from the bottom up, so removing a row does not shift rows it has not yet
        ' visited. It stops at row 1 because row 0 is the header. A row counts as blank when
        ' column 1, the line number, has length zero.
        For i = flxSales.Rows.Count - 1 To 1 Step -1
            If Len(CStr(flxSales.Item(i, 1))) = 0 Then
                flxSales.Rows.Remove(i)
            End If
        Next

        For lngRowCounter As Integer = 1 To flxSales.Rows.Count - 1
            ' Column 4 is the quantity column, as CreateDataConversionModel reads it. Replaying
            ' its after-edit handler on every remaining row recomputes each line before the totals
            ' are refreshed.
            Call FlxAfterEdit(4, lngRowCounter, True)
        Next

        ' This runs after the line recalculation, so the totals reflect only the rows that
        ' survived the trim.
        Call CalcTotals(False)

        ' Commits any cell still being edited, so its value is seen by the checks that follow.
        flxSales.FinishEditing()

        Dim lstMandatoryFieldsMissing As List(Of MandatoryFieldsDetail)
        Dim frmMandatoryFields As frmMandatoryFields
        Dim dlgResult As DialogResult = Windows.Forms.DialogResult.OK
        Dim aryControlLabel() As Control, aryControlField() As Control
        Dim objDetail As MandatoryFieldsDetail
        Dim iCount As Integer
        Dim colMandatoryFields As Dictionary(Of String, Boolean)

        If btnRecord.Tag <> "" Then

            lstMandatoryFieldsMissing = New List(Of MandatoryFieldsDetail)

            ' Each entry maps a control name to a flag, and only entries flagged True are checked.
            colMandatoryFields = dicMandatoryFields


            For Each item As KeyValuePair(Of String, Boolean) In colMandatoryFields

                If item.Value Then

                    aryControlField = Me.Controls.Find(item.Key, True)
                    ' The label is found by replacing the control's three-character prefix with
                    ' "lbl". For example, "cboTerms" looks for "lblTerms".
                    aryControlLabel = Me.Controls.Find(String.Format("lbl{0}", item.Key.Substring(3)), True)

                    ' An entry whose control or label is not found exactly once is skipped without
                    ' any message.
                    If aryControlField.Length = 1 And aryControlLabel.Length = 1 Then

                        ' The type is matched by exact name, so a control of a type derived from
                        ' ComboBox or DateTimePicker falls through and is not checked.
                        If aryControlField(0).GetType().Name = "ComboBox" Then

                            'Me pone Len=0 ponerle un dato case sensitive, porque puede ser que tenga algo. pero no nos interesa ver el question mark.
                            If aryControlField(0).Text.Length = 0 Then
                                ' The detail carries the label text, the control name and the type
                                ' name. Copying the combo's items as strings lets the dialog offer
                                ' the same choices.
                                objDetail = New MandatoryFieldsDetail(aryControlLabel(0).Text, aryControlField(0).Name, aryControlField(0).GetType().Name, 0)
                                For iCount = 0 To DirectCast(aryControlField(0), ComboBox).Items.Count - 1
                                    objDetail.ControlItems.Add(CStr(DirectCast(aryControlField(0), ComboBox).Items(iCount)))
                                Next
                                lstMandatoryFieldsMissing.Add(objDetail)

                            End If
                        ElseIf aryControlField(0).GetType().Name = "DateTimePicker" Then
                            'En el Datetimepicker pone el control con la fecha default, esto no es un error pues si
                            'esta vacio, sin embargo, por ahora lo hace dirty si no le ingresan o cambian la fecha. 
                            If DirectCast(aryControlField(0), DateTimePicker).Value = mSysVariables.dteSessionDate Then
                                ' A picker still showing the session date counts as missing, so a
                                ' session date the user really meant is flagged as well.
                                lstMandatoryFieldsMissing.Add(New MandatoryFieldsDetail(aryControlLabel(0).Text, aryControlField(0).Name, aryControlField(0).GetType().Name, 0))
                            End If
                        End If
                        'Else no se mete porque no se usa este tipo de texto.

                    End If

                End If
            Next

            ' The dialog opens only when something is missing and the form's own DialogResult is
            ' not Cancel.
            If lstMandatoryFieldsMissing.Count > 0 And DialogResult <> Windows.Forms.DialogResult.Cancel Then

                frmMandatoryFields = New frmMandatoryFields(lstMandatoryFieldsMissing)
                dlgResult = frmMandatoryFields.ShowDialog()

                ' The record is abandoned if the dialog still reports outstanding fields or the
                ' user cancelled it.
                If frmMandatoryFields.OutStandingMandatoryFields > 0 Or dlgResult = DialogResult.Cancel Then
                    btnRecord.Tag = ""
                    Cursor = Cursors.Default
                    Exit Sub
                ElseIf dlgResult = DialogResult.OK Then

                    ' Values entered in the dialog are written back to the controls, which are
                    ' found again by name.
                    For Each item As MandatoryFieldsDetail In frmMandatoryFields.MandatoryFields
                        aryControlField = Me.Controls.Find(item.ControlName, True)
                        If item.ControlType = "DateTimePicker" Then
                            If item.ControlValue.Length > 0 Then
                                ' A date is applied only when the dialog returned text, and CDate
                                ' parses it under the current culture.
                                DirectCast(aryControlField(0), DateTimePicker).Value = CDate(item.ControlValue)
                            End If
                        Else
                            ' Every non-date control, including combo boxes, receives the value
                            ' through its Text property.
                            aryControlField(0).Text = item.ControlValue
                        End If
                    Next

                End If


            Else
                'No tiene mandatory Fields, seguimos con el proceso en el siguiente IF

            End If

            'Este IF lo mandamos divorciar del resto del proceso, en lo anterior trabajamos los mandatory fields
            'en este if validamos los activos
            If OptionalFields(True) = DialogResult.Cancel Then
                ' Optional fields get the same cancel-and-exit handling as the mandatory ones.
                btnRecord.Tag = ""
                Cursor = Cursors.Default
                Exit Sub
            End If

            ' A blank sales person means nothing is selected (index below zero). Warn mode asks
            ' Yes/No and aborts on anything other than Yes. Stop mode always aborts.
            If cboSalesPerson.SelectedIndex < 0 Then
                If SalesPersonRequired = PL_SalesPersonReq.PL_SalesPersonReq_Warn Then
                    If MessageBox.Show("Sales Person is Blank." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then
                        btnRecord.Tag = ""
                        Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
                ElseIf SalesPersonRequired = PL_SalesPersonReq.PL_SalesPersonReq_Stop Then
                    MessageBox.Show("Your System Administrator Has Determined That Sales Persons Cannot Be Left Blank. Please Add The Appropriate Sales Person And Try Again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    btnRecord.Tag = ""
                    Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
            End If

            ' A blank department means the first list entry is selected, which differs from the
            ' sales person test above.
            If cboDepartment.SelectedIndex = 0 Then
                If DepartmentRequired = PL_DepartmentReq.PL_DepartmentReq_Warn Then
                    If MessageBox.Show("Department is Blank." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then
                        btnRecord.Tag = ""
                        Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
                ElseIf DepartmentRequired = PL_DepartmentReq.PL_DepartmentReq_Stop Then
                    MessageBox.Show("Your System Administrator Has Determined That Department Cannot Be Left Blank. Please Select The Appropriate Department And Try Again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    btnRecord.Tag = ""
                    Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
            End If

            ' Each header check throws, and the Catch shows the message and aborts, so only the
            ' first failing check is reported.
            Try

                ' Both the customer information and the ship-to text must be non-empty.
                If Len(txtCustomerInfo.Text) = 0 Or Len(txtShipTo.Text) = 0 Then
                    Throw New InvalidUserOperationException("Please enter a " & PL_NameCustomer & " name and Ship To Address to continue.")
                End If

                If Len(cboCurrencyCodes.Text) = 0 Then
                    If Not PL_MulticurrencyEnabled Then
                        ' With multicurrency off, an empty currency falls back to the home code.
                        ' If that code is not in the list, FindStringExact gives -1 and the box
                        ' stays unselected.
                        cboCurrencyCodes.SelectedIndex = cboCurrencyCodes.FindStringExact(PL_HomeCurrencyCode)
                    Else
                        Throw New Exception("Please select a currency type.")
                    End If
                End If

                If Len(txtDocNumber.Text) = 0 Then
                    Throw New Exception("Can't Process Without Doc Number.")
                End If

                ' The subtotal and the total must not have opposite signs. For example, a subtotal
                ' of -100 with a total of 5 fails, while a zero on either side passes.
                If nudSubTotal.Value < 0 And nudTotal.Value > 0 Then
                    Throw New InvalidUserOperationException("Subtotal can't be less than zero when total is positive. Please check your tax codes and amounts.")
                ElseIf nudSubTotal.Value > 0 And nudTotal.Value < 0 Then
                    Throw New InvalidUserOperationException("Subtotal can't be greater than zero when total is less than zero. Please check your tax codes and amounts.")
                End If

                ' Terms are checked only when the department test passes, because it sits in the
                ' ElseIf branch.
                If PL_DepartmentsEnabled And cboDepartment.SelectedIndex < 0 Then
                    Throw New InvalidUserOperationException("Please select a department (or none) to continue.")
                ElseIf cboTerms.SelectedIndex < 0 Then
                    Throw New InvalidUserOperationException("Please select a document term to continue.")
                End If

            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
                btnRecord.Tag = ""
                Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End Try

            ' The document date may be at most 7 days after or before the session date without a
            ' prompt. For example, a session on day 10 prompts for day 18 but not for day 17.
            ' These two exits leave the cursor unchanged.
            If dtpDocDate.Value > DateAdd(DateInterval.Day, 7, mSysVariables.dteSessionDate) Then
                If MessageBox.Show("The transaction date you have selected is more than 7 days beyond your session date." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then
                    btnRecord.Tag = ""
                    Exit Sub
                End If
            End If
            If dtpDocDate.Value < DateAdd(DateInterval.Day, -7, mSysVariables.dteSessionDate) Then
                If MessageBox.Show("The transaction date you have selected is more than 7 days before your session date." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then
                    btnRecord.Tag = ""
                    Exit Sub
                End If
            End If

            Try

                ' Trims blank rows again, this time renumbering after each removal, and notes
                ' whether any numbered line remains.
                Dim hasLine As Boolean = False
                'Get rid of unutilized rows
                For lngRowCounter As Integer = flxSales.Rows.Count - 1 To 1 Step -1
                    If Len(CStr(flxSales.Item(lngRowCounter, 1))) > 0 Then
                        hasLine = True
                    Else
                        flxSales.Rows.Remove(lngRowCounter)
                        CorrectRowNumberForAddDeleteRow(lngRowCounter, False)
                    End If
                Next

                ' A grid with no numbered line cannot be recorded.
                If Not hasLine Then Throw New InvalidUserOperationException("Please Enter at Least 1 Valid Line to Continue.")

                Dim decDiscountedTotal As Decimal = 0
                Dim decNoDiscountedTotal As Decimal = 0
                Dim blnNoSopMsgShow As Boolean = False

                ' The row index doubles as the line number in the messages, because row 0 is the
                ' header.
                For lngRowCounter As Integer = 1 To flxSales.Rows.Count - 1

                    ' Each line needs a nonzero quantity in column 4. It also needs a tax code in
                    ' column 10 unless tax is not set up.
                    If CDec(flxSales(lngRowCounter, 4)) = 0 Then
                        Throw New InvalidUserOperationException("Line #" & lngRowCounter & " Does Not Have a Quantity.")
                    ElseIf Len(CStr(flxSales.Item(lngRowCounter, 10))) = 0 And Not oTaxCodes.TaxNotSetup Then
                        Throw New InvalidUserOperationException("Line #" & lngRowCounter & " does not have a tax code.")
                    End If

                    ' With line-level sales persons, the Warn prompt appears at most once per
                    ' record because of blnNoSopMsgShow. Answering No aborts the record.
                    If blnSPLineLevel Then

                        Dim strSalesPerson As String = ""

                        If Not IsNothing(flxSales.Item(lngRowCounter, 40)) Then
                            strSalesPerson = CStr(flxSales.Item(lngRowCounter, 40))
                        End If

                        If strSalesPerson.Length = 0 Then
                            If SalesPersonRequired = PL_SalesPersonReq.PL_SalesPersonReq_Warn Then
                                If Not blnNoSopMsgShow Then
                                    If MessageBox.Show("Sales Person (Line Level) is Blank." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                                        btnRecord.Tag = ""
                                        Exit Sub
                                    End If
                                    blnNoSopMsgShow = True
                                End If
                            ElseIf SalesPersonRequired = PL_SalesPersonReq.PL_SalesPersonReq_Stop Then
                                Throw New InvalidUserOperationException("Your System Administrator Has Determined That Sales Persons (Line Level) Cannot Be Left Blank. Please Add The Appropriate Sales Person And Try Again.")
                            End If
                        End If

                    End If

                    ' With a general discount, each line amount in column 12 is summed as
                    ' discountable when column 53 is empty or False, and as non-discountable
                    ' otherwise.
                    If nudDiscountPerc.Value > 0 Then
                        If IIf(IsNothing(flxSales.Item(lngRowCounter, 53)), False, flxSales.Item(lngRowCounter, 53)) = False Then
                            decDiscountedTotal = decDiscountedTotal + CDec(flxSales.Item(lngRowCounter, 12))
                        Else
                            decNoDiscountedTotal = decNoDiscountedTotal + CDec(flxSales.Item(lngRowCounter, 12))
                        End If
                    End If

                Next

                'En el caso que haya un descuento general
                '_________________________________________
                If nudDiscountPerc.Value > 0 Then

                    ' When the discountable sum differs from the subtotal, the expected value is
                    ' recomputed as the subtotal minus the discount rounded to 2 places. Matrix
                    ' quotes take the discount from the matrix subtotal instead. For example, a
                    ' subtotal of 200 at 10% gives 200 - 20 = 180. When the sum equals the
                    ' subtotal, nudDiscount is added to the subtotal as stored.
                    If decDiscountedTotal <> nudSubTotal.Value Then
                        If blnMatrixType Then
                            decDiscountedTotal = nudSubTotal.Value - Math.Round(nudMatrixSubTotal.Value * (nudDiscountPerc.Value / 100), 2)
                        Else
                            decDiscountedTotal = nudSubTotal.Value - Math.Round(nudSubTotal.Value * (nudDiscountPerc.Value / 100), 2)
                        End If
                    Else
                        decDiscountedTotal = nudSubTotal.Value + nudDiscount.Value
                    End If

                Else
                    ' Without a discount, the expected value is simply the subtotal.
                    decDiscountedTotal = nudSubTotal.Value
                End If
                'NOTA: Las notas de credito, que son un sub con cantidades negativos, se estan totalizando en el grid como positivos lo cual,
                'no dio el resultado esperado, por lo tanto para el caso de los subtotales se esta totalizando en el form. Por lo tanto
                'estariamos validando en primera instancia un sub que es positivo con su respectivo descuento, vs. el subtotal positivo que
                'llenaba el control de Subtotal para el caso de los producto de la matriz. Y en segundo lugar validariamos el subtotal del 
                'subQuery que llena el grid, que si esta pasando las notas de credito en negativo. Lo que nos estabamos encontrando este error.
                '_________________________________________
                If nudTotal.Value <> decDiscountedTotal + nudVAT.Value + nudDeliveryCost.Value Then
                    ' The total must equal the expected subtotal plus VAT plus delivery exactly,
                    ' with no tolerance. For example, 180 + 18 + 5 must be exactly 203, so a
                    ' one-cent rounding gap cancels the record.
                    Throw New InvalidUserOperationException("Document Totals do not balance. Transaction cancelled.")
                End If

                ' A grid holding only its header row has nothing to process.
                If flxSales.Rows.Count = 1 Then

                    Throw New InvalidUserOperationException("Transaction cancelled. No valid items were found to process.")

                End If

            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
                ' Runs on every failure inside this block before the record is abandoned.
                Call ValidateGridAddNewIfNeeded(False)
                btnRecord.Tag = ""
                Exit Sub
            End Try

            ' Reached only when every check above has passed, and afterwards the tax-code-changed
            ' flag is cleared.
            Call ProcessDocument()

            If blnTaxCodeChanged Then blnTaxCodeChanged = False

            btnRecord.Tag = ""

        End If

    End Sub

    ''' <summary>
    ''' The query finds an active item by its part number or either barcode and returns a location
    ''' name, or "" when nothing matches. Type 5 items return the requested location itself. When
    ''' tblUsers is empty, or the item's entry at that location is inactive, the item's default
    ''' location is returned instead. If more than one item matches, ExecuteScalar takes the first
    ''' row.
    ''' </summary>
    Private Function FetchInvLocation(ByVal strPartNumber As String, Optional ByVal blnOverride As Boolean = False, _
                                      Optional ByVal strLocName As String = "") As String

        Dim strSQLString As String
        Dim sqlCommand As SqlClient.SqlCommand
        Dim strReturnString As String = ""
        Dim blnCnOpen As Boolean = False

        Try

            ' The shared connection is opened only if it was closed, and the Finally block closes
            ' it only in that case. A caller that already holds it open keeps it open.
            If cn.State = ConnectionState.Open Then
                blnCnOpen = True
            Else
                cn.Open()
            End If

            strSQLString = "SELECT ISNULL(CASE WHEN INV.intType = 5 THEN @SQDefLocName ELSE " & _
                           "CASE WHEN ISNULL((SELECT COUNT(strUserName) FROM tblUsers (NOLOCK)),0) = 0 THEN " & _
                           "ISNULL((SELECT EXT.strLocName FROM tblInvExt (NOLOCK) EXT WHERE EXT.strPartNumber = INV.strPartNumber AND " & _
                           "EXT.bitDefault = 1),'') ELSE CASE WHEN ISNULL(IE.bitInactive,0) = 1 THEN " & _
                           "ISNULL((SELECT EXT.strLocName FROM tblInvExt (NOLOCK) EXT WHERE EXT.strPartNumber = INV.strPartNumber AND " & _
                           "EXT.bitDefault = 1),'') ELSE IE.strLocName END END END,'') " & _
                           "FROM tblInv (NOLOCK) INV " & _
                           "LEFT JOIN tblInvExt (NOLOCK) IE ON INV.strPartNumber = IE.strPartNumber AND IE.strLocName = @SQDefLocName " & _
                           "WHERE (INV.strPartNumber = @SQPartNumber OR " & _
                           "INV.strBarCode = @SQPartNumber OR " & _
                           "INV.strBarCode2 = @SQPartNumber) AND (INV.bitInactive = 0) " & _
                           "AND Inv.bitOtherCmp = 0"

            sqlCommand = New SqlClient.SqlCommand(strSQLString, cn)

            ' Part numbers are passed as parameters, never spliced into the SQL text.
            sqlCommand.Parameters.AddWithValue("@SQPartNumber", strPartNumber)

            ' With override set, the supplied name is used even when it is empty. Otherwise the
            ' form's default inventory location is used.
            If blnOverride Then
                sqlCommand.Parameters.AddWithValue("@SQDefLocName", strLocName)
            Else
                sqlCommand.Parameters.AddWithValue("@SQDefLocName", strDefaultInvLocation)
            End If

            ' Any error while opening or querying is shown, and the function returns the empty
            ' string it started with.
            strReturnString = CStr(sqlCommand.ExecuteScalar)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally

            Try

                If blnCnOpen Then
                Else
                    ' A failure while closing is swallowed, so it cannot replace the result.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                End If

            Catch
            End Try

        End Try

        Return strReturnString

    End Function

    ''' <summary>
    ''' Copies fixed columns of one grid row into a tax conversion model. FromEntityToFlxGrid writes
    ''' the computed results back to columns 10, 11, 12, 13, 57 and 58. A cell that CDec or CBool
    ''' cannot convert throws.
    ''' </summary>
    Private Function CreateDataConversionModel(flxGridRow As Row) As clDataConversionModel
        Dim objclDataConversionModel As New clDataConversionModel
        With flxGridRow
            objclDataConversionModel.Number = CStr(.Item(1))
            objclDataConversionModel.TaxCode = CStr(.Item(10))
            objclDataConversionModel.Amount = CDec(.Item(12))
            objclDataConversionModel.TaxObject = .Item(13)
            objclDataConversionModel.Tax = CDec(.Item(11))
            objclDataConversionModel.Discount = CStr(.Item(34))
            objclDataConversionModel.Qty = CDec(.Item(4))
            objclDataConversionModel.Price = CDec(.Item(8))
            objclDataConversionModel.Description = CStr(.Item(3))
            objclDataConversionModel.IsUseMTV = CBool(.Item(57))
            objclDataConversionModel.MinTaxAmount = CDec(.Item(58))
            objclDataConversionModel.IsDiscountTAX = CBool(.Item(36))

        End With
        Return objclDataConversionModel

    End Function

    ''' <summary>
    ''' Builds one model per row from row 1 onward, using the same column mapping as
    ''' CreateDataConversionModel. Only rows whose column 1 is Nothing are skipped, so an
    ''' empty-string line number is still included.
    ''' </summary>
    Private Function CreateListOfDataConverionModel(flxGrid As C1FlexGrid) As List(Of clDataConversionModel)
        Dim i As Integer = 0

        Dim lstDataModelConversion As New List(Of clDataConversionModel)
        With flxGrid
            For i = 1 To .Rows.Count - 1

                If Not IsNothing(.Item(i, 1)) Then
                    Dim objclDataConversionModel As New clDataConversionModel
                    objclDataConversionModel.Number = CStr(.Item(i, 1))

                    objclDataConversionModel.TaxCode = CStr(.Item(i, 10))
                    objclDataConversionModel.Amount = CDec(.Item(i, 12))
                    objclDataConversionModel.TaxObject = .Item(i, 13)
                    objclDataConversionModel.Tax = CDec(.Item(i, 11))

                    objclDataConversionModel.Discount = CStr(.Item(i, 34))

                    objclDataConversionModel.Qty = CDec(.Item(i, 4))
                    objclDataConversionModel.Price = CDec(.Item(i, 8))
                    objclDataConversionModel.Description = CStr(.Item(i, 3))

                    objclDataConversionModel.IsUseMTV = CBool(.Item(i, 57))
                    objclDataConversionModel.MinTaxAmount = CDec(.Item(i, 58))
                    objclDataConversionModel.IsDiscountTAX = CBool(.Item(i, 36))

                    lstDataModelConversion.Add(objclDataConversionModel)
                End If

            Next
        End With

        Return lstDataModelConversion

    End Function

    ''' <summary>
    ''' Files are keyed by strTempGuid, the same key the panel drag-drop handlers pass on, so
    ''' browsed and dropped files share one transaction.
    ''' </summary>
    Private Sub btnFiles_Click(sender As Object, e As EventArgs) Handles btnFiles.Click
        Dim Files As New frmFileBrowser
        Files.TransactionType = frmFileBrowser.eTransactionTypes.ARFreehandQuote
        Files.CustName = txtCustNumber.Text
        Files.TransactionID = strTempGuid

        Files.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Writes the tax results from one entity into the given row, using the same columns that the
    ''' conversion model reads.
    ''' </summary>
    Private Sub FromEntityToFlxGrid(ByVal salesEntity As SalesEntity, ByVal flxGridRow As Row)
        With salesEntity
            flxGridRow.Item(10) = .TaxCode
            flxGridRow.Item(13) = .TaxObject
            flxGridRow.Item(11) = .Tax
            flxGridRow.Item(57) = .IsUseMTV
            flxGridRow.Item(58) = .MinTaxAmount
            flxGridRow.Item(12) = .Amount

        End With
    End Sub

    ''' <summary>
    ''' Entry i is written to grid row i + 1, so the collection must be in grid order starting from
    ''' row 1.
    ''' </summary>
    Private Sub FromEntityToFlxGrid(ByVal lstSalesEntity As ObjectModel.ObservableCollection(Of SalesEntity))
        Dim i As Integer = 0
        With lstSalesEntity
            For i = 0 To lstSalesEntity.Count - 1
                flxSales.Item(i + 1, 10) = lstSalesEntity(i).TaxCode
                flxSales.Item(i + 1, 13) = lstSalesEntity(i).TaxObject
                flxSales.Item(i + 1, 11) = lstSalesEntity(i).Tax
                flxSales.Item(i + 1, 57) = lstSalesEntity(i).IsUseMTV
                flxSales.Item(i + 1, 58) = lstSalesEntity(i).MinTaxAmount
                flxSales.Item(i + 1, 12) = lstSalesEntity(i).Amount
            Next
        End With
    End Sub

    ''' <summary>
    ''' Dropping files on either panel attaches them under strTempGuid and passes btnFiles to the
    ''' shared helper.
    ''' </summary>
    Private Sub Panel_DragDrop(sender As Object, e As DragEventArgs) Handles Panel1.DragDrop, Panel2.DragDrop
        clCommonFunctions.FileDragDrop(sender, e, strTempGuid, btnFiles)
    End Sub

    Private Sub Panel_DragEnter(sender As Object, e As DragEventArgs) Handles Panel1.DragEnter, Panel2.DragEnter
        clCommonFunctions.FileDragEnter(sender, e)
    End Sub
#End Region
    ''' <summary>
    ''' Each change to the document number triggers a new CRM lookup.
    ''' </summary>
    Private Sub txtDocNumber_TextChanged(sender As Object, e As EventArgs) Handles txtDocNumber.TextChanged
        GetCRMActivityDetails(txtCustNumber.Text, txtDocNumber.Text)
    End Sub
    ''' <summary>
    ''' Enquiries are enabled only when a customer number is present and the current user has the
    ''' ARBrowser right.
    ''' </summary>
    Private Sub txtCustNumber_TextChanged(sender As Object, e As EventArgs) Handles txtCustNumber.TextChanged
        Try

            If txtCustNumber.Text.Length > 0 And mSystemVariables.PL_oCurrentUser.ARBrowser = True Then
                cmdEnquiries.Enabled = True
            Else
                cmdEnquiries.Enabled = False
            End If
            'Changes done by AR-1037
            GetCRMActivityDetails(txtCustNumber.Text, txtDocNumber.Text)

            ' The customer note is fetched only for a customer number that is not blank.
            If Not String.IsNullOrWhiteSpace(txtCustNumber.Text) Then
                crmWinDBCallViewModel.GetCRMCustomerNote(txtCustNumber.Text, ARSalesTypeCRM.frmSalesQuote.ToString)
            End If
            'End AR-1037
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' The text and count are reset first, so a failed lookup leaves "CRM" with a count of 0.
    ''' Reading .Result makes the UI thread wait for the lookup.
    ''' </summary>
    Private Sub GetCRMActivityDetails(custNumber As String, docNumber As String)
        Try
            btnCRM.Text = "CRM"
            _cRMCount = 0
            _cRMCount = crmWinDBCallViewModel.GetDocNumberdetailsCRMdetails(custNumber, docNumber).Result
            ' A positive count enables the button and shows the count. A zero count does not
            ' disable it, so the button keeps its earlier Enabled state.
            If _cRMCount > 0 Then
                btnCRM.Text = "CRM (" & _cRMCount.ToString & ")"
                btnCRM.Enabled = True
            Else
                btnCRM.Text = "CRM"
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try

    End Sub
End Class
End Namespace
