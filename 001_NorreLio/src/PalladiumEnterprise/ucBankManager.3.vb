' Turns bank statement data from five routines into rows appended to a DataTable that the caller
' supplies: one reads a CSV export, two read Excel layouts through Excel interop, and two read
' online transaction models. Each routine builds a fresh string array for every statement line,
' and the slots mean the same thing in all of them: 0 is CREDIT or DEBIT, 1 is the date, 2 is the
' amount, 3 is "1", 4 is the description, 6 is Receipt or Payment and 7 is a running line number.
' Each loop updates the splash form's label and progress bar, ignoring any failure there, and
' calls DoSomething before it reads the line. The file importers stop at the first date they
' cannot recognise and set blnInvalidFile; rows already added stay in the table.
Imports Palladium.Entities.Yodlee
Imports System.Globalization
Imports System.Runtime.InteropServices.Marshal
Imports NorreLio.PallComDB
Imports NorreLio.PallComTx
Imports System.ComponentModel
Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl

#Region "Declarations"
#End Region


#Region "Events"
#Region "Import from File"
    ''' <summary>
    ''' Reads the CSV through GetDataTableFromCsv, passing True and startRow. Column 0 is the date,
    ''' column 1 the description and column 2 the amount. Unlike the other importers, this one still
    ''' adds lines whose amount is zero. An unexpected error ends the import with a message box
    ''' instead of reaching the caller.
    ''' </summary>
    Public Sub ImportExcel_NEDCSV(ByVal strFile As String, ByVal dt As DataTable, Optional ByVal startRow As Integer = 0)
        Dim counter As Integer = 1
        Try

            'Validate file structure
            Dim bolValidFileStructure As Boolean = True

            Dim dtImportFile = New DataTable

            ' An ArgumentException from the CSV reader counts as a wrong file layout. It becomes
            ' the "Invalid file structure" exception below, which the outer handler reports.
            Try
                dtImportFile = GetDataTableFromCsv(strFile, True, startRow, "nedbank")
            Catch ex As ArgumentException
                bolValidFileStructure = False
            End Try


            If bolValidFileStructure Then

                ' Slot 7, which the note leaves out, holds the running line number. This routine
                ' never fills slot 5.
                Dim newrow(7) As String '0 account Type, 1 transaction Date, 2 transaction amount , 3 tranid number, 4 transaction description, 5 cheque number, 6 type of transaction (inv)

                For Each dr As DataRow In dtImportFile.Rows
                    Try
                        mySplForm.lblStatus.Text = "Importing Statement Line ... " & counter & " Of " & dtImportFile.Rows.Count
                        mySplForm.proStatusBar.Maximum = dtImportFile.Rows.Count
                        mySplForm.proStatusBar.Value = counter
                    Catch ex As Exception

                    End Try

                    DoSomething()

                    ' A new array for each line makes slots this line leaves unset stay Nothing,
                    ' instead of keeping the previous line's values.
                    newrow = New String(7) {}

                    'Date****************
                    Try

                        Dim originalString As String

                        ' An empty result from GetDateFormat is treated as an unrecognised date.
                        ' The user is told, blnInvalidFile is set and the import stops, and lines
                        ' already added to dt remain.
                        originalString = GetDateFormat(Convert.ToString(dr(0)))
                        If originalString = "" Then

                            System.Windows.MessageBox.Show("Invalid date format. Please change the Date Format to yyyy-MM-dd.", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)

                            blnInvalidFile = True
                            Exit Sub

                        End If

                        ' The text is parsed with the exact format that was found, rendered as
                        ' yyyy-MM-dd and read back with CDate, so slot 1 gets the date as text
                        ' from that Date.
                        Dim dt1 As DateTime = System.DateTime.ParseExact(dr(0), originalString,
                                                        CultureInfo.InvariantCulture)
                        Dim newString As String = dt1.ToString("yyyy-MM-dd")
                        If IsDate(newString) Then newrow(1) = CDate(newString)
                    Catch ex As Exception
                        ' A parse failure is rethrown as a plain Exception. The outer Catch shows
                        ' it in a message box and stops the whole import, not just this line.
                        Throw New Exception(ex.Message)
                    End Try


                    'Date****************

                    'Change for backwards banking
                    Try

                        ' A positive amount becomes CREDIT/Receipt; anything else, zero included,
                        ' becomes DEBIT/Payment, and the original text is copied either way. For
                        ' example, -120.50 gives DEBIT with "-120.50". If CDec fails, the failure
                        ' is swallowed and slots 0, 2 and 6 stay Nothing, yet the line is still
                        ' added.
                        If CDec(dr(2)) > 0 Then
                            newrow(0) = "CREDIT"
                            newrow(6) = "Receipt"
                            newrow(2) = dr(2).ToString
                        Else
                            newrow(0) = "DEBIT"
                            newrow(6) = "Payment"
                            newrow(2) = dr(2).ToString
                        End If
                    Catch ex As Exception
                    End Try


                    'Change for backwards banking
                    Try
                        ' Both assignments share this Try, so a description that CStr cannot
                        ' convert also leaves slot 3 unset.
                        newrow(4) = CStr(dr(1))
                        newrow(3) = "1"
                    Catch ex As Exception
                    End Try
                    newrow(7) = counter
                    dt.Rows.Add(newrow)


                    counter = counter + 1


                Next
            Else
                Throw New Exception("Invalid file structure")
            End If




        Catch ex As Exception
            MsgBox("An error occured when trying to import the file" & vbNewLine & ex.ToString)
            Exit Sub


        End Try


    End Sub


    ''' <summary>
    ''' Opens the workbook through Excel interop and reads the sheet named after the file without
    ''' its extension; for example, statement.xlsx needs a sheet called statement. Data starts at
    ''' row 4. Column 1 is the date, columns 2 and 3 are checked for amounts, and column 4 is the
    ''' description. Errors other than the handled date and amount cases reach the caller, and the
    ''' Finally closes the workbook and quits Excel even when the method leaves through Exit Sub or
    ''' an exception.
    ''' </summary>
    Private Sub ImportExcel_FNBBusiness(ByVal strFile As String, ByVal dt As DataTable)
        Dim counter As Integer = 1

        Dim filename As New System.IO.FileInfo(strFile)
        Dim sheet As String = ""
        ' If the file name has no dot, LastIndexOf returns -1 and Substring throws before Excel is
        ' started.
        sheet = filename.Name.Substring(0, filename.Name.LastIndexOf("."))

        Dim excel As New Microsoft.Office.Interop.Excel.ApplicationClass
        Dim workBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Try
        workBook = excel.Workbooks.Open(strFile)
        Dim xlRange As Microsoft.Office.Interop.Excel.Range = CType(workBook.Sheets(sheet), Microsoft.Office.Interop.Excel.Worksheet).UsedRange

        Dim newrow(7) As String '0 account Type, 1 transaction Date, 2 transaction amount , 3 tranid number, 4 transaction description, 5 cheque number, 6 type of transaction (inv)
        ' With a UsedRange of 53 rows, rows 4 to 53 are read and the progress total shows 50.
        For x As Integer = 4 To xlRange.Rows.Count
            Try
                mySplForm.lblStatus.Text = "Importing Statement Line ... " & counter & " Of " & xlRange.Rows.Count - 3
                mySplForm.proStatusBar.Maximum = xlRange.Rows.Count - 3
                mySplForm.proStatusBar.Value = counter
            Catch ex As Exception

            End Try

            DoSomething()

            For c As Integer = 2 To 3
                ' A cell is used only when it has a value and that value is not zero. A
                ' non-numeric value makes CDec throw outside any inner Try, so the exception
                ' leaves the method.
                If xlRange.Cells(x, c).Value IsNot Nothing AndAlso CDec(xlRange.Cells(x, c).Value.ToString) <> 0 Then


                    newrow = New String(7) {}
                    'Date4
                    Try
                        ' CDate handles cells that Excel already returns as dates. Only when it
                        ' fails is the text matched through GetDateFormat and parsed exactly, with
                        ' the same rule to stop on an unknown format as the CSV importer.
                        Dim newdate As Date = CDate(xlRange.Cells(x, 1).Value)
                        newrow(1) = newdate

                    Catch ex As Exception
                        Dim originalString As String

                        originalString = GetDateFormat(Convert.ToString(xlRange.Cells(x, 1).Value))
                        If originalString = "" Then
                            System.Windows.MessageBox.Show("Invalid date format. Please change the Date Format to yyyy-MM-dd.", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)

                            blnInvalidFile = True
                            Exit Sub
                        End If

                        Dim dt1 As DateTime = System.DateTime.ParseExact(xlRange.Cells(x, 1).Value, originalString,
                                                        CultureInfo.InvariantCulture)
                        Dim newString As String = dt1.ToString("yyyy-MM-dd")
                        If IsDate(newString) Then newrow(1) = CDate(newString)
                    End Try


                    'Change for backwards banking
                    Try
                        ' Only column 3 sets an amount. On the column 2 pass slot 2 stays Nothing,
                        ' CDec turns that into 0 at the check below, and the row is dropped.
                        If c = 3 Then


                            ' Negative amounts go to DEBIT/Payment and zero or positive ones to
                            ' CREDIT/Receipt. Slot 2 gets the Decimal back as text with its sign
                            ' kept, so -75.2 stays -75.2.
                            If CDec(xlRange.Cells(x, c).Value.ToString) < 0 Then
                                newrow(0) = "DEBIT"
                                newrow(6) = "Payment"
                                newrow(2) = CDec(xlRange.Cells(x, c).Value.ToString)

                            ElseIf CDec(xlRange.Cells(x, c).Value.ToString) >= 0 Then
                                newrow(0) = "CREDIT"
                                newrow(6) = "Receipt"
                                newrow(2) = CDec(xlRange.Cells(x, c).Value.ToString)

                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    'Change for backwards banking
                    Try
                        newrow(4) = CStr(xlRange.Cells(x, 4).Value)
                        newrow(3) = "1"
                    Catch ex As Exception
                    End Try


                    newrow(7) = counter
                    ' Lines with a zero or unset amount are skipped and do not use a number, so
                    ' slot 7 counts only the rows that were added.
                    If CDec(newrow(2)) = 0 Then
                    Else
                        dt.Rows.Add(newrow)
                        counter = counter + 1
                    End If
                End If
            Next
        Next

        Finally
        ' Cleanup has its own Try, so a failure while closing or quitting cannot replace an
        ' exception already leaving the main block.
        Try
            If workBook IsNot Nothing Then workBook.Close()
            excel.Quit()

        Catch ex As Exception

        Finally

        End Try
        End Try


    End Sub

    ''' <summary>
    ''' Uses the same workbook and sheet handling as the business layout. Data starts at row 8, so
    ''' the progress total is the row count minus 7, and there is one amount column, column 2, so
    ''' each spreadsheet row yields at most one line. Column 1 is the date and column 4 the
    ''' description.
    ''' </summary>
    Private Sub ImportExcel_FNB(ByVal strFile As String, ByVal dt As DataTable)
        Dim counter As Integer = 1

        Dim fileName As New System.IO.FileInfo(strFile)
        Dim sheet As String = ""
        sheet = fileName.Name.Substring(0, fileName.Name.LastIndexOf("."))

        Dim excel As New Microsoft.Office.Interop.Excel.ApplicationClass
        Dim workBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Try
        workBook = excel.Workbooks.Open(strFile)
        Dim xlRange As Microsoft.Office.Interop.Excel.Range = CType(workBook.Sheets(sheet), Microsoft.Office.Interop.Excel.Worksheet).UsedRange

        Dim newrow(7) As String '0 account Type, 1 transaction Date, 2 transaction amount , 3 tranid number, 4 transaction description, 5 cheque number, 6 type of transaction (inv)
        For x As Integer = 8 To xlRange.Rows.Count
            Try
                mySplForm.lblStatus.Text = "Importing Statement Line ... " & counter & " Of " & xlRange.Rows.Count - 7
                mySplForm.proStatusBar.Maximum = xlRange.Rows.Count - 7
                mySplForm.proStatusBar.Value = counter
            Catch ex As Exception

            End Try

            DoSomething()
            newrow = New String(7) {}
            'Date4
            Try
                Dim newdate As Date = CDate(xlRange.Cells(x, 1).Value)
                newrow(1) = newdate

            Catch ex As Exception

                Dim originalString As String

                originalString = GetDateFormat(Convert.ToString(xlRange.Cells(x, 1).Value))
                If originalString = "" Then
                    System.Windows.MessageBox.Show("Invalid date format. Please change the Date Format to yyyy-MM-dd.", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)

                    blnInvalidFile = True
                    Exit Sub
                End If

                Dim dt1 As DateTime = System.DateTime.ParseExact(xlRange.Cells(x, 1).Value, originalString,
                                                CultureInfo.InvariantCulture)
                Dim newString As String = dt1.ToString("yyyy-MM-dd")
                If IsDate(newString) Then newrow(1) = CDate(newString)

            End Try


            Try
                ' An empty cell fails at ToString and a non-numeric one at CDec, both inside this
                ' Try. Slot 2 stays Nothing and the row is dropped below. A cell of 0 becomes
                ' CREDIT here but is then dropped as well.
                If CDec(xlRange.Cells(x, 2).Value.ToString) < 0 Then
                    newrow(0) = "DEBIT"
                    newrow(6) = "Payment"
                    newrow(2) = CDec(xlRange.Cells(x, 2).Value.ToString)
                ElseIf CDec(xlRange.Cells(x, 2).Value.ToString) >= 0 Then
                    newrow(0) = "CREDIT"
                    newrow(6) = "Receipt"
                    newrow(2) = CDec(xlRange.Cells(x, 2).Value.ToString)

                End If
            Catch ex As Exception
            End Try


            Try
                newrow(4) = CStr(xlRange.Cells(x, 4).Value)
                newrow(3) = "1"
            Catch ex As Exception
            End Try

            newrow(7) = counter
            ' Zero or unset amounts are skipped without moving the counter on.
            If CDec(newrow(2)) = 0 Then
            Else
                dt.Rows.Add(newrow)
                counter = counter + 1
            End If


        Next
        Finally
        Try
            If workBook IsNot Nothing Then workBook.Close()
            excel.Quit()
        Catch ex As Exception

        Finally

        End Try
        End Try

    End Sub

    ''' <summary>
    ''' Maps statement entities from the online list. The array has 20 slots so that slot 19 can
    ''' hold the transaction Reference. Zero-amount lines are skipped. Any failure outside the inner
    ''' Try blocks is shown through mSystemVariables.ErrorDialog and ends the loop.
    ''' </summary>
    Private Sub ImportFromOnline(ByVal transModel As List(Of Global.Palladium.Entities.Yodlee.StatementImportEntity), ByVal dt As DataTable)
        Dim counter As Integer = 1

        Dim newrow(19) As String '0 account Type, 1 transaction Date, 2 transaction amount , 3 tranid number, 4 transaction description, 5 cheque number, 6 type of transaction (inv)


        Try
            If Not IsNothing(transModel) Then


                For Each transaction In transModel

                    Try
                        mySplForm.lblStatus.Text = "Importing Statement Line ... " & counter & " Of " & transModel.Count
                        mySplForm.proStatusBar.Maximum = transModel.Count
                        mySplForm.proStatusBar.Value = counter
                    Catch ex As Exception

                    End Try

                    DoSomething()
                    newrow = New String(19) {}

                    'Date****************
                    Try
                        ' The date is stored in the text form CStr gives, without the yyyy-MM-dd
                        ' step the file importers use.
                        Dim newdate As String = CStr(transaction.TransactionDate)
                        newrow(1) = newdate


                    Catch ex As Exception
                    End Try
                    'Date****************

                    'Change for backwards banking
                    Try

                        ' Either condition makes a DEBIT. An Amount of 40 with TransactionType
                        ' "DEBIT" becomes DEBIT with "40", and -40 with type "CREDIT" is also
                        ' DEBIT. The signed Amount is stored unchanged.
                        If transaction.Amount < 0 Or transaction.TransactionType = "DEBIT" Then
                            newrow(0) = "DEBIT"
                            newrow(6) = "Payment"
                            newrow(2) = CStr(transaction.Amount)
                        Else
                            newrow(0) = "CREDIT"
                            newrow(6) = "Receipt"
                            newrow(2) = CStr(transaction.Amount)
                        End If
                    Catch ex As Exception
                    End Try
                    'Change for backwards banking

                    'Description handled individually
                    '*********************************************


                    If Not IsNothing(transaction.StatementDescription) Then
                        ' Null and empty descriptions both become an empty string, so in this
                        ' routine slot 4 is never Nothing.
                        If Not String.IsNullOrEmpty(transaction.StatementDescription) Then


                            newrow(4) = transaction.StatementDescription
                        Else
                            newrow(4) = ""
                        End If
                    Else
                        newrow(4) = ""
                    End If
                    '*********************************************


                    newrow(3) = "1"
                    newrow(7) = counter
                    newrow(19) = transaction.Reference

                    'commment if statement to not exclude transactions with Amount = "0.00"
                    If transaction.Amount = 0 Then

                    Else
                        dt.Rows.Add(newrow)
                        counter = counter + 1
                    End If

                Next


            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, My.Forms.frmBankManager, False)

        End Try


    End Sub

    ''' <summary>
    ''' Maps the TransactionsModel shape. baseType decides the direction, description.original gives
    ''' the text and amount.amount gives the value. If baseType is neither DEBIT nor CREDIT, slots
    ''' 0, 2 and 6 stay Nothing, yet the line is still added when its amount is not zero.
    ''' </summary>
    Private Sub ImportFromOnline(ByVal transModel As Global.Palladium.ViewModels.YodleeIntegrationService.TransactionsModel, ByVal dt As DataTable)
        Dim counter As Integer = 1

        Dim newrow(7) As String '0 account Type, 1 transaction Date, 2 transaction amount , 3 tranid number, 4 transaction description, 5 cheque number, 6 type of transaction (inv)


        Try
            If Not IsNothing(transModel) Then


                For Each transaction In transModel.transaction
                    Try
                        ' The total shown is one less than the transaction count. With 10
                        ' transactions the label reads "Of 9" while the counter reaches 10.
                        mySplForm.lblStatus.Text = "Importing Statement Line ... " & counter & " Of " & transModel.transaction.Count - 1
                        mySplForm.proStatusBar.Maximum = transModel.transaction.Count - 1
                        mySplForm.proStatusBar.Value = counter
                    Catch ex As Exception

                    End Try

                    DoSomething()
                    newrow = New String(7) {}

                    'Date****************
                    Try
                        Dim newdate As Date = CDate(transaction.transactionDate)
                        newrow(1) = newdate


                    Catch ex As Exception

                    End Try



                    'Date****************

                    'Change for backwards banking
                    Try

                        ' The direction comes only from baseType. The amount is stored with
                        ' whatever sign the feed supplies.
                        If transaction.baseType = "DEBIT" Then
                            newrow(0) = "DEBIT"

                            newrow(6) = "Payment"
                            newrow(2) = CDec(transaction.amount.amount)
                        ElseIf transaction.baseType = "CREDIT" Then
                            newrow(0) = "CREDIT"

                            newrow(6) = "Receipt"
                            newrow(2) = CDec(transaction.amount.amount)

                        End If
                    Catch ex As Exception
                    End Try
                    'Change for backwards banking

                    'Description handled individually
                    '*********************************************


                    If Not IsNothing(transaction.description) Then
                        If Not String.IsNullOrEmpty(transaction.description.original) Then


                            newrow(4) = transaction.description.original
                        Else
                            newrow(4) = ""
                        End If
                    Else
                        newrow(4) = ""
                    End If
                    '*********************************************


                    newrow(3) = "1"
                    newrow(7) = counter


                    'commment if statement to not exclude transactions with Amount = "0.00"
                    If transaction.amount.amount = 0 Then

                    Else
                        dt.Rows.Add(newrow)
                        counter = counter + 1
                    End If

                Next


            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, My.Forms.frmBankManager, False)

        End Try


    End Sub

#End Region

#End Region


End Class
End Namespace
