' Lets the user pick customers who have a cell number by one of five filters, load them into a
' grid, tick recipients and send one text message to every ticked number. Load fills the pricelist
' list and the six optional field names, and sets the date range to the six months before the
' session date. Choosing a field name reloads that field's distinct values, and the option buttons
' enable only the inputs the chosen filter uses. Get Customers fills the grid, and each grid
' change updates the ticked-row count label. Send reads the first row of the SMS control table and
' sends either through a web service with a dataset or through a gateway class with an array of
' numbers. Each database step shares the connection cn, opening it when needed and closing it
' again in its Finally.
Imports System.Data.SqlClient
Imports NorreLio.PalladiumEnterprise.SMSGATE
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.Helpers

Namespace NorreLio.PalladiumEnterprise
Public Class frmSMSMarketing

    ''' <summary>
    ''' Load runs in stages. Spell checking has its own Try, so a failure there never stops the rest
    ''' of the load. A database error in the next stage, by contrast, exits the whole Sub, so the
    ''' first field name is never selected and the font resize is skipped.
    ''' </summary>
    Private Sub frmSMSMarketing_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set the current spell check dictionary within SMS MEssages
        Try
            ' The spell checker is attached to the message box only when the dictionary mode is
            ' not None. The main dictionary file is taken from the startup folder and the user
            ' dictionary from the local application data folder.
            If mSysVariables.PL_CurrentSpellCheckDictionary <> mEnums.PL_SpellCheckMode.None Then
                Me.C1SpellChecker1.SetActiveSpellChecking(Me.txtMessage, True)

                Me.C1SpellChecker1.MainDictionary.FileName = Application.StartupPath & "\" & mSysFunctions.GetCurrentDictionaryFileName()
                Me.C1SpellChecker1.UserDictionary.FileName = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\CustomDict.dct"
            End If
        Catch exx As Exception
            'Do nowt - we don't want to stop the user from using the spell check functionality for ANY exception! 
        End Try

        tslCoName.Text = mSysVariables.PL_CurrentCompanyName

        'New Replace of #Cust#
        lblCust.Text = "Select " & mSystemVariables.PL_NameCustomer & "s to Send to:"
        ' The configured customer noun is put into every caption, so the form uses whatever name
        ' is set. For example, with the name "Client" the button reads "Get Clients" and the first
        ' option reads "All Clients with Cell Numbers".
        optAll.Text = "All " & mSystemVariables.PL_NameCustomer & "s with Cell Numbers"
        optPricelist.Text = mSystemVariables.PL_NameCustomer & "s on Specific Pricelist:"
        optOptionalFields.Text = mSystemVariables.PL_NameCustomer & "s with"
        cmdGetCustomers.Text = "Get " & mSystemVariables.PL_NameCustomer & "s"
        Me.GroupBox1.Text = mSystemVariables.PL_NameCustomer & "s"

        ' The default range ends on the session date and starts six months earlier. A session date
        ' in month 9 gives a start in month 3 of the same year, with the day kept where the month
        ' allows.
        dtpStart.Value = DateAdd(DateInterval.Month, -6, mSysVariables.dteSessionDate)
        dtpFinish.Value = mSysVariables.dteSessionDate

        Dim dpix As Integer

        'Get pricelists and field names to be used
        Try
            ' The shared connection is opened only if it is not already open. The Finally below
            ' closes it again, so the handler leaves cn closed whether it succeeds or fails.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim sqlCommand1 As New SqlCommand("SELECT strPricelist FROM tblPriceData ORDER BY strPricelist", cn)

            Using sdrReader1 As SqlDataReader = sqlCommand1.ExecuteReader
                Do While sdrReader1.Read
                    Me.cboPricelist.Items.Add(CType(sdrReader1(0), String))
                Loop

                sdrReader1.Close()
            End Using

            ' The REGULAR pricelist is preselected when it exists. FindStringExact returns -1 when
            ' no item matches exactly, and that leaves no pricelist selected.
            Me.cboPricelist.SelectedIndex = Me.cboPricelist.FindStringExact("REGULAR")

            ' With no rows in tblOptFields, the six default names are added. Otherwise columns 12
            ' to 17 of each row name fields 1 to 6 in order, and an empty column falls back to its
            ' default name. The position of each entry is what later maps to strField1 to
            ' strField6. A second row would add six more entries, and their indexes, 6 and up,
            ' reach the Case Else throws.
            Dim sqlCommand2 As New SqlCommand("SELECT * FROM tblOptFields", cn)
            Using sdrReader2 As SqlDataReader = sqlCommand2.ExecuteReader

                If Not sdrReader2.HasRows Then
                    Me.cboFieldName.Items.Add("Field 1")
                    Me.cboFieldName.Items.Add("Field 2")
                    Me.cboFieldName.Items.Add("Field 3")
                    Me.cboFieldName.Items.Add("Field 4")
                    Me.cboFieldName.Items.Add("Field 5")
                    Me.cboFieldName.Items.Add("Field 6")
                Else
                    Do While sdrReader2.Read
                        If Len(CType(sdrReader2(12), String)) > 0 Then Me.cboFieldName.Items.Add(CType(sdrReader2(12), String)) Else Me.cboFieldName.Items.Add("Field 1")
                        If Len(CType(sdrReader2(13), String)) > 0 Then Me.cboFieldName.Items.Add(CType(sdrReader2(13), String)) Else Me.cboFieldName.Items.Add("Field 2")
                        If Len(CType(sdrReader2(14), String)) > 0 Then Me.cboFieldName.Items.Add(CType(sdrReader2(14), String)) Else Me.cboFieldName.Items.Add("Field 3")
                        If Len(CType(sdrReader2(15), String)) > 0 Then Me.cboFieldName.Items.Add(CType(sdrReader2(15), String)) Else Me.cboFieldName.Items.Add("Field 4")
                        If Len(CType(sdrReader2(16), String)) > 0 Then Me.cboFieldName.Items.Add(CType(sdrReader2(16), String)) Else Me.cboFieldName.Items.Add("Field 5")
                        If Len(CType(sdrReader2(17), String)) > 0 Then Me.cboFieldName.Items.Add(CType(sdrReader2(17), String)) Else Me.cboFieldName.Items.Add("Field 6")
                    Loop
                End If

                sdrReader2.Close()
            End Using

        Catch exx As Exception
            ' The error is shown and the Sub ends here. The Finally still closes the connection,
            ' but selecting the first field name and the font resize below never run.
            mSystemVariables.ErrorDialog.Show(exx, Me, False)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try

        ' Moving the index from -1 to 0 raises SelectedIndexChanged, which loads the first field's
        ' values into cboFieldData.
        Me.cboFieldName.SelectedIndex = 0

        Using grfx As Graphics = Me.CreateGraphics
            dpix = CInt(grfx.DpiX)
            Dim dpiY As Integer = CInt(grfx.DpiY)
        End Using
        '1080p change font size due to 100% system size
        If 100 < dpix And 125 > dpix Then
            ' The font resize runs only when the horizontal DPI is strictly between 100 and 125.
            ' For example, 120 qualifies, while 96 and 144 do not. The form and an empty control
            ' list are passed to ChangeFontSize.
            Dim alControls As New List(Of String)

            Dim resizefont As FontResize
            resizefont = New FontResize
            FontResize.ChangeFontSize(Me, alControls)
        End If

    End Sub

    Private Sub frmSMSMessages_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        clCommon.BackToHome(Me)
    End Sub

    ''' <summary>
    ''' Return and Tab are consumed and answered with a beep, so neither key is typed into the
    ''' message text.
    ''' </summary>
    Private Sub txtMessage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Tab Then
            e.Handled = True
            e.SuppressKeyPress = True
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all five options, and only the inputs that the checked filter uses are
    ''' enabled. Both date filters fall to the Else branch, which enables the two date pickers. The
    ''' handler fires for the option being cleared and for the one being set, but it reads only the
    ''' final checked state, so the order gives the same result.
    ''' </summary>
    Private Sub opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged, optPricelist.CheckedChanged, optBetween.CheckedChanged, optBetweenWithout.CheckedChanged, optOptionalFields.CheckedChanged
        If Me.optAll.Checked Then
            Me.cboPricelist.Enabled = False
            Me.dtpFinish.Enabled = False
            Me.dtpStart.Enabled = False
            Me.cboFieldName.Enabled = False
            Me.cboFieldData.Enabled = False
        ElseIf optPricelist.Checked Then
            cboPricelist.Enabled = True
            dtpFinish.Enabled = False
            dtpStart.Enabled = False
            Me.cboFieldName.Enabled = False
            Me.cboFieldData.Enabled = False
        ElseIf Me.optOptionalFields.Checked Then
            Me.cboPricelist.Enabled = False
            Me.dtpFinish.Enabled = False
            Me.dtpStart.Enabled = False
            Me.cboFieldName.Enabled = True
            Me.cboFieldData.Enabled = True
        Else
            cboPricelist.Enabled = False
            dtpFinish.Enabled = True
            dtpStart.Enabled = True
            Me.cboFieldName.Enabled = False
            Me.cboFieldData.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Lists the distinct non-empty values of the chosen field, taken only from customers with a
    ''' cell number. Every value offered therefore matches at least one customer when Get Customers
    ''' runs. An index outside 0 to 5 reaches the Throw, and the Catch shows it in the error dialog.
    ''' </summary>
    Private Sub cboFieldName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFieldName.SelectedIndexChanged
        'Get Optional Field Data
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' The list is cleared before querying, so values from the previously chosen field
            ' never remain. If the query fails, the list stays empty.
            Me.cboFieldData.Items.Clear()

            Dim sqlCommand1 As New SqlCommand
            sqlCommand1.Connection = cn

            Select Case Me.cboFieldName.SelectedIndex
                Case 0
                    sqlCommand1.CommandText = "SELECT DISTINCT strField1 FROM tblCustomers WHERE strCellPhone <> '' AND strField1 <> '' ORDER BY strField1"
                Case 1
                    sqlCommand1.CommandText = "SELECT DISTINCT strField2 FROM tblCustomers WHERE strCellPhone <> '' AND strField2 <> '' ORDER BY strField2"
                Case 2
                    sqlCommand1.CommandText = "SELECT DISTINCT strField3 FROM tblCustomers WHERE strCellPhone <> '' AND strField3 <> '' ORDER BY strField3"
                Case 3
                    sqlCommand1.CommandText = "SELECT DISTINCT strField4 FROM tblCustomers WHERE strCellPhone <> '' AND strField4 <> '' ORDER BY strField4"
                Case 4
                    sqlCommand1.CommandText = "SELECT DISTINCT strField5 FROM tblCustomers WHERE strCellPhone <> '' AND strField5 <> '' ORDER BY strField5"
                Case 5
                    sqlCommand1.CommandText = "SELECT DISTINCT strField6 FROM tblCustomers WHERE strCellPhone <> '' AND strField6 <> '' ORDER BY strField6"
                Case Else
                    Throw New ArgumentException("Unknown Field Number.")
            End Select

            Using sdrReader1 As SqlDataReader = sqlCommand1.ExecuteReader

                Do While sdrReader1.Read
                    Me.cboFieldData.Items.Add(CType(sdrReader1(0), String))
                Loop

                sdrReader1.Close()
            End Using

        Catch exx As Exception
            mSystemVariables.ErrorDialog.Show(exx, Me, False)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Setting Rows.Count to 1 keeps only the header row, so each search replaces the previous
    ''' results instead of adding to them. The validation exits below happen before the connection
    ''' is opened.
    ''' </summary>
    Private Sub cmdGetCustomers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetCustomers.Click
        Me.flxCustCell.Rows.Count = 1

        Dim sqlCommand1 As New SqlCommand
        sqlCommand1.Connection = cn

        ' Every filter selects the same seven columns in the same order, so the read loop below
        ' works unchanged whichever query ran. User input reaches SQL only through parameters.
        If optAll.Checked Then
            sqlCommand1.CommandText = "SELECT strCustName, strCustDesc, strCity, strCellPhone, decYTDPurch, strCurrency, decYTDPurchF FROM tblCustomers WHERE strCellPhone <> '' ORDER BY strCustName"
        ElseIf optPricelist.Checked Then
            sqlCommand1.CommandText = "SELECT strCustName, strCustDesc, strCity, strCellPhone, decYTDPurch, strCurrency, decYTDPurchF FROM tblCustomers WHERE strCellPhone <> '' AND strPricelist = @SQPricelist ORDER BY strCustName"
            sqlCommand1.Parameters.AddWithValue("@SQPricelist", Me.cboPricelist.Text)
        ElseIf optBetween.Checked Then
            If Me.dtpStart.Value > Me.dtpFinish.Value Then
                MessageBox.Show("Start date must be BEFORE end date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' BETWEEN includes both ends, so invoices dated exactly on the start or finish value
            ' count as within the range.
            sqlCommand1.CommandText = "SELECT strCustName, strCustDesc, strCity, strCellPhone, decYTDPurch, strCurrency, decYTDPurchF FROM tblCustomers WHERE strCustName IN (SELECT strCustName FROM tblInvoiceDoc WHERE dteJournalDate BETWEEN @SQStart and @SQEnd) AND strCellPhone <> '' ORDER BY strCustName"
            sqlCommand1.Parameters.AddWithValue("@SQStart", Me.dtpStart.Value)
            sqlCommand1.Parameters.AddWithValue("@SQEnd", Me.dtpFinish.Value)
        ElseIf optBetweenWithout.Checked Then
            If Me.dtpStart.Value > Me.dtpFinish.Value Then
                MessageBox.Show("Start date must be BEFORE end date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' NOT IN keeps customers with no invoice in the range, including customers who have no
            ' invoices at all.
            sqlCommand1.CommandText = "SELECT strCustName, strCustDesc, strCity, strCellPhone, decYTDPurch, strCurrency, decYTDPurchF FROM tblCustomers WHERE strCustName NOT IN (SELECT strCustName FROM tblInvoiceDoc WHERE dteJournalDate BETWEEN @SQStart and @SQEnd) AND strCellPhone <> '' ORDER BY strCustName"
            sqlCommand1.Parameters.AddWithValue("@SQStart", Me.dtpStart.Value)
            sqlCommand1.Parameters.AddWithValue("@SQEnd", Me.dtpFinish.Value)
        ElseIf optOptionalFields.Checked Then
            ' The check rejects a search while no value is selected in the list. The box's Text is
            ' what gets matched below.
            If Me.cboFieldData.SelectedIndex < 0 Then
                MessageBox.Show("Please select an equal to value for optional fields.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' This is the same index-to-column mapping used in cboFieldName_SelectedIndexChanged,
            ' so the two Select Case blocks must change together. This Throw comes before the Try,
            ' so it leaves the click handler without going through the error dialog.
            Select Case Me.cboFieldName.SelectedIndex
                Case 0
                    sqlCommand1.CommandText = "SELECT strCustName, strCustDesc, strCity, strCellPhone, decYTDPurch, strCurrency, decYTDPurchF FROM tblCustomers WHERE strCellPhone <> '' AND strField1 = @SQField ORDER BY strCustName"
                Case 1
                    sqlCommand1.CommandText = "SELECT strCustName, strCustDesc, strCity, strCellPhone, decYTDPurch, strCurrency, decYTDPurchF FROM tblCustomers WHERE strCellPhone <> '' AND strField2 = @SQField ORDER BY strCustName"
                Case 2
                    sqlCommand1.CommandText = "SELECT strCustName, strCustDesc, strCity, strCellPhone, decYTDPurch, strCurrency, decYTDPurchF FROM tblCustomers WHERE strCellPhone <> '' AND strField3 = @SQField ORDER BY strCustName"
                Case 3
                    sqlCommand1.CommandText = "SELECT strCustName, strCustDesc, strCity, strCellPhone, decYTDPurch, strCurrency, decYTDPurchF FROM tblCustomers WHERE strCellPhone <> '' AND strField4 = @SQField ORDER BY strCustName"
                Case 4
                    sqlCommand1.CommandText = "SELECT strCustName, strCustDesc, strCity, strCellPhone, decYTDPurch, strCurrency, decYTDPurchF FROM tblCustomers WHERE strCellPhone <> '' AND strField5 = @SQField ORDER BY strCustName"
                Case 5
                    sqlCommand1.CommandText = "SELECT strCustName, strCustDesc, strCity, strCellPhone, decYTDPurch, strCurrency, decYTDPurchF FROM tblCustomers WHERE strCellPhone <> '' AND strField6 = @SQField ORDER BY strCustName"
                Case Else
                    Throw New ArgumentException("Unknown Field Number.")
            End Select
            sqlCommand1.Parameters.AddWithValue("@SQField", Me.cboFieldData.Text)
        End If

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Drawing is suspended while rows are added and is turned back on in the Finally, even
            ' after an error.
            flxCustCell.Redraw = False

            Using sdrReader1 As SqlDataReader = sqlCommand1.ExecuteReader

                Do While sdrReader1.Read
                    ' The grid columns are: 0 the tick, 1 name and description, 2 city, 3 cell
                    ' number and 4 year-to-date purchases. The send reads columns 0 and 3 by
                    ' position.
                    Dim afRow As C1.Win.C1FlexGrid.Row = Me.flxCustCell.Rows.Add
                    afRow.Item(0) = False 'Select
                    afRow.Item(1) = CType(sdrReader1(0), String) & " " & CType(sdrReader1(1), String) 'Customer Name and Desc
                    afRow.Item(2) = CType(sdrReader1(2), String) 'City
                    afRow.Item(3) = CType(sdrReader1(3), String) 'Cell No
                    ' When the customer's currency matches the home code, ignoring case,
                    ' decYTDPurch is shown in the home currency. Otherwise decYTDPurchF is shown
                    ' in the customer's own currency. For example, a customer in "usd" with home
                    ' code "USD" takes the first branch.
                    If StrComp(CType(sdrReader1(5), String), mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then
                        afRow.Item(4) = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(CType(sdrReader1(4), Decimal), mSystemVariables.PL_HomeCurrencyCode) 'YTD
                    Else
                        afRow.Item(4) = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(CType(sdrReader1(6), Decimal), CType(sdrReader1(5), String)) 'YTD
                    End If

                Loop

                sdrReader1.Close()
            End Using

            ' The header row is subtracted, so 26 rows including the header show 25. This is the
            ' number fetched, not the number ticked, because every new row starts unticked.
            Me.lblCreditsReq.Text = CType(Me.flxCustCell.Rows.Count - 1, String)

        Catch exx As Exception
            ' On failure the grid is cut back to the header row, so a partial result never stays
            ' on screen.
            Me.flxCustCell.Rows.Count = 1
            mSystemVariables.ErrorDialog.Show(exx, Me, False)
            Exit Sub
        Finally
            Me.flxCustCell.Redraw = True
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try
    End Sub

    Private Sub btnSendNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendNow.Click

        ' An empty message stops the send before any row counting or database access.
        If Me.txtMessage.Text = "" Then
            MessageBox.Show("Please Enter an SMS Message.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Exit Sub
        End If

        ' Sending is blocked when no row is ticked. The label still holds the fetched count until
        ' the grid changes, so the ticked rows are counted here.
        Dim intChecked As Integer = 0
        ' The loop starts at 1 because row 0 is the grid's header.
        For i As Integer = 1 To Me.flxCustCell.Rows.Count - 1 Step 1
            If CType(Me.flxCustCell.Item(i, 0), Boolean) Then intChecked += 1
        Next i
        If intChecked = 0 Then
            MessageBox.Show("Please Find " & mSystemVariables.PL_NameCustomer & "s / Select " & mSystemVariables.PL_NameCustomer & "s to Send SMS to.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Exit Sub
        End If

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Only the first row of tblSMSControl is read. Its columns are taken by position: 0 is
            ' the user name, 1 the password, 2 the disabled flag, 4 the gateway name and 5 the API
            ' key. Column 3 is not read.
            Dim sqlCommand1 As New SqlCommand("SELECT * FROM tblSMSControl", cn)
            Dim strUsername As String
            Dim strPassword As String
            Dim blnDisabled As Boolean
            Dim strGateway As String
            Dim strApiKey As String

            Using sdrReader1 As SqlDataReader = sqlCommand1.ExecuteReader

                ' An empty control table raises an exception, and the outer Catch shows it as a
                ' setup message.
                If Not sdrReader1.HasRows Then Throw New InvalidUserOperationException("SMS System Not Setup under SMS Control.")

                sdrReader1.Read()
                strUsername = CType(sdrReader1(0), String)
                Try
                    ' The stored password is decrypted with the ownership key held in the shared
                    ' system variables.
                    strPassword = EncryptionHelper.DecryptString(CType(sdrReader1(1), String), Global.Palladium.Common.Shared.SystemVariables.PL_EncryptKeyOwnership)
                Catch ex As Exception
                    strPassword = CType(sdrReader1(1), String)
                End Try

                blnDisabled = CType(sdrReader1(2), Boolean)
                strGateway = CType(sdrReader1(4), String)
                strApiKey = CType(sdrReader1(5), String)

                'Close Data Reader
                sdrReader1.Close()
            End Using

            ' The disabled flag is checked only after the reader is closed, so no message is built
            ' or sent for a disabled system.
            If blnDisabled Then Throw New InvalidUserOperationException("SMS System is disabled.")

            'Get Custom Dataset required by Web Service
            Dim dsCheckIn As New dsSMSBulk
            ' Each ticked grid row becomes one dataset row: its cell number from column 3, the
            ' same message text, and an empty third column.
            For i As Integer = 1 To Me.flxCustCell.Rows.Count - 1 Step 1
                If CType(Me.flxCustCell.Item(i, 0), Boolean) Then
                    Dim drNew As DataRow = dsCheckIn.Tables(0).Rows.Add
                    drNew.Item(0) = CType(Me.flxCustCell.Item(i, 3), String)
                    drNew.Item(1) = Me.txtMessage.Text
                    drNew.Item(2) = ""
                End If
            Next i

            'Gateway Select
            If strGateway = "SMSPortal" Or strGateway = "" Then
                'Create Web Service
                Dim wsAPIGateway As New SendSMS
                ' This web service path runs when the gateway name equals the first listed name or
                ' is empty. The reply counts as success only when IsNumeric accepts it. Any other
                ' reply text becomes the message of the raised gateway exception.
                Dim strAPIResult As String = CType(wsAPIGateway.BulkSMS(strUsername, strPassword, dsCheckIn), String)

                'Check Result
                If IsNumeric(strAPIResult) Then
                    MessageBox.Show("Messages Sent Successfully.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Throw New SMSGatewayException(strAPIResult)
                End If
            Else
                'Create New Array
                Dim blnSuccess As Boolean = False
                ' The ticked numbers are joined with commas and then split back into an array. For
                ' example, ticked rows holding numbers A and B give "A,B" and then a two-element
                ' array. A number that itself contains a comma would become two entries.
                Dim strArray As String = ""
                For i As Integer = 1 To Me.flxCustCell.Rows.Count - 1 Step 1
                    If CType(Me.flxCustCell.Item(i, 0), Boolean) Then
                        If strArray <> "" Then
                            strArray += ","
                        End If
                        strArray += Me.flxCustCell.Item(i, 3).ToString()
                    End If

                Next i
                'Try to send
                Try
                    Dim api As New clSMSGateway
                    ' The gateway is called only when SMSAPIRunning is true. Otherwise blnSuccess
                    ' stays False, and the "Base URL / API Key failure." exception is raised
                    ' below.
                    If api.SMSAPIRunning Then
                        blnSuccess = api.InfobipBulkSMS(strUsername, strPassword, strApiKey, Me.txtMessage.Text, strArray.Split(","c))
                    End If
                Catch ex As Exception
                    ' A message containing the request exception's type name is reported as a cell
                    ' number format problem. Any other message is wrapped in a new gateway
                    ' exception, which the outer Catch then shows.
                    If ex.Message.Contains("OneApi.Exceptions.RequestException") Then
                        Throw New SMSGatewayException("Invalid Cell Number Format Exists.")
                    Else
                        Throw New SMSGatewayException(ex.Message)
                    End If
                End Try
                'Validate Success
                If blnSuccess = True Then
                    MessageBox.Show("Messages Sent Successfully.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Throw New SMSGatewayException("Base URL / API Key failure.")
                End If
            End If


        Catch exx As Exception
            ' Setup, disabled and gateway failures all end in the error dialog. The Finally still
            ' closes the connection.
            mSystemVariables.ErrorDialog.Show(exx, Me, False)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Recounting on every grid change keeps the label equal to the number of ticked rows.
    ''' </summary>
    Private Sub flxCustCell_GridChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.GridChangedEventArgs) Handles flxCustCell.GridChanged
        Dim intChecked As Integer = 0

        For i As Integer = 1 To Me.flxCustCell.Rows.Count - 1 Step 1
            If CType(Me.flxCustCell.Item(i, 0), Boolean) Then
                intChecked += 1
            End If
        Next i

        Me.lblCreditsReq.Text = CType(intChecked, String)
    End Sub

    ''' <summary>
    ''' Every data row's tick is set to the box's state, and the header row is skipped. Clearing the
    ''' box therefore unticks every row.
    ''' </summary>
    Private Sub chkALL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkALL.CheckedChanged
        For i As Integer = 1 To Me.flxCustCell.Rows.Count - 1 Step 1
            Me.flxCustCell.Item(i, 0) = Me.chkALL.Checked
        Next i
    End Sub

End Class
End Namespace
