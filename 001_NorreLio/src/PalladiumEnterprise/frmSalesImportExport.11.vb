' Supports the sales import/export form in four ways: it stores a sales document's optional field
' values for auto-complete, resolves the GL account linked to the on-account tender type, appends
' a discount line to an imported sales document, and looks up a stock location for a part. All of
' these work through the form's shared connection cn. The two methods that track their own opening
' close cn only if they opened it, so a caller's open connection and transaction survive.
' SaveDiscountLine calls FetchInvLocation for the discount part's location.
' GetPaymentMethodDetails returns its result through the form fields blnOnAccount, strAccountNo
' and strAccountDesc.
Imports DevExpress.XtraEditors

Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Classes
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Security
Imports NorreLio.Palladium.Common.Forms
Imports NorreLio.Palladium.Common.Global
Imports System.Xml.Serialization
Imports System.Drawing.Printing
Imports System.ComponentModel.Design
Imports System.Data.SqlClient
Imports OutlookEmail.API

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesImportExport
    Inherits Form

#Region "Write to Suspension Table for Auto Complete"
    ''' <summary>
    ''' For each of Field1 to Field12 that is non-blank after trimming, inserts one row holding the
    ''' field number (1 to 12), the value and the SalesInvoicing module. A document must be passed,
    ''' because its fields are read with no null check.
    ''' </summary>
    Private Sub SaveOptionalFieldsAutoComplete(Optional ByVal ACTIVETRANS As System.Data.SqlClient.SqlTransaction = Nothing, Optional ByVal SalesInvoiceList As clSalesDocument = Nothing)
        ' Records whether this method opened cn, so the Finally block closes only a connection it
        ' opened itself.
        Dim blnCloseCn As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnCloseCn = True
            End If
            Dim cmd As New SqlCommand("INSERT INTO tblAutoComplete (intField, strValue, intModule) VALUES (@SQintField,@SQstrValue,@SQintModule)", cn)
            ' ADO.NET requires a command on a connection with an active transaction to carry that
            ' transaction. Enlisting also makes these inserts commit or roll back with the
            ' caller's work.
            If Not ACTIVETRANS Is Nothing Then
                cmd.Transaction = ACTIVETRANS
            End If

            ' VB's Trim and Len treat Nothing as an empty string, so null fields are skipped just
            ' like blank or all-space ones.
            If Len(Trim(SalesInvoiceList.Field1)) > 0 Then
                ' SQL Server error 2627 is a unique or primary key violation. It is ignored, so a
                ' value already stored for that field and module is not an error, while any other
                ' failure propagates.
                Try
                    ' The same command is reused for every field, so the previous field's
                    ' parameters must be cleared first.
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@SQintField", 1).SqlDbType = SqlDbType.TinyInt
                    cmd.Parameters.AddWithValue("@SQstrValue", SalesInvoiceList.Field1).SqlDbType = SqlDbType.NVarChar
                    cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.SalesInvoicing).SqlDbType = SqlDbType.TinyInt
                    cmd.ExecuteNonQuery()
                Catch exSql As SqlException When exSql.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            ' Field2 through Field12 repeat the block above; only the property read and the
            ' intField number, which equals the property's suffix, differ.
            If Len(Trim(SalesInvoiceList.Field2)) > 0 Then
                Try
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@SQintField", 2).SqlDbType = SqlDbType.TinyInt
                    cmd.Parameters.AddWithValue("@SQstrValue", SalesInvoiceList.Field2).SqlDbType = SqlDbType.NVarChar
                    cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.SalesInvoicing).SqlDbType = SqlDbType.TinyInt
                    cmd.ExecuteNonQuery()
                Catch exSql As SqlException When exSql.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(SalesInvoiceList.Field3)) > 0 Then
                Try
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@SQintField", 3).SqlDbType = SqlDbType.TinyInt
                    cmd.Parameters.AddWithValue("@SQstrValue", SalesInvoiceList.Field3).SqlDbType = SqlDbType.NVarChar
                    cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.SalesInvoicing).SqlDbType = SqlDbType.TinyInt
                    cmd.ExecuteNonQuery()
                Catch exSql As SqlException When exSql.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(SalesInvoiceList.Field4)) > 0 Then
                Try
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@SQintField", 4).SqlDbType = SqlDbType.TinyInt
                    cmd.Parameters.AddWithValue("@SQstrValue", SalesInvoiceList.Field4).SqlDbType = SqlDbType.NVarChar
                    cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.SalesInvoicing).SqlDbType = SqlDbType.TinyInt
                    cmd.ExecuteNonQuery()
                Catch exSql As SqlException When exSql.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(SalesInvoiceList.Field5)) > 0 Then
                Try
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@SQintField", 5).SqlDbType = SqlDbType.TinyInt
                    cmd.Parameters.AddWithValue("@SQstrValue", SalesInvoiceList.Field5).SqlDbType = SqlDbType.NVarChar
                    cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.SalesInvoicing).SqlDbType = SqlDbType.TinyInt
                    cmd.ExecuteNonQuery()
                Catch exSql As SqlException When exSql.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(SalesInvoiceList.Field6)) > 0 Then
                Try
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@SQintField", 6).SqlDbType = SqlDbType.TinyInt
                    cmd.Parameters.AddWithValue("@SQstrValue", SalesInvoiceList.Field6).SqlDbType = SqlDbType.NVarChar
                    cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.SalesInvoicing).SqlDbType = SqlDbType.TinyInt
                    cmd.ExecuteNonQuery()
                Catch exSql As SqlException When exSql.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(SalesInvoiceList.Field7)) > 0 Then
                Try
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@SQintField", 7).SqlDbType = SqlDbType.TinyInt
                    cmd.Parameters.AddWithValue("@SQstrValue", SalesInvoiceList.Field7).SqlDbType = SqlDbType.NVarChar
                    cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.SalesInvoicing).SqlDbType = SqlDbType.TinyInt
                    cmd.ExecuteNonQuery()
                Catch exSql As SqlException When exSql.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(SalesInvoiceList.Field8)) > 0 Then
                Try
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@SQintField", 8).SqlDbType = SqlDbType.TinyInt
                    cmd.Parameters.AddWithValue("@SQstrValue", SalesInvoiceList.Field8).SqlDbType = SqlDbType.NVarChar
                    cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.SalesInvoicing).SqlDbType = SqlDbType.TinyInt
                    cmd.ExecuteNonQuery()
                Catch exSql As SqlException When exSql.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(SalesInvoiceList.Field9)) > 0 Then
                Try
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@SQintField", 9).SqlDbType = SqlDbType.TinyInt
                    cmd.Parameters.AddWithValue("@SQstrValue", SalesInvoiceList.Field9).SqlDbType = SqlDbType.NVarChar
                    cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.SalesInvoicing).SqlDbType = SqlDbType.TinyInt
                    cmd.ExecuteNonQuery()
                Catch exSql As SqlException When exSql.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(SalesInvoiceList.Field10)) > 0 Then
                Try
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@SQintField", 10).SqlDbType = SqlDbType.TinyInt
                    cmd.Parameters.AddWithValue("@SQstrValue", SalesInvoiceList.Field10).SqlDbType = SqlDbType.NVarChar
                    cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.SalesInvoicing).SqlDbType = SqlDbType.TinyInt
                    cmd.ExecuteNonQuery()
                Catch exSql As SqlException When exSql.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(SalesInvoiceList.Field11)) > 0 Then
                Try
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@SQintField", 11).SqlDbType = SqlDbType.TinyInt
                    cmd.Parameters.AddWithValue("@SQstrValue", SalesInvoiceList.Field11).SqlDbType = SqlDbType.NVarChar
                    cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.SalesInvoicing).SqlDbType = SqlDbType.TinyInt
                    cmd.ExecuteNonQuery()
                Catch exSql As SqlException When exSql.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(SalesInvoiceList.Field12)) > 0 Then
                Try
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@SQintField", 12).SqlDbType = SqlDbType.TinyInt
                    cmd.Parameters.AddWithValue("@SQstrValue", SalesInvoiceList.Field12).SqlDbType = SqlDbType.NVarChar
                    cmd.Parameters.AddWithValue("@SQintModule", PL_AutoCompleteModule.SalesInvoicing).SqlDbType = SqlDbType.TinyInt
                    cmd.ExecuteNonQuery()
                Catch exSql As SqlException When exSql.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

        Catch ex As Exception
            Throw ex
        Finally
            ' The State check avoids closing an already closed connection; a connection the caller
            ' opened is left as it was.
            If blnCloseCn = True AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Reads the tender type named by strOnAccount and sets blnOnAccount from its bitAccount flag.
    ''' It takes the tender's GL number and description unless the GL number is 0, then keeps the
    ''' account only if the current user passes GLAccountAccess. Otherwise strAccountNo falls back
    ''' to "0000-0000" and strAccountDesc to an empty string.
    ''' </summary>
    Private Sub GetPaymentMethodDetails()
        Dim blnCloseCn As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnCloseCn = True
            End If
            ' Reset before the query, so a tender name with no matching row leaves the flag False.
            blnOnAccount = False
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim strAccount As String = "0000-0000"
            Dim strGLDesc As String = ""
            Dim cmd As New SqlCommand("SELECT tblTenderTypes.bitAccount, ISNULL(tblTenderTypes.intGLNumber, 0) as 'intGLNumber', tblAccounts.strDesc FROM tblTenderTypes LEFT OUTER JOIN tblAccounts on tblTenderTypes.intGLNumber = tblAccounts.intGLNumber WHERE strName = @SQstrName", cn)
            cmd.Parameters.AddWithValue("@SQstrName", strOnAccount)
            ' Preset so the field holds the placeholder even if the query fails before the
            ' permission check.
            strAccountNo = "0000-0000"
            Using pmdr As SqlDataReader = cmd.ExecuteReader()
                ' If more than one tender row matches the name, each row overwrites the previous
                ' one and the last row read wins.
                While pmdr.Read
                    ' A NULL bitAccount would fail conversion to Boolean; the Catch below then
                    ' resets only the account fields.
                    blnOnAccount = pmdr(0)              ' GET BOOLEAN FOR DEBTORS ACCOUNTS
                    ' ISNULL in the query turns a missing GL number into 0, which CStr gives as
                    ' "0". For example, a tender with intGLNumber NULL keeps strAccount at
                    ' "0000-0000" and strGLDesc empty.
                    If CStr(pmdr(1)) <> "0" Then
                        strAccount = pmdr(1)            ' GET GL CODE
                        strGLDesc = pmdr(2).ToString()  'GET GL DESC
                    End If
                End While
                pmdr.Close()
            End Using
            Dim secAcct As New clAcctSecurity
            With New clLinkedAccounts(mSysVariables.dteSessionDate, Nothing)
                ' The access check runs even for the "0000-0000" placeholder; a denial still
                ' results in the placeholder with an empty description.
                If secAcct.GLAccountAccess(strAccount, mSystemVariables.PL_oCurrentUser.UserName) = True Then
                    strAccountNo = strAccount
                    strAccountDesc = strGLDesc
                Else
                    strAccountNo = "0000-0000" ' SET NO PERMISSION TO ACCOUNT
                    strAccountDesc = ""
                End If
            End With

        Catch Ex As Exception
            ' Any failure is swallowed here and shows only as the placeholder account with no
            ' description.
            strAccountNo = "0000-0000"
            strAccountDesc = ""
        Finally
            ' CHECK IF CONNECTION IS 'CLOSED'
            Try
                ' Closes only a connection opened by this method, and any error while closing is
                ' ignored.
                If blnCloseCn = True Then
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Scans the grid for any row whose column 54 is non-empty. If one exists, it appends a
    ''' discount line, priced at the document's DiscAmt, to the sales document and returns that
    ''' document. If no row qualifies, or any step fails, the function exits early and returns
    ''' Nothing rather than the document passed in. Failures are shown in an error dialog, not
    ''' thrown to the caller.
    ''' </summary>
    Private Function SaveDiscountLine(ByVal oSalesInvoice As clSalesDocument, ByVal trans As SqlTransaction) As clSalesDocument

        Try
            Dim blnSave As Boolean = False
            ' Scanning starts at row 1, so row 0 is never tested. The loop stops at the first
            ' qualifying row.
            For iCounter As Integer = 1 To flxImportExport.Rows.Count - 1
                ' A cell that is empty or holds Nothing gives length 0 and does not trigger the
                ' discount line.
                If Len(CStr(flxImportExport.Item(iCounter, 54))) > 0 Then
                    blnSave = True
                    Exit For
                End If
            Next iCounter
            If blnSave = False Then Exit Function
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim intEH As Integer = 101
            ' Supplies the sales discount account number and its description, which are used to
            ' find the discount part and name the line.
            Dim oAccounts As New clLinkedAccounts(mSysVariables.dteCurrentYearBegan, trans)
            Dim strDiscCode As String = ""
            Try
                ' The discount part is the type 5 inventory item whose expense account equals the
                ' sales discount account. The query runs inside the caller's transaction.
                Dim cmd As New SqlClient.SqlCommand With {.Connection = cn, .Transaction = trans, .CommandText = "SELECT strPartNumber FROM tblInv WHERE intType = 5 AND intExpAcct = @SQSalesDisc"}
                cmd.Parameters.AddWithValue("@SQSalesDisc", oAccounts.SalesDiscount)
                ' SingleRow means only the first matching part is read. If none matches, HasRows
                ' is False and strDiscCode stays empty.
                Using dr As SqlDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
                    dr.Read()
                    If dr.HasRows Then
                        strDiscCode = dr(0) 'get the part number
                    End If
                    dr.Close()
                End Using
            Catch exe As Exception
                ' A query failure shows a dialog and returns Nothing without throwing, so the
                ' caller's transaction is not rolled back by this method.
                ErrorDialog.Show(exe, Me, False)
                Exit Function
            End Try
            ' A missing discount part is raised as an exception, which the outer Catch turns into
            ' a dialog and a Nothing result.
            If strDiscCode.Length = 0 Then Throw New Exception("The Journal Code for Sales Discounts has not been setup.")
            ' blnDiscountLine is True only while the line is being built. If an exception occurs
            ' before the reset below, it remains True.
            blnDiscountLine = True
            Dim oLine As New clSalesDocumentLine
            oLine.PartNumber = strDiscCode
            oLine.Location = FetchInvLocation(strDiscCode, , , trans)
            oLine.PartDesc = oAccounts.SalesDiscountDESC
            oLine.Unit = "Each"
            oLine.Type = 5
            ' All four price and total fields carry DiscAmt unchanged, with no tax split. For
            ' example, DiscAmt 15 gives 15 in each field with Qty -1.
            oLine.PriceEaExc = oSalesInvoice.DiscAmt
            oLine.LineTotExc = oSalesInvoice.DiscAmt
            oLine.PriceEaInc = oSalesInvoice.DiscAmt
            oLine.LineTotInc = oSalesInvoice.DiscAmt
            ' The tax code is copied from the first line; a document with no lines throws here and
            ' ends with a dialog and a Nothing result.
            oLine.TaxCode = oSalesInvoice.Lines.Item(0).TaxCode
            oLine.Qty = -1
            oLine.LineNo = oSalesInvoice.Lines.Count + 1
            oLine.IsDiscountTax = True
            oSalesInvoice.Lines.Add(oLine)
            blnDiscountLine = False

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Function
        End Try
        Return oSalesInvoice
    End Function

    ''' <summary>
    ''' Finds the active part whose part number or either barcode matches. Type 5 parts get the
    ''' default location name itself. When tblUsers is empty, or the part's record at the default
    ''' location is inactive, the part's default location from tblInvExt is used. Otherwise the
    ''' result is the record at the default location, and an empty string if none exists. Any error
    ''' returns an empty string.
    ''' </summary>
    Private Function FetchInvLocation(ByVal strPartNumber As String, Optional ByVal blnOverride As Boolean = False, Optional ByVal strLocName As String = "", Optional ByVal trans As SqlClient.SqlTransaction = Nothing) As String
        FetchInvLocation = ""
        Try
            ' cn is opened if needed but never closed here, so it stays open for the caller's
            ' further work.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Passing trans lets the lookup run inside the caller's transaction, which ADO.NET
            ' requires when cn has one active.
            Dim command As New SqlCommand("SELECT ISNULL(CASE WHEN INV.intType = 5 THEN @SQDefLocName ELSE CASE WHEN ISNULL((SELECT COUNT(strUserName) FROM tblUsers),0) = 0 THEN ISNULL((SELECT EXT.strLocName FROM tblInvExt EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') ELSE CASE WHEN ISNULL(IE.bitInactive,0) = 1 THEN ISNULL((SELECT EXT.strLocName FROM tblInvExt EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') ELSE IE.strLocName END END END,'') FROM tblInv INV LEFT JOIN tblInvExt IE ON INV.strPartNumber = IE.strPartNumber AND IE.strLocName = @SQDefLocName WHERE (INV.strPartNumber = @SQPartNumber OR INV.strBarCode = @SQPartNumber OR INV.strBarCode2 = @SQPartNumber) AND (INV.bitInactive = 0)", cn, trans)
            command.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
            ' With blnOverride set, strLocName replaces the current user's default location as the
            ' preferred location.
            If blnOverride Then
                command.Parameters.AddWithValue("@SQDefLocName", strLocName)
            Else
                command.Parameters.AddWithValue("@SQDefLocName", mSystemVariables.PL_oCurrentUser.DefaultInvLocation)
            End If
            ' ExecuteScalar returns the first column of the first row, so only one match is used
            ' when several parts share a barcode.
            FetchInvLocation = CStr(command.ExecuteScalar)
        Catch
        End Try
    End Function

End Class
End Namespace
