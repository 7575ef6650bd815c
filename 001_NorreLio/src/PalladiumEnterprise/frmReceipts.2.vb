Imports NorreLio.Palladium.Common.Tax
Imports System.Xml.Serialization
Imports System.IO
Imports System.Data.SqlClient
Imports Palladium.DAL
Imports System.Collections.Generic
Imports Palladium.Controls
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmReceipts
    Inherits System.Windows.Forms.Form

    'this string represents a "guid" that will be temporarily passed on to the tblDocFiles table
    'to tie File Attachments to a non-existent document, so that all the file attachments of the orig
    ' document, typically a Sales Order is copied to the non-existent document.

    'allow from pos

    'allow receipt on sales order

    Private Sub frmReceipts_Activated(sender As Object, e As EventArgs) Handles Me.Activated


        Try


            ' Activated runs each time the form regains focus, so the paperclip icon is refreshed
            ' after attachments are added elsewhere.
            Global.Palladium.Controls.General.SetExistingFiles(Me.strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)



        Catch ex As Exception
            InteropHelper.LogError(ex)


        End Try
    End Sub

    Private Sub frmReceipts_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            If blnPosted = False Then
                For intIdx As Integer = 1 To flxReceipts.Rows.Count - 1 Step 1
                    ' The grid's row 0 is the header, so rows are checked from 1. A row counts as
                    ' entered when columns 11 and 12 add up to a non-zero total. One prompt covers
                    ' the whole grid: No cancels the close, and Yes stops checking and lets it
                    ' close.
                    If CDec(flxReceipts(intIdx, 11)) + CDec(flxReceipts(intIdx, 12)) <> 0D Then
                        If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                            e.Cancel = True
                            Return
                        Else
                            Exit For
                        End If
                    End If
                Next
            End If

            ' Attachments made on this form are filed under strTempGuid. When btnRecord is
            ' enabled, every document whose number equals that guid is deleted so those rows are
            ' not left behind after the form closes.
            If btnRecord.Enabled = True Then 'this is an existing document

                Dim oDal As New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

                Dim oDoc As New Global.Palladium.DAL.Document
                oDoc.strDocumentNumber = Me.strTempGuid
                Dim _Docs As List(Of Global.Palladium.DAL.Document) = oDal.Documents_Search(oDoc)
                For Each objDoc As Global.Palladium.DAL.Document In _Docs

                    'this is just a temp guid so don't zip up file attachments
                    oDal.Documents_Delete(objDoc.lngDocumentID.Value)

                Next

            End If
        Catch
        End Try

    End Sub

    Private Sub frmReceipts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        oTaxCodes = New clTaxCodes(modTxFunctions.PL_TaxType.PL_INPUT_TAX, mSystemVariables.cn)

        btnReverse.Visible = mSystemVariables.PL_oCurrentUser.ARReceiptsReversal


        'create date limits
        dtePickerStartDate = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
        ' The picker limits run from one month before the session date to the year end, for
        ' example a session date of 15 March gives 15 February.
        dtePickerEndDate = mSysVariables.dteCurrentYearEnds

        'set the title
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName

        'set variable names to preferred user names - same for PV
        btnRecord.Text = mSystemVariables.PL_NameRecord

        flxReceipts(0, 0) = mSystemVariables.PL_NameCustomer
        ' When the name starts with R, the "&" makes R the menu access key, for example "Record"
        ' becomes "&Record".
        Me.mnuFileRecord.Text = Me.mnuFileRecord.Text.Replace("#Rec#", IIf(mSystemVariables.PL_NameRecord.StartsWith("R"), "&" & mSystemVariables.PL_NameRecord, mSystemVariables.PL_NameRecord))
        Me.lblCust.Text = mSystemVariables.PL_NameCustomer & ":"
        gbCustomerDetails.Text = String.Format("{0} Detail", mSystemVariables.PL_NameCustomer)

        btnReverse.Enabled = False
        nudBankAmount.Enabled = False
        txtDocumentSearch.Enabled = False
        btnDocumentSearch.Enabled = False

        dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
        dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed
        ' The value is set after the limits. A session date outside MinDate to MaxDate throws
        ' here.
        dtpDocDate.Value = mSysVariables.dteSessionDate

        'form setups
        mnuFileFormsSetup.Enabled = mSystemVariables.PL_oCurrentUser.CompanySetup

        'enquiries button should initially be disabled
        cmdEnquiries.Enabled = False
        'set the tooltip
        Dim tp As New ToolTip
        tp.SetToolTip(cmdEnquiries, "Account Enquiries")

        '208618 cashguard
        Try

            'Open the connection to the database
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            'Initialise the components

            Me.cboPaidBy.Items.Clear()

            'Get the accounts for the Paid By list - from codes table
            Dim sqCmdPaymentBy As New SqlCommand("SELECT strName, bitAccount FROM tblTenderTypes WHERE bitInActive = 0 AND bitAccount = 0 AND strName <> 'Split Payment' AND ISNULL(bitCashGuardIntegration,0) = 0  ORDER BY intDisplayOrder, strName", mSystemVariables.cn)
            'ISNULL(bitCashGuardIntegration,0) = 0 => For Cash guard integrated EFTPOS Id in between 170 to 200 we need to block their manual entries
            'Bug 0000394: Blocking EFTPOS tenders that points to G/L accounts.
            Using sqrdPaymentBy As SqlDataReader = sqCmdPaymentBy.ExecuteReader
                'Add the accounts to the Paid By combo
                While sqrdPaymentBy.Read
                    ' Only the name is kept. The bank account is found again later by matching
                    ' this text.
                    Me.cboPaidBy.Items.Add(CStr(sqrdPaymentBy.Item(0)))
                End While

                sqrdPaymentBy.Close()

            End Using

            ' These values stay in place because cboPaidBy_SelectedIndexChanged skips its lookup
            ' when blnUsingCashBook is set.
            If blnUsingCashBook Then
                txtAcct1.Text = intCBAccount
                txtDesc1.Text = strCBAcctDesc
            End If

            'Get the last receipt number
            Dim sqCmdLastRC As New SqlCommand("SELECT ISNULL(MAX(lngRCNumber), 0) + 1 FROM tblLastIDs", mSystemVariables.cn)
            Using sqrdLastRC As SqlDataReader = sqCmdLastRC.ExecuteReader
                sqrdLastRC.Read()
                lngNextRCNumber = CLng(sqrdLastRC.Item(0))
                sqrdLastRC.Close()
            End Using

            'Check if with holding tax is active
            Dim sqCmdIsTaxActive As New SqlCommand("SELECT bitWithholdingTaxAR,bitIsCustAttchEmailPassword FROM tblCoOpts", mSystemVariables.cn)
            Using sqrdIsTaxActive As SqlDataReader = sqCmdIsTaxActive.ExecuteReader
                ' A row in tblCoOpts is required. With no row, Item(0) throws and the outer Catch
                ' shows the error, which skips the rest of the loading.
                sqrdIsTaxActive.Read()
                blnWithHoldTaxEnabled = CBool(sqrdIsTaxActive.Item(0))
                mSystemVariables.PL_IsCustAttchEmailPassword = CBool(sqrdIsTaxActive.Item("bitIsCustAttchEmailPassword"))
                sqrdIsTaxActive.Close()
            End Using

            ' The withholding controls and grid column 9 need both the company option and the
            ' customer flag to be true.
            cboWTTaxCode.Enabled = blnWithHoldTaxEnabled And blnWithHoldTaxCust
            cmdChangeWT.Enabled = blnWithHoldTaxEnabled And blnWithHoldTaxCust

            flxReceipts.Cols.Item(9).Visible = blnWithHoldTaxEnabled And blnWithHoldTaxCust

            'Load tax codes
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim sqLoadTaxCodes As New SqlCommand("SELECT strTaxCode,CONCAT(strTaxCode,' ',strDescription) FROM tblTaxCodes WHERE intAllowedJournals = 0 OR intAllowedJournals = 1 ORDER BY strTaxCode", mSystemVariables.cn)
            ' The two combos are filled in step, so the same index gives the bare code in the
            ' hidden combo and the "code description" text in the visible one. Any insert or
            ' removal must be done to both.
            Using srdLoadTaxCodes As SqlDataReader = sqLoadTaxCodes.ExecuteReader
                While srdLoadTaxCodes.Read
                    cboWTTaxCodeHidden.Items.Add(CStr(srdLoadTaxCodes(0)))
                    cboWTTaxCode.Items.Add(CStr(srdLoadTaxCodes(1)))
                End While
                srdLoadTaxCodes.Close()
            End Using

            Dim sqrdaddFromPOSTaxList As New SqlCommand("SELECT bitARReceiptsOnSalesOrder,bitBlockOrigReceiptReprint FROM tblCoOpts", mSystemVariables.cn)
            Using sdrAddFromPOSTaxList As SqlDataReader = sqrdaddFromPOSTaxList.ExecuteReader
                ' If there are several rows, the last one read sets both flags.
                While sdrAddFromPOSTaxList.Read
                    'allow receipt on sales order
                    blnAllowReceiptOnSalesOrder = CBool(sdrAddFromPOSTaxList.Item(0))

                    blnBlockOrigReceiptReprint = CBool(sdrAddFromPOSTaxList.Item(1))

                End While
                sdrAddFromPOSTaxList.Close()
            End Using

            ' The credit request button needs receipts on sales orders and an active credit
            ' request feature.
            If blnAllowReceiptOnSalesOrder = True And mSystemVariables.PL_CreditRequestActive Then

                btnProcessCreditRequest.Visible = True

            Else

                btnProcessCreditRequest.Visible = False

            End If

            Dim blnDocSetFound As Boolean = False

            ' Company sets (GlobalDoc = 0) are always listed. Global sets (-1) are added only
            ' until the first company set has been seen, so a global set listed after a company
            ' set is skipped. Type 10 marks the original default and type 11 the copy default,
            ' each stored as the index of the item just added.
            Dim oDocFormSets As New clFormDocSets(False, 10, True, False)
            For i = 0 To oDocFormSets.Count - 1

                If (oDocFormSets(i).GlobalDoc = 0) Then

                    cboDocForm.Items.Add(oDocFormSets(i).Name)

                    If oDocFormSets(i).Type = 11 And oDocFormSets(i).DocDefault Then
                        intRCCopyDefault = cboDocForm.Items.Count - 1
                    ElseIf oDocFormSets(i).Type = 10 And oDocFormSets(i).DocDefault Then
                        intRCDefault = cboDocForm.Items.Count - 1
                    End If
                    If Not blnDocSetFound Then

                        blnDocSetFound = True

                    End If

                ElseIf oDocFormSets(i).GlobalDoc = -1 And Not blnDocSetFound Then

                    cboDocForm.Items.Add(oDocFormSets(i).Name)

                    If oDocFormSets(i).Type = 11 And oDocFormSets(i).DocDefault Then
                        intRCCopyDefault = cboDocForm.Items.Count - 1
                    ElseIf oDocFormSets(i).Type = 10 And oDocFormSets(i).DocDefault Then
                        intRCDefault = cboDocForm.Items.Count - 1
                    End If

                End If

            Next

            ' With no sets at all, the two placeholders become index 0 and index 1. intRCDefault
            ' stays 0 (original) and the copy default becomes 1.
            If (cboDocForm.Items.Count = 0) Then

                cboDocForm.Items.Add("<<ORIGINAL>>")
                cboDocForm.Items.Add("<<COPY>>")

                blnDocFormDefault = True
                intRCCopyDefault = cboDocForm.Items.Count - 1

            Else
                ' An index of 0 is taken to mean that no copy default was found, so a <<COPY>>
                ' entry is appended. If the real copy default sits at index 0, a second copy entry
                ' is still added.
                If (intRCCopyDefault = 0) Then
                    cboDocForm.Items.Add("<<COPY>>")
                    intRCCopyDefault = cboDocForm.Items.Count - 1
                    blnDocFormDefault = False
                End If
            End If

            cboDocForm.SelectedIndex = intRCDefault

            Try
                ' The user's saved index overrides the default. An index that is out of range for
                ' the list throws, and the selection is then left empty.
                cboDocForm.SelectedIndex = NorreLio.Palladium.Common.Settings.mSysVariables.PL_UserSettings.ReceiptssDocForm
            Catch
                cboDocForm.SelectedIndex = -1
            End Try

            ' Setting Checked raises CheckedChanged, which writes the same value back to the
            ' settings and disables cboDocForm when it is checked.
            chkDocFormAll.Checked = NorreLio.Palladium.Common.Settings.mSysVariables.PL_UserSettings.ReceiptsDocFormAll

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' The shared connection is closed even if it was already open before Load.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch

            End Try
        End Try

        'Set the combo boxes
        If cboPaidBy.Items.Count > 0 Then cboPaidBy.SelectedIndex = 0

        'resize columns
        GridColumnResize()

        'set the document reference number
        txtSourceDoc.Text = GetNextDocNumber(0)

        'create the temp guid
        Me.strTempGuid = Guid.NewGuid.ToString

        'load pos
        If Me.blnFromPOS Then Me.LoadPOSSettings()

        Dim pixelX As Integer
        Dim pixelY As Integer

        Using g As Drawing.Graphics = Me.CreateGraphics
            pixelX = CInt(g.DpiX)
            pixelY = CInt(g.DpiY)
        End Using

        ' Only DPI values strictly between 100 and 125 resize the fonts, for example 120. The
        ' values 96 and 144 are left as they are.
        If pixelX > 100 And pixelX < 125 Then
            Dim strExcemptedFormList As New List(Of String)

            Dim fntRsz As New FontResize
            FontResize.ChangeFontSize(Me, strExcemptedFormList)
        End If

    End Sub
    Private Sub chkDocFormAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkDocFormAll.CheckedChanged
        Try
            NorreLio.Palladium.Common.Settings.mSysVariables.PL_UserSettings.ReceiptsDocFormAll = chkDocFormAll.Checked

            cboDocForm.Enabled = Not chkDocFormAll.Checked

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub cboPaidBy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPaidBy.SelectedIndexChanged

        Dim strGLAccount As String = ""
        Dim strGLDesc As String = ""

        ' Posted receipts and receipts opened from the cash book keep their account, so no lookup
        ' is done for them.
        If Not Me.blnPosted AndAlso Not Me.blnUsingCashBook Then
            'Try to find a GL capture account for this tender option in the codes table
            Try
                'Open the connection to the database
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                'Create the command
                Dim sqCmdGLCaptureCode As New SqlCommand("SELECT tblTenderTypes.intGLNumber, tblAccounts.strDesc FROM tblTenderTypes INNER JOIN tblAccounts ON tblTenderTypes.intGLNumber = tblAccounts.intGLNumber WHERE tblTenderTypes.bitInActive = 0 AND bitAccount = 0 AND strName <> 'Split Payment' AND strName = @SQName", mSystemVariables.cn)
                sqCmdGLCaptureCode.Parameters.AddWithValue("@SQName", Me.cboPaidBy.Text)
                Using sqrdGLCaptureCode As SqlDataReader = sqCmdGLCaptureCode.ExecuteReader
                    ' If the tender name matches more than one row, the last one read wins.
                    While sqrdGLCaptureCode.Read
                        strGLAccount = CStr(sqrdGLCaptureCode.Item(0))
                        strGLDesc = CStr(sqrdGLCaptureCode.Item(1))
                    End While
                    sqrdGLCaptureCode.Close()
                End Using
            Catch
                'Not able to find one
            Finally
                ' This runs whether or not the lookup failed. An empty strGLAccount falls back to
                ' the POS bank, or else to the linked default bank.
                Dim oLinkedAccts As clLinkedAccounts
                'Set the values into the text boxes - DEFAULT
                If strGLAccount.Length = 0 Then
                    'Try the ones set on pos
                    If Me.blnFromPOS Then
                        Me.txtAcct1.Text = Me.intBankAcct
                        Me.txtDesc1.Text = Me.strBankDesc
                    Else
                        'Check if the account / user has access to the combo account
                        ' or the default account - whichever is in the combo box
                        'GL Security code here
                        Dim clSecurity As New clAcctSecurity
                        oLinkedAccts = New clLinkedAccounts(mSysVariables.dteSessionDate, Nothing)
                        ' If the user has no access to the account, the boxes are left blank
                        ' rather than showing it.
                        If clSecurity.GLAccountAccess(oLinkedAccts.DefaultBank, mSystemVariables.PL_oCurrentUser.UserName) Then
                            Me.txtAcct1.Text = oLinkedAccts.DefaultBank
                            Me.txtDesc1.Text = oLinkedAccts.DefaultBankDESC
                        Else
                            Me.txtAcct1.Text = ""
                            Me.txtDesc1.Text = ""
                        End If
                    End If
                Else
                    'Check if the account / user has access to the combo account
                    ' or the default account - whichever is in the combo box
                    'GL Security code here
                    Dim clSecurity As New clAcctSecurity
                    oLinkedAccts = New clLinkedAccounts(mSysVariables.dteSessionDate, Nothing)
                    If clSecurity.GLAccountAccess(strGLAccount, mSystemVariables.PL_oCurrentUser.UserName) Then
                        Me.txtAcct1.Text = strGLAccount
                        Me.txtDesc1.Text = strGLDesc
                    Else
                        Me.txtAcct1.Text = ""
                        Me.txtDesc1.Text = ""
                    End If

                End If
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch

                End Try
            End Try

            RefreshForm()
            LoadBankExchangeRate()
        End If
    End Sub


#Region "OnResize Event"
    Private Sub frmReceipts_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        'if called via cash book, please maximise, this way the form will have the same
        ' size as the Cash Book (frmCashBook2) size at runtime
        If blnOpenViaCashBook Then
            ' This runs on every resize, so a restore or manual resize of a cash book receipt
            ' snaps back to maximised.
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub
#End Region

End Class
End Namespace
