' Helpers of the warehouse receiving form that share the connection cn, covering document
' revisions, autocomplete values for the optional fields, and a guard on editing serial rows.
' GetRevisionDetails calls GetRevisionNumber to fill cboRevisionNumbers. ValidateRevisionDataEntry
' then reads that combo's SelectedItem to copy the current document into the revision header and
' line tables under that number, so the combo must be filled first. SaveOptionalFieldsAutoComplete
' stores any new free text typed into the twelve optional field combos, and
' AllowSerialLotRowChange decides whether a grid row may be edited. The form-level flags
' intModule, blnRevAdjust and blnAdjusting change what these methods return.
Imports System.Data.SqlClient
Imports Palladium.Common
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.CustomMessageBox
Imports NorreLio.Palladium.DAL
Imports NorreLio.Palladium.Services

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHReceiving
    Inherits System.Windows.Forms.Form

#Region "Revision"
    ''' <summary>
    ''' Inserts each optional field value that is not yet in its combo's list into tblAutoComplete
    ''' under the Warehouse module, so it is offered next time. A transaction can be passed in, so
    ''' the inserts commit or roll back together with the caller's save.
    ''' </summary>
    Private Sub SaveOptionalFieldsAutoComplete(Optional ByVal ACTIVETRANS As SqlTransaction = Nothing)

        ' True only when this method opened cn itself. The Finally then closes it, so a connection
        ' the caller already had open stays open.
        Dim blnIsClosed As Boolean = False
        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnIsClosed = True
            End If

            ' One command is reused for all twelve fields. Its parameters are cleared and re-added
            ' before each insert, so values from the previous field never carry over.
            Dim cmd2 As New SqlCommand("INSERT INTO tblAutoComplete(intField, strValue, intModule) VALUES (@SQintField,@SQstrValue,@SQintModule)", cn)

            ' When a transaction is passed, the command must be enlisted in it. SqlClient refuses
            ' to run a command on a connection with a pending transaction unless the command
            ' carries that transaction.
            If (ACTIVETRANS IsNot Nothing) Then
                cmd2.Transaction = ACTIVETRANS
            End If
            'optional fields autocomplete entry checking
            'Save values in the auto complete table
            If Len(Trim(cboField1.Text)) > 0 And (cboField1.FindStringExact(cboField1.Text) = -1) Then
                ' Each field gets its own Try, so a duplicate value on one field does not stop the
                ' remaining fields from being saved.
                Try
                    ' Clear is needed because AddWithValue would otherwise add a second parameter
                    ' with the same name from the previous field.
                    cmd2.Parameters.Clear()
                    ' The field number (1 to 12 here) tells each stored value which optional field
                    ' it belongs to. It is sent as TinyInt to match the column.
                    cmd2.Parameters.AddWithValue("@SQintField", 1).SqlDbType = SqlDbType.TinyInt
                    ' The untrimmed text is stored. The blank test only trims for the check, so "
                    ' Bay 4 " is saved with its spaces.
                    cmd2.Parameters.AddWithValue("@SQstrValue", cboField1.Text).SqlDbType = SqlDbType.NVarChar

                    cmd2.Parameters.AddWithValue("@SQintModule", Settings.mEntEnums.PL_AutoCompleteModule.Warehouse).SqlDbType = SqlDbType.TinyInt

                    ' SQL Server error 2627 is a unique or primary key violation. The value
                    ' already exists in the table, so the error is swallowed. Any other error goes
                    ' on to the next Catch and ends the whole method.
                    cmd2.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    ' Rethrowing here ends the loop over the fields. Inserts already run stay in
                    ' the caller's transaction, if there is one.
                    Throw ex
                End Try
            End If

            ' FindStringExact ignores case, so typing "bay 4" when "Bay 4" is already listed saves
            ' nothing. The same test repeats for fields 2 to 12 below.
            If Len(Trim(cboField2.Text)) > 0 And (cboField2.FindStringExact(cboField2.Text) = -1) Then
                Try
                    cmd2.Parameters.Clear()
                    cmd2.Parameters.AddWithValue("@SQintField", 2).SqlDbType = SqlDbType.TinyInt
                    cmd2.Parameters.AddWithValue("@SQstrValue", cboField2.Text).SqlDbType = SqlDbType.NVarChar

                    cmd2.Parameters.AddWithValue("@SQintModule", Settings.mEntEnums.PL_AutoCompleteModule.Warehouse).SqlDbType = SqlDbType.TinyInt

                    cmd2.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            ' Same pattern for field 3: skipped when blank or already listed, with duplicates in
            ' the table ignored.
            If Len(Trim(cboField3.Text)) > 0 And (cboField3.FindStringExact(cboField3.Text) = -1) Then
                Try
                    cmd2.Parameters.Clear()
                    cmd2.Parameters.AddWithValue("@SQintField", 3).SqlDbType = SqlDbType.TinyInt
                    cmd2.Parameters.AddWithValue("@SQstrValue", cboField3.Text).SqlDbType = SqlDbType.NVarChar

                    cmd2.Parameters.AddWithValue("@SQintModule", Settings.mEntEnums.PL_AutoCompleteModule.Warehouse).SqlDbType = SqlDbType.TinyInt

                    cmd2.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(cboField4.Text)) > 0 And (cboField4.FindStringExact(cboField4.Text) = -1) Then
                Try
                    cmd2.Parameters.Clear()
                    cmd2.Parameters.AddWithValue("@SQintField", 4).SqlDbType = SqlDbType.TinyInt
                    cmd2.Parameters.AddWithValue("@SQstrValue", cboField4.Text).SqlDbType = SqlDbType.NVarChar

                    cmd2.Parameters.AddWithValue("@SQintModule", Settings.mEntEnums.PL_AutoCompleteModule.Warehouse).SqlDbType = SqlDbType.TinyInt

                    cmd2.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(cboField5.Text)) > 0 And (cboField5.FindStringExact(cboField5.Text) = -1) Then
                Try
                    cmd2.Parameters.Clear()
                    cmd2.Parameters.AddWithValue("@SQintField", 5).SqlDbType = SqlDbType.TinyInt
                    cmd2.Parameters.AddWithValue("@SQstrValue", cboField5.Text).SqlDbType = SqlDbType.NVarChar

                    cmd2.Parameters.AddWithValue("@SQintModule", Settings.mEntEnums.PL_AutoCompleteModule.Warehouse).SqlDbType = SqlDbType.TinyInt

                    cmd2.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(cboField6.Text)) > 0 And (cboField6.FindStringExact(cboField6.Text) = -1) Then
                Try
                    cmd2.Parameters.Clear()
                    cmd2.Parameters.AddWithValue("@SQintField", 6).SqlDbType = SqlDbType.TinyInt
                    cmd2.Parameters.AddWithValue("@SQstrValue", cboField6.Text).SqlDbType = SqlDbType.NVarChar

                    cmd2.Parameters.AddWithValue("@SQintModule", Settings.mEntEnums.PL_AutoCompleteModule.Warehouse).SqlDbType = SqlDbType.TinyInt

                    cmd2.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            ' Field 7 follows the identical pattern with field number 7.
            If Len(Trim(cboField7.Text)) > 0 And (cboField7.FindStringExact(cboField7.Text) = -1) Then
                Try
                    cmd2.Parameters.Clear()
                    cmd2.Parameters.AddWithValue("@SQintField", 7).SqlDbType = SqlDbType.TinyInt
                    cmd2.Parameters.AddWithValue("@SQstrValue", cboField7.Text).SqlDbType = SqlDbType.NVarChar

                    cmd2.Parameters.AddWithValue("@SQintModule", Settings.mEntEnums.PL_AutoCompleteModule.Warehouse).SqlDbType = SqlDbType.TinyInt

                    cmd2.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(cboField8.Text)) > 0 And (cboField8.FindStringExact(cboField8.Text) = -1) Then
                Try
                    cmd2.Parameters.Clear()
                    cmd2.Parameters.AddWithValue("@SQintField", 8).SqlDbType = SqlDbType.TinyInt
                    cmd2.Parameters.AddWithValue("@SQstrValue", cboField8.Text).SqlDbType = SqlDbType.NVarChar

                    cmd2.Parameters.AddWithValue("@SQintModule", Settings.mEntEnums.PL_AutoCompleteModule.Warehouse).SqlDbType = SqlDbType.TinyInt

                    cmd2.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(cboField9.Text)) > 0 And (cboField9.FindStringExact(cboField9.Text) = -1) Then
                Try
                    cmd2.Parameters.Clear()
                    cmd2.Parameters.AddWithValue("@SQintField", 9).SqlDbType = SqlDbType.TinyInt
                    cmd2.Parameters.AddWithValue("@SQstrValue", cboField9.Text).SqlDbType = SqlDbType.NVarChar

                    cmd2.Parameters.AddWithValue("@SQintModule", Settings.mEntEnums.PL_AutoCompleteModule.Warehouse).SqlDbType = SqlDbType.TinyInt

                    cmd2.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(cboField10.Text)) > 0 And (cboField10.FindStringExact(cboField10.Text) = -1) Then
                Try
                    cmd2.Parameters.Clear()
                    cmd2.Parameters.AddWithValue("@SQintField", 10).SqlDbType = SqlDbType.TinyInt
                    cmd2.Parameters.AddWithValue("@SQstrValue", cboField10.Text).SqlDbType = SqlDbType.NVarChar

                    cmd2.Parameters.AddWithValue("@SQintModule", Settings.mEntEnums.PL_AutoCompleteModule.Warehouse).SqlDbType = SqlDbType.TinyInt

                    cmd2.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(cboField11.Text)) > 0 And (cboField11.FindStringExact(cboField11.Text) = -1) Then
                Try
                    cmd2.Parameters.Clear()
                    cmd2.Parameters.AddWithValue("@SQintField", 11).SqlDbType = SqlDbType.TinyInt
                    cmd2.Parameters.AddWithValue("@SQstrValue", cboField11.Text).SqlDbType = SqlDbType.NVarChar

                    cmd2.Parameters.AddWithValue("@SQintModule", Settings.mEntEnums.PL_AutoCompleteModule.Warehouse).SqlDbType = SqlDbType.TinyInt

                    cmd2.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            ' Field 12 is the last one handled. No other optional field combos are saved by this
            ' method.
            If Len(Trim(cboField12.Text)) > 0 And (cboField12.FindStringExact(cboField12.Text) = -1) Then
                Try
                    cmd2.Parameters.Clear()
                    cmd2.Parameters.AddWithValue("@SQintField", 12).SqlDbType = SqlDbType.TinyInt
                    cmd2.Parameters.AddWithValue("@SQstrValue", cboField12.Text).SqlDbType = SqlDbType.NVarChar

                    cmd2.Parameters.AddWithValue("@SQintModule", Settings.mEntEnums.PL_AutoCompleteModule.Warehouse).SqlDbType = SqlDbType.TinyInt

                    cmd2.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

        Catch ex As Exception
            ' Any exception outside the per-field handlers, such as a failure in cn.Open, goes to
            ' the caller. The Finally still runs first.
            Throw ex
        Finally
            ' The connection is closed only if it was opened above. Errors while closing are
            ' ignored so they cannot hide the original exception.
            If blnIsClosed Then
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
    ''' Returns False, after showing an error dialog, when a serial-tracked row in flxPurchases is
    ''' being adjusted and one of its serial numbers has already been used by a later document.
    ''' Non-serial rows, and every row outside adjust mode, always return True.
    ''' </summary>
    Private Function AllowSerialLotRowChange(intRow As Integer) As Boolean

        ' The InventorySerial cell is converted to Boolean. Only rows where it is True go on to
        ' the serial check.
        If CBool(flxPurchases.Item(intRow, GRVGrid.InventorySerial)) = False Then
            Return True
        Else

            ' The subsequent-movement check applies only while blnAdjusting is set. A new,
            ' unadjusted receipt can change serial rows freely.
            If blnAdjusting = False Then
                Return True
            End If

            Try
                Dim objSerialLotNumbers As clSerialNumbers
                ' The row's serial numbers are kept in the grid row's UserData. A row without them
                ' (Nothing) passes the check. If the conversion fails, the Catch below reports it
                ' and returns False.
                objSerialLotNumbers = flxPurchases.Rows(intRow).UserData

                If (Not objSerialLotNumbers Is Nothing) Then
                    For intSerialsLots As Integer = 1 To objSerialLotNumbers.Count
                        ' A serial entry with SerialLotType 0 and a non-empty LastDoc has been
                        ' moved by another document since this receipt, so the row is locked. One
                        ' such entry is enough to block the change.
                        If (objSerialLotNumbers(intSerialsLots - 1).SerialLotType = 0 And objSerialLotNumbers(intSerialsLots - 1).LastDoc.Length > 0) Then
                            Throw New Helpers.InvalidUserOperationException("Can't Change Serial Item that Contain Subsequent Movement.")
                        End If
                    Next
                End If
                ' Reached when the collection is empty or no entry has a later document.
                Return True
            Catch ex As Exception
                ' The exception is shown to the user instead of being thrown, so callers only see
                ' the Boolean result.
                ErrorDialog.Show(ex, Me, False)
                Return False
            Finally
                ' This closes cn even though the method never opens it. A caller that expects the
                ' connection to stay open after this check will find it closed.
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try
        End If
    End Function
    ''' <summary>
    ''' Builds the list of revision numbers offered for a document. It returns the existing
    ''' revisions for module 11, appends the next number when blnRevAdjust is set, or gives a single
    ''' starting value when no revision exists yet. It opens cn if needed and leaves it open.
    ''' </summary>
    Private Function GetRevisionNumber( _
    Optional ByVal DocNumber As String = "") As List(Of String)
        Dim strRevisionList As New List(Of String)
        ' Sets the form-level intModule to 11 as a side effect. Every revision query below filters
        ' on it.
        intModule = 11

        ' Only an explicit Nothing falls back to the text box. The default "" is used as is, so a
        ' call without an argument searches for an empty document ID.
        If DocNumber Is Nothing Then
            DocNumber = txtDocNumber.Text
        End If

        If cn.State <> ConnectionState.Open Then
            cn.Open()
        End If

        ' No ORDER BY is given, so the list follows the order the server returns the rows in.
        Dim myCommand5 As New SqlCommand( _
           "SELECT intRevisionNumber FROM tblInvoiceDocREV WHERE strInvDocID = @SQDocID AND intModule = @intModule", cn)

        myCommand5.Parameters.AddWithValue("SQDocID", DocNumber)
        myCommand5.Parameters.AddWithValue("@intModule", intModule)

        Using myDataReader5 As SqlDataReader = myCommand5.ExecuteReader()
            While myDataReader5.Read()
                ' Each revision is converted to Integer and then to String, so the combo shows
                ' plain numbers such as "1" and "2".
                strRevisionList.Add(CStr(CInt(myDataReader5.Item(0))))
            End While
            myDataReader5.Close()
        End Using

        ' With no revision rows yet, the tblOrderDocDA count decides the single value returned.
        If strRevisionList.Count = 0 Then
            Dim myCommand4 As New SqlCommand

            ' COUNT always returns exactly one row, so r is always set. It is 0 when the document
            ' has no rows in that table.
            myCommand4.CommandText = "SELECT count(strOrdDADocID) FROM tblOrderDocDA where strOrdDADocID = @SQDocID"

            myCommand4.Parameters.AddWithValue("SQDocID", DocNumber)
            myCommand4.Connection = cn
            Dim r As Integer
            Dim myDataReader4 As SqlDataReader = myCommand4.ExecuteReader()
            Try
                ' always call Read before accessing data.
                While myDataReader4.Read()

                    r = CInt(myDataReader4.Item(0))

                End While

                ' always call Close when done reading.
                myDataReader4.Close()

                ' A positive count is returned as the only entry. For example, 2 matching rows
                ' give the list {"2"}.
                If r > 0 Then
                    strRevisionList.Add(CStr(r))
                    Return strRevisionList
                ElseIf r = 0 Then
                    ' The first query found no revisions for this document and module, so MAX is
                    ' NULL here and the result is ISNULL(NULL,0)+1 = 1. The list becomes {"1"}.
                    Dim strCommand7 As String = _
                  "SELECT ISNULL(MAX(intRevisionNumber),0) + 1 FROM tblInvoiceDocREV WHERE strInvDocID = @SQDocID AND intModule = @intModule"

                    Dim myCommand7 As New SqlCommand(strCommand7, cn)

                    myCommand7.Parameters.AddWithValue("@SQDocID", DocNumber)
                    myCommand7.Parameters.AddWithValue("@intModule", intModule)

                    Using myDataReader7 As SqlDataReader = myCommand7.ExecuteReader()

                        While myDataReader7.Read()

                            strRevisionList.Add(CStr(CInt(myDataReader7.Item(0))))

                        End While

                        ' always call Close when done reading.
                        myDataReader7.Close()
                    End Using
                    Return strRevisionList
                End If
            Finally

                ' The reader is already closed at this point. Disposing it again in the Finally
                ' also releases it when an exception happens while reading.
                If (Not (myDataReader4) Is Nothing) Then
                    CType(myDataReader4, System.IDisposable).Dispose()
                End If
            End Try

            ' Reached only if r is negative, which COUNT cannot produce, so the list is returned
            ' empty.
            Return strRevisionList
        ElseIf blnRevAdjust = True Then
            ' In revision-adjust mode the next number is added after the existing ones. For
            ' example, revisions 1 and 2 give {"1","2","3"}.
            Dim strCommand6 As String = _
            "SELECT ISNULL(MAX(intRevisionNumber),0) + 1 FROM tblInvoiceDocREV WHERE strInvDocID = @SQDocID AND intModule = @intModule"

            Dim myCommand6 As New SqlCommand(strCommand6, cn)

            myCommand6.Parameters.AddWithValue("@SQDocID", DocNumber)
            myCommand6.Parameters.AddWithValue("@intModule", intModule)

            Using myDataReader6 As SqlDataReader = myCommand6.ExecuteReader()

                While myDataReader6.Read()

                    strRevisionList.Add(CStr(CInt(myDataReader6.Item(0))))

                End While

                ' always call Close when done reading.
                myDataReader6.Close()
            End Using
            ' The flag is reset after one use, so the next call returns only the stored revisions
            ' unless it is set again.
            blnRevAdjust = False
            Return strRevisionList
        Else
            ' Not in adjust mode: only the revisions already stored are returned.
            Return strRevisionList

        End If


    End Function
    ''' <summary>
    ''' Copies the purchase document header from tblOrderDocPG, and its lines from tblOrderDocPGDT,
    ''' into the revision tables under the revision number selected in cboRevisionNumbers. It does
    ''' nothing if that document and revision already exist. Both inserts run in one transaction.
    ''' </summary>
    Private Sub ValidateRevisionDataEntry()

        Try
            ' Errors while opening the connection or running the existence check go to the outer
            ' Catch, which shows the "No further documents found." message.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim ACTIVETRANS As SqlTransaction = Nothing

            ' The existence check filters only on document ID and revision number, not on
            ' intModule, so a matching row from any module counts as existing.
            Dim cmdTest As New SqlCommand("select COUNT(*) from tblInvoiceDocREV where strInvDocID = @SQDocNumber and intRevisionNumber = @SQRevNumber", cn)

            cmdTest.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            cmdTest.Parameters.AddWithValue("@SQRevNumber", (CStr(cboRevisionNumbers.SelectedItem)))

            ' An existing revision makes the method return early. The outer Finally still closes
            ' the connection.
            If CInt(cmdTest.ExecuteScalar) > 0 Then
                Return
            End If

            Try


                ' Starting the transaction here, after the check, means a failure in either insert
                ' leaves no header without its lines once the transaction is rolled back.
                ACTIVETRANS = cn.BeginTransaction

                ' Each new header gets MAX(lngEntID) + row_number; with a current maximum of 40
                ' and one source row it gets 41. intRevisionNumber takes the selected revision
                ' number, intModule is written as 11, and dteRevisionDate takes the source
                ' dteSystemDate.
                Dim cmd1 As New SqlCommand("INSERT INTO [dbo].[tblInvoiceDocREV] ([lngEntID], [strInvDocID], [lngInvTrackID], [lngJourID], [dteSystemDate], [dteJournalDate], [dteRequired], [strUsername], [strCustName], [strSoldTo], [strShipTo], [strReference], [decSubTotal], [decVAT], [decTotal], [bitFromSO], [strOrdDocID], [bitHistoryTrans], [strNotes], [bitPrinted], [bitEmailed], [intPaidBy], [intAccount], [strSalesName], [strAddInfo], [bitReserved], [strCurrency], [bitIsForeign], [decSubTotalF], [decVATF], [decTotalF], [decExchange], [strTerm], [intDept], [strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [strField7], [strField8], [strField9], [strField10], [strField11], [strField12], [strSubFormated], [strVATFormatted], [strTotFormatted], [dteField13], [dteField14], [decDiscPerc], [decDiscAmt], [decDiscAmtF], [strDiscFormatted], [strOrdFQDocID], [strStatusTypeCode], [strCNReasonCode], [bitBookmark], [dteSystemDateTime], [strPaidBy], [intSentDoc], [strVAT], [strDelMethodCode], [decTotalWeight], [decTotalVolWeight], [decDeliveryCost], [decDeliveryCostF], [strDeliveryCostFormatted], [intRevisionNumber], [dteRevisionDate], [strUserCreated], [bitIsRepair], [strVendName], [strBoughtFrom], [bitFQConvert], [bitSOCopy], [bitSOCopyMulti], [strVendInvNo], [bitFromPO], [decNetItemWeight], [decNetVolumetricWeight], [strSourceMOP], [bitCleared], [strOrdRFQDocID], [bitRFQConvert], [strOrdPDocID], [intModule], [strSOReasonCode], [strDelNoteNo]) SELECT" & vbTab & "(SELECT ISNULL(MAX([lngEntID]),0) FROM [dbo].[tblInvoiceDocREV]) + (row_number() OVER (ORDER BY (SELECT NULL))),[strOrdPGDocID],[lngInvTrackID],[lngJourID],[dteSystemDate],[dteJournalDate],[dteRequired],[strUserName],NULL,NULL,[strShipTo],[strReference],[decSubTotal],[decVAT],[decTotal],NULL,NULL,NULL,[strNotes],[bitPrinted],[bitEmailed],NULL,NULL,NULL,[strAddInfo],NULL,[strCurrency],[bitIsForeign],[decSubTotalF],[decVATF],[decTotalF],[decExchange],[strTerm],[intDept],[strField1],[strField2],[strField3],[strField4],[strField5],[strField6],[strField7],[strField8],[strField9],[strField10],[strField11],[strField12],[strSubFormated],[strVATFormatted],[strTotFormatted],NULL,NULL,[decDiscPerc],[decDiscAmt],[decDiscAmtF],[strDiscFormatted],[strOrdFQDocID],[strStatusTypeCode],NULL,[bitBookmark],NULL,NULL,NULL,NULL,NULL,[decTotalWeight],[decTotalVolWeight],0,0,NULL,@SQRevNumber,[dteSystemDate],[strUserName],NULL,[strVendName],[strBoughtFrom],[bitFQConvert],[bitSOCopy],[bitSOCopyMulti],NULL,[bitFromPO],NULL,NULL,NULL,[bitCleared],NULL,NULL,[strOrdPDocID],11,NULL,[strDelNoteNo]FROM [dbo].[tblOrderDocPG] WHERE [strOrdPGDocID] = @SQstrDocNumber ", cn, ACTIVETRANS)
                ' Lines take lngEntID by joining tblInvoiceDocREV on the document ID and the
                ' selected revision number, so they depend on the header rows being present
                ' when this runs.
                Dim cmd2 As New SqlCommand("INSERT INTO [dbo].[tblInvoiceDocREVDT] ([lngEntID],[strInvDocID],[intLineNo],[strPartNumber],[strLocation],[strPartDesc],[decQty],[strUnit],[intType],[decPriceEaExc],[decLineTotExc],[decLineTaxAmt],[decPriceEaInc],[decLineTotInc],[strTaxCode],[imgTaxObj],[strCurrency],[bitIsForeign],[decPriceEaExcF],[decLineTotExcF],[decLineTaxAmtF],[decEaIncTaxF],[decTotIncTaxF],[strInvField1],[strInvField2],[strInvField3],[strInvField4],[strInvField5],[strInvField6],[strLineField1],[strLineField2],[strLineField3],[strLineField4],[strLineField5],[strLineField6],[strLineField7],[strLineField8],[strLineField9],[strLineField10],[strLineField11],[strLineField12],[decLineDiscPerc],[decLineDiscAmt],[decLineDiscAmtF],[bitDiscountTax],[decStockQty],[strStockUnit],[decStandardCost],[decLastPPUnit],[strSalesName],[decCOGS],[decSOQty],[decSOQtyRemain],[strPartExtendedDesc],[decItemWeight],[decVolumetricWeight],[bitContainerItem],[decBuyQty],[decBuyQtyRemain],[strBuyUnit],[decEaIncTax],[decTotIncTax],[strOrdSODocID],[decStockQtyRemain],[decBuyoutCost],[decQtyRemaining],[intStatus],[uidTransactionFieldID]) SELECT  rev.[lngEntID],dt.[strOrdPGDocID],[intLineNo],[strPartNumber],[strLocation],[strPartDesc],NULL,NULL,[intType],[decPriceEaExc],[decLineTotExc],[decLineTaxAmt],NULL,NULL,[strTaxCode],[imgTaxObj],dt.[strCurrency],dt.[bitIsForeign],[decPriceEaExcF],[decLineTotExcF],[decLineTaxAmtF],[decEaIncTaxF],[decTotIncTaxF],[strInvField1],[strInvField2],[strInvField3],[strInvField4],[strInvField5],[strInvField6],[strLineField1],[strLineField2],[strLineField3],[strLineField4],[strLineField5],[strLineField6],[strLineField7],[strLineField8],[strLineField9],[strLineField10],[strLineField11],[strLineField12],[decLineDiscPerc],[decLineDiscAmt],[decLineDiscAmtF],[bitDiscountTax],[decStockQty],[strStockUnit],NULL,NULL,NULL,NULL,NULL,NULL,NULL,[decItemWeight],[decVolumetricWeight],NULL,[decBuyQty],[decBuyQtyRemain],[strBuyUnit],[decEaIncTax],[decTotIncTax],[strOrdSODocID],[decStockQtyRemain],NULL,NULL,1,dt.[uidTransactionFieldID]FROM [dbo].[tblOrderDocPGDT] dt INNER JOIN [dbo].[tblInvoiceDocREV] rev ON dt.[strOrdPGDocID] = rev.[strInvDocID] AND rev.[intRevisionNumber] = @SQRevNumber WHERE dt.[strOrdPGDocID] = @SQstrDocNumber ", cn, ACTIVETRANS)

                ' Both commands take the same two values, so the header and its lines are always
                ' written for the same document and revision.
                cmd1.Parameters.AddWithValue("@SQstrDocNumber", txtDocNumber.Text)

                cmd2.Parameters.AddWithValue("@SQstrDocNumber", txtDocNumber.Text)
                cmd1.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))
                cmd2.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))

                ' The header must be inserted before the lines. The line insert finds lngEntID
                ' through a join on these new header rows and would copy nothing without them.
                cmd1.ExecuteNonQuery()
                ' Each source line row is joined to every revision header row with the same
                ' document ID and revision number, and one line is inserted per match.
                cmd2.ExecuteNonQuery()
                ' Commit happens only after both inserts succeed. If either one throws, Commit is
                ' skipped, and closing the connection in the Finally rolls back the pending
                ' transaction.
                ACTIVETRANS.Commit()

            Catch ex As Exception
                ' Insert failures are shown in the error dialog here and go no further, so the
                ' outer Catch and its message are not reached for them.
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try


        Catch ex As Exception
            ' Any failure in the outer block, including cn.Open or the existence check, is
            ' reported to the user only through this fixed message.
            System.Windows.MessageBox.Show("No further documents found.", Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)
            Return
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub
    ''' <summary>
    ''' Refills cboRevisionNumbers from GetRevisionNumber for the current document and selects the
    ''' last entry. ValidateRevisionDataEntry later reads that selection.
    ''' </summary>
    Private Sub GetRevisionDetails()
        Dim strRevision As New List(Of String)

        strRevision = GetRevisionNumber(txtDocNumber.Text)

        ' The combo is cleared first, so numbers from a previously loaded document never remain.
        cboRevisionNumbers.Items.Clear()

        For intj As Integer = 0 To strRevision.Count - 1
            cboRevisionNumbers.Items.Add((strRevision(intj)))
        Next intj

        ' The last entry is selected. After an adjust call this is the new MAX+1 number. An empty
        ' list leaves the combo with nothing selected.
        If cboRevisionNumbers.Items.Count > 0 Then
            cboRevisionNumbers.SelectedIndex = cboRevisionNumbers.Items.Count - 1
        End If
    End Sub
#End Region

End Class
End Namespace
