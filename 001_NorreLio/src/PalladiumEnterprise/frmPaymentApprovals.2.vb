' Drives a vendor payment approval window. On load it reads the company withholding setting and
' fills both tax code combos, then the picker or the vendor lookup feeds an approval ID or a
' vendor into the form. LoadDocument reads the approval header, its detail lines and the vendor
' row over the connection cn, fills the flxPayments grid, sets the currency controls, then calls
' CalcIT and LockDownAfterRecord. strTempGuid keys the attached documents, and the paperclip
' button is refreshed after each open or reset. blnPosted and lngPaymentApprovalIDLoaded decide
' what closing the form asks about and discards.
Imports NorreLio.PalladiumEnterprise.mSystemVariables
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports Palladium.BusinessService
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Tax
Imports C1.Win.C1Command
Imports Palladium.Controls


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPaymentApprovals
    Inherits System.Windows.Forms.Form

#Region "Form Events"

    ''' <summary>
    ''' Refreshes the paperclip button for documents stored under strTempGuid each time the form
    ''' gains focus, so files attached from another window show up; errors are only logged, so
    ''' activation never raises a dialog.
    ''' </summary>
    Private Sub frmPaymentApprovals_Activated(
        sender As Object,
        e As EventArgs
    ) Handles Me.Activated

        Try
            Global.Palladium.Controls.General.SetExistingFiles(
                strTempGuid,
                Settings.mSysVariables.PL_CurrentConnectionString,
                btnFiles,
                My.Resources.Paperclip.ToBitmap(),
                My.Resources.PaperclipHot.ToBitmap()
            )
        Catch ex As Exception
            Global.Palladium.Controls.InteropHelper.LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' For an unposted form, asks once for confirmation when any grid row holds a nonzero value in
    ''' column 10, and answering No cancels the close. Then, if no approval was loaded and Record is
    ''' still enabled, the documents filed under strTempGuid are deleted so they do not outlive the
    ''' unrecorded form.
    ''' </summary>
    Private Sub frmPaymentApprovals_FormClosing(
        sender As Object, e As System.Windows.Forms.FormClosingEventArgs
    ) Handles Me.FormClosing

        Dim intRows As Integer
        Dim intCount As Integer

        Try

            If Not blnPosted Then

                ' Starts at 1 because row 0 is the grid's header row.
                For intRows = 1 To flxPayments.Rows.Count - 1
                    If CDec(flxPayments(intRows, 10)) <> 0 Then
                        If MessageBox.Show(
                        "Are you sure you want to discard this transaction?" _
                            , Application.ProductName _
                            , MessageBoxButtons.YesNo _
                            , MessageBoxIcon.Question _
                            , MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then

                            e.Cancel = True

                            Exit Sub
                        End If

                        ' Leaving the loop after the first nonzero row keeps it to a single
                        ' question even when several rows hold values.
                        Exit For
                    End If
                Next

            End If

            ' If Delete not executed remove docs
            If btnRecord.Enabled And lngPaymentApprovalIDLoaded = 0 Then

                ' lngPaymentApprovalIDLoaded stays 0 until LoadDocument runs, so the documents of
                ' a loaded approval, kept under its PA- key, are left alone.
                Dim DAL As New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)

                Dim ListOfDocs = DAL.Documents_Search(New Global.Palladium.DAL.Document() With {
                    .strDocumentNumber = strTempGuid
                })

                For Each SingleDoc In ListOfDocs

                    DAL.Documents_Delete(
                        SingleDoc.lngDocumentID.Value
                    )

                Next

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the withholding AP tax code helper, sets the picker range from one calendar month
    ''' before the session date to the current year end, labels controls from the system naming
    ''' settings, reads the company withholding flag, fills both tax code combos and then clears the
    ''' form.
    ''' </summary>
    Private Sub frmPaymentApprovals_Load(
        sender As System.Object,
        e As System.EventArgs
    ) Handles MyBase.Load

        Dim dpiX As Integer
        Dim dpiY As Integer

        oTaxCodes = New clTaxCodes(modTxFunctions.PL_TaxType.WithHolding_AP_Tax, cn)

        dtePickerStartDate = DateAdd(DateInterval.Month, -1, Settings.mSysVariables.dteSessionDate)
        dtePickerEndDate = Settings.mSysVariables.dteCurrentYearEnds

        tslCoName.Text = Settings.mSysVariables.PL_CurrentCompanyName

        ' Set Text on Record buttons of File menu and toolstrip
        mnuFileRecord.Text = mnuFileRecord.Text.Replace("#Rec#",
                                                    CStr(IIf(mSystemVariables.PL_NameRecord.StartsWith("R"),
                                                             "&" & mSystemVariables.PL_NameRecord,
                                                             mSystemVariables.PL_NameRecord)))
        btnRecord.Text = mSystemVariables.PL_NameRecord

        lblVend.Text = mSystemVariables.PL_NameVendors & ":"

        ' MinDate is set before Value, so the session date is checked against the earliest allowed
        ' date.
        dtpDocDate.MinDate = Settings.mSysVariables.dteEarliestAllowed
        dtpDocDate.Value = Settings.mSysVariables.dteSessionDate

        mnuFileFormsSetup.Enabled = mSystemVariables.PL_oCurrentUser.CompanySetup

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Only the first row of tblCoOpts is read, and its first column gives the company
            ' withholding AP flag.
            Dim cmdTemp As New SqlCommand("SELECT bitWithholdingTaxAP FROM tblCoOpts", cn)

            Using r1 As SqlDataReader = cmdTemp.ExecuteReader

                r1.Read()

                blnWithHoldTaxEnabled = r1(0)

                r1.Close()

            End Using

            ' Withholding code selection needs both the company flag and the vendor flag;
            ' LoadDocument repeats this check after it reads the vendor.
            cboWTTaxCode.Enabled = blnWithHoldTaxEnabled And blnWithHoldTaxVendor

            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Both combos receive the same codes in the same order, which is what lets
            ' LoadDocument take an index from one and apply it to the other.
            cmdTemp = New SqlCommand("SELECT strTaxCode FROM tblTaxCodes WHERE intAllowedJournals = 0 OR intAllowedJournals = 2 ORDER BY strTaxCode", cn)

            Using r1 As SqlDataReader = cmdTemp.ExecuteReader

                Do While r1.Read()
                    cboWTTaxCode.Items.Add(CStr(r1(0)))
                    cboWTTaxCodeHidden.Items.Add(CStr(r1(0)))
                Loop

                r1.Close()

            End Using

            ' Called with True here and after a failed load, while the user actions call
            ' ClearForm(False) and continue only when it returns True.
            ClearForm(True)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' Resize fonts based on DPI
        Using g As Graphics = Me.CreateGraphics()
            dpiX = g.DpiX
            dpiY = g.DpiY
        End Using
        ' Fonts are rescaled only for horizontal DPI strictly between 100 and 125; 120 DPI (125%
        ' scaling) qualifies, while 96 and 144 do not.
        If dpiX > 100 And dpiX < 125 Then
            Dim l1 As New List(Of String)
            Dim oResize = New FontResize
            FontResize.ChangeFontSize(Me, l1)
        End If

    End Sub

#End Region

#Region "Form Controls"

#Region "Top Toolbar/Menu"

    ''' <summary>
    ''' Opens the approval picker only after ClearForm(False) returns True. The picker's date range
    ''' is kept whether or not the user confirms, so the next open starts with the same range. Only
    ''' OK loads the picked approval and refreshes the paperclip for its new key.
    ''' </summary>
    Private Sub btnOpen_Click(
        sender As System.Object,
        e As System.EventArgs
    ) Handles btnOpen.Click, mnuFileOpen.Click

        If ClearForm(False) Then

            Dim oPicker As New frmPaymentApprovalPicker
            oPicker.dtePickerStartDate = dtePickerStartDate
            oPicker.dtePickerEndDate = dtePickerEndDate
            If oPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                dtePickerStartDate = oPicker.dtpStart.Value
                dtePickerEndDate = oPicker.dtpEnd.Value
            Else
                dtePickerStartDate = oPicker.dtpStart.Value
                dtePickerEndDate = oPicker.dtpEnd.Value
                LoadDocument(oPicker.lngPickedVendPaymentApprovalID)

                Global.Palladium.Controls.General.SetExistingFiles(
                    strTempGuid,
                    Settings.mSysVariables.PL_CurrentConnectionString,
                    btnFiles,
                    My.Resources.Paperclip.ToBitmap(),
                    My.Resources.PaperclipHot.ToBitmap()
                )

            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads one saved approval. It sets strTempGuid to PA- plus the ID, so ID 57 gives PA-57 and
    ''' attachments follow the record. It marks the form as posted and loading, cuts the grid back
    ''' to its header row, then reads the header, the lines and the vendor in that order. Any
    ''' failure shows the error, clears the form and returns before the totals and lockdown run.
    ''' </summary>
    Private Sub LoadDocument(ByVal lngApprovalID As Long)

        Dim intAdjusted As Integer
        Dim blnMC As Boolean
        Dim rowNew As Row
        Dim blnAmountAddToGrid As Boolean = False
        Dim cs As CellStyle
        Dim blnPallAdjusted As Boolean
        Dim blnVoided As Boolean
        Dim strWTTaxCode As String = ""

        lngPaymentApprovalIDLoaded = lngApprovalID
        strTempGuid = $"PA-{lngApprovalID}"

        blnLoading = True
        blnPosted = True

        flxPayments.Rows.Count = 1

        ' Highlight deposits
        cs = flxPayments.Styles.Add("Deposits")
        cs.Font = New Drawing.Font(Me.Font, FontStyle.Regular)
        cs.ForeColor = Color.Red

        Try

            'Load Payment
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim commandBill = New SqlCommand("SELECT * FROM tblVendPayApproval " &
                                           "WHERE lngVendPayApprovalID = @SQPayApprovalID", cn)

            commandBill.Parameters.AddWithValue("@SQPayApprovalID", lngPaymentApprovalIDLoaded)

            Using readerPayment As SqlDataReader = commandBill.ExecuteReader

                If readerPayment.HasRows Then

                    readerPayment.Read()

                    ' MinDate is lowered when the saved date is earlier, because setting a
                    ' DateTimePicker Value below MinDate throws.
                    If CDate(readerPayment(2)) < dtpDocDate.MinDate Then
                        dtpDocDate.MinDate = readerPayment(2)
                    End If

                    dtpDocDate.Value = readerPayment(2)
                    txtVendNumber.Text = readerPayment(4)
                    nudExchange.Value = readerPayment(8)
                    blnPallAdjusted = readerPayment(6)

                    ' Header column 6 picks the amount set: columns 10 and 15 when it is false, 11
                    ' and 16 when it is true. Each line below switches between its own column
                    ' pairs on line column 11 in the same way.
                    If blnPallAdjusted = False Then
                        nudPrePayment.Value = readerPayment(10)
                    Else
                        nudPrePayment.Value = readerPayment(11)
                    End If

                    blnVoided = readerPayment(12)

                    If Not readerPayment.IsDBNull(13) Then
                        Try
                            strWTTaxCode = readerPayment(13)
                        Catch
                        End Try
                    End If

                    If Not readerPayment.IsDBNull(14) Then
                        nudWithholdTax.Value = readerPayment(14)
                    End If

                    If blnPallAdjusted = False Then
                        nudWithholdTaxAmt.Value = readerPayment(15)
                    Else
                        nudWithholdTaxAmt.Value = readerPayment(16)
                    End If

                    txtComment.Text = readerPayment(17)

                    readerPayment.Close()

                End If

            End Using

            If strWTTaxCode.Length > 0 Then
                ' The index comes from the hidden combo but is applied to the visible one. This
                ' works only because both were filled from the same query in the same order.
                ' FindStringExact matches the whole code and returns -1 when nothing matches,
                ' which leaves no selection.
                cboWTTaxCode.SelectedIndex = cboWTTaxCodeHidden.FindStringExact(strWTTaxCode)
            End If

            ' Counts lines whose column 14 flag is set.
            intAdjusted = 0

            Dim comHistory As New SqlCommand("SELECT * FROM tblVendPayApprovalDT " &
                                                    "WHERE lngVendPayApprovalID = @SQPayApprovalID", cn)

            comHistory.Parameters.AddWithValue("@SQPayApprovalID", lngPaymentApprovalIDLoaded)

            Using r1 As SqlDataReader = comHistory.ExecuteReader

                Do While r1.Read()
                    ' Grid layout: columns 0 to 3 hold text and the date, 4 to 8 hold amounts, 9
                    ' always starts at zero, 11 holds the line's row ID and 12 another long ID.
                    rowNew = flxPayments.Rows.Add()
                    rowNew(0) = CStr(r1(2)) 'REF
                    If Not r1.IsDBNull(3) Then
                        rowNew(1) = CStr(r1(3)) 'Description
                    Else
                        rowNew(1) = ""
                    End If
                    rowNew(2) = CDate(r1(4)) 'Date
                    rowNew(3) = CStr(r1(5)) 'Currency
                    blnPallAdjusted = r1(11)
                    If blnPallAdjusted = False Then
                        rowNew(4) = CDec(r1(6)) 'Exchange Rate
                        rowNew(5) = CDec(r1(7)) 'Amount
                        rowNew(6) = CDec(r1(8)) 'Local
                        rowNew(7) = CDec(r1(10)) 'Withholding Tax
                        ' Net amount is the amount less withholding; an amount of 1000 with 50
                        ' withheld gives 950.
                        rowNew(8) = CDec(r1(7)) - CDec(r1(10)) 'Net Amount
                        rowNew(10) = CDec(r1(9)) 'Currency
                    Else
                        rowNew(4) = CDec(r1(6)) 'Exchange Rate
                        rowNew(5) = CDec(r1(7)) 'Amount
                        rowNew(6) = CDec(r1(8)) 'Local
                        rowNew(7) = CDec(r1(13)) 'Withholding Tax
                        rowNew(8) = CDec(r1(7)) - CDec(r1(13)) 'Net Amount
                        rowNew(10) = CDec(r1(12)) 'Currency
                    End If

                    rowNew(9) = 0.0@

                    rowNew(11) = CLng(r1(0)) 'SQL ID
                    blnMC = r1(14) 'MC
                    If blnMC = True Then
                        intAdjusted = intAdjusted + 1
                    End If
                    rowNew(12) = CLng(r1(15))

                    ' Lines with a null description get the red Deposits style.
                    If r1.IsDBNull(3) Then
                        rowNew.Style = cs
                    End If
                Loop

                r1.Close()

            End Using

            ' Adjusting stays allowed only when no line has the column 14 flag and the approval is
            ' not voided; two flagged lines, or a voided header, both disable Adjust.
            blnAllowAdjusting = ((intAdjusted > 0) Or (blnVoided = True)) = False

            btnAdjust.Enabled = blnAllowAdjusting

            'Get Vendor Currency,Tax Account, etc
            Dim com As New SqlCommand("SELECT strCurrency, bitWithholdTax, strWithholdTaxCode, strVendDesc FROM tblVendors " &
                                                            "WHERE strVendName = @SQVendName", cn)

            com.Parameters.AddWithValue("@SQVendName", txtVendNumber.Text)

            Using r1 As SqlDataReader = com.ExecuteReader

                If r1.HasRows Then

                    r1.Read()

                    strVendCurrencyCode = r1(0)
                    blnWithHoldTaxVendor = r1(1)
                    If Not r1.IsDBNull(2) Then
                        strWTTaxCode = r1(2)
                    End If
                    txtVendName.Text = r1(3)

                End If

                r1.Close()

            End Using

            cboWTTaxCode.Enabled = blnWithHoldTaxEnabled And blnWithHoldTaxVendor

            ' Currency controls appear only with multicurrency on and a vendor currency different
            ' from the home currency; the comparison ignores case, so EUR and eur count as equal.
            If StrComp(strVendCurrencyCode,
                   mSystemVariables.PL_HomeCurrencyCode,
                   vbTextCompare) <> 0 _
                And mSystemVariables.PL_MulticurrencyEnabled Then

                blnAmountAddToGrid = True
                lblExchange.Visible = True
                nudExchange.Visible = True
                cmdExchange.Visible = True
                lblLocalAmount.Visible = True
                nudLocalAmount.Visible = True
                lblTotalAmt.Text = "Total (" & strVendCurrencyCode & "):"

                ' LoadExchangeRate runs while blnLoading is still True.
                LoadExchangeRate()

            Else

                blnAmountAddToGrid = False

                lblExchange.Visible = False
                nudExchange.Visible = False
                cmdExchange.Visible = False
                lblLocalAmount.Visible = False
                nudLocalAmount.Visible = False
                lblTotalAmt.Text = "Total:"
                ' Single-currency approvals show a rate of 1 and a local amount of zero.
                nudExchange.Value = 1
                nudLocalAmount.Value = 0

            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ClearForm(True)
            Exit Sub
        Finally
            blnLoading = False
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' A failed load has already returned from Catch, so this block only re-applies the
        ' visibility chosen inside Try.
        If blnAmountAddToGrid Then
            lblExchange.Visible = True
            nudExchange.Visible = True
            cmdExchange.Visible = True
            lblLocalAmount.Visible = True
            nudLocalAmount.Visible = True
            lblTotalAmt.Text = "Total (" & strVendCurrencyCode & "):"
        Else
            lblExchange.Visible = False
            nudExchange.Visible = False
            cmdExchange.Visible = False
            lblLocalAmount.Visible = False
            nudLocalAmount.Visible = False
            lblTotalAmt.Text = "Total:"
        End If

        ' CalcIT and LockDownAfterRecord run only after a successful load, by which point
        ' blnLoading is already False.
        CalcIT()

        LockDownAfterRecord()

    End Sub

    Private Sub mnuFileClose_Click(
    sender As System.Object,
    e As System.EventArgs
    ) Handles mnuFileClose.Click

        Me.Close()

    End Sub

    Private Sub mnuFileFormsSetup_Click(
        sender As Object,
        e As EventArgs
    ) Handles mnuFileFormsSetup.Click

        Dim oFormSetup As New Global.Palladium.Views.ControlPanel.FormsSetup
        ' The setup dialog is shown modally only if IsWindowClosed is False once the window has
        ' been constructed.
        If oFormSetup.IsWindowClosed = False Then
            oFormSetup.ShowDialog()
        End If
    End Sub

    Private Sub btnNew_Click(
        sender As System.Object,
        e As System.EventArgs
    ) Handles btnNew.Click, mnuFileNew.Click

        ' Reset / Clear form
        ClearForm(False)

        Global.Palladium.Controls.General.SetExistingFiles(
            strTempGuid,
            Settings.mSysVariables.PL_CurrentConnectionString,
            btnFiles,
            My.Resources.Paperclip.ToBitmap(),
            My.Resources.PaperclipHot.ToBitmap()
        )

    End Sub

    Private Sub btnHome_Click(
            sender As System.Object,
            e As System.EventArgs
        ) Handles btnHome.Click, mnuNavHome.Click

        clCommon.BackToHome(Me)
    End Sub

#End Region

#Region "Date"
    ''' <summary>
    ''' Vendor lookup also needs ClearForm(False) to return True first. After the user confirms, the
    ''' picked vendor's number and name fill the text boxes and RefreshForm updates the rest of the
    ''' form.
    ''' </summary>
    Private Sub cmdVendLookup_Click(
        sender As System.Object,
        e As System.EventArgs
    ) Handles cmdVendLookup.Click

        If ClearForm(False) Then

            Dim oFindCust As New frmVendorPickerNew(True, "", "", Date.MinValue, False, "", Nothing)
            If oFindCust.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtVendNumber.Text = oFindCust.strVendNumberPicked
                txtVendName.Text = oFindCust.strVendNamePicked
                RefreshForm()
            End If

        End If

    End Sub
#End Region

#End Region

#Region "Procedures & Functions"

    ''' <summary>
    ''' Restores the picker's full system date range, which undoes any MinDate lowering done in
    ''' LoadDocument for an older document.
    ''' </summary>
    Private Sub ResetDateCombo()
        ' Reset calender to original
        dtpDocDate.MinDate = mSystemVariables.PL_MinDate
        dtpDocDate.MaxDate = mSystemVariables.PL_MaxDate

    End Sub

#End Region

End Class
End Namespace
