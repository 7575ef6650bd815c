' Holds helper routines of the data transfer form that read SQL Server staging tables through the
' shared connection cn and reflect the results in the form's checkboxes and connection fields.
' LoadWizardSetupConnection fills the data source list and restores saved connection settings.
' DataImportCompleted counts the rows in 23 staging tables and relabels the checkboxes with those
' counts. CheckMinimumDate uses the same checkboxes to warn when history or open item rows fall
' before a chosen date. Each database routine opens cn only if it is not already open and closes
' it in its Finally block, so no routine leaves the connection open for the next one.
Imports System.Data.SqlClient

Partial Public Class frmDataTransfer
    Inherits System.Windows.Forms.Form

#Region "< API's / Declarations / Structures / Enumerators >"
#Region "< Database Declarations >"
#End Region
#End Region
#Region "< Controls >"
#End Region
#Region "< Check Minimum Date(s) >"
    ''' <summary>
    ''' Returns False only when the user answers No to a warning. Every other path returns True,
    ''' including both early exits and any exception.
    ''' </summary>
    Private Function CheckMinimumDate() As Boolean
        ' The date check applies only while the override checkbox is both visible and checked.
        ' Otherwise the method returns True without touching the database.
        If chkOverride.Visible = False Then Return True
        If chkOverride.Checked = False Then Return True

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The parameter takes only the date part of the picker value, so rows dated earlier on
            ' the chosen day itself are not counted.
            Dim dtStartDate As DateTime = dtpMinDate.Value
            Dim strMessage As String = ""
            ' One command and its single @MinDate parameter are reused for all three queries; only
            ' CommandText changes between passes.
            Dim cmdCommand As New SqlCommand
            cmdCommand.Connection = cn
            cmdCommand.Parameters.AddWithValue("@MinDate", dtStartDate.Date)

            ' Three passes, in order: history header (chkTransfer03), history lines
            ' (chkTransfer04) and open items (chkTransfer21). DataImportCompleted labels these
            ' same checkboxes 20, 21 and 23.
            For intLoopCounter As Integer = 0 To 2
                ' The count is reset each pass, so a table whose checkbox is cleared keeps a count
                ' of 0 and raises no prompt.
                Dim lngRecordCount As Integer = 0

                Select Case intLoopCounter
                    Case 0
                        If chkTransfer03.Checked = True Then
                            cmdCommand.CommandText = "SELECT COUNT(DocumentType) FROM tblUtilityPervHistoryHeader WHERE DocumentDate < @MinDate"
                            lngRecordCount = CInt(cmdCommand.ExecuteScalar)
                        End If
                    Case 1
                        If chkTransfer04.Checked = True Then
                            cmdCommand.CommandText = "SELECT COUNT(UserId) FROM tblUtilityPervHistoryLines WHERE DDate < @MinDate"
                            lngRecordCount = CInt(cmdCommand.ExecuteScalar)
                        End If
                    Case 2
                        If chkTransfer21.Checked = True Then
                            cmdCommand.CommandText = "SELECT COUNT(DC) FROM tblUtilityPervOpenItem WHERE dDate < @MinDate"
                            lngRecordCount = CInt(cmdCommand.ExecuteScalar)
                        End If
                End Select

                ' Example: 5 history header rows before the chosen date show "History Header
                ' Transactions exist prior to the Overrided Minimum Date." with "Transaction
                ' Count: 5". Yes moves on to the history lines pass.
                If lngRecordCount > 0 Then
                    Dim strTransactionType As String = ""

                    ' The second Select maps the same pass index to the caption used in the
                    ' message, so its cases must stay in the same order as the query cases above.
                    Select Case intLoopCounter
                        Case 0
                            strTransactionType = "History Header"
                        Case 1
                            strTransactionType = "History Line"
                        Case 2
                            strTransactionType = "Open Item"
                    End Select

                    strMessage = strTransactionType & " Transactions exist prior to the Overrided Minimum Date." & vbNewLine & vbNewLine & "Transaction Count: " & lngRecordCount.ToString & vbNewLine & vbNewLine & "Would you like to Continue?"
                    ' Answering No returns False at once, and the remaining tables are not
                    ' checked.
                    If MessageBox.Show(strMessage, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                        Return False
                    End If
                End If
            Next

            ' Reached when no checked table has earlier rows or when every prompt was answered
            ' Yes.
            Return True
        Catch Ex As Exception
            ' A failed open or query is not reported and lets the transfer go ahead as though no
            ' earlier rows were found.
            Return True
        Finally
            ' Any error raised while closing the connection is discarded so it cannot replace the
            ' value already being returned.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch Ex As System.Exception
            End Try
        End Try
    End Function
#End Region
#Region "< Clear Transfer >"
    ''' <summary>
    ''' Sets all 23 transfer checkboxes, chkTransfer01 through chkTransfer23, to the value passed
    ''' in, so one call selects or clears every transfer.
    ''' </summary>
    Private Sub ClearTransfer(ByVal [Checked] As Boolean)
        Me.chkTransfer01.Checked = [Checked]
        Me.chkTransfer02.Checked = [Checked]
        Me.chkTransfer03.Checked = [Checked]
        Me.chkTransfer04.Checked = [Checked]
        Me.chkTransfer05.Checked = [Checked]
        Me.chkTransfer06.Checked = [Checked]
        Me.chkTransfer07.Checked = [Checked]
        Me.chkTransfer08.Checked = [Checked]
        Me.chkTransfer09.Checked = [Checked]
        Me.chkTransfer10.Checked = [Checked]
        Me.chkTransfer11.Checked = [Checked]
        Me.chkTransfer12.Checked = [Checked]
        Me.chkTransfer13.Checked = [Checked]
        Me.chkTransfer14.Checked = [Checked]
        Me.chkTransfer15.Checked = [Checked]
        Me.chkTransfer16.Checked = [Checked]
        Me.chkTransfer17.Checked = [Checked]
        Me.chkTransfer18.Checked = [Checked]
        Me.chkTransfer19.Checked = [Checked]
        Me.chkTransfer20.Checked = [Checked]
        Me.chkTransfer21.Checked = [Checked]
        Me.chkTransfer22.Checked = [Checked]
        Me.chkTransfer23.Checked = [Checked]
    End Sub
#End Region
#Region "< Load Wizard From Setup Connection >"
    ''' <summary>
    ''' Fills cboDataSource with ODBC data sources, loads the customer and vendor captions, then
    ''' restores any saved connection settings. TestConnection runs only when saved settings were
    ''' found and no exception occurred.
    ''' </summary>
    Private Sub LoadWizardSetupConnection()
        Dim lngAllocate As IntPtr
        Dim strOutput As String, strDescription As String
        Dim intOutputLength, intDescriptionLength, intReturn As Short
        Dim blnTest As Boolean = False
        Try
            ' The list is cleared first so repeated calls do not add the same data sources twice.
            Me.cboDataSource.Items.Clear()

            ' When allocation returns -1 the enumeration is skipped and the list stays empty.
            If SQLAllocEnv(lngAllocate) <> -1 Then

                ' intReturn starts at 0, so the body runs at least once. The loop ends at the
                ' first nonzero return code.
                Do Until intReturn <> 0
                    ' Both buffers are refilled with 1024 spaces on each pass, matching the buffer
                    ' length passed in the call.
                    strOutput = Space(1024)
                    strDescription = Space(1024)

                    intReturn = SQLDataSources(lngAllocate, 1, strOutput, 1024, intOutputLength, strDescription, 1024, intDescriptionLength)

                    ' The returned lengths trim each padded buffer down to the text actually
                    ' written.
                    strOutput = Mid$(strOutput, 1, intOutputLength)
                    strDescription = Mid$(strDescription, 1, intDescriptionLength)

                    ' Skips entries whose trimmed name is empty or blank. Example: a returned
                    ' length of 0 gives "" on both sides, so nothing is added.
                    If strOutput <> Space(intOutputLength) Then
                        ' Only sources whose description starts with the nine characters
                        ' "Pervasive" are listed; the name, not the description, is added.
                        If Mid$(strDescription, 1, 9) = "Pervasive" Then
                            Me.cboDataSource.Items.Add(strOutput)
                        End If
                    End If
                Loop

            End If

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Only the first row of tblCoOptsN is read. A non-empty value replaces PL_NameCustomer
            ' or PL_NameVendors, and an empty one leaves the current caption in place.
            Dim cm As New SqlCommand("SELECT strCustomers, strVendors FROM tblCoOptsN", cn)
            Using RdrInfo As SqlDataReader = cm.ExecuteReader()
                If RdrInfo.HasRows Then
                    RdrInfo.Read()

                    ' A DBNull in either column makes CStr throw, and the Catch then reports the
                    ' error and skips the saved settings.
                    If Len(CStr(RdrInfo.Item(0))) > 0 Then PL_NameCustomer = CStr(RdrInfo.Item(0))
                    If Len(CStr(RdrInfo.Item(1))) > 0 Then PL_NameVendors = CStr(RdrInfo.Item(1))
                End If
                RdrInfo.Close()
            End Using

            ' The row count decides between restoring saved settings and falling back to default
            ' selections.
            Dim cmdCount As New SqlCommand("SELECT COUNT(strUser) FROM tblUtilitySetupConnection", cn)
            Dim lngCount As Integer = CInt(cmdCount.ExecuteScalar())

            If lngCount > 0 Then
                Dim cmdUser As New SqlCommand("SELECT * FROM tblUtilitySetupConnection", cn)
                Using RdrUser As SqlDataReader = cmdUser.ExecuteReader()

                    ' Every row is read and each one overwrites the same controls, so the last row
                    ' returned decides which option and values are shown.
                    Do While RdrUser.Read()

                        ' bitEvo picks the layout: True fills the Evolution company and server
                        ' fields; False fills the Pastel Partner data source name and connection
                        ' type. Both set the user and password boxes.
                        Select Case CBool(RdrUser.Item("bitEvo"))
                            Case True
                                Me.optEvolution.Checked = True
                                Me.txtCompany.Text = CStr(RdrUser.Item("strCompany"))
                                Me.txtServerName.Text = CStr(RdrUser.Item("strServerName"))
                                Me.txtUser.Text = CStr(RdrUser.Item("strUser"))
                                Me.txtPassword.Text = CStr(RdrUser.Item("strPassword"))
                            Case Else
                                Me.optPastelPartner.Checked = True
                                ' strDataSourceName keeps the saved source name separately from
                                ' the combo box text.
                                Me.strDataSourceName = CStr(RdrUser.Item("strName"))
                                Me.cboDataSource.Text = CStr(RdrUser.Item("strName"))
                                Me.cboConnectionTypes.Text = CStr(RdrUser.Item("strType"))
                                Me.txtUser.Text = CStr(RdrUser.Item("strUser"))
                                Me.txtPassword.Text = CStr(RdrUser.Item("strPassword"))
                        End Select

                    Loop
                    RdrUser.Close()
                End Using

                ' Marks that saved settings were loaded, so the test runs after the connection is
                ' closed.
                blnTest = True
            Else
                ' With no saved settings, each combo box selects its first item, or -1 when it has
                ' no items, since index 0 would throw on an empty list.
                If Me.cboDataSource.Items.Count = 0 Then
                    Me.cboDataSource.SelectedIndex = -1
                Else
                    Me.cboDataSource.SelectedIndex = 0
                End If

                If Me.cboConnectionTypes.Items.Count = 0 Then
                    Me.cboConnectionTypes.SelectedIndex = -1
                Else
                    Me.cboConnectionTypes.SelectedIndex = 0
                End If
            End If


        Catch Ex As Exception
            ' The error is shown and the method exits. The Finally block still closes the
            ' connection, and TestConnection is not called.
            MessageBox.Show(Ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            ' Errors while closing are discarded so they cannot replace the original error or
            ' outcome.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch Ex As System.Exception
            End Try
        End Try

        ' Runs outside the Try so the test starts only after the Finally block has closed cn.
        If blnTest = True Then TestConnection()

    End Sub
#End Region
#Region "< Data Import Completed >"
    ''' <summary>
    ''' Counts the rows in each of the 23 staging tables, shows each count on its checkbox (red when
    ''' zero, black otherwise) and returns True when at least one table has rows. On error it
    ''' returns False.
    ''' </summary>
    Private Function DataImportCompleted() As Boolean
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdCount As SqlCommand

            ' intTotal is the last loop index, so the loop issues 23 queries, numbered 0 to 22.
            Dim intTotal As Integer = 22, lngTempCount As Integer, lngTotalCount As Integer = 0

            cmdCount = New SqlClient.SqlCommand
            cmdCount.Connection = cn

            ' Each pass swaps the query on the shared command, reads one count, relabels one
            ' checkbox, then adds the count to the running total.
            For intLoopCounter As Integer = 0 To intTotal
                lngTempCount = 0

                Select Case intLoopCounter
                    Case 0
                        ' ISNULL replaces NULLs in the counted column, so COUNT returns the
                        ' table's full row count, not just rows with a non-null value.
                        cmdCount.CommandText = "SELECT COUNT(ISNULL(FinancialCategory,0)) AS UtilityPervCnt FROM tblUtilityPervLedgerMaster"
                    Case 1
                        cmdCount.CommandText = "SELECT COUNT(ISNULL(FinCode,0)) AS UtilityPervCnt FROM tblUtilityPervFinancialCategories"
                    Case 2
                        cmdCount.CommandText = "SELECT COUNT(ISNULL(ID,'')) AS UtilityPervCnt FROM tblUtilityPervTaxParameters"
                    Case 3
                        cmdCount.CommandText = "SELECT COUNT(ISNULL(TaxDesc01,'')) AS UtilityPervCnt FROM tblUtilityPervTaxDescription"
                    Case 4
                        cmdCount.CommandText = "SELECT COUNT(ISNULL(Category,0)) AS UtilityPervCnt FROM tblUtilityPervCustomerMaster"
                    Case 5
                        cmdCount.CommandText = "SELECT COUNT(ISNULL(CCCode,0)) AS UtilityPervCnt FROM tblUtilityPervCustomerCategories"
                    Case 6
                        cmdCount.CommandText = "SELECT COUNT(ISNULL(CustomerCode,'')) AS UtilityPervCnt FROM tblUtilityPervDeliveryAddresses"
                    Case 7
                        cmdCount.CommandText = "SELECT COUNT(ISNULL(Code,'')) AS UtilityPervCnt FROM tblUtilityPervSalesmanMaster"
                    Case 8
                        cmdCount.CommandText = "SELECT COUNT(ISNULL(Category,0)) AS UtilityPervCnt FROM tblUtilityPervSupplierMaster"
                    Case 9
                        cmdCount.CommandText = "SELECT COUNT(ISNULL(SCCode,0)) AS UtilityPervCnt FROM tblUtilityPervSupplierCategories"
                    Case 10
                        cmdCount.CommandText = "SELECT COUNT(ISNULL(Category,'')) AS UtilityPervCnt FROM tblUtilityPervInventory"
                    Case 11
                        cmdCount.CommandText = "SELECT COUNT(ISNULL(ICCode,'')) AS UtilityPervCnt FROM tblUtilityPervInventoryCategory"
                    Case 12
                        cmdCount.CommandText = "SELECT COUNT(ISNULL(InvGroup,'')) AS UtilityPervCnt FROM tblUtilityPervInventoryGroups"
                    Case 13
                        cmdCount.CommandText = "SELECT COUNT(ISNULL(StoreCode,'')) AS UtilityPervCnt FROM tblUtilityPervMultiStore"
                    Case 14
                        cmdCount.CommandText = "SELECT COUNT(ISNULL(CurrCode,0)) AS UtilityPervCnt FROM tblUtilityPervCurrencyFile"
                    Case 15
                        cmdCount.CommandText = "SELECT COUNT(ISNULL(LastProfitLossAmt,0)) AS UtilityPervCnt FROM tblUtilityPervLedgerParameters"
                    Case 16
                        cmdCount.CommandText = "SELECT COUNT(ISNULL(StoreCode,'')) AS UtilityPervCnt FROM tblUtilityPervMultiStoreTrn"
                    Case 17
                        cmdCount.CommandText = "SELECT COUNT(ISNULL(AccNumber,'')) AS UtilityPervCnt FROM tblUtilityPervCashBookCurrency"
                    Case 18
                        cmdCount.CommandText = "SELECT COUNT(ISNULL(JobCode,'')) AS UtilityPervCnt FROM tblUtilityPervCostCodes"
                    Case 19
                        cmdCount.CommandText = "SELECT COUNT(ISNULL(DocumentType,0)) AS UtilityPervCnt FROM tblUtilityPervHistoryHeader"
                    Case 20
                        cmdCount.CommandText = "SELECT COUNT(ISNULL(UserId,0)) AS UtilityPervCnt FROM tblUtilityPervHistoryLines"
                    Case 21
                        cmdCount.CommandText = "SELECT COUNT(ISNULL(GDC,'')) AS UtilityPervCnt FROM tblUtilityPervLedgerTransactions"
                    Case 22
                        cmdCount.CommandText = "SELECT COUNT(ISNULL(DC,'')) AS UtilityPervCnt FROM tblUtilityPervOpenItem"
                End Select

                ' The count query returns a single row, so the read loop leaves lngTempCount
                ' holding that one value, or 0 if no row comes back.
                Using RecordReader As SqlClient.SqlDataReader = cmdCount.ExecuteReader
                    Do While RecordReader.Read
                        lngTempCount = CInt(RecordReader.Item(0))
                    Loop
                    RecordReader.Close()
                End Using

                ' The pass index sets the label number, but the checkbox names do not follow it in
                ' order. For example pass 2, labelled "03 - Tax Parameters", updates
                ' chkTransfer05, and pass 19, labelled "20 - History Header", updates
                ' chkTransfer03.
                Select Case intLoopCounter
                    Case 0
                        If lngTempCount = 0 Then
                            Me.chkTransfer01.ForeColor = Color.Red
                        Else
                            Me.chkTransfer01.ForeColor = Color.Black
                        End If

                        ' Example: 150 ledger master rows give the text "01 - Ledger Master (150)"
                        ' in black; 0 rows give "(0)" in red.
                        Me.chkTransfer01.Text = "01 - Ledger Master (" & lngTempCount & ")"
                        ' Lets the form repaint after each label change, so counts appear one by
                        ' one while the queries run.
                        Application.DoEvents()
                    Case 1
                        If lngTempCount = 0 Then
                            Me.chkTransfer02.ForeColor = Color.Red
                        Else
                            Me.chkTransfer02.ForeColor = Color.Black
                        End If

                        Me.chkTransfer02.Text = "02 - Financial Categories (" & lngTempCount & ")"
                        Application.DoEvents()
                    Case 2
                        If lngTempCount = 0 Then
                            Me.chkTransfer05.ForeColor = Color.Red
                        Else
                            Me.chkTransfer05.ForeColor = Color.Black
                        End If

                        Me.chkTransfer05.Text = "03 - Tax Parameters (" & lngTempCount & ")"
                        Application.DoEvents()
                    Case 3
                        If lngTempCount = 0 Then
                            Me.chkTransfer06.ForeColor = Color.Red
                        Else
                            Me.chkTransfer06.ForeColor = Color.Black
                        End If

                        Me.chkTransfer06.Text = "04 - Tax Description (" & lngTempCount & ")"
                        Application.DoEvents()
                    Case 4
                        If lngTempCount = 0 Then
                            Me.chkTransfer07.ForeColor = Color.Red
                        Else
                            Me.chkTransfer07.ForeColor = Color.Black
                        End If

                        ' The 05 and 06 labels use whatever PL_NameCustomer holds at the time;
                        ' within this file it is set by LoadWizardSetupConnection from tblCoOptsN.
                        Me.chkTransfer07.Text = "05 - " & PL_NameCustomer & " Master (" & lngTempCount & ")"
                        Application.DoEvents()
                    Case 5
                        If lngTempCount = 0 Then
                            Me.chkTransfer08.ForeColor = Color.Red
                        Else
                            Me.chkTransfer08.ForeColor = Color.Black
                        End If

                        Me.chkTransfer08.Text = "06 - " & PL_NameCustomer & " Categories (" & lngTempCount & ")"
                        Application.DoEvents()
                    Case 6
                        If lngTempCount = 0 Then
                            Me.chkTransfer09.ForeColor = Color.Red
                        Else
                            Me.chkTransfer09.ForeColor = Color.Black
                        End If

                        Me.chkTransfer09.Text = "07 - Delivery Addresses (" & lngTempCount & ")"
                        Application.DoEvents()
                    Case 7
                        If lngTempCount = 0 Then
                            Me.chkTransfer10.ForeColor = Color.Red
                        Else
                            Me.chkTransfer10.ForeColor = Color.Black
                        End If

                        Me.chkTransfer10.Text = "08 - Salesman Master (" & lngTempCount & ")"
                        Application.DoEvents()
                    Case 8
                        If lngTempCount = 0 Then
                            Me.chkTransfer11.ForeColor = Color.Red
                        Else
                            Me.chkTransfer11.ForeColor = Color.Black
                        End If

                        ' Unlike the customer labels, the supplier labels use fixed text and not
                        ' PL_NameVendors.
                        Me.chkTransfer11.Text = "09 - Supplier Master (" & lngTempCount & ")"
                        Application.DoEvents()
                    Case 9
                        If lngTempCount = 0 Then
                            Me.chkTransfer12.ForeColor = Color.Red
                        Else
                            Me.chkTransfer12.ForeColor = Color.Black
                        End If

                        Me.chkTransfer12.Text = "10 - Supplier Categories (" & lngTempCount & ")"
                        Application.DoEvents()
                    Case 10
                        If lngTempCount = 0 Then
                            Me.chkTransfer13.ForeColor = Color.Red
                        Else
                            Me.chkTransfer13.ForeColor = Color.Black
                        End If

                        Me.chkTransfer13.Text = "11 - Inventory (" & lngTempCount & ")"
                        Application.DoEvents()
                    Case 11
                        If lngTempCount = 0 Then
                            Me.chkTransfer14.ForeColor = Color.Red
                        Else
                            Me.chkTransfer14.ForeColor = Color.Black
                        End If

                        Me.chkTransfer14.Text = "12 - Inventory Category (" & lngTempCount & ")"
                        Application.DoEvents()
                    Case 12
                        If lngTempCount = 0 Then
                            Me.chkTransfer15.ForeColor = Color.Red
                        Else
                            Me.chkTransfer15.ForeColor = Color.Black
                        End If

                        Me.chkTransfer15.Text = "13 - Inventory Groups (" & lngTempCount & ")"
                        Application.DoEvents()
                    Case 13
                        If lngTempCount = 0 Then
                            Me.chkTransfer16.ForeColor = Color.Red
                        Else
                            Me.chkTransfer16.ForeColor = Color.Black
                        End If

                        Me.chkTransfer16.Text = "14 - Multi Store (" & lngTempCount & ")"
                        Application.DoEvents()
                    Case 14
                        If lngTempCount = 0 Then
                            Me.chkTransfer17.ForeColor = Color.Red
                        Else
                            Me.chkTransfer17.ForeColor = Color.Black
                        End If

                        Me.chkTransfer17.Text = "15 - Currency File (" & lngTempCount & ")"
                        Application.DoEvents()
                    Case 15
                        If lngTempCount = 0 Then
                            Me.chkTransfer18.ForeColor = Color.Red
                        Else
                            Me.chkTransfer18.ForeColor = Color.Black
                        End If

                        Me.chkTransfer18.Text = "16 - Ledger Parameters (" & lngTempCount & ")"
                        Application.DoEvents()
                    Case 16
                        If lngTempCount = 0 Then
                            Me.chkTransfer20.ForeColor = Color.Red
                        Else
                            Me.chkTransfer20.ForeColor = Color.Black
                        End If

                        Me.chkTransfer20.Text = "17 - Multi Store Transactions (" & lngTempCount & ")"
                        Application.DoEvents()
                    Case 17
                        If lngTempCount = 0 Then
                            Me.chkTransfer22.ForeColor = Color.Red
                        Else
                            Me.chkTransfer22.ForeColor = Color.Black
                        End If

                        Me.chkTransfer22.Text = "18 - Cash Book Currency (" & lngTempCount & ")"
                        Application.DoEvents()
                    Case 18
                        If lngTempCount = 0 Then
                            Me.chkTransfer23.ForeColor = Color.Red
                        Else
                            Me.chkTransfer23.ForeColor = Color.Black
                        End If

                        ' The cost codes table is shown under the caption "Projects".
                        Me.chkTransfer23.Text = "19 - Projects (" & lngTempCount & ")"
                        Application.DoEvents()
                    Case 19
                        If lngTempCount = 0 Then
                            Me.chkTransfer03.ForeColor = Color.Red
                        Else
                            Me.chkTransfer03.ForeColor = Color.Black
                        End If

                        Me.chkTransfer03.Text = "20 - History Header (" & lngTempCount & ")"
                        Application.DoEvents()
                    Case 20
                        If lngTempCount = 0 Then
                            Me.chkTransfer04.ForeColor = Color.Red
                        Else
                            Me.chkTransfer04.ForeColor = Color.Black
                        End If

                        Me.chkTransfer04.Text = "21 - History Lines (" & lngTempCount & ")"
                        Application.DoEvents()
                    Case 21
                        If lngTempCount = 0 Then
                            Me.chkTransfer19.ForeColor = Color.Red
                        Else
                            Me.chkTransfer19.ForeColor = Color.Black
                        End If

                        Me.chkTransfer19.Text = "22 - Ledger Transactions (" & lngTempCount & ")"
                        Application.DoEvents()
                    Case 22
                        If lngTempCount = 0 Then
                            Me.chkTransfer21.ForeColor = Color.Red
                        Else
                            Me.chkTransfer21.ForeColor = Color.Black
                        End If

                        Me.chkTransfer21.Text = "23 - Open Items (" & lngTempCount & ")"
                        Application.DoEvents()
                End Select

                ' The total is used only for the return value. Its size does not matter, only
                ' whether it is above zero.
                lngTotalCount += lngTempCount
            Next

            ' Example: all 23 tables empty gives a total of 0 and returns False; one row anywhere
            ' returns True.
            If lngTotalCount > 0 Then
                Return True
            Else
                Return False
            End If

        Catch Ex As System.Exception
            ' A failure shows the error and returns False. Labels already updated keep their new
            ' text.
            MessageBox.Show(Ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' The connection is closed on success and on failure. Close errors are discarded so
            ' they cannot replace the result already chosen.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch Ex As System.Exception
            End Try
        End Try
    End Function
#End Region
End Class
