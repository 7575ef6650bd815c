' Normalises a bank-manager row and routes it to a refresh routine chosen by its account type,
' then adjusts signs by document type and recalculates. It also picks a statement importer from
' the custom-layout flag, the file extension and the selected bank name. Some statement layouts
' are converted from a C1FlexGrid into a DataTable by finding the row whose cells all match a
' fixed set of bank column titles. The FNB interim flags are cleared at the start of each import,
' and two of the grid builders set `blnFNBIntrimVerified` again once they find that header row.
Imports System.ComponentModel
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Mvvm.UI.Interactivity
Imports DevExpress.Xpf.Ribbon
Imports MimeKit
Imports Palladium.Controls
Imports Palladium.DAL
Imports Palladium.Entities
Imports Palladium.Entities.FNB
Imports Palladium.Entities.Standard_Bank
Imports Palladium.Entities.Yodlee
Imports Palladium.Entities.Yodlee.Feeds
Imports Palladium.ViewModels
Imports PalladiumControls
Imports PalladiumControls.secControls
Imports PalladiumEntities.Mail

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl


    ''' <summary>
    ''' Refreshes the screen for one row: it fills in defaults, dispatches by account type, adjusts
    ''' signs by document type and reruns the calculation, all inside one grid data-update batch.
    ''' </summary>
    Public Sub RefreshBM(bmRow As BMSetup)

        ' A missing row returns before `BeginDataUpdate`, so there is no begin without a matching
        ' end.
        If IsNothing(bmRow) Then Exit Sub
        gcBankManager.BeginDataUpdate()
        Try
            ' An empty or missing reference defaults to the source document text box. The catch
            ' applies the same default if reading or testing the property throws.
            If IsNothing(bmRow.Reference) Or String.IsNullOrEmpty(bmRow.Reference) Then
                bmRow.Reference = txtSourceDoc.Text
            End If
        Catch ex As Exception
            bmRow.Reference = txtSourceDoc.Text
        End Try
        Try
            ' A null comment becomes an empty string, so later code always sees a string value.
            If IsNothing(bmRow.Comment) Or String.IsNullOrEmpty(bmRow.Comment) Then
                bmRow.Comment = String.Empty
            End If
        Catch ex As Exception
            bmRow.Comment = String.Empty
        End Try
        ' Both account type and document type are required. Without them only the defaults above
        ' are applied, with no dispatch, sign change or recalculation.
        If IsNothing(bmRow.AccountType) = False And IsNothing(bmRow.DocumentType) = False Then

            ' Matching is case-insensitive. The customer and vendor cases follow whatever
            ' `PL_NameCustomer` and `PL_NameVendors` hold, lowered in the same way.
            Select Case bmRow.AccountType.ToLower
                Case "general ledger"
                    RefreshGeneralLedger(bmRow)
                Case "bank transfer"
                    RefreshBankExchange(bmRow)
                Case PL_NameCustomer.ToLower
                    RefreshCustomers(bmRow, Nothing)
                Case PL_NameVendors.ToLower
                    RefreshVendors(bmRow)
                ' Any other account type is treated as local currency: the exchange controls are
                ' hidden and the rate is pinned to 1 by setting its minimum, maximum and value to
                ' 1.
                Case Else
                    'Not Supported yet!
                    bmRow.isForeign = False
                    lblCustExchange.Label = "Exchange:"
                    lblCustExchange.Visibility = Visibility.Hidden
                    nudCustExchange.Visibility = Visibility.Hidden
                    cmdCustExchange.Visibility = Visibility.Hidden
                    nudCustExchange.MinValue = 1
                    nudCustExchange.MaxValue = 1
                    nudCustExchange.Value = 1
                    lblTotalAmt.Label = "Total:"
            End Select

            ' The document type comparison is case-sensitive. Receipt and Payment pass opposite
            ' flags to `ChangeSign` for amount, tax and total, while any other document type
            ' leaves the signs as they are.
            If bmRow.DocumentType = "Receipt" Then
                bmRow.Amount = ChangeSign(bmRow.Amount, True)
                bmRow.Tax = ChangeSign(bmRow.Tax, True)
                bmRow.Total = ChangeSign(bmRow.Total, True)
                gcAllocations.Columns("ReceiptAmount").Header = "Receipt Amount"
            End If

            If bmRow.DocumentType = "Payment" Then
                bmRow.Amount = ChangeSign(bmRow.Amount, False)
                bmRow.Tax = ChangeSign(bmRow.Tax, False)
                bmRow.Total = ChangeSign(bmRow.Total, False)
                gcAllocations.Columns("ReceiptAmount").Header = "Payment Amount"
            End If
            ' Runs after the sign changes, so the calculation sees the adjusted amount, tax and
            ' total.
            CalcIT(True, Nothing, 0D)

        End If
        gcBankManager.EndDataUpdate()
    End Sub

    ''' <summary>
    ''' Chooses one importer and returns right after it. `transModel` is read only for `.json`
    ''' files, and every other path ignores it.
    ''' </summary>
    Public Sub importStatement(strStatementPath As String, dtStatement As DataTable, Optional ByRef transModel As List(Of StatementImportEntity) = Nothing)
        ' Clears the FNB interim flags so a previous FNB import cannot leave them set for this
        ' file.
        blnFNBIntrim = False
        blnFNBIntrimVerified = False
        Dim strExtension As String = Path.GetExtension(strStatementPath).ToLower
        Dim strStatmentFile As String = Path.GetFileNameWithoutExtension(strStatementPath)
        ' The selected bank name is lowered so the `Case` labels below match regardless of case.
        Dim srcBank As String = strImportedBankStatement.ToLower

        ' A custom layout takes precedence over both the extension and the bank.
        If blnIsCustomLayout = True Then
            ImportCustomStatement(strStatementPath, dtStatement, srcBank)
            Exit Sub
        End If

        If strExtension = ".ofc" Then
            ImportOFC(strStatementPath, dtStatement)
            Exit Sub
        End If
        If strExtension = ".ofx" Then
            ImportOFX(strStatementPath, dtStatement)
            Exit Sub
        End If
        ' A `.qif` file returns without importing anything.
        If strExtension = ".qif" Then

            Exit Sub
        End If
        ' Two banks have their own text readers, and every other bank falls through to the generic
        ' text import.
        If strExtension = ".txt" Then
            Select Case srcBank
                Case "standard bank business online"
                    ImportStandardBankTxt(strStatementPath, dtStatement)
                    Exit Sub
                Case "arion banki"
                    ImportArionBankiTxt(strStatementPath, dtStatement)
                    Exit Sub
            End Select
            ImportText(strStatementPath, dtStatement)
            Exit Sub
        End If

        If strExtension = ".csv" Then
            Select Case srcBank
                Case "absa"
                    ImportExcel_ABSACSV(strStatementPath, dtStatement)
                    Exit Sub
                Case "diamond bank"
                    ImportExcel_DiamondCSV(strStatementPath, dtStatement)
                    Exit Sub
                ' Plain FNB marks the import as FNB (`blnFNBIntrim`) but not interim. The interim
                ' case below sets both flags. In each case `blnFNBIntrimVerified` starts `False`
                ' until a grid builder confirms the header row.
                Case "fnb"
                    blnIsFNBInterim = False
                    blnFNBIntrim = True
                    blnFNBIntrimVerified = False
                    ImportCSV_FNB(strStatementPath, dtStatement)

                    Exit Sub

                Case "fnb business online"
                    ImportExcel_FNBBusiness(strStatementPath, dtStatement)
                    Exit Sub
                Case "fnb (interim)"
                    blnIsFNBInterim = True
                    blnFNBIntrim = True
                    blnFNBIntrimVerified = False
                    ImportCSV_FNBInterim(strStatementPath, dtStatement)
                    Exit Sub
                Case "standard bank business online"
                    ImportCSV_StandardBankBusinessOnline(strStatementPath, dtStatement)
                    Exit Sub
                Case "nedbank"
                    ImportExcel_NEDCSV(strStatementPath, dtStatement, 5)
                    Exit Sub
                Case "stanbic"
                    ImportCSV_StanbicBank(strStatementPath, dtStatement)
                    Exit Sub
            End Select
            ' A CSV from any bank not listed above uses the generic CSV reader.
            ImportCSV_Else(strStatementPath, dtStatement)
            Exit Sub
        End If

        ' Named banks get dedicated Excel readers. Otherwise `.xlsx` and `.xls` are sent to
        ' different generic readers.
        If strExtension = ".xls" Or strExtension = ".xlsx" Then
            Select Case srcBank
                Case "diamond bank"
                    ImportExcel_DiamondBank(strStatementPath, dtStatement)
                    Exit Sub
                Case "fcmb"
                    ImportExcel_FCMB(strStatementPath, dtStatement)
                    Exit Sub
                Case "gtbank"
                    ImportExcel_GTBank(strStatementPath, dtStatement)
                    Exit Sub
                Case "stanbic"
                    ImportExcel_Stanbic(strStatementPath, dtStatement)
                    Exit Sub
                Case "zenith bank"
                    ImportExcel_ZenithBank(strStatementPath, dtStatement)
                    Exit Sub
                Case "fnb"
                    ImportExcel_FNB(strStatementPath, dtStatement)
                    Exit Sub
                Case "fnb (interim)"
                    ImportExcel_FNBInterim(strStatementPath, dtStatement)
                    Exit Sub
                Case "standard bank business online"
                    ImportExcel_StandardBankBusinessOnline(strStatementPath, dtStatement)
                    Exit Sub
            End Select
            If strExtension = ".xlsx" Then
                ImportExcelSX(strStatementPath, dtStatement)
                Exit Sub
            End If
            ImportExcel(strStatementPath, dtStatement)
            Exit Sub
        End If
        ' A `.json` file takes its transactions from `transModel` instead of reading the path.
        If strExtension = ".json" Then
            ImportFromOnline(transModel, dtStatement)
            Exit Sub
        End If

        ' Any other extension reaches this line without importing anything.
        dtStatement = Nothing
    End Sub

    ''' <summary>
    ''' Builds a table from an FNB interim grid, but only when the grid has exactly 6 columns and
    ''' one row's cells are all FNB interim titles. Otherwise it returns an empty table and leaves
    ''' the verified flag unchanged.
    ''' </summary>
    Private Function CreateDataTable_FNBInterim(flex As C1.Win.C1FlexGrid.C1FlexGrid) As DataTable
        Dim dt As Object = New DataTable
        Dim iHeaderRow As Integer = 0
        Dim blnFound As Boolean = False
        Dim lstHeaders As New List(Of String)(New String() {"Effective Date", "Description", "Reference", "Service Fee", "Amount", "Balance"})

        ' A row is the header only if every scanned cell is in the title list. The first
        ' non-matching cell rejects the row. `CStr(Nothing)` gives an empty string, which is not
        ' in the list, so a blank cell also fails. Only membership is checked, so the order of the
        ' titles does not matter.
        If flex.Cols.Count = 6 Then
            For iRow As Integer = 0 To flex.Rows.Count - 1
                For iCol As Integer = flex.Cols.Fixed - 1 To flex.Cols.Count - 1
                    Dim cellValue As Object = flex(iRow, iCol)
                    If lstHeaders.Contains(CStr(cellValue)) Then
                        blnFound = True
                    Else
                        blnFound = False
                        Exit For
                    End If
                    ' Recorded on each matching cell. Once a full row matches, the outer loop
                    ' stops and this holds that row's index.
                    iHeaderRow = iRow
                Next
                If blnFound Then Exit For
            Next
        End If

        If blnFound Then
            For iCol As Integer = flex.Cols.Fixed - 1 To flex.Cols.Count - 1
                Dim col As Object = flex.Cols(iCol)
                Dim colName As Object = flex(iHeaderRow, iCol)
                ' Each table column takes the grid column's data type, or `Object` when none is
                ' set. `DataTable.Columns.Add` throws if two header cells hold the same title.
                Dim colType As Object = If(col.DataType Is Nothing, GetType(Object), col.DataType)
                dt.Columns.Add(colName, colType)
            Next

            ' For example, with `Rows.Fixed` = 1 and the header at row 0, copying starts at row 1,
            ' just below the header.
            For iRow As Integer = flex.Rows.Fixed + iHeaderRow To flex.Rows.Count - 1
                Dim newRow As Object = dt.NewRow
                For iCol As Integer = flex.Cols.Fixed - 1 To flex.Cols.Count - 1
                    Dim cellValue As Object = flex(iRow, iCol)
                    If cellValue IsNot Nothing Then
                        ' With `Cols.Fixed` = 1, grid columns 0 to 5 map to table columns 0 to 5,
                        ' since the index is `iCol - 1 + 1`.
                        newRow(iCol - flex.Cols.Fixed + 1) = cellValue
                    End If
                Next
                ' Every row is added, including rows whose cells were all empty. Those cells keep
                ' the table's default values.
                dt.Rows.Add(newRow)
            Next
            ' Signals that a recognised FNB interim header was found, after `importStatement` had
            ' cleared this flag.
            blnFNBIntrimVerified = True
        End If

        Return dt
    End Function

    ''' <summary>
    ''' Applies the same header scan and copy to a 10-column Standard Bank Business Online grid. The
    ''' title list includes ";" as an accepted header cell.
    ''' </summary>
    Private Function CreateDataTable_StandardBankBusinessOnline(flex As C1.Win.C1FlexGrid.C1FlexGrid) As DataTable
        Dim dt As Object = New DataTable
        Dim iHeaderRow As Integer = 0
        Dim blnFound As Boolean = False
        Dim lstHeaders As New List(Of String)(New String() {"Date", "Value Date", "Statement Number", "Description", "Amount", "Balance", "Type", "Originator Reference", "Customer Reference", ";"})

        If flex.Cols.Count = 10 Then
            For iRow As Integer = 0 To flex.Rows.Count - 1
                For iCol As Integer = flex.Cols.Fixed - 1 To flex.Cols.Count - 1
                    Dim cellValue As Object = flex(iRow, iCol)
                    If lstHeaders.Contains(CStr(cellValue)) Then
                        blnFound = True
                    Else
                        blnFound = False
                        Exit For
                    End If
                    iHeaderRow = iRow
                Next
                If blnFound Then Exit For
            Next
        End If

        If blnFound Then
            For iCol As Integer = flex.Cols.Fixed - 1 To flex.Cols.Count - 1
                Dim col As Object = flex.Cols(iCol)
                Dim colName As Object = flex(iHeaderRow, iCol)
                Dim colType As Object = If(col.DataType Is Nothing, GetType(Object), col.DataType)
                dt.Columns.Add(colName, colType)
            Next

            For iRow As Integer = flex.Rows.Fixed + iHeaderRow To flex.Rows.Count - 1
                Dim newRow As Object = dt.NewRow
                For iCol As Integer = flex.Cols.Fixed - 1 To flex.Cols.Count - 1
                    Dim cellValue As Object = flex(iRow, iCol)
                    If cellValue IsNot Nothing Then
                        newRow(iCol - flex.Cols.Fixed + 1) = cellValue
                    End If
                Next
                dt.Rows.Add(newRow)
            Next
            ' Sets the same verified flag as the FNB interim builder when the header is found.
            blnFNBIntrimVerified = True
        End If

        Return dt
    End Function

    ''' <summary>
    ''' Applies the same scan to a 16-column Stanbic grid. Unlike the other two builders, it skips
    ''' rows with no values and never touches the verified flag.
    ''' </summary>
    Private Function CreateDataTable_StanbicBank(flex As C1.Win.C1FlexGrid.C1FlexGrid) As DataTable
        Dim dt As Object = New DataTable
        Dim iHeaderRow As Integer = 0
        Dim blnFound As Boolean = False
        Dim lstHeaders As New List(Of String)(New String() {"Sl No.", "Date", "Description", "Txn Srl No.", "Tran ID", "Check No.", "Cr/Dr", "Transaction Amount", "Balance Amount", "Original Amt", "Original Currency", "Conversion Rate", "Txn. Memo", "Txn. Category", "Txn. Pst. Date.", "Txn. Value Date."})

        If flex.Cols.Count = 16 Then
            For iRow As Integer = 0 To flex.Rows.Count - 1
                For iCol As Integer = flex.Cols.Fixed - 1 To flex.Cols.Count - 1
                    Dim cellValue As Object = flex(iRow, iCol)
                    If lstHeaders.Contains(CStr(cellValue)) Then
                        blnFound = True
                    Else
                        blnFound = False
                        Exit For
                    End If
                    iHeaderRow = iRow
                Next
                If blnFound Then Exit For
            Next
        End If

        If blnFound Then
            For iCol As Integer = flex.Cols.Fixed - 1 To flex.Cols.Count - 1
                Dim col As Object = flex.Cols(iCol)
                Dim colName As Object = flex(iHeaderRow, iCol)
                Dim colType As Object = If(col.DataType Is Nothing, GetType(Object), col.DataType)
                dt.Columns.Add(colName, colType)
            Next

            For iRow As Integer = flex.Rows.Fixed + iHeaderRow To flex.Rows.Count - 1
                Dim newRow As Object = dt.NewRow
                ' Assumed empty until a non-null cell is copied. A row made up only of null cells
                ' is not added to the table.
                Dim blnEmptyRow As Boolean = True
                For iCol As Integer = flex.Cols.Fixed - 1 To flex.Cols.Count - 1
                    Dim cellValue As Object = flex(iRow, iCol)
                    If cellValue IsNot Nothing Then
                        newRow(iCol - flex.Cols.Fixed + 1) = cellValue
                        blnEmptyRow = False
                    End If
                Next
                If Not blnEmptyRow Then
                    dt.Rows.Add(newRow)
                End If
            Next
        End If

        Return dt
    End Function
End Class
End Namespace
