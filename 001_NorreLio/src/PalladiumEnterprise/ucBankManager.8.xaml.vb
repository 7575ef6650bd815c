' Validates bank-manager grid lines before they are recorded, and imports online statement
' transactions into a working table for the grid. ValidateGL picks the rows that share the given
' line's group, enforces the department setting, and then requires a comment, tax code and
' reference on every row that has an account name. YodleeBankManagerImport reserves the next batch
' number in tblLastIDs inside a locked transaction, builds the statement table's columns and
' defaults, and fills it through importStatement. Both routines rely on shared class state such as
' drDepartment, intErrorLineNo, dtImportedStatement and the cn connection.
Imports System.ComponentModel
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Tax
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports C1.C1Excel
Imports Palladium.Controls
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports Palladium.DAL
Imports Palladium.ViewModels
Imports Palladium.ViewModels.EmployeeViewModel
Imports Palladium.Common
Imports Palladium.Common.Reports
Imports Palladium.Common.DragDrop
Imports Microsoft.Web.WebView2
Imports Palladium.Entities

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl



    ''' <summary>
    ''' Returns True only if the row's group passes all checks; any failure shows an error dialog or
    ''' message and returns False.
    ''' </summary>
    Function ValidateGL(bmRow As Global.Palladium.DAL.BMSetup) As Boolean

        Try


            ' A missing currency is taken from the currency combo box; Len treats Nothing as
            ' length 0, so the next check also catches null values.
            If IsNothing(bmRow.Currency) Then bmRow.Currency = cboCurrency.Text


            If Len(bmRow.Currency) = 0 Then bmRow.Currency = cboCurrency.Text

            Dim fullRowSelectedControlsList As BindingList(Of BMSetup) = gcBankManager.ItemsSource

            Dim dblSum As Decimal = 0
            Dim dblSum2 As Decimal = 0
            'sum 1st table

            Dim dblSum1 As Object = Nothing
            ' A GroupId above zero selects the rows of that group; zero or a negative value falls
            ' back to the ungrouped rows marked -1. For example, GroupId 0 validates every row
            ' whose GroupId is -1.
            If bmRow.GroupId > 0 Then
                dblSum1 = fullRowSelectedControlsList.Where(Function(ByVal c As Global.Palladium.DAL.BMSetup) c.GroupId = bmRow.GroupId)
            Else
                dblSum1 = fullRowSelectedControlsList.Where(Function(ByVal c As Global.Palladium.DAL.BMSetup) c.GroupId = -1)
            End If
            ' Where is evaluated lazily, so each For Each over this query reads the grid list as
            ' it is at that moment.
            For Each r1 As BMSetup In dblSum1
                dblSum += (r1.Total * -1)
            Next

            'sum2
            Dim dblSum3 As Object = Nothing
            ' This query keeps only the unselected rows of the same group; the GL checks below run
            ' over this subset.
            If bmRow.GroupId > 0 Then
                dblSum3 = fullRowSelectedControlsList.Where(Function(ByVal c As Global.Palladium.DAL.BMSetup) c.GroupId = bmRow.GroupId AndAlso c.Selected = False)
            Else
                dblSum3 = fullRowSelectedControlsList.Where(Function(ByVal c As Global.Palladium.DAL.BMSetup) c.GroupId = -1 AndAlso c.Selected = False)
            End If
            For Each r1 As BMSetup In dblSum3
                dblSum2 += (r1.Total)
            Next

            ' The department rule depends on the GLRPJDeptRequired setting; if the setting is
            ' neither Warning nor Required, unlinked departments pass.
            If Not (AllAcctsDeptLinked(bmRow)) Then
                If GLRPJDeptRequired = PL_DepartmentReq.Warning Then
                    ' drDepartment caches the user's answer, so the question is asked only once
                    ' while it stays set.
                    If drDepartment = DialogResult.None Then
                        drDepartment = System.Windows.MessageBox.Show("Department Not Selected for all Accounts. Continue?", Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question)
                    End If
                    If (drDepartment = DialogResult.Yes) Then

                    Else
                        ' Declining resets the record button tag and the cursor, clears queued
                        ' SQL, and stores the failing line ID in intErrorLineNo, but only when no
                        ' earlier error line is recorded.
                        btnRecord.Tag = ""
                        frmBankManager.Cursor = Cursors.Default
                        JSqlCommand.ClearSQLS()
                        If intErrorLineNo = 0 Then
                            Try
                                intErrorLineNo = bmRow.ID
                            Catch
                            End Try
                        End If
                        Return False
                    End If
                ElseIf GLRPJDeptRequired = PL_DepartmentReq.Required Then
                    ' Under the Required setting validation always fails here; the message appears
                    ' only while drDepartment is still None.
                    If drDepartment = DialogResult.None Then
                        drDepartment = System.Windows.MessageBox.Show("Your System Administrator Has Determined That Department Cannot Be Left Blank for any Account. Please Select The Appropriate Department And Try Again.", Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                    End If
                    btnRecord.Tag = ""
                    frmBankManager.Cursor = Cursors.Default
                    JSqlCommand.ClearSQLS()
                    Return False
                End If
            End If

            Dim rows As Integer = 0
            'GL
            For Each oRow As BMSetup In dblSum3
                rows = rows + 1
                If Len(oRow.AccountName) > 0 Then
                    If Len(oRow.Comment) = 0 Then
                        Throw New Settings.InvalidUserOperationException("Line #" & oRow.ID & " Does Not Have a Line Comment.")
                    ElseIf Len(oRow.TaxCode) = 0 And oTaxCodesReceipts.TaxNotSetup = False Then
                        Throw New Settings.InvalidUserOperationException("Line #" & oRow.ID & " Does Not Have a Tax Code.")
                    ElseIf Len(oRow.Reference) = 0 Then
                        Throw New Settings.InvalidUserOperationException("Line #" & oRow.ID & " Does Not Have a Reference.")
                    End If
                End If
            Next oRow

            'AR
            Dim rows2 As Integer = 0
            ' AR lines cover every row of the group, selected or not, and use the payment tax
            ' codes for the tax check.
            For Each oRow As BMSetup In dblSum1
                rows2 = rows2 + 1
                If Len(oRow.AccountName) > 0 Then
                    If Len(oRow.Comment) = 0 Then
                        Throw New Settings.InvalidUserOperationException("Line #" & oRow.ID & " Does Not Have a Line Comment.")
                    ElseIf Len(oRow.TaxCode) = 0 And oTaxCodesPayments.TaxNotSetup = False Then
                        Throw New Settings.InvalidUserOperationException("Line #" & oRow.ID & " Does Not Have a Tax Code.")
                    ElseIf Len(oRow.Reference) = 0 Then
                        Throw New Settings.InvalidUserOperationException("Line #" & oRow.ID & " Does Not Have a Reference.")
                    End If
                End If
            Next oRow

            Return True
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, frmBankManager, False)
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Refreshes the grid bindings through SetItemSources.
    ''' </summary>
    Public Sub LoadGrid(ByVal dtImportedTable As DataTable)
        SetItemSources()
    End Sub

    ''' <summary>
    ''' Returns the reserved batch number on success and 0 on any failure, so callers can treat 0 as
    ''' meaning no import.
    ''' </summary>
    Private Function YodleeBankManagerImport(ByVal transactionList As List(Of Global.Palladium.Entities.Yodlee.StatementImportEntity)) As Long
        Dim frmProgressD As frmProgressDialog = Nothing
        Try
            Dim importFileName As String
            Dim nBMINumber As Long = 0
            strImportedBankStatement = frmBankManagerChooseBank.UcBankManagerChooseBank1.cboBank.Text

            frmProgressD = New frmProgressDialog
            frmProgressD.Show()
            frmProgressD.lblStatus.Text = "Importing Statement..."
            DoSomething()

            importFileName = "Online.json"

            ' The first eight columns must stay in this order, because the closing row is added
            ' positionally by index 0 to 7. The later columns are filled from their default
            ' values.
            dtImportedStatement = New DataTable
            dtImportedStatement.Columns.Add("Type", GetType(String))
            dtImportedStatement.Columns.Add("Date", GetType(Date))
            dtImportedStatement.Columns.Add("Amount", GetType(Decimal))
            dtImportedStatement.Columns.Add("TID", GetType(String))
            dtImportedStatement.Columns.Add("Name", GetType(String))
            dtImportedStatement.Columns.Add("Comment", GetType(String))
            dtImportedStatement.Columns.Add("DocType", GetType(String))
            dtImportedStatement.Columns.Add("ID", GetType(Integer))
            dtImportedStatement.Columns.Add("AccType", GetType(String))
            dtImportedStatement.Columns.Add("AccName", GetType(String))
            dtImportedStatement.Columns.Add("AccDesc", GetType(String))
            dtImportedStatement.Columns.Add("TaxCode", GetType(String))
            dtImportedStatement.Columns.Add("TaxType", GetType(String))
            dtImportedStatement.Columns.Add("MappingName", GetType(String))
            dtImportedStatement.Columns.Add("BlankString", GetType(String))
            dtImportedStatement.Columns.Add("Zero", GetType(Integer))
            dtImportedStatement.Columns.Add("User", GetType(String))
            dtImportedStatement.Columns.Add("lngBMINumber", GetType(Long))
            dtImportedStatement.Columns.Add("NULL", GetType(String))
            dtImportedStatement.Columns.Add("YodleeReference", GetType(String))
            ' Defaults apply to every row added after this point, stamping each row with an empty
            ' string, zero, the current user name and the batch number.
            dtImportedStatement.Columns("BlankString").DefaultValue = ""
            dtImportedStatement.Columns("YodleeReference").DefaultValue = ""
            dtImportedStatement.Columns.Add("Reference", GetType(String))
            dtImportedStatement.Columns.Add("Customer", GetType(String))
            dtImportedStatement.Columns.Add("Vendor", GetType(String))
            dtImportedStatement.Columns.Add("GLNumber", GetType(String))
            dtImportedStatement.Columns("Zero").DefaultValue = 0
            dtImportedStatement.Columns("User").DefaultValue = mSystemVariables.PL_oCurrentUser.UserName

            Dim tsLastIDs As SqlTransaction = Nothing

            If cn.State <> ConnectionState.Open Then cn.Open()
            tsLastIDs = cn.BeginTransaction
            Dim sqlCmd As SqlClient.SqlCommand

            Try
                ' UPDLOCK and HOLDLOCK keep the row locked until commit, so two concurrent imports
                ' cannot read the same maximum. ISNULL makes an empty table yield 1; a stored 41
                ' yields 42.
                sqlCmd = New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngBMINumber), 0) + 1 FROM tblLastIDs WITH (UPDLOCK, HOLDLOCK)", cn, tsLastIDs)
                Using sqlReader As SqlDataReader = sqlCmd.ExecuteReader
                    sqlReader.Read()
                    nBMINumber = sqlReader.Item(0)
                    sqlReader.Close()
                End Using

                'In datatable hidden column IDs are not used for updating table tblLastIDs so setting the value here as a default value for each datarow
                dtImportedStatement.Columns("lngBMINumber").DefaultValue = nBMINumber

                ' With no WHERE clause, every row of tblLastIDs receives the new number.
                sqlCmd = New SqlClient.SqlCommand("UPDATE tblLastIDs SET lngBMINumber = @SQNum", cn, tsLastIDs)
                sqlCmd.Parameters.AddWithValue("@SQNum", nBMINumber)
                sqlCmd.ExecuteNonQuery()
                tsLastIDs.Commit()
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, frmBankManager, False)
                tsLastIDs.Rollback()
                frmProgressD.Close()
                Return 0
            End Try

            ' importStatement receives the fixed name, the prepared table and the transactions.
            importStatement(importFileName, dtImportedStatement, transactionList)

            ' The closing row maps to Type, Date, Amount, TID, Name, DocType and ID. Index 5,
            ' Comment, is left Nothing, so it stores DBNull.
            Dim arrayLastRowData(7) As String
            ReDim arrayLastRowData(7)
            arrayLastRowData(0) = "CREDIT"
            arrayLastRowData(1) = DateTime.Now.Date
            arrayLastRowData(2) = 0
            arrayLastRowData(3) = ""
            arrayLastRowData(4) = "Online Fetch"
            arrayLastRowData(6) = "Receipt"
            arrayLastRowData(7) = 0

            ' The string values are converted to the column types: the date string becomes a Date,
            ' and "0" becomes Decimal and Integer values.
            dtImportedStatement.Rows.Add(arrayLastRowData)

            ' Errors while closing the dialog are ignored so the batch number is still returned.
            Try
                frmProgressD.Close()
                frmProgressD = Nothing
            Catch
            End Try

            DoSomething()

            Return nBMINumber

        Catch ex As Exception
            ' The dialog is closed only if it was created, and only before the error is shown.
            Try
                If frmProgressD IsNot Nothing Then frmProgressD.Close()
            Catch
            End Try
            mSystemVariables.ErrorDialog.Show(ex, frmBankManager, False)
            Return 0
        End Try

    End Function


End Class
End Namespace
