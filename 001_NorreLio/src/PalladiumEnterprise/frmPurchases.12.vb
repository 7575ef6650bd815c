' Saves new values typed into twelve optional-field combo boxes on the purchases form as
' autocomplete entries, one row per field. Each row is tagged with the field's number and the
' purchases module. The single method opens the shared connection only when it is not already
' open. It reuses one insert command, and enlists that command in the caller's transaction when
' one is passed. Duplicate-key failures are ignored field by field, other failures go back to the
' caller, and the connection is closed at the end only if this method opened it.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form

#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles

    ''' <summary>
    ''' Runs the twelve field blocks in order, 1 to 12. If ACTIVETRANS is given, it must belong to
    ''' mSystemVariables.cn, because the command is created on that connection. A transaction also
    ''' needs an open connection, so a caller passing one should already have the connection open.
    ''' </summary>
    Private Sub SaveOptionalFieldsAutoComplete(Optional ByVal ACTIVETRANS As SqlClient.SqlTransaction = Nothing)
        ' Records whether this call opened the connection, so Finally closes it only in that case
        ' and leaves a caller's open connection, and any transaction on it, untouched.
        Dim booWasClosed As Boolean = False

        Try
            ' Any state other than Open leads to an Open call here, and the flag then makes this
            ' method responsible for closing it.
            If (mSystemVariables.cn.State <> ConnectionState.Open) Then
                mSystemVariables.cn.Open()
                booWasClosed = True
            End If

            ' One command serves all twelve inserts. Each block clears and re-adds the three
            ' parameters before executing, so no value carries over from the previous field.
            Dim cmdField As SqlClient.SqlCommand = New SqlClient.SqlCommand("INSERT INTO tblAutoComplete(intField, strValue, intModule) VALUES (@SQintField,@SQstrValue,@SQintModule)", mSystemVariables.cn)
            ' Without this, an insert made while the caller holds a transaction on the connection
            ' would fail instead of joining that transaction.
            If ACTIVETRANS IsNot Nothing Then cmdField.Transaction = ACTIVETRANS

            ' A value is saved only when it has non-blank text and FindStringExact finds no
            ' matching list item (it returns -1). For example, "   " trims to length 0 and is
            ' skipped, while "Urgent" missing from the list is inserted with field number 1. The
            ' stored text is the untrimmed Text. VB's And evaluates both conditions every time.
            If Len(Trim(cboField1.Text)) > 0 And cboField1.FindStringExact(cboField1.Text) = -1 Then
                Try
                    cmdField.Parameters.Clear()
                    ' The field number matches the combo box's suffix, so each box's history stays
                    ' separate and fits TinyInt for 1 to 12.
                    cmdField.Parameters.AddWithValue("@SQintField", 1).SqlDbType = SqlDbType.TinyInt
                    cmdField.Parameters.AddWithValue("@SQstrValue", cboField1.Text).SqlDbType = SqlDbType.NVarChar
                    ' The module tag keeps these entries apart from autocomplete rows saved by
                    ' other modules into the same table.
                    cmdField.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.PURCHASES).SqlDbType = SqlDbType.TinyInt
                    ' SQL Server error 2627 is a unique-key violation, meaning the value is
                    ' already stored. That case is caught and ignored so the remaining fields
                    ' still get saved.
                    cmdField.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    ' Any other error leaves the rest of the fields unsaved and goes to the outer
                    ' handler.
                    Throw ex
                End Try
            End If

            ' Same steps as field 1, with field number 2 and cboField2.
            If Len(Trim(cboField2.Text)) > 0 And cboField2.FindStringExact(cboField2.Text) = -1 Then
                Try
                    cmdField.Parameters.Clear()
                    cmdField.Parameters.AddWithValue("@SQintField", 2).SqlDbType = SqlDbType.TinyInt
                    cmdField.Parameters.AddWithValue("@SQstrValue", cboField2.Text).SqlDbType = SqlDbType.NVarChar
                    cmdField.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.PURCHASES).SqlDbType = SqlDbType.TinyInt
                    cmdField.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            ' Field 3. Each block is independent, so a blank or already-listed value here doesn't
            ' stop later fields.
            If Len(Trim(cboField3.Text)) > 0 And cboField3.FindStringExact(cboField3.Text) = -1 Then
                Try
                    cmdField.Parameters.Clear()
                    cmdField.Parameters.AddWithValue("@SQintField", 3).SqlDbType = SqlDbType.TinyInt
                    cmdField.Parameters.AddWithValue("@SQstrValue", cboField3.Text).SqlDbType = SqlDbType.NVarChar
                    cmdField.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.PURCHASES).SqlDbType = SqlDbType.TinyInt
                    cmdField.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            ' Field 4, same insert and duplicate handling.
            If Len(Trim(cboField4.Text)) > 0 And cboField4.FindStringExact(cboField4.Text) = -1 Then
                Try
                    cmdField.Parameters.Clear()
                    cmdField.Parameters.AddWithValue("@SQintField", 4).SqlDbType = SqlDbType.TinyInt
                    cmdField.Parameters.AddWithValue("@SQstrValue", cboField4.Text).SqlDbType = SqlDbType.NVarChar
                    cmdField.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.PURCHASES).SqlDbType = SqlDbType.TinyInt
                    cmdField.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            ' Field 5, same insert and duplicate handling.
            If Len(Trim(cboField5.Text)) > 0 And cboField5.FindStringExact(cboField5.Text) = -1 Then
                Try
                    cmdField.Parameters.Clear()
                    cmdField.Parameters.AddWithValue("@SQintField", 5).SqlDbType = SqlDbType.TinyInt
                    cmdField.Parameters.AddWithValue("@SQstrValue", cboField5.Text).SqlDbType = SqlDbType.NVarChar
                    cmdField.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.PURCHASES).SqlDbType = SqlDbType.TinyInt
                    cmdField.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            ' Field 6, same insert and duplicate handling.
            If Len(Trim(cboField6.Text)) > 0 And cboField6.FindStringExact(cboField6.Text) = -1 Then
                Try
                    cmdField.Parameters.Clear()
                    cmdField.Parameters.AddWithValue("@SQintField", 6).SqlDbType = SqlDbType.TinyInt
                    cmdField.Parameters.AddWithValue("@SQstrValue", cboField6.Text).SqlDbType = SqlDbType.NVarChar
                    cmdField.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.PURCHASES).SqlDbType = SqlDbType.TinyInt
                    cmdField.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            ' Field 7, same insert and duplicate handling.
            If Len(Trim(cboField7.Text)) > 0 And cboField7.FindStringExact(cboField7.Text) = -1 Then
                Try
                    cmdField.Parameters.Clear()
                    cmdField.Parameters.AddWithValue("@SQintField", 7).SqlDbType = SqlDbType.TinyInt
                    cmdField.Parameters.AddWithValue("@SQstrValue", cboField7.Text).SqlDbType = SqlDbType.NVarChar
                    cmdField.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.PURCHASES).SqlDbType = SqlDbType.TinyInt
                    cmdField.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            ' Field 8, same insert and duplicate handling.
            If Len(Trim(cboField8.Text)) > 0 And cboField8.FindStringExact(cboField8.Text) = -1 Then
                Try
                    cmdField.Parameters.Clear()
                    cmdField.Parameters.AddWithValue("@SQintField", 8).SqlDbType = SqlDbType.TinyInt
                    cmdField.Parameters.AddWithValue("@SQstrValue", cboField8.Text).SqlDbType = SqlDbType.NVarChar
                    cmdField.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.PURCHASES).SqlDbType = SqlDbType.TinyInt
                    cmdField.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            ' Field 9, same insert and duplicate handling.
            If Len(Trim(cboField9.Text)) > 0 And cboField9.FindStringExact(cboField9.Text) = -1 Then
                Try
                    cmdField.Parameters.Clear()
                    cmdField.Parameters.AddWithValue("@SQintField", 9).SqlDbType = SqlDbType.TinyInt
                    cmdField.Parameters.AddWithValue("@SQstrValue", cboField9.Text).SqlDbType = SqlDbType.NVarChar
                    cmdField.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.PURCHASES).SqlDbType = SqlDbType.TinyInt
                    cmdField.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            ' Field 10. Field numbers above 9 still fit the TinyInt parameter.
            If Len(Trim(cboField10.Text)) > 0 And cboField10.FindStringExact(cboField10.Text) = -1 Then
                Try
                    cmdField.Parameters.Clear()
                    cmdField.Parameters.AddWithValue("@SQintField", 10).SqlDbType = SqlDbType.TinyInt
                    cmdField.Parameters.AddWithValue("@SQstrValue", cboField10.Text).SqlDbType = SqlDbType.NVarChar
                    cmdField.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.PURCHASES).SqlDbType = SqlDbType.TinyInt
                    cmdField.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            ' Field 11, same insert and duplicate handling.
            If Len(Trim(cboField11.Text)) > 0 And cboField11.FindStringExact(cboField11.Text) = -1 Then
                Try
                    cmdField.Parameters.Clear()
                    cmdField.Parameters.AddWithValue("@SQintField", 11).SqlDbType = SqlDbType.TinyInt
                    cmdField.Parameters.AddWithValue("@SQstrValue", cboField11.Text).SqlDbType = SqlDbType.NVarChar
                    cmdField.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.PURCHASES).SqlDbType = SqlDbType.TinyInt
                    cmdField.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            ' Field 12 is the last block. A new combo box would need its own block with the next
            ' field number.
            If Len(Trim(cboField12.Text)) > 0 And cboField12.FindStringExact(cboField12.Text) = -1 Then
                Try
                    cmdField.Parameters.Clear()
                    cmdField.Parameters.AddWithValue("@SQintField", 12).SqlDbType = SqlDbType.TinyInt
                    cmdField.Parameters.AddWithValue("@SQstrValue", cboField12.Text).SqlDbType = SqlDbType.NVarChar
                    cmdField.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.PURCHASES).SqlDbType = SqlDbType.TinyInt
                    cmdField.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

        Catch ex As Exception
            ' Rows inserted by earlier blocks before a failure stay in the table unless the
            ' caller's transaction is rolled back.
            Throw ex
        Finally
            ' If the caller supplied an open connection, it stays open for the caller's further
            ' work.
            If booWasClosed Then
                Try
                    ' The state check and the empty Catch keep a failure while closing from hiding
                    ' an exception already on its way out of the Try block.
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch
                End Try
            End If
        End Try
    End Sub

End Class
End Namespace
