' Builds one macro-enabled Excel order form for each ticked customer in a grid, then either leaves
' the forms in a chosen folder or also emails each one. RefreshPricelist fills the price list
' combo, and its selection drives RefreshForm, which reloads the customer grid through
' GetCustomerListCommand. cmdUpdate_Click can overwrite the expiry column, and that date later
' picks which dated price and discount ranges appear. SendExcelToCustomers copies a template
' workbook for each customer on a background STA thread and fills its sheets from many queries on
' the shared connection mSystemVariables.cn. It reports progress through SetText while the UI
' thread pumps messages. Every query opens the shared connection if it is closed, and each block
' closes it again in a Finally, so no method relies on it staying open.
Imports C1.Win.C1FlexGrid
Imports Microsoft.Office.Interop
Imports System.Threading
Imports System.Data.SqlClient
Imports System.IO
Imports Obberen.Controls
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Grid columns used throughout: 0 is the check box, 1 the customer name, 2 the description, 3 the
''' email, 4 the category, 5 the price list and 6 the price list finish date; row 0 is the header.
''' </summary>
Public Class frmCustomerOrderFormSend

    ''' <summary>
    ''' Matches SetText's signature, so SetText can marshal itself back onto the UI thread through
    ''' Me.Invoke.
    ''' </summary>
    Public Delegate Sub SetTextCallback(ByVal [text] As String, ByVal tb As Label)

    Private Sub frmCustomerOrderFormSend_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        Me.Text = "Send " & mSystemVariables.PL_NameCustomer & " Order Forms"
        ' Row 0 is the grid's header, so this renames the customer column heading.
        flxCustomers(0, 1) = mSystemVariables.PL_NameCustomer

        ' Override dates earlier than the current moment can't be picked, so cmdUpdate_Click never
        ' writes a past expiry into the grid.
        dtpFilterPriceListExpiryDate.MinDate = Date.Now()
        dtpFilterPriceListExpiryDate.MaxDate = DateTimePicker.MaximumDateTime
        dtpFilterPriceListExpiryDate.MaxDate = DateTimePicker.MaximumDateTime

        ' Order matters here: GetCustomerListCommand returns Nothing while the combo is empty, so
        ' the price lists must be loaded before the grid. Selecting index 0 inside
        ' RefreshPricelist already raises SelectedIndexChanged, so the grid is loaded there and
        ' then loaded again by the next call.
        Call RefreshPricelist()
        Call RefreshForm()

        'Scaling must always be at the end so all controls will be scaled properly
        Dim scaling As Boolean
        Dim dx, dy As Integer
        'calculating the form's scaling factor
        Using g As Graphics = CreateGraphics()
            ' DpiX and DpiY are Single values, and assigning them to Integer rounds them.
            dx = g.DpiX
            dy = g.DpiY
        End Using

        ' Only DPIs strictly between 100 and 125 turn on the font pass. At 120 (125% display
        ' scaling) fonts are changed, while 96 (100%) and 144 (150%) leave them untouched; dy is
        ' read but not tested.
        If dx > 100 And dx < 125 Then
            scaling = True
        Else
            scaling = False
        End If
        'Scaling must always be at the end so all controls will be scaled properly - END
        If scaling Then
            Dim listOfMiscControls = New List(Of String)

            Dim sf = New FontResize()
            ' An empty list is passed, so the call receives no control names besides the form
            ' itself.
            FontResize.ChangeFontSize(Me, listOfMiscControls)
        End If
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        Call BackToHome(Me)
    End Sub

    Private Sub chkALL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkALL.CheckedChanged
        ' Starts at 1 to skip the header row; every data row's check box is set to match chkALL,
        ' which overwrites any individual ticks.
        For i = 1 To flxCustomers.Rows.Count - 1
            flxCustomers(i, 0) = chkALL.Checked
        Next
    End Sub

    Private Sub btnInactive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInactive.Click
        ' btnInactive acts as a toggle: GetCustomerListCommand adds the bitInactive = 0 filter
        ' only while it is unchecked.
        Call RefreshForm()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Each keystroke reruns the customer query, so the grid follows the search text at once
        ' and loses any ticks made so far.
        Call RefreshForm()
    End Sub

    Private Sub btnSendNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendNow.Click

        Call SendExcelToCustomers()

    End Sub

    ''' <summary>
    ''' Checks that at least one row is ticked and asks for a target folder. It then builds every
    ''' ticked customer's workbook on a worker thread while this UI thread spins DoEvents.
    ''' Validation errors are shown straight away; errors from the worker are rethrown afterwards
    ''' into the outer Catch.
    ''' </summary>
    Private Sub SendExcelToCustomers()

        Dim lCheckedCount As Integer

        Try
            lCheckedCount = 0
            ' Only whether any row is ticked matters here, so the loop stops at the first hit and
            ' lCheckedCount ends as 0 or 1; the full count is taken later into sTotal.
            For i = 1 To flxCustomers.Rows.Count - 1
                If CBool(flxCustomers(i, 0)) = True Then
                    lCheckedCount = lCheckedCount + 1
                    Exit For
                End If
            Next

            ' Both branches reject the same case; only the message differs between emailing and
            ' exporting.
            If optEmail.Checked Then
                If lCheckedCount = 0 Then Throw New InvalidUserOperationException("No " & mSystemVariables.PL_NameCustomer & "s are checked to send to.")
            Else
                If lCheckedCount = 0 Then Throw New InvalidUserOperationException("No " & mSystemVariables.PL_NameCustomer & "s are checked to export order form.")
            End If
        Catch ex As Exception
            ' A validation failure is shown here and the method returns before the folder dialog
            ' opens.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Return

        End Try

        ' Created before the outer Try so its Finally can close the dialog on every exit,
        ' including the early Returns when the folder dialog or the confirmation is cancelled.
        Dim progressDialog As New frmProgressDialog()
        progressDialog.Text = "Generating Order Form..."

        Try
            ' sPath, s, sTotal, sFile, ex and the Excel variables live outside the thread lambda
            ' and are shared with it through the closure; ex is how the worker reports a failure
            ' back to this thread.
            Dim sPath As String = Environment.CurrentDirectory
            Dim s As Integer = 0
            Dim sTotal As Integer
            Dim sFile As String
            Dim ex As Exception = Nothing

            Dim xlApp As Excel.Application
            Dim xlWorkBook As Excel.Workbook
            Dim xlWorkSheet As Excel.Worksheet

            Dim openFileDialog1 As New FolderBrowserDialog

            ' Cancelling the folder dialog returns before anything is written; the Finally still
            ' closes the connection and the dialog.
            If openFileDialog1.ShowDialog(Me) = DialogResult.OK Then
                sPath = openFileDialog1.SelectedPath
            Else
                Return
            End If

            ' Opened here, but the worker closes it after each row and reopens it before each
            ' query through the same state check.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim clEM As New clEmail
            Dim FS As New clFormsSets

            sTotal = 0
            ' Full count of ticked rows, used as the progress bar maximum and in the "n of total"
            ' status text.
            For i = 1 To flxCustomers.Rows.Count - 1
                If CBool(flxCustomers(i, 0)) = True Then
                    sTotal = sTotal + 1
                End If
            Next
            progressDialog.lblStatus.Text = "Generating Order Form, Please Wait..."
            progressDialog.proStatusBar.Maximum = sTotal
            progressDialog.Show()
            ' Lets the dialog paint before the blocking confirmation box appears.
            Application.DoEvents()

            ' With a single customer no confirmation is asked; answering No when several are
            ' ticked returns with nothing written to the folder.
            If sTotal > 1 Then
                If MessageBox.Show("Function Cannot Be Terminated." & vbNewLine & vbNewLine & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Return
                End If
            End If

            ' Worker body: walks every grid row and does the full generation for ticked ones. A
            ' failure in any row is caught for that row and stored in ex, and the loop moves on,
            ' so later customers still get forms and only the last failure is reported.
            Dim t As New Threading.Thread(Sub()

                For i = 1 To flxCustomers.Rows.Count - 1
                    Try
                        ' These are read before the tick test, so a row whose column 6 can't be
                        ' turned into a date throws even when it is unticked, and that becomes the
                        ' stored error.
                        Dim iCustName = CStr(flxCustomers(i, 1))
                        Dim iExpiryDate = CDate(flxCustomers(i, 6))
                        Dim iEmail = CStr(flxCustomers(i, 3))

                        If CBool(flxCustomers(i, 0)) = True Then

                            ' s counts the ticked rows processed so far, giving status text such
                            ' as "Generating Order Forms 2 of 5" for the second of five ticked
                            ' customers.
                            s = s + 1

                            ' The label belongs to the UI thread, so it is set through SetText,
                            ' which waits until the UI thread's DoEvents loop runs the update.
                            SetText("Generating Order Forms " & s & " of " & CStr(sTotal) & ". Please Wait...", progressDialog.lblStatus)

                            ' The file name comes from the description column, with each character
                            ' that is illegal in file names turned into an underscore. For
                            ' example, a description of A/B: Ltd splits into A, B and " Ltd" and
                            ' joins to ExcelOrderFormForA_B_ Ltd.xlsm inside the chosen folder.
                            sFile = sPath & "\ExcelOrderFormFor" & String.Join("_", CStr(flxCustomers(i, 2)).Split(IO.Path.GetInvalidFileNameChars())) & ".xlsm"

                            If Len(sFile) = 0 Then Exit For

                            ' File.Copy without the overwrite flag throws when the target exists,
                            ' so any earlier form at the same path is deleted first.
                            If IO.File.Exists(sFile) Then
                                IO.File.Delete(sFile)
                            End If

                            ' The template is taken from the process's current directory, not from
                            ' the chosen folder.
                            IO.File.Copy(Environment.CurrentDirectory & "\BlankOrderForm.xlsm", sFile)

                            ' Declared outside the inner Try so the value-based pricing lookup
                            ' later in this row can use the value the customer query sets.
                            Dim strValueBased As String = ""

                            Try

                                ' A new Excel instance is created for each customer. The inner
                                ' Finally quits it and the outer Finally releases its COM
                                ' references before the next row starts another.
                                xlApp = New Excel.ApplicationClass()

                                ' Suppresses Excel prompts, which would otherwise wait on a hidden
                                ' instance.
                                xlApp.DisplayAlerts = False

                                xlWorkBook = xlApp.Workbooks.Open(sFile)

                                ' Sheets are addressed by their position in the template. Sheet 2
                                ' carries the customer header, 3 the price list and delivery
                                ' lists, 4 the discount matrices, 5 and 6 the dated pricing, and 7
                                ' the value-based pricing, so reordering the template's sheets
                                ' changes where every write below lands.
                                xlWorkSheet = xlWorkBook.Worksheets(3)

                                xlWorkSheet.Visible = Excel.XlSheetVisibility.xlSheetHidden
                                ' The third sheet is unprotected here, before the inventory and
                                ' delivery cells are written into it further down.
                                xlWorkSheet.Unprotect("<SHEET_PASSWORD>")
                                xlApp.Visible = False

                                xlWorkSheet = xlWorkBook.Worksheets(2)
                                ' D3 takes the description and D5 the customer name.
                                xlWorkSheet.Range("D3").Value = flxCustomers(i, 2)
                                xlWorkSheet.Range("D5").Value = flxCustomers(i, 1)

                                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                                'get logo image
                                Dim cmdLogo As New SqlClient.SqlCommand("SELECT imgLogo FROM tblCompany (NOLOCK)", mSystemVariables.cn)
                                cmdLogo.CommandTimeout = 600

                                Dim buffer() As Byte
                                Dim sCoLogoPath As String

                                ' Only the first company row is used; a NULL or missing logo
                                ' leaves the form without a picture.
                                Using RSLogo As SqlClient.SqlDataReader = cmdLogo.ExecuteReader()
                                    If RSLogo.HasRows Then
                                        RSLogo.Read()

                                        If IsDBNull(RSLogo.Item("imgLogo")) = False Then

                                            buffer = CType(RSLogo.Item("imgLogo"), Byte())
                                            RSLogo.Close()

                                            ' The logo bytes go through a file because AddPicture
                                            ' takes a path, and the same temp file under the
                                            ' user's application data folder is rewritten for each
                                            ' customer.
                                            sCoLogoPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "/Temp_001.jif"
                                            ' The picture below is placed on the second sheet 66
                                            ' points from the left and 71 from the top, 252 wide
                                            ' and 80 high, and named LogoImage.
                                            File.WriteAllBytes(sCoLogoPath, buffer)

                                            'Add logo
                                            xlWorkSheet.Shapes.AddPicture(sCoLogoPath, Microsoft.Office.Core.MsoTriState.msoTrue, Microsoft.Office.Core.MsoTriState.msoTrue, 66, 71, 252, 80).Name = "LogoImage"

                                        End If

                                        RSLogo.Close()
                                    End If
                                End Using

                                cmdLogo.Dispose()

                                'get Pricelist data
                                Dim strPricelistName As String = ""
                                ' Stays empty when the customer has no tax code; the tax lookup
                                ' below then runs with an empty code.
                                Dim strTaxCode As String = ""

                                Dim dtPricelist As New DataTable

                                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                                ' Reads the pricing settings from the customer's own row; ISNULL
                                ' makes strValueBased come back as an empty string instead of
                                ' NULL.
                                Dim cmdPricelist As New SqlCommand("SELECT strPricelist, strTaxCode, bitMatrixType, decTradeDiscPerc, ISNULL(strValueBased,'') AS strValueBased FROM tblCustomers (NOLOCK) WHERE strCustName = @SQCustName", mSystemVariables.cn)
                                cmdPricelist.Parameters.AddWithValue("@SQCustName", iCustName).SqlDbType = SqlDbType.NVarChar
                                cmdPricelist.CommandTimeout = 600
                                Dim daPricelist = New SqlDataAdapter(cmdPricelist)
                                daPricelist.Fill(dtPricelist)
                                cmdPricelist.Dispose()
                                daPricelist.Dispose()

                                ' When there is no customer row, M16 to Q16 stay blank. Otherwise
                                ' M16 holds the tax code, P16 the matrix flag and Q16 the trade
                                ' discount, and CStr writes a bit value as True or False.
                                If dtPricelist.Rows.Count <> 0 Then

                                    strPricelistName = CStr(dtPricelist.Rows(0).Item("strPricelist"))

                                    If IsDBNull(dtPricelist.Rows(0).Item("strTaxCode")) = False Then
                                        strTaxCode = CStr(dtPricelist.Rows(0).Item("strTaxCode"))
                                    End If

                                    strValueBased = dtPricelist.Rows(0).Item("strValueBased").ToString()

                                    xlWorkSheet.Range("M16").Value = strTaxCode

                                    xlWorkSheet.Range("P16").Value = CStr(dtPricelist.Rows(0).Item("bitMatrixType"))
                                    xlWorkSheet.Range("Q16").Value = CStr(dtPricelist.Rows(0).Item("decTradeDiscPerc"))

                                End If

                                'TaxCodeName
                                Dim dtTaxCodeInfo As New DataTable

                                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                                ' Sums the rates per tax code and included flag. For example, a
                                ' code with two included parts of 10 and 5 yields one row with 15;
                                ' if the flag differs across parts, only the first row is used.
                                Dim cmdTaxCodeInfo As New SqlCommand("SELECT tblTaxCodeExt.strTaxCode, SUM(tblTaxCodeExt.decRate) AS decRate, tblTaxCodeExt.bitIncluded FROM tblTaxCodeExt (NOLOCK) INNER JOIN tblTaxCodes (NOLOCK) ON tblTaxCodeExt.strTaxCode = tblTaxCodes.strTaxCode WHERE tblTaxCodeExt.strTaxCode = @SQTaxCode GROUP BY tblTaxCodeExt.strTaxCode, tblTaxCodeExt.bitIncluded", mSystemVariables.cn)
                                cmdTaxCodeInfo.Parameters.AddWithValue("@SQTaxCode", strTaxCode).SqlDbType = SqlDbType.NVarChar
                                cmdTaxCodeInfo.CommandTimeout = 600
                                Dim daTaxCodeInfo = New SqlDataAdapter(cmdTaxCodeInfo)
                                daTaxCodeInfo.Fill(dtTaxCodeInfo)
                                cmdTaxCodeInfo.Dispose()
                                daTaxCodeInfo.Dispose()

                                If dtTaxCodeInfo.Rows.Count <> 0 Then

                                    ' N16 gets the summed rate and O16 the included flag.
                                    xlWorkSheet.Range("N16").Value = CStr(dtTaxCodeInfo.Rows(0).Item("decRate"))
                                    xlWorkSheet.Range("O16").Value = CStr(dtTaxCodeInfo.Rows(0).Item("bitIncluded"))

                                End If


                                ' Switches back to the third sheet for the price list and delivery
                                ' lists.
                                xlWorkSheet = xlWorkBook.Worksheets(3)

                                ' Data rows start at sheet row 4, and each list writes to row rng
                                ' + iRowCount, so the third record lands on row 6; iRowCount and
                                ' rng are reset before each list.
                                Dim rng As Long = 4
                                Dim iRowCount As Integer = 0

                                Dim strSQLLoadInv As Object
                                ' Selects active stock items (intType 1, not inactive) priced on
                                ' the customer's price list, joined through the customer's
                                ' strPricelist.
                                strSQLLoadInv = "SELECT strPartNumber, strDesc, decSelling, strCategory FROM (" &
                                          "SELECT ti.strPartNumber, ti.strDesc, tip.decSelling, ti.strCategory " &
                                               "FROM tblInv (NOLOCK) ti INNER JOIN tblInvPrice (NOLOCK) tip ON ti.strPartNumber = tip.strPartNumber INNER JOIN tblCustomers (NOLOCK) tc ON " &
                                               "tc.strPricelist = tip.strPricelist " &
                                               "WHERE ti.intType = 1 " &
                                               "and ti.bitInactive = 0 " &
                                               "and tc.strCustName = @SQstrCustName) AS temp"

                                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                                Dim cmdLoadInv As New SqlClient.SqlCommand
                                cmdLoadInv.Connection = mSystemVariables.cn

                                cmdLoadInv.CommandText = strSQLLoadInv
                                cmdLoadInv.Parameters.AddWithValue("@SQstrCustName", iCustName)
                                cmdLoadInv.CommandTimeout = 600

                                ' Columns A to D from row 4 hold the part, description, selling
                                ' price and category, all written as text.
                                Using RSLoadInv As SqlClient.SqlDataReader = cmdLoadInv.ExecuteReader
                                    If RSLoadInv.HasRows Then

                                        Do While RSLoadInv.Read()
                                            xlWorkSheet.Range("A" & CStr(rng + iRowCount)).Value = CStr(RSLoadInv.Item("strPartNumber"))
                                            xlWorkSheet.Range("B" & CStr(rng + iRowCount)).Value = CStr(RSLoadInv.Item("strDesc"))
                                            xlWorkSheet.Range("C" & CStr(rng + iRowCount)).Value = CStr(RSLoadInv.Item("decSelling"))
                                            xlWorkSheet.Range("D" & CStr(rng + iRowCount)).Value = CStr(RSLoadInv.Item("strCategory"))

                                            iRowCount = iRowCount + 1
                                        Loop

                                        RSLoadInv.Close()
                                    End If
                                End Using
                                cmdLoadInv.Dispose()

                                'Expiry Date
                                If IsDBNull(iExpiryDate) AndAlso Date.Now.Date < iExpiryDate Then
                                    xlWorkSheet.Range("Q2").Value = Date.Now.AddDays(-1).ToString("yyyy-MM-dd")
                                Else
                                    xlWorkSheet.Range("Q2").Value = iExpiryDate.ToString("yyyy-MM-dd")
                                End If


                                ' A1 gets the current company name, and H1 gets the value of the
                                ' grid's email column.
                                xlWorkSheet.Range("A1").Value = mSysVariables.PL_CurrentCompanyName


                                xlWorkSheet.Range("H1").Value = iEmail

                                '***************************
                                'Customer Delivery Page
                                '***************************

                                'Delivery Method
                                'COPY DELIVERY DETAILS
                                iRowCount = 0

                                ' This lists the current customer's delivery details into
                                ' columns H to J of sheet 3 from row 4.
                                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                                ' Inactive customers return no row here, so an inactive customer
                                ' ticked while btnInactive is on gets an empty delivery block in H
                                ' to J.
                                Dim cmdLoadDelDetails As New SqlClient.SqlCommand("SELECT strCustName, strCustDesc, ISNULL(strDelMethodCode,'') AS strDelMethodCode FROM tblCustomers (NOLOCK) WHERE bitInactive = 0 AND strCustName = @SQstrCustName", mSystemVariables.cn)
                                cmdLoadDelDetails.CommandTimeout = 600
                                cmdLoadDelDetails.Parameters.AddWithValue("@SQstrCustName", iCustName)

                                Using RSDelDetails As SqlClient.SqlDataReader = cmdLoadDelDetails.ExecuteReader()
                                    If RSDelDetails.HasRows Then
                                        Do While RSDelDetails.Read()
                                            xlWorkSheet.Range("H" & CStr(rng + iRowCount)).Value = CStr(RSDelDetails.Item("strCustName"))
                                            xlWorkSheet.Range("I" & CStr(rng + iRowCount)).Value = CStr(RSDelDetails.Item("strDelMethodCode"))
                                            xlWorkSheet.Range("J" & CStr(rng + iRowCount)).Value = CStr(RSDelDetails.Item("strCustDesc"))

                                            iRowCount = iRowCount + 1
                                        Loop
                                        RSDelDetails.Close()
                                    End If
                                End Using
                                cmdLoadDelDetails.Dispose()

                                ' Each sheet's COM reference is released before the variable is
                                ' pointed at the next sheet.
                                ReleaseObject(xlWorkSheet)


                                'Add Matrix
                                xlWorkSheet = xlWorkBook.Worksheets(4)
                                ' The fourth sheet holds the trade discount matrix and is hidden
                                ' like the other data sheets.
                                xlWorkSheet.Visible = Excel.XlSheetVisibility.xlSheetHidden

                                'get service data, start with value
                                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                                ' Value-band rows are matrix lines with no part number whose date
                                ' range contains the expiry date, written to B to G. If the expiry
                                ' falls inside a matrix's start and finish dates, all of that
                                ' matrix's bands are listed; otherwise none are.
                                Dim cmdServiceMatrix As New SqlClient.SqlCommand("SELECT ttdm.strMatrixType," & vbTab &
                                                                                       "ttdmt.dteStartDate," & vbTab &
                                                                                       "ttdmt.dteFinishDate, " &
                                                                                       "tdmt.decValueFROM," & vbTab &
                                                                                       "tdmt.decValueTo, " &
                                                                                       "tdmt.decDiscPerc " &
                                                                                 "FROM tblTradeDiscMatrix (NOLOCK) ttdm INNER JOIN tblTradeDiscMatrixTypes (NOLOCK) ttdmt ON " &
                                                                                 "ttdmt.strMatrixType = ttdm.strMatrixType " &
                                                                                 "INNER JOIN tblCustomers (NOLOCK) tc ON tc.strMatrixType = ttdm.strMatrixType INNER JOIN tblTradeDiscMatrixTypesDT (NOLOCK) tdmt ON " &
                                                                                 "tdmt.uidMatrixID = ttdmt.uidMatrixID " &
                                                                                 "WHERE (tc.strCustName = @SQstrCustName) AND (tdmt.strPartNumber IS NULL) AND (@SQdteExpire BETWEEN ttdmt.dteStartDate AND ttdmt.dteFinishDate)", mSystemVariables.cn)

                                ' @SQdteExpire comes from grid column 6, so an override set with
                                ' cmdUpdate_Click changes which dated matrices and price lists
                                ' appear.
                                cmdServiceMatrix.Parameters.AddWithValue("@SQstrCustName", iCustName)
                                cmdServiceMatrix.Parameters.AddWithValue("@SQdteExpire", iExpiryDate)
                                cmdServiceMatrix.CommandTimeout = 600

                                iRowCount = 0
                                rng = 4
                                Using RSMatrix As SqlClient.SqlDataReader = cmdServiceMatrix.ExecuteReader
                                    If RSMatrix.HasRows Then
                                        Do While RSMatrix.Read()
                                            xlWorkSheet.Range("B" & CStr(rng + iRowCount)).Value = CStr(RSMatrix.Item("strMatrixType"))
                                            ' Dates go out as dd-MM-yyyy text, and the discount
                                            ' percentage goes out as a Decimal so the cell stays
                                            ' numeric.
                                            xlWorkSheet.Range("C" & CStr(rng + iRowCount)).Value = CDate(RSMatrix.Item("dteStartDate")).ToString("dd-MM-yyyy")
                                            xlWorkSheet.Range("D" & CStr(rng + iRowCount)).Value = CDate(RSMatrix.Item("dteFinishDate")).ToString("dd-MM-yyyy")
                                            xlWorkSheet.Range("E" & CStr(rng + iRowCount)).Value = CStr(RSMatrix.Item("decValueFROM"))
                                            xlWorkSheet.Range("F" & CStr(rng + iRowCount)).Value = CStr(RSMatrix.Item("decValueTo"))
                                            xlWorkSheet.Range("G" & CStr(rng + iRowCount)).Value = CDec(RSMatrix.Item("decDiscPerc"))
                                            iRowCount = iRowCount + 1
                                        Loop

                                        RSMatrix.Close()
                                    End If
                                End Using
                                cmdServiceMatrix.Dispose()

                                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                                ' Part-specific rows of the same matrices (part number set and
                                ' intType 1), under the same date test, go to L to O beside the
                                ' value bands, again from row 4.
                                Dim cmdUptoTitle As New SqlClient.SqlCommand("SELECT ttdm.strMatrixType," & vbTab &
                                                                                       "ttdmt.dteStartDate," & vbTab &
                                                                                       "ttdmt.dteFinishDate, " &
                                                                                     "tdmt.strPartNumber FROM tblTradeDiscMatrix (NOLOCK) ttdm " &
                                                                                     "INNER JOIN tblTradeDiscMatrixTypes (NOLOCK) ttdmt ON " &
                                                                                     "ttdmt.strMatrixType = ttdm.strMatrixType" & vbTab &
                                                                                     "INNER JOIN tblCustomers (NOLOCK) tc ON tc.strMatrixType = ttdm.strMatrixType INNER JOIN tblTradeDiscMatrixTypesDT (NOLOCK) tdmt ON " &
                                                                                     "tdmt.uidMatrixID = ttdmt.uidMatrixID " &
                                                                                     "WHERE (tc.strCustName = @SQstrCustName) AND (tdmt.strPartNumber IS NOT NULL) AND (tdmt.intType = 1) AND (@SQdteExpire BETWEEN ttdmt.dteStartDate AND ttdmt.dteFinishDate) ", mSystemVariables.cn)
                                cmdUptoTitle.Parameters.AddWithValue("@SQstrCustName", iCustName)
                                cmdUptoTitle.Parameters.AddWithValue("@SQdteExpire", iExpiryDate)
                                cmdUptoTitle.CommandTimeout = 600

                                iRowCount = 0
                                rng = 4
                                Using RSUpto As SqlClient.SqlDataReader = cmdUptoTitle.ExecuteReader
                                    If RSUpto.HasRows Then
                                        Do While RSUpto.Read()
                                            xlWorkSheet.Range("L" & CStr(rng + iRowCount)).Value = CStr(RSUpto.Item("strMatrixType"))
                                            xlWorkSheet.Range("M" & CStr(rng + iRowCount)).Value = CDate(RSUpto.Item("dteStartDate")).ToString("dd-MM-yyyy")
                                            xlWorkSheet.Range("N" & CStr(rng + iRowCount)).Value = CDate(RSUpto.Item("dteFinishDate")).ToString("dd-MM-yyyy")
                                            xlWorkSheet.Range("O" & CStr(rng + iRowCount)).Value = CStr(RSUpto.Item("strPartNumber"))
                                            iRowCount = iRowCount + 1
                                        Loop

                                        RSUpto.Close()
                                    End If
                                End Using
                                cmdUptoTitle.Dispose()

                                ReleaseObject(xlWorkSheet)


                                'Add Other Customers Pricing
                                xlWorkSheet = xlWorkBook.Worksheets(5)
                                ' The fifth sheet lists the customer's dated prices.
                                xlWorkSheet.Visible = Excel.XlSheetVisibility.xlSheetHidden

                                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                                ' Selects each priced item whose price list date range contains
                                ' the expiry date, excluding items flagged bitOtherCmp. Its
                                ' category discount is looked up from tblDiscountMatrix by item
                                ' and customer category. Rows are ordered by part and dates, so an
                                ' item with several ranges appears as consecutive rows.
                                Dim cmdOtherCMP As New SqlClient.SqlCommand("SELECT ti.strPartNumber, " &
                                                                                  "ti.strDesc, " &
                                                                                  "tip.decSelling, " &
                                                                                  "ti.strCategory, " &
                                                                                   "(SELECT decDiscount " &
                                                                                   "FROM tblDiscountMatrix (NOLOCK) tdm " &
                                                                                   "WHERE (strInvCategory = ti.strCategory) AND (strCustCategory = tc.strCustCategory)) AS decDiscount, " &
                                                                                   "tc.strPricelist ,tplbd.dteStartDate,tplbd.dteFinishDate " &
                                                                            "FROM tblInv (NOLOCK) ti INNER JOIN tblInvPrice (NOLOCK) tip ON ti.strPartNumber = tip.strPartNumber INNER JOIN tblCustomers (NOLOCK) tc ON tc.strPricelist = tip.strPricelist " &
                                                                            "INNER JOIN tblPriceListsByDate (NOLOCK) tplbd ON tplbd.strPricelist = tip.strPricelist AND tplbd.uidPriceBasedID = tip.uidPriceBasedID " &
                                                                            "WHERE ((tc.strCustName = @SQstrCustName) AND (@SQdteExpire BETWEEN tplbd.dteStartDate AND tplbd.dteFinishDate)) " &
                                                                                "AND ti.bitOtherCmp = 0 " &
                                                                                "ORDER BY ti.strPartNumber, tplbd.dteStartDate, tplbd.dteFinishDate", mSystemVariables.cn)

                                cmdOtherCMP.Parameters.AddWithValue("@SQstrCustName", iCustName)
                                cmdOtherCMP.Parameters.AddWithValue("@SQdteExpire", iExpiryDate)
                                cmdOtherCMP.CommandTimeout = 600

                                iRowCount = 0
                                rng = 4

                                Dim checkList As New List(Of String)

                                Using RSCMP As SqlClient.SqlDataReader = cmdOtherCMP.ExecuteReader
                                    If RSCMP.HasRows Then
                                        Do While RSCMP.Read()

                                            xlWorkSheet.Range("B" & CStr(rng + iRowCount)).Value = CStr(RSCMP.Item("strPartNumber"))
                                            xlWorkSheet.Range("C" & CStr(rng + iRowCount)).Value = CStr(RSCMP.Item("strDesc"))
                                            xlWorkSheet.Range("D" & CStr(rng + iRowCount)).Value = CDec(RSCMP.Item("decSelling"))
                                            xlWorkSheet.Range("E" & CStr(rng + iRowCount)).Value = CStr(RSCMP.Item("strCategory"))
                                            ' A NULL discount leaves the cell empty. CObj makes
                                            ' both branches of If into Object; without it Nothing
                                            ' would become a zero Decimal.
                                            xlWorkSheet.Range("F" & CStr(rng + iRowCount)).Value = If(IsDBNull(RSCMP.Item("decDiscount")), Nothing, CObj(CDec(RSCMP.Item("decDiscount"))))
                                            xlWorkSheet.Range("G" & CStr(rng + iRowCount)).Value = CDate(RSCMP.Item("dteStartDate")).ToString("dd-MM-yyyy")
                                            xlWorkSheet.Range("H" & CStr(rng + iRowCount)).Value = CDate(RSCMP.Item("dteFinishDate")).ToString("dd-MM-yyyy")
                                            iRowCount = iRowCount + 1

                                        Loop
                                        RSCMP.Close()
                                    End If

                                End Using
                                cmdOtherCMP.Dispose()

                                ReleaseObject(xlWorkSheet)

                                'Export Inventory Tax Code
                                'Add Other Customers Pricing
                                xlWorkSheet = xlWorkBook.Worksheets(6)
                                ' The sixth sheet repeats the dated pricing with tax details
                                ' added.
                                xlWorkSheet.Visible = Excel.XlSheetVisibility.xlSheetHidden

                                ' The right outer join keeps items without a tax entry, and their
                                ' tax name and code come back as empty strings. Unlike the
                                ' previous query, this one does not filter on bitOtherCmp.
                                Dim sql As String = "SELECT ti.strPartNumber, " &
                                                          "ti.strDesc, " &
                                                          "tip.decSelling, " &
                                                          "ti.strCategory, " &
                                                           "(SELECT decDiscount " &
                                                           "FROM tblDiscountMatrix (NOLOCK) tdm " &
                                                           "WHERE (strInvCategory = ti.strCategory) AND (strCustCategory = tc.strCustCategory)) AS decDiscount, " &
                                                           "tc.strPricelist, " &
                                                           "tplbd.dteStartDate, " &
                                                           "tplbd.dteFinishDate, " &
                                                            "ISNULL(tblTaxCodeExt.strTaxName,'') AS strTaxName, " &
                                                           "ISNULL(tblTaxCodeExt.strTaxCode,'') AS strTaxCode, " &
                                                           "tblTaxCodeExt.decRate AS decRate, " &
                                                           "ISNULL(tblTaxCodeExt.bitIncluded,'') AS bitIncluded " &
                                                    "FROM tblTaxCodeExt (NOLOCK) INNER JOIN tblInvEx (NOLOCK) tie ON tblTaxCodeExt.strTaxName = tie.strTaxName " &
                                                    "RIGHT OUTER JOIN tblInv (NOLOCK) ti INNER JOIN " &
                                                    "tblInvPrice (NOLOCK) tip ON ti.strPartNumber = tip.strPartNumber INNER JOIN " &
                                                    "tblCustomers (NOLOCK) tc ON tc.strPricelist = tip.strPricelist INNER JOIN " &
                                                    "tblPriceListsByDate (NOLOCK) tplbd ON tplbd.strPricelist = tip.strPricelist AND tplbd.uidPriceBasedID = tip.uidPriceBasedID ON " &
                                                    "tie.strPartNumber = ti.strPartNumber " &
                                                    "WHERE ((tc.strCustName = @SQstrCustName) AND (@SQdteExpire BETWEEN tplbd.dteStartDate AND tplbd.dteFinishDate)) " &
                                                    "ORDER BY ti.strPartNumber, tplbd.dteStartDate, tplbd.dteFinishDate"

                                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                                Dim cmdOtherCMPTaxCode As New SqlClient.SqlCommand(sql, mSystemVariables.cn)

                                cmdOtherCMPTaxCode.Parameters.AddWithValue("@SQstrCustName", iCustName)
                                cmdOtherCMPTaxCode.Parameters.AddWithValue("@SQdteExpire", iExpiryDate)
                                cmdOtherCMPTaxCode.CommandTimeout = 600

                                iRowCount = 0
                                rng = 4

                                Using RSCMP As SqlClient.SqlDataReader = cmdOtherCMPTaxCode.ExecuteReader
                                    If RSCMP.HasRows Then
                                        Do While RSCMP.Read()

                                            xlWorkSheet.Range("B" & CStr(rng + iRowCount)).Value = CStr(RSCMP.Item("strPartNumber"))
                                            xlWorkSheet.Range("C" & CStr(rng + iRowCount)).Value = CStr(RSCMP.Item("strDesc"))
                                            xlWorkSheet.Range("D" & CStr(rng + iRowCount)).Value = CDec(RSCMP.Item("decSelling"))
                                            xlWorkSheet.Range("E" & CStr(rng + iRowCount)).Value = CStr(RSCMP.Item("strCategory"))
                                            xlWorkSheet.Range("F" & CStr(rng + iRowCount)).Value = If(IsDBNull(RSCMP.Item("decDiscount")), Nothing, CObj(CDec(RSCMP.Item("decDiscount"))))
                                            xlWorkSheet.Range("G" & CStr(rng + iRowCount)).Value = CDate(RSCMP.Item("dteStartDate")).ToString("dd-MM-yyyy")
                                            xlWorkSheet.Range("H" & CStr(rng + iRowCount)).Value = CDate(RSCMP.Item("dteFinishDate")).ToString("dd-MM-yyyy")
                                            xlWorkSheet.Range("I" & CStr(rng + iRowCount)).Value = CStr(RSCMP.Item("strTaxName"))
                                            xlWorkSheet.Range("J" & CStr(rng + iRowCount)).Value = CStr(RSCMP.Item("strTaxCode"))
                                            ' A NULL rate stays an empty cell through the same
                                            ' CObj pattern as the discount column.
                                            xlWorkSheet.Range("K" & CStr(rng + iRowCount)).Value = If(IsDBNull(RSCMP.Item("decRate")), Nothing, CObj(CDec(RSCMP.Item("decRate"))))
                                            xlWorkSheet.Range("L" & CStr(rng + iRowCount)).Value = CStr(RSCMP.Item("bitIncluded"))
                                            iRowCount = iRowCount + 1

                                        Loop
                                        RSCMP.Close()
                                    End If

                                End Using
                                cmdOtherCMPTaxCode.Dispose()

                                ReleaseObject(xlWorkSheet)


                                'ADD VBpricing
                                Dim SQLStrVB As String = "SELECT tblValueBased.strValueBased, tblValueBased.bitApplyTax, tblValueBasedPricingDT.uidValueBasedID, " &
                                                     "CASE tblValueBasedPricingDT.intType WHEN 0 THEN 'PRICING' WHEN 1 THEN 'INCLUSIONS' WHEN 2 THEN 'EXCLUSIONS' ELSE 'UNKNOWN' END AS Type, " &
                                                     "tblValueBasedPricingDT.strCategory, tblValueBasedPricing.dteStartDate, tblValueBasedPricing.dteFinishDate, tblValueBasedPricingDT.strCategory, " &
                                                     "tblValueBasedPricingDT.decValueFrom, tblValueBasedPricingDT.decValueTo, tblValueBasedPricingDT.decSpecialValue, tblValueBasedPricingDT.strPartNumber " &
                                                     "FROM tblCustomers (NOLOCK) INNER JOIN " &
                                                     "tblValueBased (NOLOCK) ON tblCustomers.strValueBased = tblValueBased.strValueBased INNER JOIN " &
                                                     "tblValueBasedPricing (NOLOCK) ON tblValueBased.strValueBased = tblValueBasedPricing.strValueBased INNER JOIN " &
                                                     "tblValueBasedPricingDT (NOLOCK) ON tblValueBasedPricing.uidValueBasedID = tblValueBasedPricingDT.uidValueBasedID " &
                                                     "WHERE tblValueBasedPricing.bitInactive <> 1 AND tblCustomers.strCustName = @SQstrCustName AND tblValueBased.strValueBased = @SQstrValueBased"
                                ' Fetches the value-based pricing lines for the customer's
                                ' strValueBased group, skipping inactive pricing headers. The CASE
                                ' turns intType 0, 1 and 2 into PRICING, INCLUSIONS and
                                ' EXCLUSIONS, the names the DataTable filters below select on.
                                Dim dtvb As New DataTable

                                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                                Dim cmdvb As New SqlCommand(SQLStrVB, mSystemVariables.cn)
                                cmdvb.Parameters.AddWithValue("@SQstrCustName", iCustName).SqlDbType = SqlDbType.NVarChar
                                cmdvb.Parameters.AddWithValue("@SQstrValueBased", strValueBased).SqlDbType = SqlDbType.NVarChar
                                cmdvb.CommandTimeout = 600
                                Dim dactb As New SqlDataAdapter(cmdvb)

                                dactb.Fill(dtvb)
                                cmdvb.Dispose()
                                dactb.Dispose()

                                ' Without value-based lines, R16 and S16 stay blank and the
                                ' seventh sheet is left as the template has it.
                                If dtvb.Rows.Count > 0 Then


                                    xlWorkSheet = xlWorkBook.Worksheets(2)
                                    ' The group name and its tax flag go onto the second sheet at
                                    ' R16 and S16.
                                    xlWorkSheet.Range("R16").Value = CStr(dtvb.Rows(0).Item("strValueBased"))
                                    xlWorkSheet.Range("S16").Value = CStr(dtvb.Rows(0).Item("bitApplyTax"))
                                    ReleaseObject(xlWorkSheet)

                                    xlWorkSheet = xlWorkBook.Worksheets(7)

                                    xlWorkSheet.Visible = Excel.XlSheetVisibility.xlSheetHidden

                                    Dim iDTPFilterVB As String
                                    iDTPFilterVB = "Type = 'PRICING'"

                                    ' DataTable.Select filters in memory, so the query runs once
                                    ' and feeds two lists: PRICING rows go to B to H, and
                                    ' INCLUSIONS and EXCLUSIONS rows go to L and M, each starting
                                    ' at row 4.
                                    Dim dataRows As DataRow() = dtvb.Select(iDTPFilterVB)

                                    iRowCount = 0
                                    rng = 4

                                    For Each rowData As DataRow In dataRows
                                        xlWorkSheet.Range("B" & CStr(rng + iRowCount)).Value = CStr(rowData!Type)
                                        xlWorkSheet.Range("C" & CStr(rng + iRowCount)).Value = CStr(rowData!strCategory)
                                        xlWorkSheet.Range("D" & CStr(rng + iRowCount)).Value = CDate(rowData!dteStartDate).ToString("dd-MM-yyyy")
                                        xlWorkSheet.Range("E" & CStr(rng + iRowCount)).Value = CDate(rowData!dteFinishDate).ToString("dd-MM-yyyy")
                                        xlWorkSheet.Range("F" & CStr(rng + iRowCount)).Value = CStr(rowData!decValueFrom)
                                        xlWorkSheet.Range("G" & CStr(rng + iRowCount)).Value = CStr(rowData!decValueTo)
                                        xlWorkSheet.Range("H" & CStr(rng + iRowCount)).Value = CStr(rowData!decSpecialValue)
                                        iRowCount = iRowCount + 1
                                    Next rowData

                                    Dim iDTPFilterMatrix As String
                                    iDTPFilterMatrix = "Type = 'INCLUSIONS' OR Type = 'EXCLUSIONS'"

                                    dataRows = dtvb.Select(iDTPFilterMatrix)

                                    iRowCount = 0
                                    rng = 4

                                    For Each rowData As DataRow In dataRows

                                        ' Only the type and part number are written for inclusion
                                        ' and exclusion rows.
                                        xlWorkSheet.Range("L" & CStr(rng + iRowCount)).Value = CStr(rowData!Type)
                                        xlWorkSheet.Range("M" & CStr(rng + iRowCount)).Value = CStr(rowData!strPartNumber)
                                        iRowCount = iRowCount + 1
                                    Next rowData

                                    ReleaseObject(xlWorkSheet)

                                End If


                                ' xlWorkSheet is left pointing at the second sheet, which the
                                ' outer Finally releases along with the workbook and application.
                                xlWorkSheet = xlWorkBook.Worksheets(2)

                                ' Save writes the filled workbook back to sFile before it is
                                ' closed.
                                xlWorkBook.Save()
                                xlWorkBook.Close()

                            Catch ex2 As Exception
                                Throw ex2
                            Finally
                                ' Quit runs on both success and failure, so this customer's hidden
                                ' Excel instance is told to exit before the next row. Any
                                ' exception then reaches the per-row Catch.
                                xlApp.Quit()
                            End Try

                            ' Mail is sent only after the workbook is saved and closed, and only
                            ' when the email option is on and the grid's email column is not
                            ' empty. In export mode the files just stay in the folder.
                            If optEmail.Checked Then
                                If Len(iEmail) > 0 Then
                                    clEM.SendMail(iEmail, "Order Forms from: " & mSysVariables.PL_CurrentCompanyName, FS.ReceivablesEmailPL, sFile, Nothing, Nothing, False)
                                End If
                            End If

                        End If

                    Catch ex2 As Exception
                        ex = ex2
                    Finally

                        Try
                            ' The shared connection is closed after every row, and the next row's
                            ' queries reopen it through their state checks.
                            If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                        Catch
                        End Try

                        ' Released after Quit, in workbook, sheet, application order;
                        ' ReleaseObject swallows errors for variables that never received an
                        ' object.
                        ReleaseObject(xlWorkBook)
                        ReleaseObject(xlWorkSheet)
                        ReleaseObject(xlApp)

                    End Try


                Next
            End Sub)

            ' Excel is driven through COM on this thread, so the thread is started as a
            ' single-threaded apartment.
            t.SetApartmentState(System.Threading.ApartmentState.STA)
            t.Start()

            ' The form is disabled so the user can't start a second run. DoEvents keeps messages
            ' flowing: SetText's Invoke from the worker only completes when this loop pumps the
            ' queue, and the progress dialog keeps repainting.
            Me.Enabled = False
            Do While t.IsAlive
                Application.DoEvents()
            Loop
            Me.Enabled = True

            ' A failure stored by the worker is rethrown here so the outer Catch hides the
            ' progress dialog and shows the error; forms for the other customers have already been
            ' written by then.
            If Not (IsNothing(ex)) Then
                Throw ex
            End If

            progressDialog.Close()

            MessageBox.Show(mSystemVariables.PL_NameCustomer & " Order Forms have been Generated.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' In export mode, the chosen folder is opened in the shell after success.
            If optExportExcel.Checked Then Process.Start(sPath)

        Catch ex As Exception
            progressDialog.Hide()
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try

            progressDialog.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Works from either thread. On the worker, it re-enters itself through Me.Invoke, which runs
    ''' on the UI thread and waits for it to finish; on the UI thread, it sets the label directly.
    ''' </summary>
    Private Sub SetText(ByVal [text] As String, ByVal tb As Label)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If tb.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText)
            Me.Invoke(d, New Object() {[text], tb})
        Else
            tb.Text = [text]
        End If
    End Sub

    ''' <summary>
    ''' Drops a COM reference taken from Excel and forces a garbage collection so released wrappers
    ''' are finalized. Any exception from the release is swallowed, such as for a variable that
    ''' never received an object.
    ''' </summary>
    Private Sub ReleaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the customer query for the grid, adding WHERE for the first condition and AND for
    ''' later ones through needsAND. Returns Nothing when there are no price lists, which callers
    ''' treat as nothing to load. RefreshForm and chkOverridePriceListExpiryDate_CheckedChanged both
    ''' depend on its column order: name, description, email, category, price list, finish date.
    ''' </summary>
    Private Function GetCustomerListCommand() As SqlClient.SqlCommand

        Dim needsAND As Boolean = False

        Dim cmdFilter As SqlClient.SqlCommand = New SqlClient.SqlCommand
        cmdFilter.Connection = mSystemVariables.cn

        If cboPricelist.Items.Count > 0 Then

            ' The inner join to tblPriceListsByDate yields one grid row per date range of the
            ' customer's price list, each with its own finish date.
            Dim sql As String = "Select tblCust.strCustName, tblCust.strCustDesc, tblCust.strEmailStat, tblCust.strCustCategory, tblCust.strPricelist, prList.dteFinishDate " &
                "FROM dbo.tblCustomers As tblCust INNER JOIN dbo.tblPriceListsByDate As prList On tblCust.strPricelist = prList.strPricelist "

            ' For example, with inactive rows hidden, search text ab and price list P1, the text
            ' becomes WHERE (bitInactive = 0) AND (name or description LIKE @SQSearchBy) AND
            ' (strPricelist LIKE @xyz) ORDER BY strCustName, with the parameters %ab% and %P1%.
            If btnInactive.Checked = False Then
                sql = sql & "WHERE (tblCust.bitInactive = 0) "
                needsAND = True
            End If

            If Len(txtSearch.Text) > 0 Then

                If needsAND Then
                    sql = sql & "AND "
                Else
                    sql = sql & "WHERE "
                End If

                sql = sql & "(tblCust.strCustName LIKE @SQSearchBy OR tblCust.strCustDesc LIKE @SQSearchBy) "
                cmdFilter.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                needsAND = True

            End If

            ' The price list is matched with LIKE between wildcards, so P1 also matches any price
            ' list name that contains P1.
            If Len(cboPricelist.SelectedItem) > 0 Then
                If needsAND Then
                    sql = sql & "AND "
                Else
                    sql = sql & "WHERE "
                End If

                sql = sql & "(tblCust.strPricelist LIKE @xyz) "
                cmdFilter.Parameters.AddWithValue("@xyz", "%" & cboPricelist.SelectedItem & "%")
                needsAND = True
            End If

            sql = sql & "ORDER BY tblCust.strCustName"

            cmdFilter.CommandText = sql
            Return cmdFilter
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the grid from GetCustomerListCommand, leaving only the header row when the command
    ''' is Nothing; every reload clears the ticks.
    ''' </summary>
    Private Sub RefreshForm()

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' A count of 1 keeps only the header row.
            flxCustomers.Rows.Count = 1

            Dim cmdFilter As SqlClient.SqlCommand = New SqlClient.SqlCommand
            cmdFilter = GetCustomerListCommand()
            If Not cmdFilter Is Nothing Then
                cmdFilter.Connection = mSystemVariables.cn

                Using objReader As SqlClient.SqlDataReader = cmdFilter.ExecuteReader
                    While objReader.Read
                        Dim tmpRow As C1.Win.C1FlexGrid.Row = flxCustomers.Rows.Add()
                        tmpRow.Item(0) = False
                        tmpRow.Item(1) = CStr(objReader(0))
                        tmpRow.Item(2) = CStr(objReader(1))
                        tmpRow.Item(3) = CStr(objReader(2))
                        tmpRow.Item(4) = CStr(objReader(3))
                        tmpRow.Item(5) = CStr(objReader(4))
                        ' Stored as short-date text in the current culture; SendExcelToCustomers
                        ' turns it back into a date with CDate under the same culture.
                        tmpRow.Item(6) = CDate(objReader(5)).ToString("d")
                    End While

                    objReader.Close()
                End Using

            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub cmdUpdate_Click(sender As System.Object, e As System.EventArgs) Handles cmdUpdate.Click

        If chkOverridePriceListExpiryDate.Checked Then
            For i = 1 To flxCustomers.Rows.Count - 1
                If flxCustomers(i, 0) = True Then
                    flxCustomers(i, 6) = dtpFilterPriceListExpiryDate.Value.ToString("d")
                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' Turning the override off reruns the grid query and writes each finish date back into column
    ''' 6 row by row, restoring dates changed by cmdUpdate_Click. This relies on the query returning
    ''' the same rows in the same order as when RefreshForm last filled the grid; changing any
    ''' filter already reloads the grid.
    ''' </summary>
    Private Sub chkOverridePriceListExpiryDate_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkOverridePriceListExpiryDate.CheckedChanged
        If chkOverridePriceListExpiryDate.Checked = True Then
            cmdUpdate.Enabled = True
        Else
            cmdUpdate.Enabled = False

            Try
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                Dim cmdFilter As SqlClient.SqlCommand = New SqlClient.SqlCommand
                cmdFilter = GetCustomerListCommand()
                If cmdFilter Is Nothing Then Return
                cmdFilter.Connection = mSystemVariables.cn

                Using objReader As SqlClient.SqlDataReader = cmdFilter.ExecuteReader
                    Dim iRowCounter As Integer = 1
                    While objReader.Read
                        ' Written as a Date value rather than short-date text; CDate in
                        ' SendExcelToCustomers accepts both.
                        flxCustomers(iRowCounter, 6) = CDate(objReader(5))
                        iRowCounter = iRowCounter + 1
                    End While

                    objReader.Close()
                End Using

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch
                End Try
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Loads the price lists whose finish date is today or later into the combo and selects the
    ''' first, which raises SelectedIndexChanged and reloads the grid through RefreshForm.
    ''' </summary>
    Private Sub RefreshPricelist()

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            cboPricelist.Items.Clear()

            ' Both sides are converted with style 121 to yyyy-mm-dd text, which compares in date
            ' order and drops the time, so a list finishing today is still included.
            Dim cmdGetPricelist As New SqlClient.SqlCommand("select strPricelist from tblPriceListsByDate WHERE CONVERT(VARCHAR(10), dteFinishDate, 121)>= CONVERT(VARCHAR(10), GETDATE(), 121) ORDER BY strPricelist", mSystemVariables.cn)
            Using objReader As SqlClient.SqlDataReader = cmdGetPricelist.ExecuteReader
                While objReader.Read
                    cboPricelist.Items.Add(CStr(objReader(0)))
                End While
                objReader.Close()
            End Using

            If cboPricelist.Items.Count > 0 Then
                cboPricelist.SelectedIndex = 0
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Any selection change, including the one made in RefreshPricelist, reloads the grid for the
    ''' new price list and clears the ticks.
    ''' </summary>
    Private Sub cboPricelist_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboPricelist.SelectedIndexChanged
        Call RefreshForm()
    End Sub

End Class
End Namespace
