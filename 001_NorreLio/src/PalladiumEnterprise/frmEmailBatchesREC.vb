' Lists invoices, sales orders or quotes for a date range and lets the user either mark the
' checked ones as emailed or email them. RefreshForm rebuilds the list from the document-type,
' status, date and customer filters, and the checked rows drive both actions. In grouped mode the
' checked rows become SalesDocument entries. EmailInvoices or EmailDocument walks them in order,
' turns each into a PDF through GenerateInvoice or GenerateDocument (which fill a typed dataset
' via uFillDataInvoice or uFillData), and sends one email per run of the same customer. Otherwise
' each document is loaded into a hidden sales form whose own email command is triggered. All
' database work shares the one connection mSystemVariables.cn, which each routine opens when
' needed and closes when done.
Imports System.Data.SqlClient
Imports System.Reflection
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.FormsSetsAndPaths
Imports PalladiumControls

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Batch email screen. The index of cboDocType selects the document family throughout: 0 is
''' invoices in tblInvoiceDoc, and 1 and 2 are order documents in tblOrderDoc with intDocType 1 or
''' 2, which the email paths treat as sales orders and quotes.
''' </summary>
Public Class frmEmailBatchesREC

  ''' <summary>
  ''' True only while the Load handler assigns initial control values, so the SelectedIndexChanged
  ''' events those assignments raise make RefreshForm return at once instead of querying with
  ''' half-set filters.
  ''' </summary>
  Dim blnFormLoad As Boolean = False
  ''' <summary>
  ''' True for the whole of btnEmail_Click so that any RefreshForm call during emailing returns at
  ''' once; a refresh there would clear lvwEmailBatch while its CheckedItems are still being
  ''' iterated.
  ''' </summary>
  Dim blnSuspendRefresh As Boolean = False

  ''' <summary>
  ''' Returns to the home screen through the shared helper.
  ''' </summary>
  Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
    clCommon.BackToHome(Me)
  End Sub

  Private Sub frmEmailBatchesREC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    ' Any error while setting the initial values is swallowed by the empty Catch, and the Finally
    ' still clears blnFormLoad so later filter changes refresh normally.
    Try
      blnFormLoad = True

      tslCoName.Text = Settings.mSysVariables.PL_CurrentCompanyName

      ' Captions use the configurable customer term PL_NameCustomer rather than fixed text.
      ColumnHeader7.Text = mSystemVariables.PL_NameCustomer
      lblCustFilter.Text = mSystemVariables.PL_NameCustomer & ":"
      chkBatch.Text = String.Format("Group Documents By {0}", mSystemVariables.PL_NameCustomer)

      ' Both pickers start on the session date and cannot be moved past the current year end.
      dtpStart.Value = Settings.mSysVariables.dteSessionDate
      dtpStart.MaxDate = Settings.mSysVariables.dteCurrentYearEnds

      dtpEnd.Value = Settings.mSysVariables.dteSessionDate
      dtpEnd.MaxDate = Settings.mSysVariables.dteCurrentYearEnds

      ' This raises cboStatus_SelectedIndexChanged, but RefreshForm returns early because
      ' blnFormLoad is still True.
      cboStatus.SelectedIndex = 0
    Catch

    Finally
      blnFormLoad = False
    End Try

    ' blnFormLoad is already False here, so if this changes the index, the handler runs
    ' RefreshForm and loads the list for the first time with the filters set above; inside the Try
    ' this load would be skipped.
    cboDocType.SelectedIndex = 0

		Dim blnHighDPI As Boolean
		'Get the Dots/Inch
		Dim dpiX As Integer, dpiY As Integer
		' DpiX and DpiY are Single values assigned to Integer, so they are rounded, e.g. 120.0
		' becomes 120.
		Using g As Graphics = CreateGraphics()
			dpiX = g.DpiX
			dpiY = g.DpiY
		End Using
		' Only a horizontal DPI strictly between 100 and 125 counts: 120 qualifies, while 96 and
		' 144 do not.
		If dpiX > 100 And dpiX < 125 Then blnHighDPI = True

		'If DPI = 120% then the window shrinks too much so we need to manually resize the controls
		If blnHighDPI = True Then
			Dim ctrlList As New List(Of String)
			Dim TestResize As New FontResize
			' ChangeFontSize is called on FontResize itself, with the whole form and an empty
			' control list.
			FontResize.ChangeFontSize(Me, ctrlList)
		End If

  End Sub

  ''' <summary>
  ''' Changing the document type or status reloads the list at once, using whatever date range the
  ''' pickers hold.
  ''' </summary>
  Private Sub cboDocType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDocType.SelectedIndexChanged
    RefreshForm()
  End Sub
  Private Sub cboStatus_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStatus.SelectedIndexChanged
    RefreshForm()
  End Sub
  ''' <summary>
  ''' The date-order check is made only here; other refresh paths run with a reversed range too,
  ''' which BETWEEN turns into an empty list.
  ''' </summary>
  Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
    If dtpStart.Value > dtpEnd.Value Then
      MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
      Exit Sub
    End If

    RefreshForm()
  End Sub

  ''' <summary>
  ''' Rebuilds lvwEmailBatch from the database using the current filters. Each row's text is the
  ''' document ID and its sub-items follow the SELECT column order, which btnEmail_Click relies on
  ''' when it reads the customer from SubItems(4).
  ''' </summary>
  Sub RefreshForm()
    ' Either guard flag makes the call do nothing, leaving the current list as it is.
    If blnFormLoad = True Then Exit Sub
    If blnSuspendRefresh = True Then Exit Sub

    Try
      ' The connection is opened only if it is not open already and is closed in the Finally, so
      ' each call leaves it closed.
      If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
      ' BeginUpdate is matched by EndUpdate in the Finally, so redrawing resumes even when the
      ' query fails.
      lvwEmailBatch.BeginUpdate()

      lvwEmailBatch.Items.Clear()

      Dim cmd = New SqlCommand
      cmd.Connection = mSystemVariables.cn
      Dim SQL As String = ""

      ' Index 0 reads invoices not yet moved to history, and indexes 1 and 2 read uncleared order
      ' documents of that intDocType. Any other index leaves SQL empty, so executing the command
      ' throws into the Catch.
      Select Case cboDocType.SelectedIndex
        Case 0
          SQL = "SELECT strInvDocID, dteJournalDate, dteRequired, strUserName, strCustName, strReference, decTotal FROM tblInvoiceDoc WHERE (bitHistoryTrans = 0) AND (dteJournalDate BETWEEN @SQStart AND @SQEnd)"
        Case 1
          SQL = "SELECT strOrdDocID, dteJournalDate, dteRequired, strUserName, strCustName, strReference, decTotal FROM tblOrderDoc WHERE (bitCleared = 0) AND (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND intDocType = 1"
        Case 2
          SQL = "SELECT strOrdDocID, dteJournalDate, dteRequired, strUserName, strCustName, strReference, decTotal FROM tblOrderDoc WHERE (bitCleared = 0) AND (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND intDocType = 2"
      End Select

      ' Status index 0 limits the list to documents with bitEmailed = 0; any other index shows
      ' sent and unsent documents alike.
      If cboStatus.SelectedIndex = 0 Then SQL = SQL & " AND (bitEmailed = 0)"

      ' The customer filter is an exact match on strCustName and is added only when the box holds
      ' text.
      If Len(txtCustName.Text) > 0 Then
        SQL += " AND (strCustName = @SQCust)"
        cmd.Parameters.AddWithValue("@SQCust", txtCustName.Text)
      End If

      cmd.CommandText = SQL
      ' The picker values carry their time part, so BETWEEN compares full date-times, not just
      ' days.
      cmd.Parameters.AddWithValue("@SQStart", dtpStart.Value)
      cmd.Parameters.AddWithValue("@SQEnd", dtpEnd.Value)

      ' Using disposes the reader even if a row conversion throws part way through.
      Using dr = cmd.ExecuteReader
        Do While dr.Read
          ' Column 0, the document ID, becomes the item text. SubItems(0) is that same text, so
          ' the adds below become SubItems(1) to SubItems(6).
          Dim itm As ListViewItem = lvwEmailBatch.Items.Add(CStr(dr(0)))
          ' Journal and required dates are shown in the system short date format.
          itm.SubItems.Add(Format(CDate(dr(1)), "SHORT DATE"))
          itm.SubItems.Add(Format(CDate(dr(2)), "SHORT DATE"))
          ' Columns 3 to 5 (user, customer, reference) land in SubItems(3) to SubItems(5), which
          ' puts the customer at SubItems(4).
          For N = 3 To 5
            itm.SubItems.Add(CStr(dr(N)))
          Next
          ' Totals get thousands separators and two decimals, e.g. 1234.5 shows as 1,234.50.
          itm.SubItems.Add(Format(CDec(dr(6)), "#,##0.00"))
        Loop
        dr.Close()
      End Using
    Catch ex As Exception
      ' On any failure the partly filled list is cleared, so only the error dialog is left for the
      ' user.
      lvwEmailBatch.Items.Clear()
      mSystemVariables.ErrorDialog.Show(ex, Me, False)
    Finally
      lvwEmailBatch.EndUpdate()
      Try
        ' A failure while closing is ignored so it cannot replace the original error or escape the
        ' handler.
        If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
      Catch

      End Try
    End Try
  End Sub

#Region "Remove/Select Documents"

  ''' <summary>
  ''' Checks every listed row so that the email and mark-as-emailed actions cover the whole list;
  ''' any error is ignored.
  ''' </summary>
  Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
    Try
      For Each itm As ListViewItem In lvwEmailBatch.Items
        itm.Checked = True
      Next
    Catch
    End Try
  End Sub

  ''' <summary>
  ''' Marks each checked document as emailed without sending anything. All updates run in one
  ''' transaction, so either every checked row is updated or, on any error, none are.
  ''' </summary>
  Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
    If lvwEmailBatch.CheckedItems.Count = 0 Then Exit Sub
    ' Button2 makes No the default answer, so pressing Enter cancels.
    If MessageBox.Show("Do you wish to set all selected documents as emailed?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub

    Dim tr As SqlTransaction = Nothing

    Try
      If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
      ' The transaction is passed to every command below, because SqlClient rejects commands on
      ' this connection that lack it while the transaction is open.
      tr = mSystemVariables.cn.BeginTransaction()

      ' Invoices update tblInvoiceDoc; both order types, index 1 and 2, update tblOrderDoc. Each
      ' update is keyed by the ID held in the item text.
      If cboDocType.SelectedIndex = 0 Then
        For Each itm As ListViewItem In lvwEmailBatch.CheckedItems
          Dim cmd As New SqlCommand("UPDATE tblInvoiceDoc SET bitEmailed = 1 WHERE strInvDocID = @SQDocID", mSystemVariables.cn, tr)
          cmd.Parameters.AddWithValue("@SQDocID", itm.Text)
          cmd.ExecuteNonQuery()
        Next
      Else
        For Each itm As ListViewItem In lvwEmailBatch.CheckedItems
          Dim cmd As New SqlCommand("UPDATE tblOrderDoc SET bitEmailed = 1 WHERE strOrdDocID = @SQDocID", mSystemVariables.cn, tr)
          cmd.Parameters.AddWithValue("@SQDocID", itm.Text)
          cmd.ExecuteNonQuery()
        Next
      End If

      ' Commit runs only after every checked row has been updated; an exception before it leads to
      ' the rollback below.
      tr.Commit()

      ' Other open forms are refreshed after the commit. With PL_VPNModeOn set, this list is also
      ' reloaded directly, so marked rows drop out of the default not-emailed view.
      mSystemVariables.MainForm.RefreshAllForms()

      If Settings.mSysVariables.PL_VPNModeOn = True Then
        RefreshForm()
      End If
    Catch ex As Exception
      Try
        ' Rollback errors are ignored so that the original exception is the one shown.
        If tr IsNot Nothing Then tr.Rollback()
      Catch

      End Try

      mSystemVariables.ErrorDialog.Show(ex, Me, False)
    Finally
      Try
        If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
      Catch

      End Try
    End Try
  End Sub

#End Region

  ''' <summary>
  ''' Emails the checked documents, either grouped per customer when chkBatch is ticked or one at a
  ''' time through the normal sales form. Both guards return before blnSuspendRefresh is set, so
  ''' those exits need no reset.
  ''' </summary>
  Private Sub btnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmail.Click
    If lvwEmailBatch.Items.Count = 0 Then Exit Sub
    If lvwEmailBatch.CheckedItems.Count = 0 Then Exit Sub
    Try
      blnSuspendRefresh = True
      If chkBatch.Checked = True Then

        Select Case cboDocType.SelectedIndex
          Case 0
            Dim itm As ListViewItem
            ' Each checked row becomes a SalesDocument holding the customer from SubItems(4) and
            ' the document ID. Sort uses SalesDocument's own comparison, and the grouping in
            ' EmailInvoices joins documents of one customer only when they are adjacent after
            ' sorting.
            Dim DocumentList = New List(Of SalesDocument)
            For Each itm In lvwEmailBatch.CheckedItems
              Dim oDoc As New SalesDocument
              oDoc.Customer = itm.SubItems(4).Text
              oDoc.DocumentNumber = itm.Text
              DocumentList.Add(oDoc)
            Next
            DocumentList.Sort()
            EmailInvoices(DocumentList)

          ' Sales orders and quotes build the same list and share EmailDocument, which picks the
          ' template and email text from the index of cboDocType.
          Case 1
            Dim itm As ListViewItem
            Dim DocumentList = New List(Of SalesDocument)
            For Each itm In lvwEmailBatch.CheckedItems
              Dim oDoc As New SalesDocument
              oDoc.Customer = itm.SubItems(4).Text
              oDoc.DocumentNumber = itm.Text
              DocumentList.Add(oDoc)
            Next
            DocumentList.Sort()
            EmailDocument(DocumentList)

          Case 2
            Dim itm As ListViewItem
            Dim DocumentList = New List(Of SalesDocument)
            For Each itm In lvwEmailBatch.CheckedItems
              Dim oDoc As New SalesDocument
              oDoc.Customer = itm.SubItems(4).Text
              oDoc.DocumentNumber = itm.Text
              DocumentList.Add(oDoc)
            Next
            DocumentList.Sort()
            EmailDocument(DocumentList)
        End Select
      Else
        Select Case cboDocType.SelectedIndex
          Case 0
            For Each itm As ListViewItem In lvwEmailBatch.CheckedItems
              ' Each invoice gets its own frmSales instance. Show raises the form's Load event
              ' before the document is loaded, Hide keeps it off screen, and DoEvents lets the
              ' messages from showing it run before LoadInv.
              Dim frmInv As New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
              frmInv.Show()
              frmInv.Hide()
              Application.DoEvents()
              frmInv.LoadInv(itm.Text)
              frmInv.blnSupressPrintEmailMessages = True
              ' PerformClick runs the form's own email handler synchronously for the loaded
              ' document, and only then is the form closed.
              frmInv.mnuFileEmail.PerformClick()
              frmInv.Close()
            Next
          Case 1
            For Each itm As ListViewItem In lvwEmailBatch.CheckedItems
              ' The same sequence as for invoices, except that the sales order form loads through
              ' LoadDocument.
              Dim frmSO As New frmSales(frmSales.SalesType.SalesOrder, False, False, False, "", "")
              frmSO.Show()
              frmSO.Hide()
              Application.DoEvents()
              frmSO.LoadDocument(itm.Text)
              frmSO.blnSupressPrintEmailMessages = True
              frmSO.mnuFileEmail.PerformClick()
              frmSO.Close()
            Next
          Case 2
            For Each itm As ListViewItem In lvwEmailBatch.CheckedItems
              ' The same sequence again for quotes, also through LoadDocument.
              Dim frmQu As New frmSales(frmSales.SalesType.Quote, False, False, False, "", "")
              frmQu.Show()
              frmQu.Hide()
              Application.DoEvents()
              frmQu.LoadDocument(itm.Text)
              frmQu.blnSupressPrintEmailMessages = True
              frmQu.mnuFileEmail.PerformClick()
              frmQu.Close()
            Next
        End Select
      End If

    Catch ex As Exception
      mSystemVariables.ErrorDialog.Show(ex, Me, False)
    Finally
      ' The Finally runs after success or error. Refresh is re-enabled first so that the reload
      ' calls that follow actually rebuild the list.
      blnSuspendRefresh = False
      mSystemVariables.MainForm.RefreshAllForms()
      If Settings.mSysVariables.PL_VPNModeOn = True Then
        RefreshForm()
      End If
    End Try
  End Sub

  Private Sub btnCustFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustFilter.Click
    ' The picker's strCustNumberPicked is written to txtCustName, which RefreshForm then compares
    ' with strCustName.
    Dim fPickCust As New frmCustomerPickerNew(True, "", False, "", "", Date.MinValue, False, Nothing)

    If fPickCust.ShowDialog(Me) = DialogResult.OK Then
      txtCustName.Text = fPickCust.strCustNumberPicked
      ' The list reloads straight away, without the date-order check made in cmdRefresh_Click.
      RefreshForm()
    End If
  End Sub

