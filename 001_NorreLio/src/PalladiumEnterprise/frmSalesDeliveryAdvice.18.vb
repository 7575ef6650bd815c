' Maintains parts of the sales delivery advice form: it stores new values typed into twelve
' optional-field combo boxes as autocomplete entries, decides whether a serial/lot grid row may be
' changed, checks whether the document's term is of type 2, and takes delivery cost lines out of
' the flxSales grid and puts them back. RemoveDeliveryCostLines with Convert set copies each
' delivery line into dtDeliveryCosts before deleting it, and DeliveryCostsAdd later rebuilds grid
' rows from that table, so the removal must run first or nothing is re-added. Every method that
' uses the form's connection cn closes it in Finally whatever its state, except the autocomplete
' save, which closes it only if it opened it.
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings.mSystemVariables
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Tax
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesDeliveryAdvice
    Inherits System.Windows.Forms.Form

#Region " Variables "
#End Region

    ''' <summary>
    ''' For each of the twelve combo boxes in turn, inserts one tblAutoComplete row holding the
    ''' field number (1 to 12), the typed text and the Sales module, but only when the text is not
    ''' blank and is not already an item of that combo box. Passing ACTIVETRANS enlists every insert
    ''' in the caller's transaction, which must belong to cn since the command is built on cn. Any
    ''' error other than a duplicate key stops the remaining fields and reaches the caller.
    ''' </summary>
    Private Sub SaveOptionalFieldsAutoComplete(Optional ByVal ACTIVETRANS As SqlTransaction = Nothing)
        ' True only when this method opened cn, so the Finally block closes just a connection it
        ' opened and leaves a caller's open connection, and any transaction on it, untouched.
        Dim blnConnClosed As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnConnClosed = True ' Mark it for closure.
            End If

            ' One command is reused for all twelve inserts; its parameters are cleared before each
            ' so the previous field's values never carry over.
            Dim cmd As New SqlClient.SqlCommand("INSERT INTO tblAutoComplete(intField, strValue, intModule) VALUES (@SQintField,@SQstrValue,@SQintModule)", cn)
            If ACTIVETRANS IsNot Nothing Then
                cmd.Transaction = ACTIVETRANS
            End If

                ' FindStringExact returns -1 when no list item matches, ignoring case, so only new
                ' text is saved: typing "north" when the list already holds "North" saves nothing,
                ' and whitespace-only text is skipped by the Trim check.
                If Len(Trim(cboField1.Text)) > 0 And cboField1.FindStringExact(cboField1.Text) = -1 Then
                    Try
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@SQintField", 1).SqlDbType = SqlDbType.TinyInt
                        ' The value is stored as typed, untrimmed, so leading or trailing spaces
                        ' are kept in the saved entry.
                        cmd.Parameters.AddWithValue("@SQstrValue", cboField1.Text).SqlDbType = SqlDbType.NVarChar
                        cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.Sales).SqlDbType = SqlDbType.TinyInt
                        cmd.ExecuteNonQuery()
                    Catch ex As SqlClient.SqlException When ex.Number = 2627
                        ' Error 2627 is SQL Server's unique key violation, meaning the value is
                        ' already stored, so it is skipped and saving moves on to the next field,
                        ' the same place control would reach without the jump.
                        GoTo Field2
                    Catch ex As Exception
                        ' Any other failure is rethrown, leaving the later fields unsaved; rows
                        ' already inserted remain unless the caller rolls back its transaction.
                        Throw ex
                    End Try
                End If


                Field2:
                If Len(Trim(cboField2.Text)) > 0 And cboField2.FindStringExact(cboField2.Text) = -1 Then
                    Try
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@SQintField", 2).SqlDbType = SqlDbType.TinyInt
                        cmd.Parameters.AddWithValue("@SQstrValue", cboField2.Text).SqlDbType = SqlDbType.NVarChar
                        cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.Sales).SqlDbType = SqlDbType.TinyInt
                        cmd.ExecuteNonQuery()
                    Catch ex As SqlClient.SqlException When ex.Number = 2627
                        GoTo Field3
                    Catch ex As Exception
                        Throw ex
                    End Try
                End If


                Field3:
                If Len(Trim(cboField3.Text)) > 0 And cboField3.FindStringExact(cboField3.Text) = -1 Then
                    Try
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@SQintField", 3).SqlDbType = SqlDbType.TinyInt
                        cmd.Parameters.AddWithValue("@SQstrValue", cboField3.Text).SqlDbType = SqlDbType.NVarChar
                        cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.Sales).SqlDbType = SqlDbType.TinyInt
                        cmd.ExecuteNonQuery()
                    Catch ex As SqlClient.SqlException When ex.Number = 2627
                        GoTo Field4
                    Catch ex As Exception
                        Throw ex
                    End Try
                End If


                Field4:
                If Len(Trim(cboField4.Text)) > 0 And cboField4.FindStringExact(cboField4.Text) = -1 Then
                    Try
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@SQintField", 4).SqlDbType = SqlDbType.TinyInt
                        cmd.Parameters.AddWithValue("@SQstrValue", cboField4.Text).SqlDbType = SqlDbType.NVarChar
                        cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.Sales).SqlDbType = SqlDbType.TinyInt
                        cmd.ExecuteNonQuery()
                    Catch ex As SqlClient.SqlException When ex.Number = 2627
                        GoTo Field5
                    Catch ex As Exception
                        Throw ex
                    End Try
                End If


                Field5:
                If Len(Trim(cboField5.Text)) > 0 And cboField5.FindStringExact(cboField5.Text) = -1 Then
                    Try
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@SQintField", 5).SqlDbType = SqlDbType.TinyInt
                        cmd.Parameters.AddWithValue("@SQstrValue", cboField5.Text).SqlDbType = SqlDbType.NVarChar
                        cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.Sales).SqlDbType = SqlDbType.TinyInt
                        cmd.ExecuteNonQuery()
                    Catch ex As SqlClient.SqlException When ex.Number = 2627
                        GoTo Field6
                    Catch ex As Exception
                        Throw ex
                    End Try
                End If

                Field6:
                If Len(Trim(cboField6.Text)) > 0 And cboField6.FindStringExact(cboField6.Text) = -1 Then
                    Try
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@SQintField", 6).SqlDbType = SqlDbType.TinyInt
                        cmd.Parameters.AddWithValue("@SQstrValue", cboField6.Text).SqlDbType = SqlDbType.NVarChar
                        cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.Sales).SqlDbType = SqlDbType.TinyInt
                        cmd.ExecuteNonQuery()
                    Catch ex As SqlClient.SqlException When ex.Number = 2627
                        GoTo Field7
                    Catch ex As Exception
                        Throw ex
                    End Try
                End If


                Field7:
                If Len(Trim(cboField7.Text)) > 0 And cboField7.FindStringExact(cboField7.Text) = -1 Then
                    Try
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@SQintField", 7).SqlDbType = SqlDbType.TinyInt
                        cmd.Parameters.AddWithValue("@SQstrValue", cboField7.Text).SqlDbType = SqlDbType.NVarChar
                        cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.Sales).SqlDbType = SqlDbType.TinyInt
                        cmd.ExecuteNonQuery()
                    Catch ex As SqlClient.SqlException When ex.Number = 2627
                        GoTo Field8
                    Catch ex As Exception
                        Throw ex
                    End Try
                End If


                Field8:
                If Len(Trim(cboField8.Text)) > 0 And cboField8.FindStringExact(cboField8.Text) = -1 Then
                    Try
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@SQintField", 8).SqlDbType = SqlDbType.TinyInt
                        cmd.Parameters.AddWithValue("@SQstrValue", cboField8.Text).SqlDbType = SqlDbType.NVarChar
                        cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.Sales).SqlDbType = SqlDbType.TinyInt
                        cmd.ExecuteNonQuery()
                    Catch ex As SqlClient.SqlException When ex.Number = 2627
                        GoTo Field9
                    Catch ex As Exception
                        Throw ex
                    End Try
                End If


                Field9:
                If Len(Trim(cboField9.Text)) > 0 And cboField9.FindStringExact(cboField9.Text) = -1 Then
                    Try
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@SQintField", 9).SqlDbType = SqlDbType.TinyInt
                        cmd.Parameters.AddWithValue("@SQstrValue", cboField9.Text).SqlDbType = SqlDbType.NVarChar
                        cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.Sales).SqlDbType = SqlDbType.TinyInt
                        cmd.ExecuteNonQuery()
                    Catch ex As SqlClient.SqlException When ex.Number = 2627
                        GoTo Field10
                    Catch ex As Exception
                        Throw ex
                    End Try
                End If


                Field10:
                If Len(Trim(cboField10.Text)) > 0 And cboField10.FindStringExact(cboField10.Text) = -1 Then
                    Try
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@SQintField", 10).SqlDbType = SqlDbType.TinyInt
                        cmd.Parameters.AddWithValue("@SQstrValue", cboField10.Text).SqlDbType = SqlDbType.NVarChar
                        cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.Sales).SqlDbType = SqlDbType.TinyInt
                        cmd.ExecuteNonQuery()
                    Catch ex As SqlClient.SqlException When ex.Number = 2627
                        GoTo Field11
                    Catch ex As Exception
                        Throw ex
                    End Try
                End If


                Field11:
                If Len(Trim(cboField11.Text)) > 0 And cboField11.FindStringExact(cboField11.Text) = -1 Then
                    Try
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@SQintField", 11).SqlDbType = SqlDbType.TinyInt
                        cmd.Parameters.AddWithValue("@SQstrValue", cboField11.Text).SqlDbType = SqlDbType.NVarChar
                        cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.Sales).SqlDbType = SqlDbType.TinyInt
                        cmd.ExecuteNonQuery()
                    Catch ex As SqlClient.SqlException When ex.Number = 2627
                        GoTo Field12
                    Catch ex As Exception
                        Throw ex
                    End Try
                End If


                Field12:
                If Len(Trim(cboField12.Text)) > 0 And cboField12.FindStringExact(cboField12.Text) = -1 Then
                    Try
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@SQintField", 12).SqlDbType = SqlDbType.TinyInt
                        cmd.Parameters.AddWithValue("@SQstrValue", cboField12.Text).SqlDbType = SqlDbType.NVarChar
                        cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.Sales).SqlDbType = SqlDbType.TinyInt
                        cmd.ExecuteNonQuery()
                    Catch ex As SqlClient.SqlException When ex.Number = 2627
                        ' The last field jumps to TidyUp, an empty label just before the outer
                        ' Catch, so the method ends and the Finally block runs.
                        GoTo TidyUp
                    Catch ex As Exception
                        Throw ex
                    End Try
                End If


                TidyUp:

        Catch ex As Exception
            Throw ex
        Finally
            ' Errors while closing are swallowed so they cannot replace an exception already on
            ' its way to the caller.
            If blnConnClosed = True Then
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when the row may be changed: at once if column 40 says the item is not
    ''' serial/lot tracked or if blnAdjusting is off. Otherwise each serial/lot object in the row's
    ''' UserData is checked, and one with SerialLotType 0 that already has a LastDoc blocks the
    ''' change, shown through the error dialog with False returned. A row with no UserData is
    ''' allowed. A column 40 value CBool cannot convert fails before the Try, so that error reaches
    ''' the caller instead of the dialog.
    ''' </summary>
    Private Function AllowSerialLotRowChange(ByVal intRow As Integer) As Boolean
        ' Does item use serial/lot numbers?
        If CBool(flxSales(intRow, 40)) = False Then Return True
        If blnAdjusting = False Then Return True

        Try
            ' Get the Serial Numbers.
            Dim oSerialNumbers As clSerialNumbers = DirectCast(flxSales.Rows(intRow).UserData, clSerialNumbers)
            If oSerialNumbers Is Nothing = False Then

                Dim intMax As Integer = oSerialNumbers.Count

                ' The counter runs 1 to Count but the collection is read at intScan - 1, i.e.
                ' zero-based; an empty collection skips the loop and the row is allowed.
                For intScan As Integer = 1 To intMax
                    ' Has the serial number moved on since?
                    If oSerialNumbers(intScan - 1).SerialLotType = 0 And oSerialNumbers(intScan - 1).LastDoc.Length > 0 Then
                        ' Thrown only to reach the Catch below, which turns it into a user message
                        ' and a False result.
                        Throw New InvalidUserOperationException("Can't Change Serial Item that Contain Subsequent Movement.")
                    End If
                Next intScan
            End If
            Return True
        Catch ex As Exception
            'Display the Error Dialog
            ErrorDialog.Show(ex, Me, False)
            Return False
        Finally
            ' Make sure the connection gets closed.
            Try
                ' Closes the shared connection even though this method never opens it, so a caller
                ' holding cn open finds it closed afterwards.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Empties lstPartNumbers and zeroes the weight and volumetric displays only when the list
    ''' holds at least one entry; on an empty list the displays keep whatever they show.
    ''' </summary>
    Private Sub ClearPartNumbers()
        ' Check if there are any to clear.
        If lstPartNumbers.Count > 0 Then
            ' Clear the data if we are. 
            lstPartNumbers.Clear()
            ' Reset the display.
            nudWeightCL.Value = 0
            nudVolumetricCL.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the tblTerms row for strDocumentTerms has intTermType 2. A missing
    ''' term makes ExecuteScalar return Nothing, which CInt turns into 0, giving False; a NULL
    ''' intTermType makes CInt fail, the error is shown and False is still returned through the
    ''' default set at the top. cn is closed afterwards whether or not it was open on entry.
    ''' </summary>
    Private Function IsISTermSelected() As Boolean
        IsISTermSelected = False 'Default
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' NOLOCK reads without waiting on other transactions' locks, so an uncommitted change
            ' to the term can be seen.
            Dim cmdSAsync As New SqlClient.SqlCommand("SELECT intTermType FROM tblTerms (NOLOCK) WHERE strTerm = @SQTerm", cn)
            cmdSAsync.Parameters.AddWithValue("@SQTerm", strDocumentTerms)

            If CInt(cmdSAsync.ExecuteScalar) = 2 Then Return True
        Catch ex As Exception
            ' Display an error message.
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Make sure the connection gets closed.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Deletes every grid row whose column 50 marks it as a delivery cost line and recalculates
    ''' totals. With Convert set, each such row's nine values are first copied into dtDeliveryCosts,
    ''' which DeliveryCostsAdd reads by column name; without it the lines are discarded and the
    ''' emptied table leaves nothing to re-add.
    ''' </summary>
    Private Sub RemoveDeliveryCostLines(Optional ByVal Convert As Boolean = False)
        Try
            ' If dtDeliveryCosts does not exist yet, Clear fails and the Catch builds the table
            ' with the nine columns DeliveryCostsAdd reads, all typed as strings since no type is
            ' given.
            dtDeliveryCosts.Rows.Clear()
        Catch ex As Exception
            dtDeliveryCosts = New DataTable
            dtDeliveryCosts.Columns.Add("strPartNumber")
            dtDeliveryCosts.Columns.Add("strLocation")
            dtDeliveryCosts.Columns.Add("strPartDescription")
            dtDeliveryCosts.Columns.Add("strUnit")
            dtDeliveryCosts.Columns.Add("strStockUnit")
            dtDeliveryCosts.Columns.Add("decDeliveryCost")
            dtDeliveryCosts.Columns.Add("strTaxCode")
            dtDeliveryCosts.Columns.Add("intType")
            dtDeliveryCosts.Columns.Add("intBillingMethod")
        End Try

        Try
            'First take Delivery Cost lines and save to insert later.
            For xLine As Integer = flxSales.Rows.Count - 1 To 1 Step -1
                Try
                    ' A row whose column 50 cannot be read as Boolean throws and is skipped by the
                    ' empty Catch, so it stays in the grid.
                    If CBool(flxSales(xLine, 50)) Then
                        If Convert Then  'Save to insert later.
                            ' Values are written by position, so they land under the right names
                            ' only while the table keeps the column order built in the Catch
                            ' above.
                            Dim dRow As DataRow = dtDeliveryCosts.Rows.Add()
                            dRow(0) = flxSales(xLine, 1)    'Part Number
                            dRow(1) = flxSales(xLine, 3)    'Location
                            dRow(2) = flxSales(xLine, 2)    'Description
                            dRow(3) = flxSales(xLine, 7)    'Unit 
                            dRow(4) = flxSales(xLine, 9)    'Stock Unit
                            dRow(5) = flxSales(xLine, 10)   'Cost
                            dRow(6) = flxSales(xLine, 12)   'Tax Code
                            dRow(7) = flxSales(xLine, 19)   'Type
                            dRow(8) = flxSales(xLine, 51)   'Billing Method
                        End If
                        flxSales.Rows.Remove(xLine)
                    End If
                Catch ex As Exception
                End Try
            Next
            ' Totals are refreshed once after all removals; an error here is silently ignored by
            ' the outer Catch.
            CalcTotals()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds one grid row for each saved row of dtDeliveryCosts, but only when the delivery
    ''' method combo box is visible and has a selection. blnDelCostLine is True while the rows are
    ''' added and is reset on both the normal and the error path. Each row gets quantity 1, no
    ''' discount, the saved cost, unit, type and billing method, is marked as a delivery line in
    ''' column 50, and then goes through FlxAfterEdit as if column 4 had been edited.
    ''' </summary>
    Private Sub DeliveryCostsAdd()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            If cboDelMethods.Visible = True And cboDelMethods.SelectedIndex > -1 Then
                blnDelCostLine = True
                If dtDeliveryCosts.Rows.Count > 0 Then
                    For Each row As DataRow In dtDeliveryCosts.Rows
                        ' ValidateGridAddNewIfNeeded runs before each line, and the grid's last
                        ' row is then taken as the row to fill, whatever it held being cleared
                        ' below.
                        ValidateGridAddNewIfNeeded()
                        Dim xLine As Integer = flxSales.Rows.Count - 1
                        flxSales.Rows(xLine).Visible = False    'Hide Row so no events occur when clearing.
                        flxSales.Rows(xLine).Clear(ClearFlags.All)
                        flxSales.RowSel = xLine
                        flxSales(xLine, 1) = row("strPartNumber")       'Part Number
                        flxSales(xLine, 3) = row("strLocation")        'Location
                        flxSales(xLine, 2) = row("strPartDescription")  'Description
                        ' Base quantity and quantity are both 1, so the saved cost is entered as a
                        ' single unit.
                        flxSales(xLine, 4) = 1D      'Base Quantity
                        flxSales(xLine, 44) = 1D     'Quantity
                        flxSales(xLine, 7) = row("strUnit")            'Unit 
                        flxSales(xLine, 9) = row("strStockUnit")       'Stock Unit
                        flxSales(xLine, 10) = row("decDeliveryCost")   'Cost
                        flxSales(xLine, 11) = 0D                        'Discount
                        flxSales(xLine, 19) = row("intType")
                        ' With tax set up, the part's own exemptions are read from tblInvEx and
                        ' combined with the tax codes and the customer's exemptions in a clTaxLine
                        ' stored in column 15; without tax setup the tax code cell is left empty
                        ' and column 15 is not set.
                        If Not oTaxCodes.TaxNotSetup Then
                            Dim oP As New clTaxExemptions
                            Dim cmdSAsyncPart As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                            cmdSAsyncPart.Parameters.AddWithValue("@SQPart", row("strPartNumber"))
                            Using oRd As SqlClient.SqlDataReader = cmdSAsyncPart.ExecuteReader
                                While oRd.Read
                                    oP.Add(CStr(oRd(0)))
                                End While
                                oRd.Close()
                            End Using
                            flxSales(xLine, 12) = row("strTaxCode")      'Tax Code
                            Dim oTmp As New clTaxLine(oTaxCodes, oCustomerExemptions, oP)
                            ' The input tax code comes from the form-level strTaxCode, not from
                            ' the row's saved code placed in column 12.
                            oTmp.InputTaxCode = strTaxCode
                            flxSales(xLine, 15) = oTmp
                        Else
                            flxSales(xLine, 12) = ""
                        End If
                        For intCol As Integer = 20 To 37
                            flxSales(xLine, intCol) = ""
                        Next intCol
                        flxSales(xLine, 43) = False         'Free of Charge False
                        flxSales(xLine, 50) = True          'Is Delivery Line (for removal later if needed. like back orders etc.)
                        flxSales(xLine, 51) = row("intBillingMethod")   'Invoice Billing Method
                        ' Column 4 is passed so the new line goes through the same after-edit
                        ' handling as a base quantity edit.
                        FlxAfterEdit(4, xLine, False, False)
                        'VALIDATE  new lines in case above failed.
                        For xRow As Integer = flxSales.Rows.Count - 1 To 1 Step -1
                            If Len(CStr(flxSales(xRow, 1))) = 0 Then
                                flxSales.Rows.Remove(xRow)
                            End If
                        Next
                    Next
                End If
                blnDelCostLine = False
            End If
        Catch ex As Exception
            ' Reset here as well so an error does not leave the flag True.
            blnDelCostLine = False
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' cn is opened at the start whenever it is not open and closed here in every case,
                ' including when the combo box check skipped all work.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
End Class
End Namespace
