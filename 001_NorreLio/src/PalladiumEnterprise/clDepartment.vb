' Looks up department numbers for customers, vendors and sales or purchase documents, and maps
' document-number prefixes to department labels for confirmation prompts. Every lookup reads one
' intDept column through cn under the caller's transaction. It opens cn only when it is not
' already open, and it closes cn afterwards only if that same call opened it, so a caller's open
' connection stays open. The prefix lists and the two label mappers cover the same codes: receipts
' use IN, CR, CN, SO, LB and payments use PI, DN.
Namespace NorreLio.PalladiumEnterprise

Friend NotInheritable Class clDepartment

    ''' <summary>
    ''' Each code here has its own case in GetWarningMessageForReceipts; the codes in the next list
    ''' match GetWarningMessageForPaymenets.
    ''' </summary>
    Public Shared lstAllowedDocNumnersForReceipts As New List(Of String)({"IN", "CR", "CN", "SO", "LB"})
    Public Shared lstAllowedDocNumnersForPayments As New List(Of String)({"PI", "DN"})

    Public Shared strCustomerDepartment = "Customer's Default"
    Public Shared strVendorDepartment = "Vendor's Default"

    Public Shared strInvoiceDepartment = "Sales Invoice's"
    Public Shared strPurchaseInvoiceDepartment = "Purchase Invoice's"
    Public Shared strSalesOrderDepartment = "Sales Order's"
    Public Shared strCreditRequestDepartment = "Credit Request's"
    Public Shared strCreditNoteDepartment = "Credit Note's"
    Public Shared strDebitNoteDepartment = "Debit Note's"
    Public Shared strLayByDepartment = "Lay-By's"

    ''' <summary>
    ''' {0} is the bank account, {1} is the label before "Department" and {2} is the department; the
    ''' customer and vendor forms shift these by one to put the name first.
    ''' </summary>
    Public Shared strWarningMessage As String = "The Department has been changed on the Bank Account {0}, which will now override the {1} Department {2} for the Journal Entries. Would you like to continue?"
    Public Shared strWarningMessageForCustomer As String = "For Customer {0}, the Department has been changed on the Bank Account {1}, which will now override the {2} Department {3} for the Journal Entries. Would you like to continue?"
    Public Shared strWarningMessageForVendor As String = "For Vendor {0}, the Department has been changed on the Bank Account {1}, which will now override the {2} Department {3} for the Journal Entries. Would you like to continue?"

    ''' <summary>
    ''' Matches on strCustName, not a number field. ISNULL turns a null intDept into 0, and when no
    ''' row matches, ExecuteScalar gives Nothing, which also converts to 0.
    ''' </summary>
    Public Shared Function GetCustomerDepartment(strCustomerNumber As String, Trans As SqlClient.SqlTransaction) As Integer
        Dim intCustomerDepartment As Integer
        Dim blnWeOpnedTheConnection As Boolean = False

        Try
            ' Recording whether this call opened cn lets the Finally block leave an already-open
            ' connection alone.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnWeOpnedTheConnection = True
            End If

            Dim sqlcmd As SqlClient.SqlCommand
            sqlcmd = New SqlClient.SqlCommand("SELECT ISNULL(intDept,0) FROM tblCustomers WHERE strCustName=@SqlCustomer", cn, Trans)
            sqlcmd.Parameters.AddWithValue("@SqlCustomer", strCustomerNumber)
            intCustomerDepartment = sqlcmd.ExecuteScalar()
        Catch ex As Exception
            Throw ex
        Finally
            If blnWeOpnedTheConnection = True Then
                If cn.State <> ConnectionState.Closed Then cn.Close()
            End If
        End Try
        Return intCustomerDepartment
    End Function

    ''' <summary>
    ''' Same pattern as the customer lookup, but reads tblVendors by strVendName; a missing vendor
    ''' or null department gives 0.
    ''' </summary>
    Public Shared Function GetVendorDepartment(strVendorNumber As String, Trans As SqlClient.SqlTransaction) As Integer
        Dim intVendorDepartment As Integer
        Dim blnWeOpnedTheConnection As Boolean = False

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnWeOpnedTheConnection = True
            End If

            Dim sqlcmd As SqlClient.SqlCommand
            sqlcmd = New SqlClient.SqlCommand("SELECT ISNULL(intDept,0) FROM tblVendors WHERE strVendName=@SqlVendor", cn, Trans)
            sqlcmd.Parameters.AddWithValue("@SqlVendor", strVendorNumber)
            intVendorDepartment = sqlcmd.ExecuteScalar()
        Catch ex As Exception
            Throw ex
        Finally
            If blnWeOpnedTheConnection = True Then
                If cn.State <> ConnectionState.Closed Then cn.Close()
            End If
        End Try
        Return intVendorDepartment
    End Function


    ''' <summary>
    ''' Chooses the table from the document prefix. For example, "SO1001" is read from tblOrderDoc
    ''' by strOrdDocID, while "IN1001", "CN1001" or any other prefix is read from tblInvoiceDoc by
    ''' strInvDocID.
    ''' </summary>
    Public Shared Function GetSalesInvoiceDepartment(strInvDocNumber As String, Trans As SqlClient.SqlTransaction) As Integer
        Dim intInvoiceDepartment As Integer
        Dim blnWeOpnedTheConnection As Boolean = False

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnWeOpnedTheConnection = True
            End If
            Dim sqlcmd As New SqlClient.SqlCommand
            If strInvDocNumber.StartsWith("CR") _
                Or strInvDocNumber.StartsWith("SO") _
                Or strInvDocNumber.StartsWith("LB") Then
                sqlcmd.CommandText = "SELECT ISNULL(intDept, 0) FROM tblOrderDoc WHERE strOrdDocID=@SqlInvDocNo"
            Else
                sqlcmd.CommandText = "SELECT ISNULL(intDept, 0) FROM tblInvoiceDoc WHERE strInvDocID=@SqlInvDocNo"
            End If
            sqlcmd.Connection = cn
            ' Binding Trans lets the read run inside the caller's transaction; the command is
            ' built piecewise here because its text depends on the prefix.
            sqlcmd.Transaction = Trans
            sqlcmd.Parameters.AddWithValue("@SqlInvDocNo", strInvDocNumber)
            intInvoiceDepartment = sqlcmd.ExecuteScalar()
        Catch ex As Exception
            Throw ex
        Finally
            If blnWeOpnedTheConnection = True Then
                If cn.State <> ConnectionState.Closed Then cn.Close()
            End If
        End Try
        Return intInvoiceDepartment
    End Function

    ''' <summary>
    ''' Reads only tblInvoiceDocP, whatever the prefix, so DN documents are looked up there too; the
    ''' result is 0 for no row or a null department.
    ''' </summary>
    Public Shared Function GetPurchaseInvoiceDepartment(strInvDocNumber As String, Trans As SqlClient.SqlTransaction) As Integer
        Dim intInvoiceDepartment As Integer
        Dim blnWeOpnedTheConnection As Boolean = False

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnWeOpnedTheConnection = True
            End If
            Dim sqlcmd As New SqlClient.SqlCommand("SELECT ISNULL(intDept, 0) FROM tblInvoiceDocP WHERE strInvPDocID=@SqlInvDocNo", cn, Trans)
            sqlcmd.Parameters.AddWithValue("@SqlInvDocNo", strInvDocNumber)
            intInvoiceDepartment = sqlcmd.ExecuteScalar()
        Catch ex As Exception
            Throw ex
        Finally
            If blnWeOpnedTheConnection = True Then
                If cn.State <> ConnectionState.Closed Then cn.Close()
            End If
        End Try
        Return intInvoiceDepartment
    End Function

    ''' <summary>
    ''' Turns a two-letter receipt prefix into a label. For example, "CN" gives "Credit Note's",
    ''' while an unlisted prefix such as "XX" falls back to "Customer's Default".
    ''' </summary>
    Public Shared Function GetWarningMessageForReceipts(strDocStartsWith As String) As String
        Dim strWarning As String = String.Empty
        Select Case strDocStartsWith
            Case "IN"
                strWarning = strInvoiceDepartment
            Case "CR"
                strWarning = strCreditRequestDepartment
            Case "CN"
                strWarning = strCreditNoteDepartment
            Case "SO"
                strWarning = strSalesOrderDepartment
            Case "LB"
                strWarning = strLayByDepartment
            Case Else
                strWarning = strCustomerDepartment
        End Select
        Return strWarning
    End Function

    ''' <summary>
    ''' Payment counterpart: "PI" and "DN" get document labels, and any other prefix gives "Vendor's
    ''' Default".
    ''' </summary>
    Public Shared Function GetWarningMessageForPaymenets(strDocStartsWith As String) As String
        Dim strWarning As String = String.Empty
        Select Case strDocStartsWith
            Case "PI"
                strWarning = strPurchaseInvoiceDepartment
            Case "DN"
                strWarning = strDebitNoteDepartment
            Case Else
                strWarning = strVendorDepartment
        End Select
        Return strWarning
    End Function

End Class

End Namespace
