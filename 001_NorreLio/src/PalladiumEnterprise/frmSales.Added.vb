Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales

    ' Written after the same members of the sales quote form (frmSalesQuote), which this form's
    ' pieces call the same way.

    Private Sub LockDownAfterRecord()

        ' Setting this flag means a later ClearForm skips the discard prompt.
        blnPosted = True
        cmdCustLookup.Enabled = False
        cboDelLocations.Enabled = False

        cboField1.Enabled = False
        cboField2.Enabled = False
        cboField3.Enabled = False
        cboField4.Enabled = False
        cboField5.Enabled = False
        cboField6.Enabled = False
        cboField7.Enabled = False
        cboField8.Enabled = False
        cboField9.Enabled = False
        cboField10.Enabled = False
        cboField11.Enabled = False
        cboField12.Enabled = False

        cboTerms.Enabled = False
        cboDepartment.Enabled = False
        nudExchange.Enabled = False
        cmdExchange.Enabled = False
        cboSalesPerson.Enabled = False
        cboStatusType.Enabled = False
        txtAddInfo.ReadOnly = True
        txtShipTo.ReadOnly = True
        txtCustomerInfo.ReadOnly = True

        dtpDocDate.Enabled = False
        dtpReqDate.Enabled = False
        txtReference.ReadOnly = True

        ' Editing and deleting rows are blocked so the recorded lines cannot change.
        flxSales.AllowEditing = False
        flxSales.AllowDelete = False
        nudDiscountPerc.Enabled = False

        txtNotes.ReadOnly = True

        cboDelMethods.Enabled = False

        ' This flag stays True until ClearForm sets it back to False.
        blnDontCalcTotals = True

        btnAdjust.Enabled = True
        btnCRM.Enabled = True
        btnRecord.Enabled = False
        btnCheckContainers.Enabled = False
        btnUpsellItem.Enabled = False

        tsbHistory.Enabled = False


    End Sub

    Private Sub GetCustomerDescription()


        ' An empty customer number skips the query and leaves strCustomerName unchanged.
        If Len(txtCustNumber.Text) = 0 Then
            Exit Sub
        End If

        Try


            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim sqlCommand As New SqlCommand
            Dim strSQL As String

            Dim CustomerQueryValue As String

            sqlCommand.Connection = cn


            strSQL = "select strCustDesc " _
            & "from tblCustomers where strCustName = @SQstrName"


            sqlCommand.CommandText = strSQL
            sqlCommand.Parameters.AddWithValue("@SQstrName", txtCustNumber.Text)

            Using sdr As SqlDataReader = sqlCommand.ExecuteReader

                ' With several matching rows the last one wins; with none, strCustomerName keeps
                ' its earlier value.
                While sdr.Read

                    CustomerQueryValue = CStr(sdr.Item(0))
                    strCustomerName = CustomerQueryValue

                End While


                sdr.Close()


            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)

        Finally


            Try

                ' ConnectionState.Closed is 0, so any other state counts as True and the
                ' connection is closed here, even if it was already open before this call.
                If cn.State Then
                    cn.Close()
                End If

            Catch
            End Try

        End Try

    End Sub
    ''' <summary>
    ''' The exchange rate of the customer's currency on the document date: 1 for the home currency,
    ''' else the latest rate in tblCurrencyExc dated on or before it (written after the sales
    ''' invoice view's own). With no currency or no rate the rate box is left as it was.
    ''' </summary>
    Private Sub LoadExchangeRate()
        If Len(strCustCurrencyCode) = 0 Then Exit Sub
        If StrComp(strCustCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then
            nudExchange.Value = 1D
            Exit Sub
        End If
        Dim blnOpened As Boolean = False
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
                blnOpened = True
            End If
            Dim SQLCommand As New SqlCommand("SELECT decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate = (SELECT MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate <= @SQTransDate)", mSystemVariables.cn)
            SQLCommand.Parameters.AddWithValue("@SQCurrency", strCustCurrencyCode)
            SQLCommand.Parameters.AddWithValue("@SQTransDate", dtpDocDate.Value)
            Dim objRate As Object = SQLCommand.ExecuteScalar()
            If objRate IsNot Nothing AndAlso Not IsDBNull(objRate) Then nudExchange.Value = CDec(objRate)
        Catch ex As Exception
        Finally
            If blnOpened Then
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch
                End Try
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Whether the chosen payment type (cboPayment) is an account tender (tblTenderTypes.bitAccount),
    ''' as the contract billing invoices read it: blnOnAccount. An unknown tender leaves it False.
    ''' </summary>
    Private Sub GetPaymentMethodDetails()
        Dim blnCloseCN As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnCloseCN = True
            End If
            blnOnAccount = False
            Dim cmdTT As New SqlCommand("SELECT bitAccount FROM tblTenderTypes WHERE strName = @SQstrName", cn)
            cmdTT.Parameters.AddWithValue("@SQstrName", cboPayment.Text)
            Dim objAccount As Object = cmdTT.ExecuteScalar()
            If objAccount IsNot Nothing AndAlso Not IsDBNull(objAccount) Then blnOnAccount = CBool(objAccount)
        Catch
        Finally
            Try
                If blnCloseCN AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Selects the customer's own payment type (tblCustomers.strTenderType) in cboPayment, as choosing
    ''' the customer does. An unknown customer keeps the tender type already held.
    ''' </summary>
    Private Sub FetchPaymentTerms(ByVal strCustNumber As String)
        Dim blnCloseCN As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnCloseCN = True
            End If
            Dim cmdTender As New SqlCommand("SELECT strTenderType FROM tblCustomers (NOLOCK) WHERE strCustName = @SQCustID", cn)
            cmdTender.Parameters.AddWithValue("@SQCustID", strCustNumber)
            Dim objTender As Object = cmdTender.ExecuteScalar()
            If objTender IsNot Nothing AndAlso Not IsDBNull(objTender) Then strCustomerDefaultTenderType = CStr(objTender)
        Finally
            Try
                If blnCloseCN AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        cboPayment.SelectedIndex = cboPayment.FindStringExact(strCustomerDefaultTenderType)
    End Sub

    ''' <summary>
    ''' Written after the delivery advice's own: False, after showing the error, when an adjusted
    ''' serial/lot line (column 43) holds a serial number that has moved on since.
    ''' </summary>
    Private Function AllowSerialLotRowChange(ByVal intRow As Integer) As Boolean
        If CBool(flxSales(intRow, 43)) = False Then Return True
        If blnAdjusting = False Then Return True
        Try
            Dim oSerialNumbers As clSerialNumbers = DirectCast(flxSales.Rows(intRow).UserData, clSerialNumbers)
            If oSerialNumbers IsNot Nothing Then
                For intScan As Integer = 1 To oSerialNumbers.Count
                    If oSerialNumbers(intScan - 1).SerialLotType = 0 And oSerialNumbers(intScan - 1).LastDoc.Length > 0 Then
                        Throw New InvalidUserOperationException("Can't Change Serial Item that Contain Subsequent Movement.")
                    End If
                Next intScan
            End If
            Return True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Whether a bin row belongs to the line's location: the bin picker is offered that location's bins.
    ''' </summary>
    Private Function CheckIfLocationBinMatched(ByVal oBin As Global.Palladium.DAL.InvBinExt, ByVal strLoc As String) As Boolean
        Return oBin.strLocName = strLoc
    End Function
End Class
End Namespace
