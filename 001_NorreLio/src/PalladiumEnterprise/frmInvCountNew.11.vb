' Loads a saved stock-count adjustment document into this form and checks or writes its related
' records. AllowProfitCenterAlloc finds the document's journal and uses the journal date to choose
' the current-year or last-year tables. It then lets the user remove profit center allocations on
' accounts that no longer accept them. LoadDocument copies the header into the form controls, adds
' one grid row per document line, and stores each serial-tracked row's serial numbers as a
' clSerialNumbers object in that row's UserData. TrackSerials reads that UserData back and inserts
' it inside a transaction the caller supplies, on the shared connection cn.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvCountNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when saving may go ahead and False when the user declines to remove the
    ''' allocations. After an error is shown, the function ends without a Return, so the caller also
    ''' gets False.
    ''' </summary>
    Private Function AllowProfitCenterAlloc(ByVal DocumentNumber As String) As Boolean

        Dim SQL As SqlClient.SqlCommand
        Dim SQLTRN As SqlClient.SqlTransaction = Nothing
        Dim lngJournalID As Long
        Dim dteDate As Date
        Dim strList As String
        Dim bitIsCurrentYear As Boolean

        Try

            ' The shared connection may already be open; the Finally block closes it either way.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The reads and the optional delete run on one transaction, which is committed only on
            ' the path where the user agrees to the delete.
            SQLTRN = cn.BeginTransaction

            ' If no row matches, the journal ID stays 0 and dteDate keeps Date's default minimum
            ' value.
            lngJournalID = 0
            strList = ""

            SQL = New SqlClient.SqlCommand("SELECT lngJourID, dteJournalDate FROM tblInvAdjDoc WHERE strAdjDocID = @SQDocID AND bitStockCount=1", cn, SQLTRN)
            SQL.Parameters.AddWithValue("@SQDocID", DocumentNumber)

            ' If more than one row matched, the loop leaves the values from the last row read.
            Using dataReader As SqlDataReader = SQL.ExecuteReader
                While dataReader.Read
                    lngJournalID = CLng(dataReader.Item(0))
                    dteDate = CDate(dataReader.Item(1))
                End While
                dataReader.Close()
            End Using

            ' Picks the table set from the journal date. A date on or after dteCurrentYearBegan
            ' uses the current tables, a date on or after dteLYStarted uses the LY tables, and
            ' anything older returns True at once with no check and no commit.
            If dteDate >= mSysVariables.dteCurrentYearBegan Then
                bitIsCurrentYear = True
            ElseIf dteDate >= mSysVariables.dteLYStarted Then
                bitIsCurrentYear = False
            Else
                Return True
            End If

            SQL = New SqlClient.SqlCommand
            SQL.Connection = cn
            SQL.Transaction = SQLTRN

            ' Both queries list each account, once per account, that carries center entries on
            ' this journal but now has bitAllowCenters = 0 and an intAccType other than 3. They
            ' differ only in using the current or the LY tables.
            If bitIsCurrentYear Then
                SQL.CommandText = "SELECT DISTINCT a.intGLNumber, b.strDesc FROM tblCenterEnt as c INNER JOIN tblJournalEnt as a ON c.lngJourID = a.lngJourID AND c.intLineNum = a.intLineNum INNER JOIN tblAccounts as b ON a.intGLNumber = b.intGLNumber WHERE (c.lngJourID = @SQJournal) AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE bitAllowCenters = 0 AND intAccType <> 3))"
            Else
                SQL.CommandText = "SELECT DISTINCT a.intGLNumber, b.strDesc FROM tblCenterEntLY as c INNER JOIN tblJournalEntLY as a ON c.lngJourID = a.lngJourID AND c.intLineNum = a.intLineNum INNER JOIN tblAccountsLY as b ON a.intGLNumber = b.intGLNumber WHERE (c.lngJourID = @SQJournal) AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccountsLY WHERE bitAllowCenters = 0 AND intAccType <> 3))"
            End If


            SQL.Parameters.AddWithValue("@SQJournal", lngJournalID)

            Using dataReader As SqlDataReader = SQL.ExecuteReader
                While dataReader.Read
                    ' Builds one "GLNumber - Description" line per account, each ending in CR LF,
                    ' so the list can be placed directly in the message box text.
                    strList = strList & CStr(dataReader.Item(0)) & " - " & CStr(dataReader.Item(1)) & Chr(13) & Chr(10)
                End While
                dataReader.Close()
            End Using

            ' An empty list means every allocated account still allows centers, so the method
            ' returns True without committing anything.
            If strList.Length > 0 Then

                ' Only a Yes answer deletes all center entries for the journal, not just those on
                ' the listed accounts, before committing. A No answer returns False without
                ' committing.
                If MessageBox.Show("Profit Center Allocations have been Deactivated for the following Accounts. If you proceed, all Profit Center Allocations will be removed from the Transaction, and need to be reassigned." & vbNewLine & vbNewLine & strList, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then

                    ' The delete must use the same current-year or last-year table that the check
                    ' above used.
                    If bitIsCurrentYear Then
                        SQL = New SqlClient.SqlCommand("DELETE FROM tblCenterEnt WHERE lngJourID = @SQJournal", cn, SQLTRN)
                    Else
                        SQL = New SqlClient.SqlCommand("DELETE FROM tblCenterEntLY WHERE lngJourID = @SQJournal", cn, SQLTRN)
                    End If

                    SQL.Parameters.AddWithValue("@SQJournal", lngJournalID)
                    SQL.ExecuteNonQuery()

                Else
                    Return False
                End If

            Else
                Return True
            End If

            SQLTRN.Commit()

            Return True

        Catch ex As Exception
            Try
                ' Rollback can itself throw, for example when the connection has already dropped,
                ' so it is wrapped to keep the real error for the dialog.
                If SQLTRN IsNot Nothing Then SQLTRN.Rollback()

            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)

        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Function

    ''' <summary>
    ''' Fills the form from a stock-count document in three stages: the header, the grid lines, and
    ''' then the serial numbers for each serial-tracked row. Any error shows a dialog and clears the
    ''' form, and grid redraw is always turned back on.
    ''' </summary>
    Friend Sub LoadDocument(ByVal DocNumber As String)

        Try

            Dim Sql1 As SqlClient.SqlCommand
            Dim Sql2 As SqlClient.SqlCommand
            Dim lngCount As Integer
            Dim bitIsActual As Boolean
            Dim decTotalValue As Decimal = 0D

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Keeps only the fixed header row, so lines from a previously loaded document are
            ' removed.
            flxAdjustment.Rows.Count = 1

            Sql1 = New SqlClient.SqlCommand("", cn)
            Sql2 = New SqlClient.SqlCommand("", cn)

            ' Header query. The account description falls back to an empty string when intAccount
            ' has no match in tblAccounts, so the cast to String below does not meet a DBNull.
            Sql1.CommandText = "SELECT " &
                               "strAdjDocID, lngJourID, dteJournalDate, strLocName, strComment, intAccount, ISNULL((SELECT strDesc FROM tblAccounts WHERE intGLNumber = tblInvAdjDoc.intAccount),'')" &
                               ", decTotal, intDept, bitRevaluation, bitActual, bitSetQtyZero " &
                               "FROM tblInvAdjDoc WHERE strAdjDocID = @SQDocNumber AND bitStockCount = 1"

            'OnHand,Qty,Actual,Variance,Value,PartNumber,PartDesc, Locbin, Unit Quantity Mode
            Sql2.CommandText = "SELECT " &
                               "tblInvAdjDocDT.strPartNumber " &
                               ",tblInv.strDesc " &
                               ",tblInvAdjDocDT.decQty " &
                               ",tblInvAdjDocDT.decUnitCost " &
                               ",tblInvAdjDocDT.decAmount " &
                               ",tblInv.bitInvSerialType " &
                               ",ISNULL(tblInvSerialTypes.bitMethod, 0) " &
                               ",tblInvLocBin.strBinCode " &
                               ",tblInvAdjDocDT.lngBinId " &
                               ",tblInvAdjDocDT.decOnHand " &
                               ",tblInvAdjDocDT.decValue " &
                               ",tblInvAdjDocDT.decNewValue " &
                               ",tblInvAdjDoc.lngInvTrackID " &
                               ",tblInvTrackingDT.decOnHand AS CurrentOnHand " &
                               ",tblInvTrackingDT.decNewOnHand AS Actual " &
                               ",tblInvTrackingDT.decQty as Variance, ISNULL(tblInv.strStockUnit, '') AS strStockUnit " &
                               "FROM tblInvAdjDocDT " &
                               "INNER JOIN tblInv ON tblInvAdjDocDT.strPartNumber = tblInv.strPartNumber " &
                               "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " &
                               "LEFT JOIN tblInvLocBin ON tblInvLocBin.lngID = tblInvAdjDocDT.lngBinID " &
                               "INNER JOIN tblInvAdjDoc ON tblInvAdjDocDT.strAdjDocID = tblInvAdjDoc.strAdjDocID " &
                               "INNER JOIN tblInvTrackingDT ON tblInvAdjDoc.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " &
                               "AND tblInvAdjDocDT.intLineNo = tblInvTrackingDT.intLineNo " &
                               "WHERE tblInvAdjDocDT.strAdjDocID = @SQDocNumber ORDER BY tblInvAdjDocDT.intLineNo"

            ' The same document number parameter is added to both commands because each command
            ' keeps its own parameter collection.
            Sql1.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            Sql2.Parameters.AddWithValue("@SQDocNumber", DocNumber)

            Try
                bitIsActual = False
                Using dgdReader As SqlClient.SqlDataReader = Sql1.ExecuteReader
                    If dgdReader.HasRows Then
                        dgdReader.Read()
                        ' FindStringExact returns -1 when the location name is not in the list.
                        ' The index is kept and applied only after the reader closes.
                        intCboLocationIndex = cboLocation.FindStringExact(CType(dgdReader(3), String))
                        Sql2.Parameters.AddWithValue("@SQstrLocNumber", cboLocation.Text)
                        lblDocNumber.Text = CType(dgdReader(0), String)
                        strTempGuid = CType(dgdReader(0), String)
                        lngJournalID = CType(dgdReader(1), Long)
                        ' A DateTimePicker throws if Value is set below MinDate, so MinDate is
                        ' lowered first to let older documents load.
                        If CType(dgdReader(2), Date) < dtpBuildDate.MinDate Then dtpBuildDate.MinDate = CType(dgdReader(2), Date)
                        dtpBuildDate.Value = CType(dgdReader(2), Date)
                        txtComment.Text = CType(dgdReader(4), String)
                        txtAcct1.Text = CType(dgdReader(5), String)
                        txtDesc1.Text = CType(dgdReader(6), String)

                        decTotalValue = CType(dgdReader(7), Decimal)

                        ' A null department selects item 0. Otherwise the item whose number
                        ' matches is selected, and if no item matches the selection stays
                        ' unchanged.
                        If Not dgdReader.IsDBNull(8) Then
                            For iCount As Integer = 1 To cboDepartment.Items.Count - 1
                                ' The text before the first space of each department item is parsed
                                ' as the department number, so "12 Sales" matches 12. An item
                                ' that does not start with a number makes this cast throw. Index 0
                                ' is skipped here and used when the document has no department.
                                If CType(CStr(cboDepartment.Items(iCount)).Split(" "c)(0), Integer) = CType(dgdReader(8), Integer) Then cboDepartment.SelectedIndex = iCount
                            Next
                        Else
                            cboDepartment.SelectedIndex = 0
                        End If

                        bitIsActual = CType(dgdReader("bitActual"), Boolean)
                        ' When bitSetQtyZero is null, neither option button is changed, so the one
                        ' already checked stays in effect.
                        If IsDBNull(dgdReader("bitSetQtyZero")) = False Then
                            If CType(dgdReader("bitSetQtyZero"), Boolean) = True Then
                                optSetQtyZero.Checked = True
                            Else
                                optLeaveOnHandQty.Checked = True
                            End If
                        End If

                        dgdReader.Close()
                    End If

                End Using
                cboLocation.SelectedIndex = intCboLocationIndex

                If bitIsActual = True Then
                    optActual.Checked = True
                Else
                    optVariance.Checked = True
                End If

                ' NumericUpDown throws if the total lies outside its Minimum and Maximum, which
                ' sends control to the outer Catch.
                nudTotalValue.Value = decTotalValue

                flxAdjustment.Rows.Count = 1
                ' Redraw stays off while rows are added and is restored in the Finally block, even
                ' when an error occurs.
                flxAdjustment.Redraw = False
                If cn.State <> ConnectionState.Open Then cn.Open()
                lngCount = 0
                Using dataReader As SqlDataReader = Sql2.ExecuteReader
                    While dataReader.Read
                        ' Grid columns used here: 1 part, 2 description, 3 bin code, 16 bin ID, 4
                        ' stock unit, 5 current on hand, 6 quantity, 7 actual or variance, 9
                        ' serial flag, 11 unit cost, 12 value, 13 amount.
                        Dim grdrow As C1.Win.C1FlexGrid.Row = flxAdjustment.Rows.Add
                        lngCount = lngCount + 1
                        grdrow.Item(1) = CType(dataReader(0), String)
                        grdrow.Item(3) = CType(dataReader(7), String)
                        grdrow.Item(16) = CType(dataReader(8), String)
                        grdrow.Item(6) = CType(dataReader(2), Decimal)
                        grdrow.Item(2) = CType(dataReader(1), String)
                        grdrow.Item(11) = CType(dataReader(3), Decimal)
                        grdrow.Item(13) = CType(dataReader(4), Decimal)
                        grdrow.Item(9) = CType(dataReader(5), Boolean)

                        ' Column 9 ends up True only when the part is serial-type and its serial
                        ' type's bitMethod is also set. A part with no serial type row reads
                        ' bitMethod as 0 and gets False.
                        If CType(dataReader(5), Boolean) And CType(dataReader(6), Boolean) Then
                            grdrow.Item(9) = CType(dataReader(5), Boolean)
                        Else
                            grdrow.Item(9) = False
                        End If

                        grdrow.Item(5) = CType(dataReader("CurrentOnHand"), Decimal)

                        ' When the document is not an actual count, column 7 shows the counted
                        ' actual quantity and the value is actual × unit cost, so 10 × 2.50 gives
                        ' 25. When it is an actual count, column 7 shows the variance and the
                        ' value uses the quantity in column 6 instead.
                        If Not bitIsActual Then
                            grdrow.Item(7) = CType(dataReader("Actual"), Decimal)
                            grdrow.Item(12) = CType(grdrow.Item(7) * grdrow.Item(11), Decimal)
                        Else
                            grdrow.Item(7) = CType(dataReader("Variance"), Decimal)
                            grdrow.Item(12) = CType(grdrow.Item(6) * grdrow.Item(11), Decimal)
                        End If

                        grdrow.Item(4) = CType(dataReader("strStockUnit"), String)
                    End While
                    dataReader.Close()
                End Using

            Catch ex As Exception
                Throw ex
            End Try

            ' Second pass over the filled grid. Only rows that have a part number and a serial
            ' flag of True are queried for serial numbers.
            For intRow As Integer = 1 To flxAdjustment.Rows.Count - 1
                If Len(CStr(flxAdjustment.Item(intRow, 1))) > 0 Then
                    If CType(flxAdjustment.Item(intRow, 9), Boolean) = True Then
                        Dim cmdLine As New SqlCommand("", cn)
                        ' Serial rows for one document line, in insertion order by lngID.
                        ' Dimension data comes from tblInvSerialExt only when intSerialLotType is
                        ' 0; otherwise 0 and an empty string are returned.
                        cmdLine.CommandText = "SELECT tblInvAdjDocDTSerial.*, ISNULL((SELECT DISTINCT TYP.strInvSerialType FROM tblInvAdjDocDTSerial SRL INNER JOIN tblInvAdjDocDT DTL ON SRL.strAdjDocID = DTL.strAdjDocID AND SRL.intLineNo = DTL.intLineNo INNER JOIN tblInv INV ON DTL.strPartNumber = INV.strPartNumber INNER JOIN tblInvSerialTypes TYP ON INV.strInvSerialType = TYP.strInvSerialType WHERE SRL.strAdjDocID = tblInvAdjDocDTSerial.strAdjDocID AND SRL.intLineNo = tblInvAdjDocDTSerial.intLineNo),'')" &
                                              ", CASE WHEN tblInvAdjDocDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END" &
                                              ", CASE WHEN tblInvAdjDocDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END" &
                                              ", ISNULL(tblInvLocBin.strBinCode,'') AS strBinCode " &
                                              "FROM tblInvAdjDocDT " &
                                              "INNER JOIN tblInvAdjDocDTSerial ON tblInvAdjDocDT.strAdjDocID = tblInvAdjDocDTSerial.strAdjDocID AND tblInvAdjDocDT.intLineNo = tblInvAdjDocDTSerial.intLineNo " &
                                              "LEFT JOIN tblInvSerialExt ON tblInvAdjDocDT.strPartNumber = tblInvSerialExt.strPartNumber AND tblInvAdjDocDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " &
                                              "LEFT OUTER JOIN tblInvLocBin ON tblInvLocBin.lngId = tblInvAdjDocDTSerial.lngBinId " &
                                              "WHERE tblInvAdjDocDTSerial.strAdjDocID = @SQDocNumber AND tblInvAdjDocDTSerial.intLineNo = @SQLineNo ORDER BY tblInvAdjDocDTSerial.lngID"
                        cmdLine.Parameters.AddWithValue("@SQDocNumber", DocNumber)
                        ' The grid row number is passed as intLineNo, so grid row N is matched to
                        ' document line N.
                        cmdLine.Parameters.AddWithValue("@SQLineNo", intRow)
                        ' A new collection is created for each row, so every row's UserData refers
                        ' to its own list even though the form field is reused.
                        oSerialNumbers = New clSerialNumbers

                        Using readerLine As SqlDataReader = cmdLine.ExecuteReader
                            While readerLine.Read
                                Dim oSerialNumber As New clSerialNumber
                                oSerialNumber.LineNumber = intRow
                                oSerialNumber.SerialNumber = CType(readerLine(2), String)
                                oSerialNumber.Quantity = CType(readerLine(3), Decimal)
                                oSerialNumber.Unit = CType(readerLine(4), String)
                                oSerialNumber.ExpiryDateExists = CType(readerLine(6), Boolean)
                                ' The expiry date is read only when the flag says it exists, since
                                ' the column is not used otherwise.
                                If CType(readerLine(6), Boolean) Then
                                    oSerialNumber.ExpiryDate = CType(readerLine(7), Date)
                                End If
                                oSerialNumber.Bin = CType(readerLine(12), String)
                                oSerialNumber.BinID = CType(readerLine(9), Long)
                                oSerialNumber.InvSerialType = CType(readerLine(10), String)
                                oSerialNumber.SerialLotType = CType(readerLine(8), Integer)
                                oSerialNumber.DimensionExists = CType(readerLine(11), Boolean)
                                oSerialNumber.Dimension = CType(readerLine(12), String)
                                oSerialNumbers.Add(oSerialNumber)
                            End While
                            readerLine.Close()
                        End Using

                        ' A row with serials gets the collection and "Assigned" in column 8. A
                        ' serial-tracked row with none gets "Unassigned", which tells the user
                        ' that serials still need to be entered.
                        If oSerialNumbers.Count > 0 Then
                            flxAdjustment.Rows(intRow).UserData = oSerialNumbers
                            flxAdjustment.Item(intRow, 8) = "Assigned"
                        Else
                            If CType(flxAdjustment.Item(intRow, 9), Boolean) Then
                                flxAdjustment.Item(intRow, 8) = "Unassigned"
                            End If
                        End If
                    End If
                End If
            Next

            ' Called only after the load succeeds. On error the form is cleared instead.
            LockDownAfterRecord()

            txtComment.Focus()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ClearForm(True, False, True)
        Finally
            flxAdjustment.Redraw = True
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Inserts one row into serialTable for each serial stored in a grid row's UserData.
    ''' transactionID names the key column that receives lblDocNumber.Text. It runs on cn within
    ''' Trans, so the caller must open the connection and begin the transaction. Rows whose serial
    ''' flag is False or that have no UserData insert nothing.
    ''' </summary>
    Private Sub TrackSerials(ByVal serialTable As String, ByVal transactionID As String, ByVal flxGridRow As Integer, ByRef Trans As SqlTransaction)

        If CType(flxAdjustment.Item(flxGridRow, 9), Boolean) Then
            If flxAdjustment.Rows(flxGridRow).UserData IsNot Nothing Then
                ' The table and key column names are joined into the SQL text, while every value
                ' goes in through a parameter.
                Dim cmdInsertSerialNumber As New SqlCommand("INSERT INTO " & serialTable & " (" & transactionID & ",intLineNo,strSerialNumber,decQty,strUnit,bitExpiryDate,dteExpiryDate,intSerialLotType,lngBinID) VALUES (@SQDocID,@SQintLineNo,@SQstrSerialNumber,@SQdecQty,@SQstrUnit,@SQbitExpiryDate,@SQdteExpiryDate,@SQintSerialLotType,@SQlngBinID)", cn, Trans)
                Dim intCount As Integer
                Dim oSerialNumbers As clSerialNumbers = CType(flxAdjustment.Rows(flxGridRow).UserData, clSerialNumbers)
                intCount = oSerialNumbers.Count
                ' Counts from 1 but indexes the collection from 0, so each of the intCount serials
                ' is inserted exactly once.
                For i As Integer = 1 To intCount
                    ' The single command is reused, so its parameters are cleared before each
                    ' serial is added.
                    cmdInsertSerialNumber.Parameters.Clear()
                    cmdInsertSerialNumber.Parameters.AddWithValue("@SQDocID", lblDocNumber.Text)
                    ' The grid row number is stored as intLineNo, which matches how LoadDocument
                    ' reads serials back.
                    cmdInsertSerialNumber.Parameters.AddWithValue("@SQintLineNo", flxGridRow)
                    cmdInsertSerialNumber.Parameters.AddWithValue("@SQstrSerialNumber", oSerialNumbers.Item(i - 1).SerialNumber)
                    cmdInsertSerialNumber.Parameters.AddWithValue("@SQdecQty", oSerialNumbers.Item(i - 1).Quantity)
                    cmdInsertSerialNumber.Parameters.AddWithValue("@SQstrUnit", oSerialNumbers.Item(i - 1).Unit)
                    cmdInsertSerialNumber.Parameters.AddWithValue("@SQbitExpiryDate", oSerialNumbers.Item(i - 1).ExpiryDateExists)
                    If oSerialNumbers.Item(i - 1).ExpiryDateExists Then
                        ' Converting the date to a string that ends in 00:00:00 and back drops the
                        ' time part, so an expiry time of 14:30 is saved as midnight of that day.
                        cmdInsertSerialNumber.Parameters.AddWithValue("@SQdteExpiryDate", CType(oSerialNumbers.Item(i - 1).ExpiryDate.ToString("yyyy-MM-dd 00:00:00"), Date))
                    Else
                        ' Without an expiry date the column gets DBNull, matching bitExpiryDate
                        ' being False.
                        cmdInsertSerialNumber.Parameters.AddWithValue("@SQdteExpiryDate", DBNull.Value)
                    End If
                    cmdInsertSerialNumber.Parameters.AddWithValue("@SQintSerialLotType", oSerialNumbers.Item(i - 1).SerialLotType)
                    cmdInsertSerialNumber.Parameters.AddWithValue("@SQlngBinID", oSerialNumbers.Item(i - 1).BinID)
                    cmdInsertSerialNumber.ExecuteNonQuery()
                Next
            End If
        End If
    End Sub

End Class
End Namespace
