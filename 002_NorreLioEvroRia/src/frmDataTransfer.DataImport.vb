Imports System.Data.SqlClient

Partial Public Class frmDataTransfer
    Inherits System.Windows.Forms.Form

#Region "< Data Import >"
    ''' <summary>
    ''' Copies each ticked part of the source package into its staging table in the company
    ''' database. The parts run in the order of DataImportCompleted's counts, part n being fetch
    ''' code 100 + n of FetchPastelData / FetchEvolutionData. A part that fails is reported and the
    ''' others go on; the counts on the boxes are read again at the end.
    ''' </summary>
    Private Sub DataImport()
        Dim chkParts() As CheckBox = {chkTransfer01, chkTransfer02, chkTransfer05, chkTransfer06, chkTransfer07, chkTransfer08,
                                      chkTransfer09, chkTransfer10, chkTransfer11, chkTransfer12, chkTransfer13, chkTransfer14,
                                      chkTransfer15, chkTransfer16, chkTransfer17, chkTransfer18, chkTransfer20, chkTransfer22,
                                      chkTransfer23, chkTransfer03, chkTransfer04, chkTransfer19, chkTransfer21}
        Dim strTables() As String = {"LedgerMaster", "FinancialCategories", "TaxParameters", "TaxDescription", "CustomerMaster", "CustomerCategories",
                                     "DeliveryAddresses", "SalesmanMaster", "SupplierMaster", "SupplierCategories", "Inventory", "InventoryCategory",
                                     "InventoryGroups", "MultiStore", "CurrencyFile", "LedgerParameters", "MultiStoreTrn", "CashBookCurrency",
                                     "CostCodes", "HistoryHeader", "HistoryLines", "LedgerTransactions", "OpenItem"}

        Dim intSelected As Integer = chkParts.Count(Function(chk) chk.Checked)
        If intSelected = 0 Then
            MessageBox.Show("Please select the data to import.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim lstErrors As New List(Of String)
        proStatusBar.Minimum = 0
        proStatusBar.Maximum = intSelected
        proStatusBar.Value = 0
        For intPart As Integer = 0 To chkParts.Length - 1
            If chkParts(intPart).Checked = False Then Continue For
            lblStatus.Text = "Importing: " & strTables(intPart) & "..."
            Application.DoEvents()
            Try
                Dim objEvo As Object = Nothing
                If strTables(intPart) = "CustomerMaster" Or strTables(intPart) = "SupplierMaster" Then objEvo = optEvolution.Checked
                WriteStagingTable(cn, "tblUtilityPerv" & strTables(intPart), FetchPart(100 + intPart), objEvo)
            Catch ex As Exception
                lstErrors.Add(strTables(intPart) & ": " & ex.Message)
            End Try
            proStatusBar.Value += 1
        Next

        lblStatus.Text = ""
        lblTransferCompleted.Visible = DataImportCompleted()
        If lstErrors.Count = 0 Then
            MessageBox.Show("Data Import Completed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Data Import Completed With Errors:" & vbNewLine & vbNewLine & String.Join(vbNewLine, lstErrors), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Reads one part from the source. From the Pastel source the history (header, lines, open
    ''' items) is read a year at a time from its first to its last date (or from the overriding
    ''' minimum date), and the ledger transactions 5,000 at a time after the last AutoNumber read.
    ''' </summary>
    Private Function FetchPart(ByVal intFetchSQL As Integer) As List(Of DataTable)
        Dim lstData As New List(Of DataTable)
        If optEvolution.Checked = True Then
            lstData.Add(FetchEvolutionData(intFetchSQL).Tables("Import"))
            Return lstData
        End If

        Select Case intFetchSQL
            Case 119, 120, 122
                Dim intSpan As Integer = 123
                If intFetchSQL = 120 Then intSpan = 124
                If intFetchSQL = 122 Then intSpan = 125
                Dim rowSpan As DataRow = FetchPastelData(intSpan, False).Tables("Import").Rows(0)
                If Not IsDBNull(rowSpan("MinDate")) And Not IsDBNull(rowSpan("MaxDate")) Then
                    Dim dteStart As Date = CDate(rowSpan("MinDate")).Date
                    Dim dteLast As Date = CDate(rowSpan("MaxDate"))
                    Do While dteStart <= dteLast
                        Dim dteEnd As Date = dteStart.AddYears(1)
                        lstData.Add(FetchPastelData(intFetchSQL, False, "", 0L, "", "", 1, dteStart, dteEnd, 0L).Tables("Import"))
                        dteStart = dteEnd
                    Loop
                End If
            Case 121
                Dim lngAutoNo As Long = 0
                Do
                    Dim tblBatch As DataTable = FetchPastelData(121, False, "", 0L, "", "", 1, Date.MinValue, Date.MinValue, lngAutoNo).Tables("Import")
                    lstData.Add(tblBatch)
                    If tblBatch.Rows.Count < 5000 Then Exit Do
                    For Each rowBatch As DataRow In tblBatch.Rows
                        If CLng(rowBatch("AutoNumber")) > lngAutoNo Then lngAutoNo = CLng(rowBatch("AutoNumber"))
                    Next
                Loop
            Case Else
                lstData.Add(FetchPastelData(intFetchSQL, False).Tables("Import"))
        End Select
        Return lstData
    End Function
#End Region

End Class
