' Reads a bank statement file through a layout mapping stored in the database and appends one
' classified row per statement line to a DataTable supplied by the caller. It then checks every
' customer, vendor, G/L number and tax code in that table against the company's tables, and
' empties the table if any are missing. The import calls the database in a set order over the
' shared connection cn: layout mappings first, then the layout's file type from GetImportFileType,
' then the file is parsed, copied and validated. The rest of the class gates WPF commands on
' blnRecorded and sends allocation grid edits to receipt or payment handlers according to the
' current bank manager row.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Palladium.DataLayer
Imports PalBankManager
Imports Palladium.Forms
Imports Palladium.Entities
Imports System.Collections.Generic
Imports Palladium.Entities.Models
Imports C1.C1Excel
Imports System.IO
Imports Palladium.ViewModels
Imports DevExpress.Xpf.Grid


Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl

#Region "Import bank statement functions"
    ''' <summary>
    ''' dt must already have the columns Date, Amount, Comment, Name, AccType, DocType, AccName,
    ''' Customer, Vendor, GLNumber, TaxCode, Reference, Type and ID. The mapped table must expose
    ''' the source columns read below, or the first row throws. New rows are appended to whatever dt
    ''' already holds.
    ''' </summary>
    Public Sub ImportCustomStatement(ByVal file As String, ByVal dt As DataTable, ByVal BankLayoutName As String)
        Try


            Dim dtCustomStatement As New DataTable
            Dim ImportMapping As New List(Of Global.Palladium.Entities.Business.ImportLayoutMapping)
            '---- Get Mapped Details for given layout 
            Dim cmd As New SqlClient.SqlCommand("GetImportLayoutMappings", cn)
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CreateParameter()
            cmd.Parameters.Add(New SqlClient.SqlParameter("layoutName", BankLayoutName))
            ' cn is opened here but never closed by this method. GetImportFileType then finds it
            ' open and leaves it open too, so the connection stays open after the import.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader()
                Do While dr.Read
                    Dim R As New Global.Palladium.Entities.Business.ImportLayoutMapping
                    R.SourceField = CStr(dr("SourceField"))
                    ' The id columns are converted through a string, so a database NULL in either
                    ' one makes the conversion throw and aborts the import.
                    R.SourceFieldId = CInt(CStr(dr("SourceFieldId")))
                    R.DestField = CStr(dr("DestField"))
                    R.DestFieldId = CInt(CStr(dr("DestFieldId")))
                    ImportMapping.Add(R)
                Loop
                dr.Close()
            End Using


            'Get Import File Type
            Dim layoutFileType As Integer
            ' A layout name with no row in tblImportLayout yields 0, and that 0 is passed to the
            ' parser as the file type.
            layoutFileType = GetImportFileType(BankLayoutName)

            ' The helper turns the file into rows whose columns are named after the mapped
            ' destination fields. These include "Statement Description", "Account Type", "Account
            ' Number", "Transaction Type", "Tax Code" and "Reference".
            dtCustomStatement = (New Global.Palladium.ViewModels.HelperClasses.CustomLayoutHelper).GetMappedImportLayout(layoutFileType, file, ImportMapping)
            Dim customerlist As String = ""
            Dim VendorList As String = ""
            Dim glList As String = ""
            Dim taxcodeList As String = ""
            ' IDs number only the rows added by this call, starting at 1. Rows already in dt are
            ' not taken into account, so their IDs can repeat.
            Dim id As Integer = 1

            'STATEMENTLINES DYNAMIC SCREEN
            'populate Datatable dt with values from dtCustomStatement
            For Each rwSource As DataRow In dtCustomStatement.Rows
                Dim newRowDynamic As DataRow
                newRowDynamic = dt.NewRow
                newRowDynamic("Date") = rwSource("Date")
                newRowDynamic("Amount") = rwSource("Amount")
                newRowDynamic("Comment") = rwSource("Comment")
                newRowDynamic("Name") = rwSource("Statement Description")
                ' The match ignores case, and the stored text takes the canonical spelling. For
                ' example "customer" becomes PL_NameCustomer exactly as that name is defined, and
                ' "bank transfer" becomes "Bank Transfer". Any other text leaves AccType unset.
                If rwSource("Account Type") IsNot DBNull.Value Then
                    If String.IsNullOrWhiteSpace(rwSource("Account Type")) = False Then
                        If rwSource("Account Type").ToString().ToUpper = PL_NameCustomer.ToUpper Then
                            newRowDynamic("AccType") = PL_NameCustomer
                        ElseIf rwSource("Account Type").ToString.ToUpper = PL_NameVendors.ToUpper Then
                            newRowDynamic("AccType") = PL_NameVendors
                        ElseIf rwSource("Account Type").ToString.ToUpper = "BANK TRANSFER" Then
                            newRowDynamic("AccType") = "Bank Transfer"
                        ElseIf rwSource("Account Type").ToString.ToUpper = "GENERAL LEDGER" Then
                            newRowDynamic("AccType") = "General Ledger"
                        End If
                    End If
                End If


                If rwSource("Transaction Type") IsNot DBNull.Value Then
                    If String.IsNullOrWhiteSpace(rwSource("Transaction Type")) = False Then
                        If rwSource("Transaction Type").ToString.ToUpper = "RECEIPT" Then
                            newRowDynamic("DocType") = "Receipt"
                        ElseIf rwSource("Transaction Type").ToString.ToUpper = "PAYMENT" Then
                            newRowDynamic("DocType") = "Payment"
                        Else
                            newRowDynamic("DocType") = rwSource("Transaction Type")
                        End If
                    End If
                End If


                ' A non-blank account number always goes to AccName. It is also copied to exactly
                ' one lookup column by account type, with Bank Transfer and General Ledger both
                ' going to GLNumber. Under an unrecognised account type only AccName is filled, so
                ' that number is never validated below.
                If rwSource("Account Type") IsNot DBNull.Value Then
                    If String.IsNullOrWhiteSpace(rwSource("Account Type")) = False Then
                        If rwSource("Account Number") IsNot DBNull.Value Then
                            If String.IsNullOrWhiteSpace(rwSource("Account Number")) = False Then
                                newRowDynamic("AccName") = rwSource("Account Number")
                                If rwSource("Account Type").ToString.ToUpper = PL_NameCustomer.ToUpper Then
                                    newRowDynamic("Customer") = rwSource("Account Number")
                                ElseIf rwSource("Account Type").ToString.ToUpper = PL_NameVendors.ToUpper Then
                                    newRowDynamic("Vendor") = rwSource("Account Number")
                                ElseIf rwSource("Account Type").ToString.ToUpper = "BANK TRANSFER" OrElse rwSource("Account Type").ToString.ToUpper = "GENERAL LEDGER" Then
                                    newRowDynamic("GLNumber") = rwSource("Account Number")
                                End If
                            End If
                        End If
                    End If
                End If



                If rwSource("Tax Code") IsNot DBNull.Value Then
                    If String.IsNullOrWhiteSpace(rwSource("Tax Code")) = False Then
                        newRowDynamic("TaxCode") = rwSource("Tax Code")
                    End If
                End If

                If rwSource("Reference") IsNot DBNull.Value Then
                    If String.IsNullOrWhiteSpace(rwSource("Reference")) = False Then
                        newRowDynamic("Reference") = rwSource("Reference")
                    End If
                End If

                ' Every branch here sets both Type and DocType, so any DocType written by the
                ' earlier block is replaced. Receipt and Payment are taken as given. Any other or
                ' blank transaction type falls back to the sign of Amount: 120.50 gives
                ' CREDIT/Receipt, while -25.00 and 0 both give DEBIT/Payment, because only values
                ' above zero count as credits. A NULL Amount makes CDec throw.
                If rwSource("Transaction Type") IsNot DBNull.Value Then
                    If String.IsNullOrWhiteSpace(rwSource("Transaction Type")) = False Then
                        If rwSource("Transaction Type").ToString.ToUpper = "RECEIPT" Then
                            newRowDynamic("Type") = "CREDIT"
                            newRowDynamic("DocType") = "Receipt"
                        ElseIf rwSource("Transaction Type").ToString.ToUpper = "PAYMENT" Then
                            newRowDynamic("Type") = "DEBIT"
                            newRowDynamic("DocType") = "Payment"
                        Else
                            If CDec(rwSource("Amount")) > 0 Then
                                newRowDynamic("Type") = "CREDIT"
                                newRowDynamic("DocType") = "Receipt"
                            Else
                                newRowDynamic("Type") = "DEBIT"
                                newRowDynamic("DocType") = "Payment"
                            End If
                        End If
                    Else
                        If CDec(rwSource("Amount")) > 0 Then
                            newRowDynamic("Type") = "CREDIT"
                            newRowDynamic("DocType") = "Receipt"
                        Else
                            newRowDynamic("Type") = "DEBIT"
                            newRowDynamic("DocType") = "Payment"
                        End If
                    End If
                ElseIf CDec(rwSource("Amount")) > 0 Then
                    newRowDynamic("Type") = "CREDIT"
                    newRowDynamic("DocType") = "Receipt"
                Else
                    newRowDynamic("Type") = "DEBIT"
                    newRowDynamic("DocType") = "Payment"
                End If

                ' ID is the only column always set from this loop rather than from the file.
                newRowDynamic("ID") = id

                dt.Rows.Add(newRowDynamic)
                id += 1
            Next

            ' These queries read every row of dt, including rows that were there before this call,
            ' so earlier rows are validated again. Field(Of String) turns DBNull into Nothing,
            ' which the filter below removes.
            Dim Customers = (From row In dt Select row.Field(Of String)("Customer")).Distinct()
            Dim Vendors = (From row In dt Select row.Field(Of String)("Vendor")).Distinct()
            Dim Gl_Ns = (From row In dt Select row.Field(Of String)("GLNumber")).Distinct()
            Dim TaxCodes = (From row In dt Select row.Field(Of String)("TaxCode")).Distinct()

            ' Blank cells were never copied, so Nothing is dropped and each list holds distinct
            ' values joined by commas. A comma inside a value is sent as "@;@" and restored after
            ' the split. An empty list skips its database check below.
            customerlist = String.Join(",", Customers.Where(Function(x) x IsNot Nothing).Select(Function(x) x.Replace(",", "@;@")))
            VendorList = String.Join(",", Vendors.Where(Function(x) x IsNot Nothing).Select(Function(x) x.Replace(",", "@;@")))
            glList = String.Join(",", Gl_Ns.Where(Function(x) x IsNot Nothing).Select(Function(x) x.Replace(",", "@;@")))
            taxcodeList = String.Join(",", TaxCodes.Where(Function(x) x IsNot Nothing).Select(Function(x) x.Replace(",", "@;@")))

            ' strMsg gains one section for each lookup that finds missing values, and blnShow
            ' records whether any section was added.
            Dim strMsg As String = "Uploaded Bank Manager Batch document is Invalid." & Environment.NewLine & Environment.NewLine
            strMsg &= "The following Account Names Or Tax Codes are not available in the current Company." & Environment.NewLine & Environment.NewLine
            Dim blnShow As Boolean = False

            '---- Customer Missing Info
            If String.IsNullOrWhiteSpace(customerlist) = False Then
                Dim Custdt As New DataTable
                ' fnSplitStringAsTable splits the list on commas. Each piece has its commas
                ' restored before it is compared with the customer names, and only names absent
                ' from tblCustomers come back in the Data column. For example, "A@;@B,C" is
                ' checked as the two names "A,B" and "C".
                Dim daCustomer As New SqlClient.SqlDataAdapter("SELECT Replace(Value,'@;@',',') AS Data FROM fnSplitStringAsTable(@list,',') AS result WHERE Replace(result.Value,'@;@',',') NOT IN (SELECT DISTINCT strCustName FROM tblCustomers)", cn)
                daCustomer.SelectCommand.Parameters.AddWithValue("@list", customerlist)
                daCustomer.Fill(Custdt)

                If Custdt IsNot Nothing Then
                    If Custdt.Rows.Count > 0 Then
                        ' The heading is PL_NameCustomer followed by "s". The missing names are
                        ' listed once each, joined by commas.
                        strMsg &= PL_NameCustomer & "s:" & Environment.NewLine & String.Join(",", (From row In Custdt Select row.Field(Of String)("Data")).Distinct.Where(Function(x) x IsNot Nothing)) & Environment.NewLine & Environment.NewLine
                        blnShow = True
                    End If
                End If
            End If

            '----- Vendor Missing Info
            If String.IsNullOrWhiteSpace(VendorList) = False Then
                Dim Venddt As New DataTable
                ' Works the same way as the customer check, but compares against the vendor names
                ' in tblVendors.
                Dim daVenders As New SqlClient.SqlDataAdapter("SELECT Replace(Value,'@;@',',') AS Data FROM fnSplitStringAsTable(@list,',') AS result WHERE Replace(result.Value,'@;@',',') NOT IN (SELECT DISTINCT strVendName FROM tblVendors)", cn)
                daVenders.SelectCommand.Parameters.AddWithValue("@list", VendorList)
                daVenders.Fill(Venddt)

                If Venddt IsNot Nothing Then
                    If Venddt.Rows.Count > 0 Then
                        strMsg &= PL_NameVendors & "s:" & Environment.NewLine & String.Join(",", (From row In Venddt Select row.Field(Of String)("Data")).Distinct.Where(Function(x) x IsNot Nothing)) & Environment.NewLine & Environment.NewLine
                        blnShow = True
                    End If
                End If
            End If

            '----- G/L missing info
            If String.IsNullOrWhiteSpace(glList) = False Then
                Dim Glcodedt As New DataTable
                ' Works the same way as the customer check, but for account numbers. Both Bank
                ' Transfer and General Ledger entries end up checked against intGLNumber in
                ' tblAccounts.
                Dim daGlcode As New SqlClient.SqlDataAdapter("SELECT Replace(Value,'@;@',',') AS Data FROM fnSplitStringAsTable(@list,',') AS result WHERE Replace(result.Value,'@;@',',') NOT IN (SELECT DISTINCT intGLNumber FROM tblAccounts)", cn)
                daGlcode.SelectCommand.Parameters.AddWithValue("@list", glList)
                daGlcode.Fill(Glcodedt)

                If Glcodedt IsNot Nothing Then
                    If Glcodedt.Rows.Count > 0 Then
                        strMsg &= "Accounts:" & Environment.NewLine & String.Join(",", (From row In Glcodedt Select row.Field(Of String)("Data")).Distinct.Where(Function(x) x IsNot Nothing)) & Environment.NewLine & Environment.NewLine
                        blnShow = True
                    End If
                End If
            End If

            '----- Tax Code missing info
            If String.IsNullOrWhiteSpace(taxcodeList) = False Then
                Dim TaxCodedt As New DataTable
                ' Works the same way as the customer check, but against tblTaxCodes. A tax code is
                ' collected whatever the account type of its row.
                Dim daTaxCode As New SqlClient.SqlDataAdapter("SELECT Replace(Value,'@;@',',') AS Data FROM fnSplitStringAsTable(@list,',') AS result WHERE Replace(result.Value,'@;@',',') NOT IN (SELECT DISTINCT strTaxCode FROM tblTaxCodes)", cn)
                daTaxCode.SelectCommand.Parameters.AddWithValue("@list", taxcodeList)
                daTaxCode.Fill(TaxCodedt)

                If TaxCodedt IsNot Nothing Then
                    If TaxCodedt.Rows.Count > 0 Then
                        strMsg &= "Tax Codes:" & Environment.NewLine & String.Join(",", (From row In TaxCodedt Select row.Field(Of String)("Data")).Distinct.Where(Function(x) x IsNot Nothing)) & Environment.NewLine & Environment.NewLine
                        blnShow = True
                    End If
                End If
            End If

            ' One message lists every missing value from all four checks. Then all rows of dt are
            ' cleared, including rows the caller had before the import, so the caller sees an
            ' empty table instead of an exception.
            If blnShow Then
                System.Windows.MessageBox.Show(strMsg, System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                dt.Rows.Clear()
            End If
        Catch ex As Exception
            ' Any failure reaches the caller, whether a database error, a missing mapped column or
            ' an unconvertible Amount. If it happens inside the copy loop, dt keeps the rows added
            ' before it.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns 0 when no layout has this name. If the query fails the exception is passed on
    ''' to the caller. A closed connection is opened for the query and closed again.
    ''' </summary>
    Private Function GetImportFileType(ByVal BankLayoutName As String) As Integer
        ' Only a connection opened by this function is closed again in Finally. A connection the
        ' caller already had open, as ImportCustomStatement does, stays open.
        Dim blnOpened As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnOpened = True
            End If
            Dim query As New SqlClient.SqlCommand("Select ImportFileType from tblImportLayout where LayoutName = @layoutName", cn)
            query.CreateParameter()
            query.Parameters.Add(New SqlClient.SqlParameter("layoutName", BankLayoutName))
            Dim result As Integer
            Using dr As SqlClient.SqlDataReader = query.ExecuteReader()
                ' If several layouts share the name, only the first returned row is used.
                If dr.HasRows = True Then
                    dr.Read()
                    ' A NULL ImportFileType in that row makes CInt throw, and the error is passed
                    ' to the caller.
                    result = CInt(dr.Item(0))
                End If
            End Using
            Return result
        Catch ex As Exception
            Throw
        Finally
            If blnOpened Then cn.Close()
        End Try
    End Function
#End Region

#Region "Bank Manager Command Bindings"
    Private Sub Centers_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
        ' The Centers and Projects commands are enabled only while blnRecorded is True. WPF asks
        ' again whenever it re-queries command state, so the buttons follow changes to that field.
        e.CanExecute = blnRecorded
    End Sub

    Private Sub Projects_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
        e.CanExecute = blnRecorded
    End Sub

    ''' <summary>
    ''' Importing and opening statements are always enabled, whatever blnRecorded holds.
    ''' </summary>
    Private Sub ImportStatement_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
        e.CanExecute = True
    End Sub

    Private Sub OpenStatement_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
        e.CanExecute = True
    End Sub

    Private Sub ImportMappings_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
        MsgBox("Import Mappings")
    End Sub
    Private Sub ImportMappings_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
        e.CanExecute = True
    End Sub

    Private Sub btnFindAcc_Click(sender As Object, e As System.Windows.RoutedEventArgs)

    End Sub
#End Region


#Region "Functions"

    ''' <summary>
    ''' The grid's current item must be a BMSetup: CType throws on any other type, and a missing
    ''' current item fails when DocumentType is read. DocumentType is matched exactly and with case,
    ''' so only "Receipt" and "Payment" pass the bmSetup, allocation and column on. Any other value
    ''' does nothing.
    ''' </summary>
    Friend Function FlxAfterEditAllocation(ByVal bmAllocation As Global.Palladium.DAL.BMAllocations, ByVal Col As Integer) As Boolean
        Dim bmSetup As Global.Palladium.DAL.BMSetup = CType(gcBankManager.CurrentItem, Global.Palladium.DAL.BMSetup)
        Select Case bmSetup.DocumentType
            Case "Receipt"
                FlxAfterEditAllocationReceipts(bmSetup, bmAllocation, Col)
            Case "Payment"
                FlxAfterEditAllocationPayments(bmSetup, bmAllocation, Col)
            Case Else
        End Select
    End Function


#End Region

End Class
End Namespace
