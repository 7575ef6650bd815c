' Backs a customer accounts-receivable browser form. Double-clicking a transaction row opens that
' document in its own screen, gated by the current user's permission flags. Picking a time frame
' sets the date pickers and reruns the panel refresh methods. Right-clicking one of four grids
' gives a menu that toggles column visibility. Those choices are saved per user in tblEnquiryCols
' as one delimited string, which LoadColumnSettings reads and SaveColumnSettings writes.
' LoadColumnSettings sets blHasColumnSetting, and SaveColumnSettings uses that flag to choose
' update or insert, so load must run first; every database method opens the shared
' mSystemVariables.cn connection and closes it in Finally.
Imports Palladium.DAL
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports System.Linq
Imports RennoLia
Imports Palladium.Common
Imports Palladium.ViewModels
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserAR
    Inherits System.Windows.Forms.Form

    Private crmWinDBCallViewModel As New Global.Palladium.ViewModels.CRMWinDBCallViewModel
    ''' <summary>
    ''' Three period lengths in days, defaulting to 30, 60 and 90.
    ''' </summary>
    Private intPeriod1 As Integer = 30
    Private intPeriod2 As Integer = 60
    Private intPeriod3 As Integer = 90
    Private blDoneLoading As Boolean = False
    Private blnFirstTime As Boolean = True
    ''' <summary>
    ''' True only when LoadColumnSettings found exactly one saved row for this user;
    ''' SaveColumnSettings then updates that row instead of inserting a new one.
    ''' </summary>
    Dim blHasColumnSetting As Boolean = False
    ''' <summary>
    ''' While True, cboTimeFrame_SelectedIndexChanged sets the dates but skips the refresh calls.
    ''' </summary>
    Private blnFormLoading As Boolean = False
    Dim blnFormClosing As Boolean = False
    Dim blnFromReceipt As Boolean = False
    Dim blnAllowReceiptOnSalesOrder As Boolean = False 'Default to False

    'Public String Variables for Optional Fields
    Public strOptField1 As String = "Field 1"
    Public strOptField2 As String = "Field 2"
    Public strOptField3 As String = "Field 3"
    Public strOptField4 As String = "Field 4"
    Public strOptField5 As String = "Field 5"
    Public strOptField6 As String = "Field 6"
    Public strOptField7 As String = "Field 7"
    Public strOptField8 As String = "Field 8"
    Public strOptField9 As String = "Field 9"
    Public strOptField10 As String = "Field 10"
    Public strOptField11 As String = "Field 11"
    Public strOptField12 As String = "Field 12"
    Public strOptField13 As String = "Field 13"
    Public strOptField14 As String = "Field 14"
    Public strOptField15 As String = "Field 15"
    Public strOptField16 As String = "Field 16"
    Public strOptField17 As String = "Field 17"
    Public strOptField18 As String = "Field 18"

    ''' <summary>
    ''' Read from the home currency symbol once, when the form instance is created.
    ''' </summary>
    Public currencyString As Object = mSystemVariables.PL_HomeCurrencySymbol
    ''' <summary>
    ''' Formats amounts with thousands separators and two decimals, so 1234.5 displays as 1,234.50.
    ''' </summary>
    Public currencyFormatString As String = "#,##0.00"

    Dim pmntPlanList As List(Of String) = New List(Of String)
    Dim _cRMCount As Int32 = 0

    ''' <summary>
    ''' InitializeComponent runs first, then the caller's receipt flag is stored.
    ''' </summary>
    Public Sub New(Optional ByVal FromReceipt As Boolean = False)
        InitializeComponent()
        blnFromReceipt = FromReceipt
    End Sub

#Region " Form Event(s) "

    ''' <summary>
    ''' Reads the displayed Document and Transaction text of the current row and routes on the
    ''' transaction type. Each branch checks its own permission flag and exits silently if the user
    ''' lacks it. Any exception is shown in the shared error dialog rather than propagated.
    ''' </summary>
    Private Sub fgTransactions_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgTransactions.DoubleClick
        Try
            Dim strDoc As String = fgTransactions.GetDataDisplay(fgTransactions.Row, fgTransactions.Cols("Document").Index)
            Dim strtrans As String = fgTransactions.GetDataDisplay(fgTransactions.Row, fgTransactions.Cols("Transaction").Index)
            ' A row with no document number opens nothing, whatever its transaction type.
            If Len(strDoc) = 0 Then Exit Sub

            Select Case strtrans
                Case "Invoice", "Credit Note"
                    If Not mSystemVariables.PL_oCurrentUser.ARSalesInvoices Then Exit Sub

                    ' Invoices whose trimmed number starts with "IJB-" open in the workshop
                    ' quotation view, loaded as an invoice job; all other invoices and credit
                    ' notes go to frmSales.
                    If strDoc.Trim().StartsWith("IJB-") Then
                        Dim createQuoteInvViewModel As New CreateQuotationViewModel(Global.Palladium.Common.Enums.WSTransactionType.tiInvoiceJobSheet, False)

                        createQuoteInvViewModel.DocNumberForNavigate = strDoc
                        createQuoteInvViewModel.LoadInvoiceJob(True)
                        createQuoteInvViewModel.IsLoadingInv = True
                        Dim frmPOS As New Global.Palladium.Views.Workshop.CreateQuotation(createQuoteInvViewModel)
                        frmPOS.Show()
                    Else
                        Dim InvoiceSales As New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
                        InvoiceSales.Show()
                        ' The form is shown before the document is loaded into it. The receipt,
                        ' journal, sales order and credit request branches use the same order; the
                        ' lay-by branch loads its view model before it creates the window.
                        InvoiceSales.LoadInv(strDoc)
                    End If

                Case "Receipt", "Deposit", "Applied"
                    If Not mSystemVariables.PL_oCurrentUser.ARReceipts Then Exit Sub
                    Dim lngCustPayID As Long
                    ' Receipts, deposits and applied rows are opened by the id in the lngCustPayID
                    ' column, not by the document number; a blank or non-numeric id exits without
                    ' opening anything.
                    If Not Long.TryParse(fgTransactions.GetDataDisplay(fgTransactions.Row, fgTransactions.Cols("lngCustPayID").Index), lngCustPayID) Then
                        Exit Sub
                    End If
                    Dim FormRC As New frmReceipts
                    FormRC.Show()
                    FormRC.LoadRC(lngCustPayID, "", False)

                Case "Journal"
                    'System admin is always allowed to enter a Journal
                    If Not mSystemVariables.PL_oCurrentUser.GLJourEnt Then Exit Sub
                    Dim pfrmJournal As New frmJournalEntry
                    pfrmJournal.Show()
                    pfrmJournal.LoadDocument(strDoc)

                Case "Sales Order"

                    If Not mSystemVariables.PL_oCurrentUser.ARSalesOrders Then Exit Sub
                    Dim ordersales As New frmSales(frmSales.SalesType.SalesOrder, False, False, False, "", "")
                    ordersales.Show()
                    ordersales.LoadDocument(strDoc)

                Case "Lay-By"
                    If Not mSystemVariables.PL_oCurrentUser.ARSalesOrders Then Exit Sub
                    ' Lay-bys use the SalesViewModel and Sales view pair: Load runs before
                    ' LoadDocument, and the window is built from the filled view model.
                    Dim _sales As New Global.Palladium.ViewModels.AccountsReceivable.SalesViewModel(Global.Palladium.Common.Enums.ARSalesType.Laybye, False, False, False, "", False)
                    _sales.Load()
                    _sales.LoadDocument(strDoc)
                    Dim _win As New Global.Palladium.Views.AccountsReceivable.Sales(_sales)
                    _win.Show()

                Case "Credit Request"    'v6.9
                    'System admin is always  allowed to enter a Credit Request
                    If Not mSystemVariables.PL_oCurrentUser.ARSalesCreditRequests Then Exit Sub
                    Dim frmCredit As New frmSales(frmSales.SalesType.CreditRequest, False, False, False, "", "")
                    frmCredit.Show()
                    frmCredit.LoadDocument(strDoc)
            End Select
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Sets dtpFrom and dtpTo from the selected time frame, then refreshes the panels. A selection
    ''' of -1 matches no branch, so the dates stay as they were and the custom-date panel stays
    ''' disabled.
    ''' </summary>
    Private Sub cboTimeFrame_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTimeFrame.SelectedIndexChanged
        Try
            pnlDateCriteria.Enabled = False 'disable the custom dates options
            Dim CurDate As Date
            ' CurDate is the later of today and the session date. Example: if today is 10 March
            ' and the session date is 15 March, CurDate is 15 March, and "Last 7 days" gives 8
            ' March to 15 March.
            If Date.Today < mSysVariables.dteSessionDate Then
                CurDate = mSysVariables.dteSessionDate
            Else
                CurDate = Date.Today
            End If

            If cboTimeFrame.SelectedIndex = 0 Then      'Today
                dtpFrom.Value = CurDate
                dtpTo.Value = CurDate
            End If

            If cboTimeFrame.SelectedIndex = 1 Then     'Last 7 days
                dtpFrom.Value = CurDate.AddDays(-7)
                dtpTo.Value = CurDate
            End If

            If cboTimeFrame.SelectedIndex = 2 Then     'This month
                dtpFrom.Value = New Date(CurDate.Year, CurDate.Month, 1)
                dtpTo.Value = CurDate
            End If

            If cboTimeFrame.SelectedIndex = 3 Then     'This year
                dtpFrom.Value = mSysVariables.dteCurrentYearBegan
                dtpTo.Value = CurDate
            End If

            If cboTimeFrame.SelectedIndex = 4 Then     'Last year
                dtpFrom.Value = mSysVariables.dteLYStarted
                dtpTo.Value = mSysVariables.dteLYEnded
            End If
            ' Custom dates starts the range at the beginning of the current year and enables the
            ' panel so the user can edit it.
            If cboTimeFrame.SelectedIndex = 5 Then     'Custom dates
                dtpFrom.Value = mSysVariables.dteCurrentYearBegan
                dtpTo.Value = CurDate
                pnlDateCriteria.Enabled = True 'enable the custom dates options


            End If
            ' Not applies to the comparison, so this reads "index is not 5". No refresh runs for
            ' custom dates, where the user has yet to pick the range, or while the form is
            ' loading.
            If Not cboTimeFrame.SelectedIndex = 5 And Not blnFormLoading Then

                RefreshQuoteInfo()  'always call RefreshQuoteInfo before calling RefreshSales to get intQuoteCount
                RefreshTransactions()
                RefreshSales()
                RefreshTrends()
                ResizeFlexGrids()
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' On a right-click, rebuilds the column menu for the clicked grid and adds one checkable item
    ''' for each named column; unnamed columns are left out. Each item carries the grid in Tag and
    ''' "mnu" plus the column name in Name, so mnuItemClick can find both.
    ''' </summary>
    Private Sub grid_MouseClick(sender As Object, e As MouseEventArgs) Handles fgcQuotes.MouseClick, fgcProfitibility.MouseClick, fgcOrders.MouseClick, fgcSales.MouseClick
        'set up context menu for toggling visibility of columns
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Clearing first keeps items from an earlier right-click, which may belong to another
            ' grid, out of the menu.
            mnuColumns.Items.Clear()
            Dim grd As C1FlexGrid = DirectCast(sender, C1FlexGrid)
            For Each col As C1.Win.C1FlexGrid.Column In grd.Cols
                If col.Name.Length > 0 Then
                    Dim itm As New ToolStripMenuItem(col.Name)
                    itm.CheckOnClick = True
                    itm.Checked = col.Visible
                    itm.Name = String.Format("mnu{0}", col.Name)
                    itm.Tag = grd
                    AddHandler itm.Click, AddressOf mnuItemClick
                    mnuColumns.Items.Add(itm)
                End If
            Next
            mnuColumns.Show(grd, e.Location)
        End If
    End Sub

    Private Sub mnuItemClick(sender As Object, e As EventArgs)
        Dim mnuItem As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        ' Strips the three-character "mnu" prefix, so an item named "mnuAmount" targets the column
        ' "Amount".
        Dim strColName As String = mnuItem.Name.Substring(3)
        Dim grd As C1FlexGrid = DirectCast(mnuItem.Tag, C1FlexGrid)
        grd.Cols(strColName).Visible = mnuItem.Checked
    End Sub

    ''' <summary>
    ''' Applies this user's saved column visibility, stored with intType 1, to the grids on the
    ''' form. The stored string has the form "-fgcQuotes:Amount|False;Date|True;-fgcSales:...". Grid
    ''' and column names must not contain '-', ':', ';' or '|', because those characters delimit the
    ''' string. Errors are swallowed, so a failure leaves the grids as designed.
    ''' </summary>
    Friend Sub LoadColumnSettings()
        Try
            Dim strSqlStr As String
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            strSqlStr = "select * from tblEnquiryCols where strUserName = @UserName and intType = " & 1
            Dim sda As SqlDataAdapter = New SqlDataAdapter(strSqlStr, mSystemVariables.cn)
            sda.SelectCommand.Parameters.AddWithValue("@UserName", mSystemVariables.PL_oCurrentUser.UserName)
            Dim dt As New DataTable
            sda.Fill(dt)
            sda.Dispose()
            ' Zero rows, or more than one, counts as no saved setting.
            If dt.Rows.Count = 1 Then
                blHasColumnSetting = True
                'reflect the settings during form load
                Dim strColSettings As String = dt.Rows(0).Item("strValues")
                ' The string starts with '-', and RemoveEmptyEntries drops the empty piece before
                ' it, so each entry is one "grid:columns" block.
                Dim saGrids As String() = strColSettings.Split(New Char() {"-"c}, StringSplitOptions.RemoveEmptyEntries)
                For i = 0 To saGrids.Length - 1
                    Dim strGridName As String = saGrids(i)
                    Dim saGridValues As String() = strGridName.Split(New Char() {":"c}, StringSplitOptions.RemoveEmptyEntries)
                    Dim strControlName As String = saGridValues(0)
                    Dim saCol As String()
                    'find the grid by name
                    Dim ctls As Control() = Me.Controls.Find(strControlName, True)
                    saCol = saGridValues(1).Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
                    'check that just one grid was found
                    If ctls.Length = 1 Then
                        Dim fg As FlexGroupControl = DirectCast(ctls(0), FlexGroupControl)
                        For Each colSettings As String In saCol
                            ' Each column is handled in its own Try, so a renamed or removed
                            ' column, or a malformed entry, skips only that column.
                            Try
                                Dim saSettings As String() = colSettings.Split(New Char() {"|"c}, StringSplitOptions.RemoveEmptyEntries)
                                Dim strColName As String = saSettings(0)
                                ' The value is the "True" or "False" text that SaveColumnSettings
                                ' wrote from col.Visible.
                                Dim isVisible As Boolean = CType(saSettings(1), Boolean)
                                fg.Grid.Cols(strColName).Visible = isVisible
                            Catch ex As Exception

                            End Try
                        Next
                    End If
                Next
            Else
                blHasColumnSetting = False
            End If

        Catch ex As Exception

        Finally
            Try
                ' ConnectionState.Closed is zero, so any other state counts as True here and the
                ' connection is closed.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Writes the visibility of every named column in the four grids as one string, in the format
    ''' LoadColumnSettings reads. Nothing is saved when no customer number is entered. Example: with
    ''' Amount shown and Status hidden in fgcQuotes, that block is
    ''' "-fgcQuotes:Amount|True;Status|False;".
    ''' </summary>
    Private Sub SaveColumnSettings()
        If Len(txtCustNumber.Text) = 0 Then Exit Sub
        Dim sqlTrans As SqlTransaction = Nothing
        Try
            Dim strGrids As String = "-fgcQuotes:"
            For Each col As Column In fgcQuotes.Grid.Cols
                If Len(col.Name) > 0 Then
                    strGrids &= String.Format("{0}|{1};", col.Name, col.Visible)
                End If
            Next
            strGrids &= "-fgcProfitibility:"
            For Each col As Column In fgcProfitibility.Grid.Cols
                If Len(col.Name) > 0 Then
                    strGrids &= String.Format("{0}|{1};", col.Name, col.Visible)
                End If
            Next
            strGrids &= "-fgcOrders:"
            For Each col As Column In fgcOrders.Grid.Cols
                If Len(col.Name) > 0 Then
                    strGrids &= String.Format("{0}|{1};", col.Name, col.Visible)
                End If
            Next
            strGrids &= "-fgcSales:"
            For Each col As Column In fgcSales.Grid.Cols
                If Len(col.Name) > 0 Then
                    strGrids &= String.Format("{0}|{1};", col.Name, col.Visible)
                End If
            Next
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim strSqlStr As String
            If blHasColumnSetting Then
                strSqlStr = "update tblEnquiryCols set strValues = @Values where strUserName = @UserName and intType = " & 1
            Else
                ' The insert supplies user name, type 1 and values by position, so it depends on
                ' tblEnquiryCols having exactly those three columns in that order.
                strSqlStr = "insert into tblEnquiryCols " & " select @UserName, " & 1 & ", @Values"
            End If
            Dim cmd As SqlCommand = New SqlCommand(strSqlStr, mSystemVariables.cn)
            cmd.Parameters.AddWithValue("@UserName", mSystemVariables.PL_oCurrentUser.UserName)
            cmd.Parameters.AddWithValue("@Values", strGrids)
            ' The single statement runs inside a transaction; if it throws, the Catch rolls it
            ' back before the error dialog is shown.
            sqlTrans = mSystemVariables.cn.BeginTransaction
            cmd.Transaction = sqlTrans
            cmd.ExecuteNonQuery()
            sqlTrans.Commit()

        Catch ex As Exception
            Try
                If sqlTrans IsNot Nothing Then sqlTrans.Rollback()
            Catch
            End Try
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Acts on the button in a non-empty contact cell by column: 3 opens a mail client through
    ''' OpenEmail, 8 appends the cell text to the Facebook address, 9 opens the cell text as a
    ''' LinkedIn URL, and 10 starts a skype: URI. Facebook and LinkedIn links are opened with
    ''' iexplore.exe by name.
    ''' </summary>
    Private Sub fgCustContacts_CellButtonClick(sender As Object, e As RowColEventArgs) Handles fgCustContacts.CellButtonClick
        If Len(fgCustContacts(e.Row, e.Col)) > 0 Then
            If e.Col = 3 Then       'email
                If Not OpenEmail(fgCustContacts(e.Row, e.Col)) Then
                    MessageBox.Show("An error occured while trying to open your email client.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            ElseIf e.Col = 8 Then      'facebook
                Process.Start("iexplore.exe", "http://www.facebook.com/" & fgCustContacts(e.Row, e.Col))
            ElseIf e.Col = 9 Then      'linkedin
                Process.Start("iexplore.exe", fgCustContacts(e.Row, e.Col))
            ElseIf e.Col = 10 Then      'skype
                Process.Start("skype:" & fgCustContacts(e.Row, e.Col))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Before each cell draws, sets the grid-wide CellButtonImage from that cell's column. Columns
    ''' other than 3, 8, 9 and 10 leave img as Nothing, so they draw no button image.
    ''' </summary>
    Private Sub fgCustContacts_OwnerDrawCell(sender As Object, e As OwnerDrawCellEventArgs) Handles fgCustContacts.OwnerDrawCell
        'No cell button images on export
        If fgCustContacts.Tag = "Export" Then Exit Sub
        Dim img As Image
        If e.Col = 3 Then
            img = CType(My.Resources.ResourceManager.GetObject("Email"), Image)
        ElseIf e.Col = 8 Then
            img = CType(My.Resources.ResourceManager.GetObject("facebook"), Image)
        ElseIf e.Col = 9 Then
            img = CType(My.Resources.ResourceManager.GetObject("linkedin"), Image)
        ElseIf e.Col = 10 Then
            img = CType(My.Resources.ResourceManager.GetObject("skype"), Image)
        End If
        CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).CellButtonImage = img
    End Sub