#Region "Email Routines"

  ''' <summary>
  ''' Sends one email per run of consecutive documents with the same customer, each carrying that
  ''' run's invoice PDFs. With documents A1, A2, B1 in that order, A1 starts A's run and A2 joins
  ''' it. B1 sends A's email with two attachments and starts B's run, and as B1 is last (Count = 3),
  ''' B's email with one attachment is sent too.
  ''' </summary>
  Private Sub EmailInvoices(DocumentList As List(Of SalesDocument))
    Try
      Dim strCustomerChk As String = String.Empty
      Dim lstDocuments As List(Of String) = Nothing
      Dim oEmails As Emails = Nothing
      ' Count starts at 1, so it equals DocumentList.Count on the last document, which is when the
      ' final group is sent; an empty list sends nothing.
      Dim Count As Integer = 1
      For Each row As SalesDocument In DocumentList

        ' Customer names are compared case-insensitively, so "acme" and "ACME" end up in one
        ' email.
        If StrComp(strCustomerChk, row.Customer, CompareMethod.Text) <> 0 Then
          ' The first group has no earlier list to send, so this step only creates one.
          If IsNothing(lstDocuments) Then
            lstDocuments = New List(Of String)
          Else
            oEmails.Attachments = lstDocuments
            Dim oFormset As New clFormsSets
            Dim oEmail As New clEmail
            ' The recipient is looked up through GetCustomerEmail at send time, and the message
            ' text comes from ReceivablesEmailSI.
            oEmail.SendMail(GetCustomerEmail(oEmails.Customer), "Invoices from: " & Settings.mSysVariables.PL_CurrentCompanyName, oFormset.ReceivablesEmailSI, "", oEmails.Attachments, Nothing, False)
            lstDocuments = New List(Of String)
          End If
          strCustomerChk = row.Customer
          oEmails = New Emails
          oEmails.Customer = strCustomerChk
        End If

        ' GenerateInvoice returns the path of the PDF it wrote. Any exception it throws ends the
        ' whole loop in the Catch, so groups already sent stay sent and later ones are skipped.
        lstDocuments.Add(GenerateInvoice(row.DocumentNumber, row.Customer))
        If Count = DocumentList.Count Then
          oEmails.Attachments = lstDocuments
          Dim oFormset As New clFormsSets
          Dim oEmail As New clEmail
          oEmail.SendMail(GetCustomerEmail(oEmails.Customer), "Invoices from: " & Settings.mSysVariables.PL_CurrentCompanyName, oFormset.ReceivablesEmailSI, "", oEmails.Attachments, Nothing, False)
        End If
        Count += 1
      Next
    Catch ex As Exception
      mSystemVariables.ErrorDialog.Show(ex, Me, False)
    Finally
      ' GenerateInvoice and GetCustomerEmail close the connection themselves; this is a final
      ' close for the error path.
      If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
    End Try
  End Sub

  ''' <summary>
  ''' Uses the same grouping as EmailInvoices, for sales orders and quotes. The text is
  ''' ReceivablesEmailSO when index 1 is selected and ReceivablesEmailSQ otherwise, and both use the
  ''' "Orders from:" wording.
  ''' </summary>
  Private Sub EmailDocument(DocumentList As List(Of SalesDocument))
    Try
      Dim strCustomerChk As String = String.Empty
      Dim lstDocuments As List(Of String) = Nothing
      Dim oEmails As Emails = Nothing
      Dim Count As Integer = 1
      For Each row As SalesDocument In DocumentList

        If StrComp(strCustomerChk, row.Customer, CompareMethod.Text) <> 0 Then
          If IsNothing(lstDocuments) Then
            lstDocuments = New List(Of String)
          Else
            oEmails.Attachments = lstDocuments
            Dim oFormset As New clFormsSets
            Dim oEmail As New clEmail
            ' IIf evaluates both form-set properties before it picks one.
            oEmail.SendMail(GetCustomerEmail(oEmails.Customer), "Orders from: " & Settings.mSysVariables.PL_CurrentCompanyName, IIf(cboDocType.SelectedIndex = 1, oFormset.ReceivablesEmailSO, oFormset.ReceivablesEmailSQ), "", oEmails.Attachments, Nothing, False)
            lstDocuments = New List(Of String)
          End If
          strCustomerChk = row.Customer
          oEmails = New Emails
          oEmails.Customer = strCustomerChk
        End If

        ' GenerateDocument chooses the order or quote template from the same cboDocType index.
        lstDocuments.Add(GenerateDocument(row.DocumentNumber, row.Customer))
        If Count = DocumentList.Count Then
          oEmails.Attachments = lstDocuments
          Dim oFormset As New clFormsSets
          Dim oEmail As New clEmail
          oEmail.SendMail(GetCustomerEmail(oEmails.Customer), "Orders from: " & Settings.mSysVariables.PL_CurrentCompanyName, IIf(cboDocType.SelectedIndex = 1, oFormset.ReceivablesEmailSO, oFormset.ReceivablesEmailSQ), "", oEmails.Attachments, Nothing, False)
        End If
        Count += 1
      Next
    Catch ex As Exception
      mSystemVariables.ErrorDialog.Show(ex, Me, False)
    Finally
      If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
    End Try
  End Sub

  ''' <summary>
  ''' Returns the customer's address for the current document type: strEmailInv for invoices,
  ''' strEmail for orders and quotes. No matching row or a NULL column gives an empty string,
  ''' because Convert.ToString turns both Nothing and DBNull into String.Empty.
  ''' </summary>
  Private Function GetCustomerEmail(Customer As String) As String
    Dim EmailAddress As String = String.Empty
    Try
      ' Opens and then closes the shared connection, so a caller holding it open will find it
      ' closed afterwards.
      If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

      Dim cmd As New SqlClient.SqlCommand
      cmd.Connection = mSystemVariables.cn

      Dim SQL As String = String.Empty
      If cboDocType.SelectedIndex = 0 Then
        SQL = "SELECT strEmailInv FROM tblCustomers WHERE strCustName = @SQstrName"
      Else
        SQL = "SELECT strEmail FROM tblCustomers WHERE strCustName = @SQstrName"
      End If

      cmd.CommandText = SQL
      cmd.Parameters.AddWithValue("@SQstrName", Customer)

      EmailAddress = Convert.ToString(cmd.ExecuteScalar)

    Catch ex As Exception
      Throw ex
    Finally
      If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
    End Try

    Return EmailAddress
  End Function

  ''' <summary>
  ''' Renders one invoice to a PDF in the Internet cache folder and returns its path. The Crystal
  ''' template is chosen in three steps: the customer's named form, then a default from the
  ''' form-document sets, then FormSet.INV.
  ''' </summary>
  Private Function GenerateInvoice(DocumentNumber As String, Customer As String) As String
    Dim crrRptDoc As ReportDocument = Nothing
    Try
      If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
      Dim FileName As String = String.Empty
      Dim strFormDoc As String = String.Empty
      Dim strVAT As String = String.Empty

      Dim cmd As New SqlClient.SqlCommand
      cmd.Connection = mSystemVariables.cn

      Dim SQL As String = "SELECT strVAT, strINVFormDocName FROM tblCustomers WHERE strCustName = @SQstrName"
      cmd.CommandText = SQL
      cmd.Parameters.AddWithValue("@SQstrName", Customer)

      ' Every matching customer row is read; if several share the name, the last one's VAT and
      ' form name are kept.
      Using dr = cmd.ExecuteReader
        Do While dr.Read
          strVAT = Convert.ToString(dr(0))
          strFormDoc = Convert.ToString(dr(1))
        Loop
        dr.Close()
      End Using

      Dim FormSet As New clFormsSets

      Dim InvFile As String = String.Empty

      ' Looks up the customer's named invoice form (intType 5) for this machine or for no machine.
      ' ORDER BY bitGlobal puts the lowest bitGlobal first, and only the first row is read, so a
      ' non-global entry beats a global one.
      cmd = New SqlClient.SqlCommand("SELECT strForm FROM tblFormsDocs WHERE strName = @FormName AND intType = 5 AND (strMachine = @MachineName OR strMachine IS NULL) ORDER BY bitGlobal", mSystemVariables.cn)
      cmd.Parameters.AddWithValue("@FormName", strFormDoc)
      cmd.Parameters.AddWithValue("@MachineName", Environment.MachineName)
      Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
        If dr.HasRows Then
          dr.Read()
          InvFile = Convert.ToString(dr(0))
        End If
        dr.Close()
      End Using

      ' No customer form name or no matching row leaves InvFile empty, which moves on to the
      ' default search.
      If InvFile = String.Empty Then
        Dim blnFound As Boolean = False
        Dim GeneralForms As New clFormDocSets(False, 5, True, False)
        ' Takes the first entry, in collection order, that is a type 5 default with GlobalDoc 0 or
        ' -1; entries with any other GlobalDoc value are passed over.
        For N = 0 To GeneralForms.Count - 1
          If GeneralForms(N).GlobalDoc = 0 Then
            'Local Form Found So Dont Check Remainder (Includes The MachineName Local)
            If GeneralForms(N).Type = 5 And GeneralForms(N).DocDefault = True Then
              InvFile = GeneralForms(N).Form
              blnFound = True
              Exit For
            End If
          ElseIf GeneralForms(N).GlobalDoc = -1 Then
            If GeneralForms(N).Type = 5 And GeneralForms(N).DocDefault = True Then
              InvFile = GeneralForms(N).Form
              blnFound = True
              Exit For
            End If
          End If
        Next
        ' FormSet.INV is used only when no default template was found.
        If blnFound = False Then InvFile = FormSet.INV
      End If

      crrRptDoc = New ReportDocument
      ' OpenReportByTempCopy makes Crystal work on a temporary copy of the template file.
      crrRptDoc.Load(InvFile, OpenReportMethod.OpenReportByTempCopy)

      ' PL_LogoARInvoices becomes the bitDisplayLogo column of the dataset's tblCompany table.
      Dim dsInv = uFillDataInvoice(Settings.mSysVariables.PL_LogoARInvoices, DocumentNumber, Customer)

      ' Thrown inside the Try, so the handler below closes the report and passes the error to
      ' the caller, which shows it and stops the batch.
      If dsInv.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

      ' SetDataSource binds the typed dataset, whose table names have to match the ones the
      ' template reads.
      crrRptDoc.SetDataSource(dsInv)

      ' Company details are read by column position from SELECT *, so reordering tblCompany's
      ' columns shifts every parameter. Position 6 is skipped, and CStr on a NULL column throws,
      ' which ends this document with an error.
      cmd = New SqlClient.SqlCommand("SELECT * FROM tblCompany", mSystemVariables.cn)
      Using dr = cmd.ExecuteReader
        ' A company table with no rows aborts the document; only the first row is used.
        If Not dr.HasRows Then Throw New NoDataFoundException("Company Info is Missing.")
        dr.Read()
        Dim parm1 As New ParameterValues
        parm1.AddValue(CStr(dr(0)))
        crrRptDoc.ParameterFields("CoName").CurrentValues = parm1
        Dim parm2 As New ParameterValues
        parm2.AddValue(CStr(dr(1)))
        crrRptDoc.ParameterFields("CoAddress1").CurrentValues = parm2
        Dim parm3 As New ParameterValues
        parm3.AddValue(CStr(dr(2)))
        crrRptDoc.ParameterFields("CoAddress2").CurrentValues = parm3
        Dim parm4 As New ParameterValues
        parm4.AddValue(CStr(dr(3)))
        crrRptDoc.ParameterFields("CoCity").CurrentValues = parm4
        Dim parm5 As New ParameterValues
        parm5.AddValue(CStr(dr(4)))
        crrRptDoc.ParameterFields("CoProvince").CurrentValues = parm5
        Dim parm6 As New ParameterValues
        parm6.AddValue(CStr(dr(5)))
        crrRptDoc.ParameterFields("CoPostal").CurrentValues = parm6
        Dim parm8 As New ParameterValues
        parm8.AddValue(CStr(dr(7)))
        crrRptDoc.ParameterFields("CoPhone1").CurrentValues = parm8
        Dim parm9 As New ParameterValues
        parm9.AddValue(CStr(dr(8)))
        crrRptDoc.ParameterFields("CoPhone2").CurrentValues = parm9
        Dim parm10 As New ParameterValues
        parm10.AddValue(CStr(dr(9)))
        crrRptDoc.ParameterFields("CoFax").CurrentValues = parm10
        Dim parm11 As New ParameterValues
        parm11.AddValue(CStr(dr(10)))
        crrRptDoc.ParameterFields("CoEmail").CurrentValues = parm11
        Dim parm12 As New ParameterValues
        parm12.AddValue(CStr(dr(11)))
        crrRptDoc.ParameterFields("CoCK").CurrentValues = parm12
        Dim parm13 As New ParameterValues
        parm13.AddValue(CStr(dr(12)))
        crrRptDoc.ParameterFields("CoVAT").CurrentValues = parm13
        Dim parm14 As New ParameterValues
        ' CustVAT comes from the customer row read at the start, not from tblCompany.
        parm14.AddValue(strVAT)
        crrRptDoc.ParameterFields("CustVAT").CurrentValues = parm14
        dr.Close()
      End Using

      ' The file is named only by document number, e.g. INV100 gives INV100.pdf in the cache
      ' folder, so generating the same document again overwrites the earlier file.
      FileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & DocumentNumber & ".pdf"
      crrRptDoc.ExportToDisk(ExportFormatType.PortableDocFormat, FileName)

      clExportReports.EncryptPDF(FileName, String.Empty, clExportReports.EnumPasswordType.None)

      ' The report is closed before the path is returned, and the Catch closes it too, so a failed
      ' export does not leave it open.
      crrRptDoc.Close()

      Return FileName

    Catch ex As Exception
      If crrRptDoc IsNot Nothing Then crrRptDoc.Close()
      ' Throw without an argument keeps the original stack trace for the error dialog in the
      ' calling email routine.
      Throw
    Finally
      If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
    End Try
  End Function

  ''' <summary>
  ''' The order and quote counterpart of GenerateInvoice. With index 1 it uses template type 1 and
  ''' falls back to FormSet.SO; otherwise it uses type 2 and falls back to FormSet.QU. Its data
  ''' comes from uFillData.
  ''' </summary>
  Private Function GenerateDocument(DocumentNumber As String, Customer As String) As String
    Dim crrRptDoc As ReportDocument = Nothing
    Try
      If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
      Dim FileName As String = String.Empty
      Dim strFormDoc As String = String.Empty
      Dim strVAT As String = String.Empty

      Dim cmd As New SqlClient.SqlCommand
      cmd.Connection = mSystemVariables.cn

      Dim SQL As String = "SELECT strVAT, strORDFormDocName FROM tblCustomers WHERE strCustName = @SQstrName"
      cmd.CommandText = SQL
      cmd.Parameters.AddWithValue("@SQstrName", Customer)

      Using dr = cmd.ExecuteReader
        Do While dr.Read
          strVAT = Convert.ToString(dr(0))
          strFormDoc = Convert.ToString(dr(1))
        Loop
        dr.Close()
      End Using

      Dim FormSet = New clFormsSets

      Dim ODFile = String.Empty

      ' Any index other than 1 takes the quote branch.
      If cboDocType.SelectedIndex = 1 Then
        'Sales Order
        cmd = New SqlCommand("SELECT strForm FROM tblFormsDocs WHERE strName = @FormName AND intType = 1 AND (strMachine = @MachineName OR strMachine IS NULL) ORDER BY bitGlobal", mSystemVariables.cn)
        cmd.Parameters.AddWithValue("@FormName", strFormDoc)
        cmd.Parameters.AddWithValue("@MachineName", Environment.MachineName)
        Using dr = cmd.ExecuteReader
          If dr.HasRows Then
            dr.Read()
            ODFile = Convert.ToString(dr(0))
          End If
          dr.Close()
        End Using

        If ODFile = String.Empty Then
          Dim blnFound As Boolean = False
          Dim GeneralForms As New clFormDocSets(False, 1, True, False)
          For N = 0 To GeneralForms.Count - 1
            If GeneralForms(N).GlobalDoc = 0 Then
              'Local Form Found So Dont Check Remainder (Includes The MachineName Local)
              If GeneralForms(N).Type = 1 And GeneralForms(N).DocDefault = True Then
                ODFile = GeneralForms(N).Form
                blnFound = True
                Exit For
              End If
            ElseIf GeneralForms(N).GlobalDoc = -1 Then
              If GeneralForms(N).Type = 1 And GeneralForms(N).DocDefault = True Then
                ODFile = GeneralForms(N).Form
                blnFound = True
                Exit For
              End If
            End If
          Next
          If blnFound = False Then ODFile = FormSet.SO
        End If
      Else
        'Quotes
        cmd = New SqlCommand("SELECT strForm FROM tblFormsDocs WHERE strName = @FormName AND intType = 2 AND (strMachine = @MachineName OR strMachine IS NULL) ORDER BY bitGlobal", mSystemVariables.cn)
        cmd.Parameters.AddWithValue("@FormName", strFormDoc)
        cmd.Parameters.AddWithValue("@MachineName", Environment.MachineName)
        Using dr = cmd.ExecuteReader
          If dr.HasRows Then
            dr.Read()
            ODFile = Convert.ToString(dr(0))
          End If
          dr.Close()
        End Using

        If ODFile = String.Empty Then
          Dim blnFound As Boolean = False
          Dim GeneralForms As New clFormDocSets(False, 2, True, False)
          For N = 0 To GeneralForms.Count - 1
            If GeneralForms(N).GlobalDoc = 0 Then
              'Local Form Found So Dont Check Remainder (Includes The MachineName Local)
              If GeneralForms(N).Type = 2 And GeneralForms(N).DocDefault = True Then
                ODFile = GeneralForms(N).Form
                blnFound = True
                Exit For
              End If
            ElseIf GeneralForms(N).GlobalDoc = -1 Then
              If GeneralForms(N).Type = 2 And GeneralForms(N).DocDefault = True Then
                ODFile = GeneralForms(N).Form
                blnFound = True
                Exit For
              End If
            End If
          Next
          If blnFound = False Then ODFile = FormSet.QU
        End If

      End If

      crrRptDoc = New ReportDocument
      crrRptDoc.Load(ODFile, OpenReportMethod.OpenReportByTempCopy)


      ' The dataset is a dsSales built from tblOrderDoc; the blank-report check that follows works
      ' as in GenerateInvoice.
      Dim dsInv = uFillData(Settings.mSysVariables.PL_LogoARInvoices, DocumentNumber, Customer)

      If dsInv.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

      crrRptDoc.SetDataSource(dsInv)

      ' The company parameters are mapped by position exactly as in GenerateInvoice, so both
      ' methods must change together if tblCompany's columns move.
      cmd = New SqlClient.SqlCommand("SELECT * FROM tblCompany", mSystemVariables.cn)
      Using dr = cmd.ExecuteReader
        If Not dr.HasRows Then Throw New NoDataFoundException("Company Info is Missing.")
        dr.Read()
        Dim parm1 As New ParameterValues
        parm1.AddValue(CStr(dr(0)))
        crrRptDoc.ParameterFields("CoName").CurrentValues = parm1
        Dim parm2 As New ParameterValues
        parm2.AddValue(CStr(dr(1)))
        crrRptDoc.ParameterFields("CoAddress1").CurrentValues = parm2
        Dim parm3 As New ParameterValues
        parm3.AddValue(CStr(dr(2)))
        crrRptDoc.ParameterFields("CoAddress2").CurrentValues = parm3
        Dim parm4 As New ParameterValues
        parm4.AddValue(CStr(dr(3)))
        crrRptDoc.ParameterFields("CoCity").CurrentValues = parm4
        Dim parm5 As New ParameterValues
        parm5.AddValue(CStr(dr(4)))
        crrRptDoc.ParameterFields("CoProvince").CurrentValues = parm5
        Dim parm6 As New ParameterValues
        parm6.AddValue(CStr(dr(5)))
        crrRptDoc.ParameterFields("CoPostal").CurrentValues = parm6
        Dim parm8 As New ParameterValues
        parm8.AddValue(CStr(dr(7)))
        crrRptDoc.ParameterFields("CoPhone1").CurrentValues = parm8
        Dim parm9 As New ParameterValues
        parm9.AddValue(CStr(dr(8)))
        crrRptDoc.ParameterFields("CoPhone2").CurrentValues = parm9
        Dim parm10 As New ParameterValues
        parm10.AddValue(CStr(dr(9)))
        crrRptDoc.ParameterFields("CoFax").CurrentValues = parm10
        Dim parm11 As New ParameterValues
        parm11.AddValue(CStr(dr(10)))
        crrRptDoc.ParameterFields("CoEmail").CurrentValues = parm11
        Dim parm12 As New ParameterValues
        parm12.AddValue(CStr(dr(11)))
        crrRptDoc.ParameterFields("CoCK").CurrentValues = parm12
        Dim parm13 As New ParameterValues
        parm13.AddValue(CStr(dr(12)))
        crrRptDoc.ParameterFields("CoVAT").CurrentValues = parm13
        Dim parm14 As New ParameterValues
        parm14.AddValue(strVAT)
        crrRptDoc.ParameterFields("CustVAT").CurrentValues = parm14
        dr.Close()
      End Using

      ' Orders and quotes follow the same naming rule, so a document ID equal to an invoice ID
      ' would overwrite that invoice's PDF in the cache folder.
      FileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & DocumentNumber & ".pdf"
      crrRptDoc.ExportToDisk(ExportFormatType.PortableDocFormat, FileName)

      clExportReports.EncryptPDF(FileName, String.Empty, clExportReports.EnumPasswordType.None)

      crrRptDoc.Close()

      Return FileName
    Catch ex As Exception
      If crrRptDoc IsNot Nothing Then crrRptDoc.Close()
      Throw
    Finally
      If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
    End Try
  End Function

  ''' <summary>
  ''' Builds the typed dsInvoice dataset for one invoice. All commands run on the connection
  ''' GenerateInvoice already opened; Fill leaves an open connection open, so it stays open across
  ''' every fill.
  ''' </summary>
  Private Function uFillDataInvoice(blnDisplayLogo As Boolean, DocNumber As String, Customer As String) As dsInvoice
    Try
      Dim dsResult As New dsInvoice

      Dim cmdInvoiceDoc As New SqlClient.SqlCommand
      cmdInvoiceDoc = New SqlCommand("SELECT * FROM tblInvoiceDoc WHERE strInvDocID = @SQDocNumber", mSystemVariables.cn)
      cmdInvoiceDoc.Parameters.AddWithValue("@SQDocNumber", DocNumber)

      Dim cmdLines As New SqlClient.SqlCommand
      ' Lines exclude bitDiscountTax rows and are ordered by line number. The image flag comes
      ' from tblCoOpts and the default part image is left-joined, so lines without an image carry
      ' NULL.
      cmdLines = New SqlCommand("SELECT tblInvoiceDocDT.*, tblInvoiceDocDTPrj.strProjNumber, tblProjects.strProjName, tblInv.strBarCode, tblInv.strBarCode2, (SELECT bitInvImgOnSI FROM tblCoOpts) AS bitShowImage, tblInvImg.imgData AS imgImage, tblInv.strExtendedDesc, tblInv.bitInvExtDescOnSI AS bitShowExtendedDesc FROM tblInvoiceDocDT INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvoiceDocDTPrj ON tblInvoiceDocDT.strInvDocID = tblInvoiceDocDTPrj.strInvDocID AND tblInvoiceDocDT.intLineNo = tblInvoiceDocDTPrj.intLineNo LEFT JOIN tblProjects ON tblInvoiceDocDTPrj.strProjNumber = tblProjects.strProjNumber LEFT JOIN tblInvImg ON tblInvoiceDocDT.strPartNumber = tblInvImg.strPartNumber AND tblInvImg.bitDefaultImage = 1 WHERE tblInvoiceDocDT.strInvDocID = @SQDocNumber AND tblInvoiceDocDT.bitDiscountTax = 0 ORDER BY tblInvoiceDocDT.intLineNo", mSystemVariables.cn)
      cmdLines.Parameters.AddWithValue("@SQDocNumber", DocNumber)

      Dim cmdLinesSerial As New SqlClient.SqlCommand
      ' Only serials whose serial type has bitPrintInv = 1 are included; that WHERE test on the
      ' left-joined table also drops parts with no serial type.
      cmdLinesSerial = New SqlCommand("SELECT tblInvoiceDocDTSerial.* FROM tblInvoiceDocDTSerial INNER JOIN tblInvoiceDocDT ON tblInvoiceDocDTSerial.strInvDocID = tblInvoiceDocDT.strInvDocID AND tblInvoiceDocDTSerial.intLineNo = tblInvoiceDocDT.intLineNo INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInvoiceDocDTSerial.strInvDocID = @SQDocNumber AND tblInvSerialTypes.bitPrintInv = 1 ORDER BY tblInvoiceDocDTSerial.intLineNo", mSystemVariables.cn)
      cmdLinesSerial.Parameters.AddWithValue("@SQDocNumber", DocNumber)

      Dim cmdCustomers As New SqlClient.SqlCommand
      cmdCustomers = New SqlCommand("SELECT * FROM tblCustomers WHERE strCustName = @SQCustName", mSystemVariables.cn)
      cmdCustomers.Parameters.AddWithValue("@SQCustName", Customer)

      Dim cmdSplits As New SqlClient.SqlCommand
      cmdSplits = New SqlCommand("SELECT * FROM tblInvoiceDocSplitPmt WHERE strInvDocID = @SQDocNumber", mSystemVariables.cn)
      cmdSplits.Parameters.AddWithValue("@SQDocNumber", DocNumber)

      Dim cmdBOM = New SqlClient.SqlCommand
      cmdBOM = New SqlCommand("SELECT tblInvBOM.strPartNumber, tblInvoiceDocDT.intLineNo, tblInvBOM.strPartItemNumber, tblInvBOM.intQtyToUse, tblInvBOM.strLocName FROM tblInvBOM INNER JOIN tblInvoiceDocDT ON tblInvBOM.strPartNumber = tblInvoiceDocDT.strPartNumber INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber WHERE tblInvoiceDocDT.strInvDocID = @SQDocNumber AND tblInv.bitAutoBuild = 1", mSystemVariables.cn)
      cmdBOM.Parameters.AddWithValue("@SQDocNumber", DocNumber)

      Dim cmdCompany = New SqlClient.SqlCommand
      ' The display flag comes back as a column so that it sits in tblCompany alongside the logo.
      cmdCompany = New SqlCommand("SELECT imgLogo, @SQbitDisplayLogo AS bitDisplayLogo FROM tblCompany", mSystemVariables.cn)
      cmdCompany.Parameters.AddWithValue("@SQbitDisplayLogo", blnDisplayLogo)

      Dim cmdVouchers = New SqlClient.SqlCommand
      cmdVouchers = New SqlCommand("SELECT tblInvoiceDocDTVouchers.* FROM tblInvoiceDocDTVouchers INNER JOIN tblInvoiceDocDT ON tblInvoiceDocDTVouchers.strInvDocID = tblInvoiceDocDT.strInvDocID AND tblInvoiceDocDTVouchers.intLineNo = tblInvoiceDocDT.intLineNo WHERE tblInvoiceDocDTVouchers.strInvDocID = @SQDocNumber ORDER BY tblInvoiceDocDTVouchers.intLineNo", mSystemVariables.cn)
      cmdVouchers.Parameters.AddWithValue("@SQDocNumber", DocNumber)

      Dim cmdPartNumbers As SqlCommand
      ' Part rows come from fnTblInvLocations, using the criteria GetLocationCriteria returns for
      ' this invoice, limited to parts on non-discount/tax lines.
      cmdPartNumbers = New SqlCommand("SELECT * FROM dbo.fnTblInvLocations(@SQLocationCriteria) tblInv WHERE strPartNumber IN (SELECT DISTINCT strPartNumber FROM tblInvoiceDocDT WHERE strInvDocID = @SQDocNumber AND bitDiscountTax = 0)", mSystemVariables.cn)
      cmdPartNumbers.Parameters.AddWithValue("@SQDocNumber", DocNumber)
      cmdPartNumbers.Parameters.AddWithValue("@SQLocationCriteria", clCommonFunctions.GetLocationCriteria("tblInvoiceDocDT", "strInvDocID", DocNumber, "strLocation", mSystemVariables.cn))

      Dim cmdBO As New SqlClient.SqlCommand()
      cmdBO.Connection = mSystemVariables.cn
      ' The stored procedure's result fills the dataset table tblSODocuments.
      cmdBO.CommandText = "GetSalesInvoiceBackOrders"
      cmdBO.CommandType = CommandType.StoredProcedure
      cmdBO.Parameters.AddWithValue("@DocNumber", DocNumber)

      Dim dtBackOrders As New SqlClient.SqlDataAdapter(cmdBO)
      dtBackOrders.Fill(dsResult, "tblSODocuments")

      Dim dtInvoiceDoc As New SqlClient.SqlDataAdapter(cmdInvoiceDoc)
      Dim dtLines As New SqlClient.SqlDataAdapter(cmdLines)
      Dim dtLinesSerial As New SqlClient.SqlDataAdapter(cmdLinesSerial)
      Dim dtCustomers As New SqlClient.SqlDataAdapter(cmdCustomers)
      Dim dtSplits As New SqlClient.SqlDataAdapter(cmdSplits)
      Dim dtBOM As New SqlClient.SqlDataAdapter(cmdBOM)
      Dim dtCompany As New SqlClient.SqlDataAdapter(cmdCompany)
      Dim dtVouchers As New SqlClient.SqlDataAdapter(cmdVouchers)
      Dim dtPartNumbers As New SqlClient.SqlDataAdapter(cmdPartNumbers)

      ' Each Fill loads the dataset table of the given name, so these names have to stay in step
      ' with dsInvoice's tables.
      dtCustomers.Fill(dsResult, "tblCustomers")
      dtInvoiceDoc.Fill(dsResult, "tblInvoiceDoc")
      dtLines.Fill(dsResult, "tblInvoiceDocDT")
      dtLinesSerial.Fill(dsResult, "tblInvoiceDocDTSerial")
      dtSplits.Fill(dsResult, "tblInvoiceDocSplitPmt")
      dtBOM.Fill(dsResult, "tblInvBOM")
      dtCompany.Fill(dsResult, "tblCompany")
      dtVouchers.Fill(dsResult, "tblInvoiceDocDTVouchers")
      dtPartNumbers.Fill(dsResult, "tblInv")

      Try
        ' Logos are shrunk to 120 by 120. Any failure is swallowed, leaving that logo and any
        ' later ones as stored.
        For Each crrRow As dsInvoice.tblCompanyRow In dsResult.tblCompany
          If Not IsDBNull(crrRow("imgLogo")) Then
            Using ms As New IO.MemoryStream(CType(crrRow("imgLogo"), Byte()))
              Using bmap As Bitmap = New Bitmap(ms)
                crrRow("imgLogo") = ImageHelper.ConvertImage(bmap, 120, 120, 100, "")
              End Using
            End Using
          End If
        Next
      Catch

      End Try

      For Each crrRow As dsInvoice.tblInvoiceDocDTRow In dsResult.tblInvoiceDocDT
        ' Line images are resized to PL_ReportImageWidth by PL_ReportImageHeight only when
        ' bitShowImage is on and an image exists.
        If crrRow("bitShowImage") = True And Not IsDBNull(crrRow("imgImage")) Then
          Using ms As New IO.MemoryStream(CType(crrRow("imgImage"), Byte()))
            Using bmap As Bitmap = New Bitmap(ms)
              crrRow("imgImage") = ImageHelper.ConvertImage(bmap, PL_ReportImageWidth, PL_ReportImageHeight, 100, "")
            End Using
          End Using
        End If

        ' Extended descriptions are loaded into a RichEditControl as HTML, and its Text gives
        ' plain text the report can print.
        If Not IsDBNull(crrRow("strPartExtendedDesc")) Then
          Using oRichControl As New DevExpress.XtraRichEdit.RichEditControl
            oRichControl.HtmlText = CStr(crrRow("strPartExtendedDesc"))
            crrRow("strPartExtendedDesc") = oRichControl.Text
          End Using
        End If

        If Not IsDBNull(crrRow("strExtendedDesc")) Then
          Using oRich As New DevExpress.XtraRichEdit.RichEditControl
            oRich.HtmlText = CStr(crrRow("strExtendedDesc"))
            crrRow("strExtendedDesc") = oRich.Text
          End Using
        End If
      Next

      ' The part table's extended descriptions get the same HTML-to-text conversion.
      For Each crrRow As DataRow In dsResult.tblInv
        If Not IsDBNull(crrRow("strExtendedDesc")) Then
          Using oRich As New DevExpress.XtraRichEdit.RichEditControl
            oRich.HtmlText = CStr(crrRow("strExtendedDesc"))
            crrRow("strExtendedDesc") = oRich.Text
          End Using
        End If
      Next

      Return dsResult
    Catch ex As Exception
      Throw ex
    End Try
  End Function

  ''' <summary>
  ''' Builds dsSales for one sales order or quote the same way uFillDataInvoice builds an invoice,
  ''' but without the split-payment, voucher and back-order tables.
  ''' </summary>
  Private Function uFillData(blnDisplayLogo As Boolean, DocNumber As String, Customer As String) As dsSales
    Try
      Dim dsResult As New dsSales

      Dim cmdDoc As New SqlClient.SqlCommand
      cmdDoc = New SqlCommand("SELECT * FROM tblOrderDoc WHERE strOrdDocID = @SQDocNumber", mSystemVariables.cn)
      cmdDoc.Parameters.AddWithValue("@SQDocNumber", DocNumber)

      ' The company option columns default to the quote ones; index 1 switches to the sales-order
      ' columns, and any other index keeps the quote columns.
      Dim strbitInvImgOn As String = "bitInvImgOnSQ"
      Dim strbitInvExtDescOn As String = "bitInvExtDescOnSQ"

      If cboDocType.SelectedIndex = 2 Then
        strbitInvImgOn = "bitInvImgOnSQ"
        strbitInvExtDescOn = "bitInvExtDescOnSQ"
      ElseIf cboDocType.SelectedIndex = 1 Then
        strbitInvImgOn = "bitInvImgOnSO"
        strbitInvExtDescOn = "bitInvExtDescOnSO"
      End If

      ' String.Format inserts only the two fixed column names chosen above. Available stock
      ' becomes 0 when NULL, strBinLoc is always blank, and strExtendedDesc copies the line's
      ' strPartExtendedDesc, so the loop below converts the same HTML into both columns.
      Dim cmdLines As New SqlClient.SqlCommand(String.Format("SELECT tblOrderDocDT.*, tblOrderDocDTPrj.strProjNumber, tblProjects.strProjName, ISNULL(tblInv.decSumAvail,0) AS decSumAvail, '' AS strBinLoc, tblInv.strBarCode, tblInv.strBarCode2, (SELECT {0} FROM tblCoOpts) AS bitShowImage, tblInvImg.imgData AS imgImage, tblOrderDocDT.strPartExtendedDesc AS strExtendedDesc, tblInv.{1} AS bitShowExtendedDesc FROM tblOrderDocDT INNER JOIN tblInv ON tblOrderDocDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblOrderDocDTPrj ON tblOrderDocDT.strOrdDocID = tblOrderDocDTPrj.strOrdDocID AND tblOrderDocDT.intLineNo = tblOrderDocDTPrj.intLineNo LEFT JOIN tblProjects ON tblOrderDocDTPrj.strProjNumber = tblProjects.strProjNumber LEFT JOIN tblInvImg ON tblOrderDocDT.strPartNumber = tblInvImg.strPartNumber AND tblInvImg.bitDefaultImage = 1 WHERE tblOrderDocDT.strOrdDocID = @SQDocNumber AND tblOrderDocDT.bitDiscountTax = 0 ORDER BY tblOrderDocDT.intLineNo", strbitInvImgOn, strbitInvExtDescOn), mSystemVariables.cn)
      cmdLines.Parameters.AddWithValue("@SQDocNumber", DocNumber)

      Dim cmdLinesSerial As New SqlClient.SqlCommand("SELECT tblOrderDocDTSerial.* FROM tblOrderDocDTSerial INNER JOIN tblOrderDocDT ON tblOrderDocDTSerial.strOrdDocID = tblOrderDocDT.strOrdDocID AND tblOrderDocDTSerial.intLineNo = tblOrderDocDT.intLineNo INNER JOIN tblInv ON tblOrderDocDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblOrderDocDTSerial.strOrdDocID = @SQDocNumber AND tblInvSerialTypes.bitPrintInv = 1 ORDER BY tblOrderDocDTSerial.intLineNo", mSystemVariables.cn)
      cmdLinesSerial.Parameters.AddWithValue("@SQDocNumber", DocNumber)

      Dim cmdCustomers As New SqlClient.SqlCommand
      cmdCustomers = New SqlCommand("SELECT * FROM tblCustomers WHERE strCustName = @SQCustName", mSystemVariables.cn)
      cmdCustomers.Parameters.AddWithValue("@SQCustName", Customer)

      Dim cmdCompany = New SqlClient.SqlCommand
      cmdCompany = New SqlCommand("SELECT imgLogo, @SQbitDisplayLogo AS bitDisplayLogo FROM tblCompany", mSystemVariables.cn)
      cmdCompany.Parameters.AddWithValue("@SQbitDisplayLogo", blnDisplayLogo)

      Dim cmdBOM = New SqlClient.SqlCommand
      cmdBOM = New SqlCommand("SELECT tblInvBOM.strPartNumber, tblOrderDocDT.intLineNo, tblInvBOM.strPartItemNumber, tblInvBOM.intQtyToUse, tblInvBOM.strLocName FROM tblInvBOM INNER JOIN tblOrderDocDT ON tblInvBOM.strPartNumber = tblOrderDocDT.strPartNumber INNER JOIN tblInv ON tblOrderDocDT.strPartNumber = tblInv.strPartNumber WHERE tblOrderDocDT.strOrdDocID = @SQDocNumber AND tblInv.bitAutoBuild = 1", mSystemVariables.cn)
      cmdBOM.Parameters.AddWithValue("@SQDocNumber", DocNumber)

      Dim cmdPartNumbers As SqlCommand
      cmdPartNumbers = New SqlCommand("SELECT * FROM dbo.fnTblInvLocations(@SQLocationCriteria) tblInv WHERE strPartNumber IN (SELECT DISTINCT strPartNumber FROM tblOrderDocDT WHERE strOrdDocID = @SQDocNumber AND bitDiscountTax = 0)", mSystemVariables.cn)
      cmdPartNumbers.Parameters.AddWithValue("@SQDocNumber", DocNumber)
      cmdPartNumbers.Parameters.AddWithValue("@SQLocationCriteria", clCommonFunctions.GetLocationCriteria("tblOrderDocDT", "strOrdDocID", DocNumber, "strLocation", mSystemVariables.cn))

      Dim dtDoc As New SqlClient.SqlDataAdapter(cmdDoc)

      Dim dtLines As New SqlClient.SqlDataAdapter(cmdLines)
      Dim dtLinesSerial As New SqlClient.SqlDataAdapter(cmdLinesSerial)
      Dim dtCustomers As New SqlClient.SqlDataAdapter(cmdCustomers)
      Dim dtCompany As New SqlClient.SqlDataAdapter(cmdCompany)
      Dim dtBOM As New SqlClient.SqlDataAdapter(cmdBOM)
      Dim dtPartNumbers As New SqlClient.SqlDataAdapter(cmdPartNumbers)

      ' Tables are filled by name as for invoices, so the names have to match dsSales.
      dtCustomers.Fill(dsResult, "tblCustomers")

      dtDoc.Fill(dsResult, "tblOrderDoc")

      dtLines.Fill(dsResult, "tblOrderDocDT")
      dtLinesSerial.Fill(dsResult, "tblOrderDocDTSerial")

      dtCompany.Fill(dsResult, "tblCompany")
      dtBOM.Fill(dsResult, "tblInvBOM")
      dtPartNumbers.Fill(dsResult, "tblInv")

      ' The same logo resize as in uFillDataInvoice, with errors ignored in the same way.
      Try
        For Each crrRow As dsSales.tblCompanyRow In dsResult.tblCompany
          If Not IsDBNull(crrRow("imgLogo")) Then
            Using ms As New IO.MemoryStream(CType(crrRow("imgLogo"), Byte()))
              Using bmap As Bitmap = New Bitmap(ms)
                crrRow("imgLogo") = ImageHelper.ConvertImage(bmap, 120, 120, 100, "")
              End Using
            End Using
          End If
        Next
      Catch

      End Try

      ' The same image and description conversions as for invoice lines.
      For Each crrRow As dsSales.tblOrderDocDTRow In dsResult.tblOrderDocDT
        If crrRow("bitShowImage") = True And Not IsDBNull(crrRow("imgImage")) Then
          Using ms As New IO.MemoryStream(CType(crrRow("imgImage"), Byte()))
            Using bmap As Bitmap = New Bitmap(ms)
              crrRow("imgImage") = ImageHelper.ConvertImage(bmap, PL_ReportImageWidth, PL_ReportImageHeight, 100, "")
            End Using
          End Using
        End If

        If Not IsDBNull(crrRow("strPartExtendedDesc")) Then
          Using oRichControl As New DevExpress.XtraRichEdit.RichEditControl
            oRichControl.HtmlText = CStr(crrRow("strPartExtendedDesc"))
            crrRow("strPartExtendedDesc") = oRichControl.Text
          End Using
        End If

        If Not IsDBNull(crrRow("strExtendedDesc")) Then
          Using oRich As New DevExpress.XtraRichEdit.RichEditControl
            oRich.HtmlText = CStr(crrRow("strExtendedDesc"))
            crrRow("strExtendedDesc") = oRich.Text
          End Using
        End If
      Next

      For Each crrRow As DataRow In dsResult.tblInv
        If Not IsDBNull(crrRow("strExtendedDesc")) Then
          Using oRich As New DevExpress.XtraRichEdit.RichEditControl
            oRich.HtmlText = CStr(crrRow("strExtendedDesc"))
            crrRow("strExtendedDesc") = oRich.Text
          End Using
        End If
      Next

      Return dsResult
    Catch ex As Exception
      Throw ex
    End Try
  End Function


  ''' <summary>
  ''' Shared helper that hands the image bytes to ResizeImage.Resize_Image and returns its result;
  ''' it uses no state of the form.
  ''' </summary>
  Public Shared Function MakeThumbnail(ByVal myImage() As Byte, ByVal thumbWidth As Integer, ByVal thumbHeight As Integer) As Byte()
    Dim clRI As New ResizeImage
    Return clRI.Resize_Image(myImage)
  End Function


#End Region

End Class
End Namespace
