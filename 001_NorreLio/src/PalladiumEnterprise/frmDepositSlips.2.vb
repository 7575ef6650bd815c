' Runs the deposit slip form's lifecycle. On load it picks the default bank account: the linked
' default bank if the user may access it, or the cash book account when opened from the cash book.
' It then reads the options that enable electronic submission and daily sales validation, clears
' the form and applies account currency and font scaling. Activation refreshes the attachments
' button for strTempGuid. Closing confirms before discarding entered rows and removes documents
' filed under that GUID.
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmDepositSlips
  Inherits System.Windows.Forms.Form

  Private Sub frmDepositSlips_Activated(sender As Object, e As EventArgs) Handles Me.Activated
    Try
      ' Runs on every activation, so the paperclip image tracks documents attached under
      ' strTempGuid, for example after returning from another window.
      Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles,
                                            My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
    Catch ex As Exception
      Global.Palladium.Controls.InteropHelper.LogError(ex)
    End Try
  End Sub

  Private Sub frmDepositSlips_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    ' The tag is set before any prompt and reset to empty if the user cancels the close.
    Me.Tag = "Closing"
    If blnPosted = False Then 'User may not really want to discard the new tx so....
      ' Row 0 is the header. The first row with text in column 1 triggers one confirmation and
      ' ends the scan, so an empty grid closes without asking.
      For intCount As Integer = 1 To flxAccounts.Rows.Count - 1
        If Len(CStr(flxAccounts.Item(intCount, 1))) > 0 Then
          If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo,
                             MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
            Me.Tag = ""
            e.Cancel = True
            Exit Sub
          End If
          Exit For
        End If
      Next
    End If

    ' Documents are filed with the temporary GUID as their number. While Record is still enabled
    ' and this is not an adjusting entry, every document matching that GUID is deleted.
    If btnRecord.Enabled = True And blnAdjustingEntry = False Then
      Dim dal As New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
      Dim doc As New Global.Palladium.DAL.Document
      doc.strDocumentNumber = strTempGuid

      Dim li As List(Of Global.Palladium.DAL.Document) = dal.Documents_Search(doc)

      For Each docFound As Global.Palladium.DAL.Document In li
        dal.Documents_Delete(docFound.lngDocumentID.Value)
      Next docFound
    End If
  End Sub

  Private Sub frmDepositSlips_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    If blnOpenViaCashBook Then WindowState = FormWindowState.Maximized
  End Sub

  Private Sub btnHome_Click(sender As System.Object, e As System.EventArgs) Handles btnHome.Click, mnuNavHome.Click
    clCommon.BackToHome(Me)
  End Sub

  Private Sub frmDepositSlips_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
    ' The default range starts one month before the session date and ends at the current year end.
    ' For example, a session date of 15 March gives a start of 15 February.
    dtePickerStartDate = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
    dtePickerEndDate = mSysVariables.dteCurrentYearEnds

    tslCoName.Text = mSysVariables.PL_CurrentCompanyName

    'Set this since in in designer it says blank since varies
    btnRecord.Text = mSystemVariables.PL_NameRecord
    ' Replaces the #Rec# placeholder. When the name starts with "R", an ampersand is prefixed so
    ' that letter becomes the menu mnemonic.
    mnuFileRecord.Text = mnuFileRecord.Text.Replace("#Rec#", IIf(mSystemVariables.PL_NameRecord.StartsWith("R"), "&" & mSystemVariables.PL_NameRecord, mSystemVariables.PL_NameRecord))
    lblChks.Text = mSystemVariables.PL_NameCheque & "s"
    flxCheques.Item(0, 1) = mSystemVariables.PL_NameCheque & " No."

    Dim nDpi As Integer

    Try
      If blnUsingCashBook = False Then
        Dim clSecure As New clAcctSecurity

        Dim clLinkedAcct As New clLinkedAccounts(mSysVariables.dteSessionDate)

        If clSecure.GLAccountAccess(clLinkedAcct.DefaultBank, mSystemVariables.PL_oCurrentUser.UserName) = True Then
          txtAcct1.Text = clLinkedAcct.DefaultBank
          txtDesc1.Text = clLinkedAcct.DefaultBankDESC
        Else
          txtAcct1.Text = ""
          txtDesc1.Text = ""
        End If
      Else
        txtAcct1.Text = intCBAccount
        txtDesc1.Text = strCBAcctDesc
      End If

      If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

      'did they specify they want to send these transactions via direct link in Vendor eCom?
      Dim sql4 As New SqlClient.SqlCommand("SELECT TOP 1 ISNULL(bitEnableDSeSubmit, 0) " & _
                                           "FROM tblVendECom", mSystemVariables.cn)
      ' Only the first row of tblVendECom counts. No row, or a NULL flag through ISNULL, leaves
      ' Submit disabled.
      Using rdr As SqlClient.SqlDataReader = sql4.ExecuteReader
        If rdr.HasRows Then
          rdr.Read()
          btnSubmit.Enabled = CBool(rdr.Item(0))

        Else
          btnSubmit.Enabled = False
        End If
        rdr.Close()
      End Using

      Dim sql5 As New SqlClient.SqlCommand("SELECT bitDSValidateDailySales, bitDSAutoPrintInv " & _
                                           "FROM tblCoOpts", mSystemVariables.cn)
      Using rdr As SqlClient.SqlDataReader = sql5.ExecuteReader
        ' With several rows in tblCoOpts the last one wins, and with none the controls keep their
        ' designer state. The cash sales input follows its label's enabled state.
        Do While rdr.Read
          lblCashSales.Enabled = CBool(rdr.Item(0))
          blnAutoPrintInv = CBool(rdr.Item(1))
          nudCashSales.Enabled = lblCashSales.Enabled
        Loop
        rdr.Close()
      End Using

    Catch ex As Exception
      mSystemVariables.ErrorDialog.Show(ex, Me)
    Finally
      Try
        ' Load closes the shared connection even if it was open beforehand, and ignores errors
        ' from the close.
        If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
      Catch
      End Try
    End Try

    ClearForm(True)

    GetAccountCurrency() ' - do this last, since it changes fonts and stuff

    Using g As Graphics = Me.CreateGraphics()
      nDpi = CInt(g.DpiX)
      Dim nNotUsed As Integer = CInt(g.DpiY)
    End Using

    ' Only a horizontal DPI strictly between 100 and 125, such as 120, triggers the font resize.
    ' 96 and 144 do not.
    If nDpi > 100 And nDpi < 125 Then
      Dim LstControlNames As New Generic.List(Of String)
      Dim FontResize As New FontResize
      FontResize.ChangeFontSize(Me, LstControlNames)
    End If

  End Sub
  Private Sub GetDailySalesAmount()
    If nudCashSales.Enabled = True Then
      ' Records whether this method opened the connection, so that it closes only what it opened.
      Dim blnWasClosed As Boolean = False
      Try
        If mSystemVariables.cn.State <> ConnectionState.Open Then
          mSystemVariables.cn.Open()
          blnWasClosed = True

        End If
        ' Totals non-history invoices not paid on account for the chosen journal date. ISNULL
        ' yields 0 when none match.
        Dim sql2 As New SqlClient.SqlCommand("SELECT ISNULL(SUM(decTotal), 0) " & _
                                               "FROM tblInvoiceDoc " & _
                                               "WHERE bitHistoryTrans = 0 " & _
                                               "AND strPaidBy <> 'On Account' " & _
                                               "AND dteJournalDate = @SQdteJournalDate", mSystemVariables.cn)
        ' The date is sent as a midnight timestamp string, so any time of day in dtpDate is
        ' dropped.
        sql2.Parameters.AddWithValue("@SQdteJournalDate", dtpDate.Value.ToString("yyyy-MM-dd 00:00:00"))

        nudCashSales.Value = CDec(sql2.ExecuteScalar)

      Catch ex As Exception
        mSystemVariables.ErrorDialog.Show(ex, Me)
      Finally
        Try
          If mSystemVariables.cn.State <> ConnectionState.Closed And blnWasClosed = True Then mSystemVariables.cn.Close()
        Catch
        End Try
      End Try

    End If
  End Sub 'End GetDailySalesAmount()
  Private Sub cmdFind1_Click(sender As System.Object, e As System.EventArgs) Handles cmdFind1.Click
    Dim frmLookup As New frmAccountPicker(frmAccountPicker.AcctToFind.BankTransfer, False, True, "All Currencies", "", _
                                          mEnums.PL_DepartmentReq.None, Date.MinValue, False, "", Nothing, False)

    If frmLookup.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
      txtAcct1.Text = frmLookup.strPickedAcctDeptString
      txtDesc1.Text = frmLookup.strPickedAccountDesc
      ' Currency is refreshed only after a pick is confirmed, so cancelling the picker leaves the
      ' current account and display unchanged.
      GetAccountCurrency()
    End If
  End Sub


End Class
End Namespace
