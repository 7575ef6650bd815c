' Reads bank statement spreadsheets from four banks and appends their lines to a caller-supplied
' DataTable as eight-slot string arrays: type, date, amount, the constant "1", description,
' Payment or Receipt in slot 6, and a running line number in slot 7. Two readers drive Excel
' through COM and keep the rows between a header label and a footer marker. The other two load the
' file into a C1FlexGrid and turn it into a DataTable with helper methods. A date that cannot be
' parsed, and whose format GetDateFormat cannot detect, stops the import and sets the shared
' blnInvalidFile flag.
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO

Imports System.Windows
Imports Palladium.ViewModels
Imports Palladium.Entities
Imports Palladium.Common
Imports System.ComponentModel
Imports System.Management
Imports Microsoft.Office.Interop
Imports Palladium.Controls
Imports C1.Win.C1FlexGrid
Imports System.Globalization
Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl

#Region " Bank Statements "

#Region " Importing Statements Into System "


    ''' <summary>
    ''' Keeps worksheet rows from the "Trans Date" header to the row whose first cell contains
    ''' "PLEASE ADDRESS". Debits come from column 4 and are negated, credits come from column 5, and
    ''' the description comes from column 7.
    ''' </summary>
    Public Sub ImportExcel_GTBank(ByVal file As String, ByVal dt As DataTable)
        ' Counts only the rows actually added, so it serves as both the progress value and the
        ' line number stored in slot 7.
        Dim liner As Integer = 1
        Dim fileInfo As New FileInfo(file)
        Dim shtName As String = ""
        ' The sheet must carry the file's base name, so "Statement.xlsx" opens sheet "Statement".
        ' A file name with no dot makes Substring throw before Excel is started.
        shtName = fileInfo.Name.Substring(0, fileInfo.Name.LastIndexOf("."))

        Dim app As New Excel.Application()
        Dim wb As Excel.Workbook = Nothing
        Try
        wb = app.Workbooks.Open(file)
        ' A missing sheet throws here; the Finally still closes Excel and the exception goes to
        ' the caller, since there is no Catch.
        Dim ws As Excel.Worksheet = wb.Sheets(shtName)
        Dim rng As Excel.Range = ws.UsedRange

        Dim row As Integer
        Dim rowCount As Integer = rng.Rows.Count

        Dim data(7) As String
        Dim SaveRecord As Boolean = False
        ' Starts at the second row of the used range, and Cells is indexed relative to that range.
        ' The progress maximum is the row count less two, which need not match the number of rows
        ' kept.
        For row = 2 To rowCount
            Try
                mySplForm.lblStatus.Text = "Importing Statement Line ... " & liner & " Of " & rng.Rows.Count - 2
                mySplForm.proStatusBar.Maximum = rng.Rows.Count - 2
                mySplForm.proStatusBar.Value = liner
            Catch ex As Exception

            End Try
            DoSomething()

            ' A fresh array per row stops values from the previous line leaking into a row whose
            ' cells are empty.
            data = New String(7) {}


            Try
                ' An empty first cell makes Value.ToString throw; the outer Catch then skips the
                ' row and leaves SaveRecord unchanged.
                If rng.Cells(row, 1).Value.ToString = "Trans Date" Then
                    SaveRecord = True
                End If
                If rng.Cells(row, 1).Value.ToString.Contains("PLEASE ADDRESS") Then
                    SaveRecord = False
                End If
                ' The header row only switches saving on and is never stored itself.
                If SaveRecord And rng.Cells(row, 1).Value.ToString <> "Trans Date" Then


                    Try

                        data(1) = rng.Cells(row, 1).Value

                    Catch ex As Exception

                        Dim dateF As String = ""
                        ' Fallback when the cell value cannot be assigned directly: the text is
                        ' parsed with the detected format, rewritten as yyyy-MM-dd and converted
                        ' with CDate before being stored as text.
                        dateF = GetDateFormat(Convert.ToString(rng.Cells(row, 1).Value))
                        If dateF = "" Then
                            System.Windows.MessageBox.Show("Invalid date format. Please change the Date Format to yyyy-MM-dd.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                            blnInvalidFile = True
                            ' Leaves the loop at once. The Finally block still closes the
                            ' workbook, and rows already added remain in dt.
                            Exit Sub
                        Else
                            Dim dt123 = DateTime.ParseExact(rng.Cells(row, 1).Value, dateF, CultureInfo.InvariantCulture)
                            Dim dateIng As String = dt123.ToString("yyyy-MM-dd")
                            If IsDate(dateIng) Then
                                data(1) = CDate(dateIng)
                            End If
                        End If
                    End Try

                    Try

                        If rng.Cells(row, 4).Value.ToString.Trim.Length > 0 Then
                            ' With "1,250.00" the comma is removed, and the string times -1 is
                            ' evaluated as a number, giving -1250, which is stored back as text. A
                            ' non-numeric cell throws and leaves the row without an amount.
                            data(2) = rng.Cells(row, 4).Value.ToString.Replace(",", "") * -1
                            data(0) = "DEBIT"
                            data(6) = "Payment"
                        End If

                    Catch ex As Exception

                    End Try
                    Try
                        If rng.Cells(row, 5).Value.ToString.Trim.Length > 0 Then

                            ' Runs after the debit check, so if both amount columns are filled,
                            ' the credit values overwrite the debit ones.
                            data(0) = "CREDIT"
                            data(6) = "Receipt"
                            data(2) = rng.Cells(row, 5).Value.ToString.Replace(",", "")
                        End If

                    Catch ex As Exception

                    End Try
                    Try

                        data(4) = rng.Cells(row, 7).Value
                        data(3) = "1"
                    Catch ex As Exception

                    End Try
                    data(7) = liner

                    ' The array fills the table's columns in order, so dt needs at least eight
                    ' columns arranged as the slots above.
                    dt.Rows.Add(data)
                    liner += 1
                End If
            Catch ex As Exception

            End Try
        Next

        Finally
        Try

            ' Excel is closed when the import ends, including after the invalid-date Exit Sub
            ' or any error outside the per-row handlers.
            If wb IsNot Nothing Then wb.Close()
            app.Quit()
        Catch ex As Exception
        End Try
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the GTBank reader, with different markers: saving starts at "Create Date" and
    ''' stops at the row containing "Total Debits". Debits come from column 8, credits from column
    ''' 7, and the description from column 4.
    ''' </summary>
    Public Sub ImportExcel_ZenithBank(ByVal file As String, ByVal dt As DataTable)
        Dim liner As Integer = 1
        Dim fileInfo As New FileInfo(file)
        Dim shtName As String = ""
        shtName = fileInfo.Name.Substring(0, fileInfo.Name.LastIndexOf("."))

        Dim app As New Excel.Application()
        Dim wb As Excel.Workbook = Nothing
        Try
        wb = app.Workbooks.Open(file)
        Dim ws As Excel.Worksheet = wb.Sheets(shtName)
        Dim rng As Excel.Range = ws.UsedRange


        Dim row As Integer
        Dim rowCount As Integer = rng.Rows.Count

        Dim data(7) As String
        Dim SaveRecord As Boolean = False

        For row = 2 To rowCount
            Try
                mySplForm.lblStatus.Text = "Importing Statement Line ... " & liner & " Of " & rng.Rows.Count - 2
                mySplForm.proStatusBar.Maximum = rng.Rows.Count - 2
                mySplForm.proStatusBar.Value = liner
            Catch ex As Exception

            End Try
            DoSomething()
            Try

                data = New String(7) {}


                If rng.Cells(row, 1).Value.ToString = "Create Date" Then
                    SaveRecord = True
                End If
                If rng.Cells(row, 1).Value.ToString.Contains("Total Debits") Then
                    SaveRecord = False
                End If
                If SaveRecord And rng.Cells(row, 1).Value.ToString <> "Create Date" Then

                    Try

                        data(1) = rng.Cells(row, 1).Value.ToString

                    Catch ex As Exception

                        Dim dateF As String = ""
                        dateF = GetDateFormat(Convert.ToString(rng.Cells(row, 1).Value))
                        If dateF = "" Then
                            System.Windows.MessageBox.Show("Invalid date format. Please change the Date Format to yyyy-MM-dd.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                            blnInvalidFile = True
                            Exit Sub
                        Else
                            Dim dt123 = DateTime.ParseExact(rng.Cells(row, 1).Value, dateF, CultureInfo.InvariantCulture)
                            Dim dateIng As String = dt123.ToString("yyyy-MM-dd")
                            If IsDate(dateIng) Then
                                data(1) = CDate(dateIng)
                            End If
                        End If
                    End Try

                    Try

                        If rng.Cells(row, 8).Value.ToString.Trim.Length > 0 Then
                            data(0) = "DEBIT"
                            data(6) = "Payment"
                            ' The debit amount is copied with only its commas removed; unlike the
                            ' other readers, it is not negated.
                            data(2) = rng.Cells(row, 8).Value.ToString.Replace(",", "")
                        End If

                    Catch ex As Exception

                    End Try
                    Try
                        ' Checked after the debit column, so a filled credit cell decides the
                        ' final type and amount.
                        If rng.Cells(row, 7).Value.ToString.Trim.Length > 0 Then

                            data(0) = "CREDIT"
                            data(6) = "Receipt"
                            data(2) = rng.Cells(row, 7).Value.ToString.Replace(",", "")
                        End If

                    Catch ex As Exception

                    End Try
                    Try

                        data(4) = rng.Cells(row, 4).Value.ToString
                        data(3) = "1"
                    Catch ex As Exception

                    End Try
                    ' Any failure while adding the row is swallowed, and liner then stays
                    ' unchanged.
                    Try
                        data(7) = liner

                        dt.Rows.Add(data)
                        liner += 1
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception

            End Try
        Next

        Finally
        Try

            If wb IsNot Nothing Then wb.Close()
            app.Quit()
        Catch ex As Exception
        End Try
        End Try
    End Sub

    ''' <summary>
    ''' Reads the whole file through CreateDataTable_StanbicBankExcel and maps its Date, Cr/Dr,
    ''' Amount and Description columns. Every resulting row is added, with no header or footer
    ''' filtering.
    ''' </summary>
    Public Sub ImportExcel_Stanbic(ByVal file As String, ByVal dt As DataTable)

        ' Any error not caught inside the loop ends the import with a message and marks the file
        ' invalid, and rows added so far stay in dt.
        Try

            Dim liner As Integer = 1
            Dim dg As New C1FlexGrid()

            ' FileFlags.IncludeFixedCells loads the spreadsheet's header row into the grid as
            ' well, so the conversion helper can work from it.
            dg.LoadExcel(file, FileFlags.IncludeFixedCells)

            Dim ImpordDT As New DataTable
            ImpordDT = CreateDataTable_StanbicBankExcel(dg)

            Dim data(7) As String

            For Each dr As DataRow In ImpordDT.Rows

                Try
                    mySplForm.lblStatus.Text = "Importing Statement Line ... " & liner & " Of " & ImpordDT.Rows.Count
                    mySplForm.proStatusBar.Maximum = ImpordDT.Rows.Count
                    mySplForm.proStatusBar.Value = liner
                Catch ex As Exception

                End Try
                DoSomething()

                data = New String(7) {}


                Try

                    data(1) = dr("Date")

                Catch ex As Exception

                    Dim dateF As String = ""
                    dateF = GetDateFormat(Convert.ToString(dr("Date")))
                    If dateF = "" Then
                        System.Windows.MessageBox.Show("Invalid date format. Please change the Date Format to yyyy-MM-dd.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                        blnInvalidFile = True
                        Exit Sub
                    Else
                        Dim dt123 = DateTime.ParseExact(dr("Date"), dateF, CultureInfo.InvariantCulture)
                        Dim dateIng As String = dt123.ToString("yyyy-MM-dd")
                        If IsDate(dateIng) Then
                            data(1) = CDate(dateIng)
                        End If
                    End If
                End Try

                Try

                    ' Only a Cr/Dr value of "DR" (any case) counts as a debit. Any other value,
                    ' including a blank one, makes the row a credit.
                    If Convert.ToString(dr("Cr/Dr")).ToUpper = "DR" Then

                        If dr("Amount").ToString.Trim.Length > 0 Then
                            data(0) = "DEBIT"
                            data(6) = "Payment"
                            ' The amount is used without stripping commas; a value the
                            ' multiplication cannot convert throws, is caught, and the row is
                            ' added without type or amount.
                            data(2) = dr("Amount") * -1

                        End If
                    Else


                        If dr("Amount").ToString.Trim.Length > 0 Then
                            data(0) = "CREDIT"
                            data(6) = "Receipt"
                            data(2) = dr("Amount")
                        End If
                    End If

                Catch ex As Exception

                End Try
                Try
                    data(4) = dr("Description")
                    data(3) = "1"
                Catch ex As Exception

                End Try
                ' Set even when the amount block failed, so every row in ImpordDT gets a line
                ' number.
                data(7) = liner

                dt.Rows.Add(data)
                liner += 1
            Next
        Catch ex As Exception
            MsgBox("An error occured when trying to import the file" & vbCrLf & ex.ToString())
            blnInvalidFile = True
        End Try
    End Sub

    ''' <summary>
    ''' Maps Tran Date, Withdrawal, Deposit and Details through CreateDataTable. Unlike the Stanbic
    ''' reader it has no outer handler, so load or conversion errors reach the caller.
    ''' </summary>
    Public Sub ImportExcel_FCMB(ByVal file As String, ByVal dt As DataTable)
        Dim liner As Integer = 1
        Dim dg As New C1FlexGrid()
        dg.LoadExcel(file, FileFlags.IncludeFixedCells)


        Dim ImpordDT As New DataTable
        ImpordDT = CreateDataTable(dg, 0)

        Dim data(7) As String

        For Each dr As DataRow In ImpordDT.Rows


            Try
                mySplForm.lblStatus.Text = "Importing Statement Line ... " & liner & " Of " & ImpordDT.Rows.Count
                mySplForm.proStatusBar.Maximum = ImpordDT.Rows.Count
                mySplForm.proStatusBar.Value = liner
            Catch ex As Exception

            End Try
            DoSomething()

            data = New String(7) {}


            ' The opening balance line is left out; it is matched on the exact text of Details.
            If dr("Details").ToString <> "Opening Balance" Then


                Try

                    ' Convert.ToDateTime parses in the current culture; only when that throws is
                    ' GetDateFormat consulted.
                    data(1) = Convert.ToDateTime((dr("Tran Date")))

                Catch ex As Exception

                    Dim dateF As String = ""
                    dateF = GetDateFormat(Convert.ToString(dr("Tran Date")))
                    If dateF = "" Then
                        System.Windows.MessageBox.Show("Invalid date format. Please change the Date Format to yyyy-MM-dd.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                        blnInvalidFile = True
                        Exit Sub
                    Else
                        Dim dt123 = DateTime.ParseExact(dr("Tran Date"), dateF, CultureInfo.InvariantCulture)
                        Dim dateIng As String = dt123.ToString("yyyy-MM-dd")
                        If IsDate(dateIng) Then
                            data(1) = CDate(dateIng)
                        End If
                    End If
                End Try

                Try

                    If dr("Withdrawal").ToString.Trim.Length > 0 Then
                        data(0) = "DEBIT"
                        data(6) = "Payment"
                        data(2) = dr("Withdrawal").ToString.Replace(",", "") * -1
                    End If

                Catch ex As Exception

                End Try
                Try
                    ' Evaluated after Withdrawal, so a row with both amounts filled ends up as a
                    ' credit.
                    If dr("Deposit").ToString.Trim.Length > 0 Then
                        data(0) = "CREDIT"
                        data(6) = "Receipt"
                        data(2) = dr("Deposit").ToString.Replace(",", "")
                    End If

                Catch ex As Exception

                End Try
                Try
                    data(4) = dr("Details")
                    data(3) = "1"
                Catch ex As Exception

                End Try
                data(7) = liner
                Try
                    ' A row with neither amount leaves data(0) as Nothing, so Trim throws. The
                    ' Catch swallows it, the row is dropped and liner does not advance.
                    If Len(data(0).Trim) > 0 Then
                        dt.Rows.Add(data)
                        liner += 1
                    End If

                Catch ex As Exception

                End Try
            End If
        Next
    End Sub

#End Region


#End Region


End Class
End Namespace