#End Region

#Region " Form Function(s) "

    Public Function OpenEmail(ByVal EmailAddress As String, Optional ByVal Subject As String = "", _
          Optional ByVal Body As String = "") As Boolean

        OpenEmail = True
        Dim Parameters As String = EmailAddress
        ' The prefix check ignores case, so an address already starting "MailTo:" is not prefixed
        ' again.
        If LCase(Strings.Left(Parameters, 7)) <> "mailto:" Then
            Parameters = "mailto:" & Parameters
        End If
        If Subject <> "" Then Parameters = Parameters & "?subject=" & Subject
        If Body <> "" Then
            Parameters = Parameters &
             IIf(Subject = "", "?", "&") &
             "body=" & Body
        End If
        Try
            Process.Start(Parameters)
        Catch
            OpenEmail = False
        End Try
    End Function

    ''' <summary>
    ''' Moves To forward whenever From passes it, so the range is never inverted; only changes to
    ''' From are handled here.
    ''' </summary>
    Private Sub dtpFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpFrom.ValueChanged
        If dtpFrom.Value > dtpTo.Value Then
            dtpTo.Value = dtpFrom.Value
        End If
    End Sub

    ''' <summary>
    ''' Replaces the default "Field n" labels with names from tblOptFields; reader column i fills
    ''' strOptField(i+1). Every row is read, so with several rows, each column takes the last
    ''' non-empty value found.
    ''' </summary>
    Private Sub GetOptionalFieldNames()
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmd As New SqlClient.SqlCommand("SELECT strRec1, strRec2, strRec3, strRec4, strRec5, strRec6, strRec7, strRec8, strRec9, strRec10, strRec11, strRec12, strRec13, strRec14, strRec15, strRec16, strRec17, strRec18 FROM tblOptFields", mSystemVariables.cn)
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    ' An empty or NULL value keeps the default Field n label.
                    If Not dr.IsDBNull(0) AndAlso CStr(dr(0)).Length > 0 Then
                        strOptField1 = dr(0)
                    End If
                    If Not dr.IsDBNull(1) AndAlso CStr(dr(1)).Length > 0 Then
                        strOptField2 = dr(1)
                    End If
                    If Not dr.IsDBNull(2) AndAlso CStr(dr(2)).Length > 0 Then
                        strOptField3 = dr(2)
                    End If
                    If Not dr.IsDBNull(3) AndAlso CStr(dr(3)).Length > 0 Then
                        strOptField4 = dr(3)
                    End If
                    If Not dr.IsDBNull(4) AndAlso CStr(dr(4)).Length > 0 Then
                        strOptField5 = dr(4)
                    End If
                    If Not dr.IsDBNull(5) AndAlso CStr(dr(5)).Length > 0 Then
                        strOptField6 = dr(5)
                    End If
                    If Not dr.IsDBNull(6) AndAlso CStr(dr(6)).Length > 0 Then
                        strOptField7 = dr(6)
                    End If
                    If Not dr.IsDBNull(7) AndAlso CStr(dr(7)).Length > 0 Then
                        strOptField8 = dr(7)
                    End If
                    If Not dr.IsDBNull(8) AndAlso CStr(dr(8)).Length > 0 Then
                        strOptField9 = dr(8)
                    End If
                    If Not dr.IsDBNull(9) AndAlso CStr(dr(9)).Length > 0 Then
                        strOptField10 = dr(9)
                    End If
                    If Not dr.IsDBNull(10) AndAlso CStr(dr(10)).Length > 0 Then
                        strOptField11 = dr(10)
                    End If
                    If Not dr.IsDBNull(11) AndAlso CStr(dr(11)).Length > 0 Then
                        strOptField12 = dr(11)
                    End If
                    If Not dr.IsDBNull(12) AndAlso CStr(dr(12)).Length > 0 Then
                        strOptField13 = dr(12)
                    End If
                    If Not dr.IsDBNull(13) AndAlso CStr(dr(13)).Length > 0 Then
                        strOptField14 = dr(13)
                    End If
                    If Not dr.IsDBNull(14) AndAlso CStr(dr(14)).Length > 0 Then
                        strOptField15 = dr(14)
                    End If
                    If Not dr.IsDBNull(15) AndAlso CStr(dr(15)).Length > 0 Then
                        strOptField16 = dr(15)
                    End If
                    If Not dr.IsDBNull(16) AndAlso CStr(dr(16)).Length > 0 Then
                        strOptField17 = dr(16)
                    End If
                    If Not dr.IsDBNull(17) AndAlso CStr(dr(17)).Length > 0 Then
                        strOptField18 = dr(17)
                    End If
                Loop
                dr.Close()
            End Using
        Catch ex As Exception
            ' Read errors go to the error dialog, and labels not yet replaced keep their defaults.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

    End Sub

#End Region

End Class
End Namespace
