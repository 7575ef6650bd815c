' Posts a bank-manager batch: each grid line becomes a customer receipt, vendor payment, journal
' entry or bank transfer in the database. RecordBankManager first seeds the next receipt, payment
' and journal numbers from tblLastIDs and checks the header fields. It then warns about documents
' allocated beyond their amount across several lines, and checks each line's basic fields and how
' far its date is from the session date. A second pass validates each unposted line by account
' type and records it in its own SqlTransaction, with its batch details, imported-statement flag
' and allocations. Shared state ties the steps together: the open connection cn, the progress
' dialog mySplForm, the dr* fields that remember the user's answers for the whole run, and the
' blnRecordingBM flag. Afterwards the method counts posted and unposted lines, updates the
' counters and the Record button, runs automatic center and project allocation, and refreshes the
' grids.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports NorreLio.Palladium.Common.Tax
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors.Controls
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.DataBase
Imports NorreLio.Palladium.Common.Cash
Imports NorreLio
Imports clsProcess = Palladium.Common.Processes
Imports NorreLio.mSystemVariables
Imports NorreLio.Palladium.Common.Customers
Imports NorreLio.Palladium.Common.Vendors
Imports NorreLio.Palladium.Common.General_Ledger
Imports Palladium.Common.Finance
Imports Palladium.Controls
Imports DevExpress.XtraGrid
Imports DevExpress.Data
Imports Printing = DevExpress.XtraPrinting
Imports NorreLio.Palladium.Common
Imports System.Text.RegularExpressions
Imports Palladium.Common.Open_Statements
Imports Palladium.Common.Employees
Imports Palladium.Common.Banking
Imports NorreLio.Palladium.Common.Address
Imports Palladium.Common.Processes
Imports Palladium.Common.Logging
Imports Palladium.Common.GLMapping
Imports DAL = Palladium.DAL
Imports MessageBox = System.Windows.MessageBox
Imports MessageBoxButton = System.Windows.MessageBoxButton
Imports MessageBoxImage = System.Windows.MessageBoxImage
Imports MessageBoxResult = System.Windows.MessageBoxResult


Namespace NorreLio.PalladiumEnterprise
    Partial Public Class ucBankManager
        Inherits System.Windows.Controls.UserControl

#Region "Record BM"
        ''' <summary>
        ''' The outcome reaches the user through each line's Posted and LineError properties, the
        ''' tbPosted and tbNotPosted counters and the closing message box. Callers are not expected
        ''' to read a value from it.
        ''' </summary>
        Public Function RecordBankManager()
            ' Raised before any work starts. The Finally of the main Try and the Finally at the
            ' very end both clear it again.
            blnRecordingBM = True

            Dim ValidLine As Boolean = False

            ' The same connection serves the tax-code loaders, the number lookups and every
            ' posting call. It is closed again near the end, after the summary.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Both the receipt and the payment tax-code lists are built once and passed to
            ' RecordCustomer and to RecordVendor for every line.
            Dim cRCTax As clTaxCodes = New clTaxCodes(modTxFunctions.PL_TaxType.RevTaxCodes, cn)
            Dim cPYTax As clTaxCodes = New clTaxCodes(modTxFunctions.PL_TaxType.PayTaxCodes, cn)
            Dim strRCNumber As String = ""
            Dim strPYNumber As String = ""
            Dim strGLNumber As String = ""
            Dim Trans As SqlTransaction = Nothing

            mySplForm = New frmProgressDialog
            mySplForm.Show()
            mySplForm.lblStatus.Text = "Recording Batch..."
            DoSomething() 'validate batch works better with this line if setup is selected

            ' Each column is the highest stored number plus one, and ISNULL turns an empty table
            ' into 1. For example, if MAX(lngRCNumber) is 41, lngNextRCNumber becomes 42. An
            ' aggregate query without GROUP BY always returns exactly one row, so Read is not
            ' checked. The same numbers are read again inside each line's transaction before
            ' posting.
            Dim cmdLastIds = New SqlCommand("SELECT ISNULL(MAX(lngRCNumber), 0) + 1, ISNULL(MAX(lngPYNumber), 0) + 1, ISNULL(MAX(lngJENumber), 0) + 1 FROM tblLastIDs", cn)
            Using dataReader = cmdLastIds.ExecuteReader
                dataReader.Read()

                lngNextRCNumber = CLng(dataReader(0))
                lngNextPYNumber = CLng(dataReader(1))
                lngNextJENumber = CLng(dataReader(2))

                dataReader.Close()
            End Using

            Try
                ' Both grids are locked against editing while lines are validated and posted. The
                ' Finally of this Try unlocks them however the run ends.
                gcBankManager.IsEnabled = False
                gcAllocations.IsEnabled = False

                ' Resetting the remembered answers to None means each prompt can be asked again in
                ' this run. The date checks below show the pattern: the first answer is stored and
                ' reused for every later line.
                drDoesNotMatch = DialogResult.None
                drTransDateA = DialogResult.None
                drTransDateB = DialogResult.None
                drApplyDeposits = DialogResult.None
                drRefund = DialogResult.None
                drProcessDiscount = DialogResult.None
                drDepartment = DialogResult.None
                drComment = DialogResult.None
                drBankTransferAmount = DialogResult.None

                ' strRecordingErrors collects every error message shown so far, separated by "|",
                ' so a repeated message is shown only once. intErrorLineNo is read after the run
                ' to select a row.
                intErrorLineNo = 0
                strRecordingErrors = ""

                ' Both header checks close the progress dialog, put focus on the missing field and
                ' then throw. The main Catch shows the message and leaves without recording
                ' anything.
                If Len(txtAcct1.Text) = 0 Then
                    Try
                        mySplForm.Close()
                        mySplForm = Nothing
                    Catch ex As Exception

                    End Try
                    txtAcct1.Focus()
                    Throw New InvalidUserOperationException("Please select a Bank (FROM) Account to continue.")
                End If

                If Len(txtComment1.Text) = 0 Then
                    Try
                        mySplForm.Close()
                        mySplForm = Nothing
                    Catch ex As Exception

                    End Try
                    txtComment1.Focus()
                    Throw New InvalidUserOperationException("Please Enter a Comment.")
                End If

                Dim bmsBinding As BindingList(Of DAL.BMSetup) = gcBankManager.ItemsSource

                ' A zero bank exchange rate becomes 1, the same default the loops apply to each
                ' line's ExchangeRate and CustExchange.
                If nudBankExchange.Value = 0 Then nudBankExchange.Value = 1

                Dim bmaBinding As BindingList(Of DAL.BMAllocations) = gcAllocations.ItemsSource

                If Not bmaBinding Is Nothing AndAlso bmaBinding.Count > 0 Then
                    Dim DuplicateOverAllocations As IEnumerable(Of Object) = (From a In bmaBinding
                                                                              Join t2 In bmsBinding On a.DTID Equals t2.ID
                                                                              Group a By Key = a.CustTransID & "-" & a.AccountName & "-" & t2.AccountType Into Group
                                                                              Where (Group.Sum(Function(o) o.ReceiptAmount) > Group.Max(Function(o) o.DueAmountIncl) And Group.Sum(Function(o) o.ReceiptAmount) > 0) Or
                                                                                    (Group.Sum(Function(o) o.ReceiptAmount) < Group.Max(Function(o) o.DueAmountIncl) And Group.Sum(Function(o) o.ReceiptAmount) < 0)
                                                                              Select DocNumber = Key,
                                                                                     Lines = String.Join(", ", Group.Distinct().Select(Function(o) o.DTID)),
                                                                                     DocumentAmount = Group.Max(Function(o) o.DueAmountIncl),
                                                                                     ReceiptAmout = Group.Sum(Function(o) o.ReceiptAmount)).ToList

                    ' Answering No closes the dialog and leaves before any line is touched.
                    ' Answering Yes carries on with validation, and the Catch passes any error to
                    ' the main handler.
                    If Not DuplicateOverAllocations Is Nothing And DuplicateOverAllocations.Count > 0 Then
                        Try
                            Dim StrError As String = "There are Documents that are being Over Allocated across Multiple Lines." & Environment.NewLine & Environment.NewLine
                            For Each Line In DuplicateOverAllocations
                                StrError = StrError & " (Line # " & Line.Lines & ")" & Environment.NewLine
                            Next
                            StrError = StrError & Environment.NewLine & "Would you like to Continue?"
                            If MessageBox.Show(StrError, Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) = MessageBoxResult.No Then
                                Try
                                    mySplForm.Close()
                                    mySplForm = Nothing
                                Catch ex As Exception

                                End Try
                                Exit Function
                            End If
                        Catch ex As Exception
                            Throw ex
                        End Try
                    End If
                End If

                ValidLine = True

                Dim intIndex As Integer = 0
                ' The validation pass uses Count - 1 as the progress maximum. The posting pass
                ' below switches to the full Count.
                Dim intLoopCount As Integer = bmsBinding.Count - 1

                ' Progress updates are best effort. Any failure here is swallowed so that it
                ' cannot stop the recording.
                Try
                    mySplForm.lblStatus.Text = "Validating Batch Details"
                    mySplForm.proStatusBar.Maximum = intLoopCount
                    mySplForm.proStatusBar.Value = intIndex
                    Application.DoEvents()
                Catch ex As Exception

                End Try

                ' This first pass applies defaults to every line and rejects lines that have a
                ' document type but lack an account type or name. An empty Reference is filled
                ' from the header source document, and Source is taken from the Paid By selection.
                For Each feb As DAL.BMSetup In bmsBinding
                    Try
                        Try
                            If feb.ExchangeRate = 0 Then feb.ExchangeRate = 1
                            If feb.CustExchange = 0 Then feb.CustExchange = 1

                            If feb.Reference = "" Then feb.Reference = txtSourceDoc.Text
                            feb.Source = cboPaidBy.SelectedItem ' Using SelectedItem instead of Selected Value

                            ' Lines with no ID, ID 0 or no DocumentType pass as valid without
                            ' further checks. They are also left out of the posted and unposted
                            ' counts at the end.
                            If IsNothing(feb.ID) Then
                                ValidLine = True
                            ElseIf feb.ID = 0 Then
                                ValidLine = True
                            ElseIf IsNothing(feb.DocumentType) Then
                                ValidLine = True
                            ElseIf IsNothing(feb.AccountType) Then
                                ' Each missing-field branch closes the progress dialog, names the
                                ' line and sets ValidLine to False. That False stops the whole run
                                ' after the inner Try.
                                Try
                                    mySplForm.Close()
                                    mySplForm = Nothing
                                Catch ex As Exception

                                End Try
                                MessageBox.Show("Line #" & feb.ID & " Does Not Have an Account Type.", Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                                ValidLine = False
                            ElseIf feb.AccountType = "" Then
                                Try
                                    mySplForm.Close()
                                    mySplForm = Nothing
                                Catch ex As Exception

                                End Try
                                MessageBox.Show("Line #" & feb.ID & " Does Not Have an Account Type.", Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                                ValidLine = False
                            ElseIf IsNothing(feb.AccountName) Then
                                Try
                                    mySplForm.Close()
                                    mySplForm = Nothing
                                Catch ex As Exception

                                End Try
                                MessageBox.Show("Line #" & feb.ID & " Does Not Have an Account Name.", Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                                ValidLine = False
                            ElseIf feb.AccountName = "" Then
                                Try
                                    mySplForm.Close()
                                    mySplForm = Nothing
                                Catch ex As Exception

                                End Try
                                MessageBox.Show("Line #" & feb.ID & " Does Not Have an Account Name.", Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                                ValidLine = False
                            Else
                                If IsNothing(feb.Comment) Or String.IsNullOrEmpty(feb.Comment) Then feb.Comment = String.Empty

                                ' warn when the transaction date is more than 7 days from the session date
                                If feb.DATE > DateAdd(DateInterval.Day, 7, dteSessionDate) Then
                                    ' Only the first line out of range asks the question, and its
                                    ' answer applies to all later lines. Example: with a session
                                    ' date of the 10th, a line dated the 18th is past the 17th
                                    ' limit and triggers the prompt. vbYes, DialogResult.Yes and
                                    ' MessageBoxResult.Yes share the value 6, so the stored answer
                                    ' compares correctly.
                                    If drTransDateA = DialogResult.None Then
                                        drTransDateA = MessageBox.Show("The transaction date you have selected on line " & _
                                                                feb.ID & " is more than 7 days beyond your session date." & vbNewLine & vbNewLine & _
                                                                PL_MessageDisplay, Application.ProductName, _
                                                                MessageBoxButton.YesNo, MessageBoxImage.Question)
                                    End If
                                    If drTransDateA <> vbYes Then
                                        ValidLine = False
                                        ' Exit Try skips the earlier-date check for this line,
                                        ' because it is already rejected.
                                        Exit Try
                                    End If
                                End If

                                ' Same cached-answer rule for early dates. Example: with a session
                                ' date of the 10th, a line dated the 2nd is before the 3rd and
                                ' prompts.
                                If feb.DATE < DateAdd(DateInterval.Day, -7, dteSessionDate) Then
                                    If drTransDateB = DialogResult.None Then
                                        drTransDateB = MessageBox.Show("The transaction date you have selected on line " & _
                                                                feb.ID & " is more than 7 days before your session date." & vbNewLine & vbNewLine & _
                                                                PL_MessageDisplay, Application.ProductName, _
                                                                MessageBoxButton.YesNo, MessageBoxImage.Question)
                                    End If
                                    If drTransDateB <> vbYes Then
                                        ValidLine = False
                                    End If
                                End If
                            End If

                        Catch ex As Exception
                            ' Any unexpected error is rewrapped with the line ID and thrown to the
                            ' main Catch, which shows it and ends the run.
                            blnRecordingBM = False
                            Throw New Exception("Error on Line ID: " & feb.ID & vbNewLine & ex.Message, ex)
                        End Try

                        ' One rejected line ends the whole run before anything is posted. The
                        ' Finally just below closes the progress dialog on the way out.
                        If Not ValidLine Then Exit Function 'exit the record process

                    Finally
                        If Not ValidLine Then
                            Try
                                mySplForm.Close()
                                mySplForm = Nothing
                            Catch ex As Exception

                            End Try
                        End If
                    End Try
                Next

                Dim RecordBM As Boolean = True

                intIndex = 0
                ' From here intIndex counts every line that reaches the progress step,
                ' already-posted ones included, for the "x of y" status.
                intLoopCount = bmsBinding.Count
                intIndex = 0

                If RecordBM = True Then

                    For Each feb As DAL.BMSetup In bmsBinding

                        Try
                            ' Lines already posted in an earlier run skip validation here and skip
                            ' the posting block further down. They still pass through the
                            ' transaction and progress steps.
                            If feb.Posted = True Then
                                ' posted lines are not validated again
                            Else
                                ' It should not be possible to post a transaction with an allocation amount greater than on the invoice
                                If ValidateAllocationTotal(feb, bmaBinding) = False Then
                                    Try
                                        mySplForm.Close()
                                        mySplForm = Nothing
                                    Catch ex As Exception

                                    End Try
                                    Exit Function
                                End If

                                ' A failing validator leaves the loop through Exit For, so this
                                ' line and all later ones stay unposted. Unlike the exits above,
                                ' this path still reaches the summary. On success, Exit Select
                                ' only leaves the Select.
                                Select Case feb.AccountType
                                    Case PL_NameCustomer
                                        If ValidateCustomer(feb) Then Exit Select Else Exit For
                                    Case PL_NameVendors
                                        If ValidateVendor(feb) Then Exit Select Else Exit For
                                    Case "General Ledger"
                                        If ValidateGL(feb) Then Exit Select Else Exit For
                                    Case "Bank Transfer"
                                        If ValidateBankTransfer(feb) Then Exit Select Else Exit For
                                End Select
                            End If

                            ' each line posts in its own transaction
                            If cn.State <> ConnectionState.Open Then cn.Open()
                            ' Every line gets a new transaction, and the next numbers are read
                            ' again inside it so numbers committed by the previous line are seen.
                            ' For example, if lngRCNumber now peaks at 42, this line reads 43.
                            Trans = cn.BeginTransaction
                            Dim cmdRefreshNext = New SqlCommand("SELECT ISNULL(MAX(lngRCNumber), 0) + 1, ISNULL(MAX(lngPYNumber), 0) + 1, ISNULL(MAX(lngJENumber), 0) + 1 FROM tblLastIDs", cn, Trans)
                            Using dataReader = cmdRefreshNext.ExecuteReader
                                dataReader.Read()

                                lngNextRCNumber = CLng(dataReader(0))
                                lngNextPYNumber = CLng(dataReader(1))
                                lngNextJENumber = CLng(dataReader(2))

                                dataReader.Close()
                            End Using

                            ' These are the same defaults as the validation pass, applied again
                            ' after the type validators have run.
                            If feb.ExchangeRate = 0 Then feb.ExchangeRate = 1
                            If feb.CustExchange = 0 Then feb.CustExchange = 1
                            If feb.Reference = "" Then feb.Reference = txtSourceDoc.Text
                            feb.Source = cboPaidBy.SelectedItem ' Using SelectedItem instead of Selected Value

                            If IsNothing(feb.Comment) Or String.IsNullOrEmpty(feb.Comment) Then feb.Comment = String.Empty

                            intIndex = intIndex + 1

                            Try
                                mySplForm.lblStatus.Text = "Recording Batch Details " & intIndex & " of " & intLoopCount
                                mySplForm.proStatusBar.Maximum = intLoopCount
                                mySplForm.proStatusBar.Value = intIndex
                                Application.DoEvents()
                            Catch ex As Exception

                            End Try

                            DoSomething()

                            If Not feb.Posted Then

                                ' Each branch fetches a document number, clears the matching
                                ' duplicate flag and calls the recorder. The flag is a shared
                                ' field read right after the call. If it comes back True, the line
                                ' fails by throwing, and the Catch rolls its transaction back.
                                Select Case feb.AccountType
                                    Case PL_NameCustomer
                                        strRCNumber = GetNextDocNumberReceipts(0)
                                        blnDuplicateReceiptNumber = False
                                        ValidLine = RecordCustomer(feb, Trans, cRCTax, cPYTax, strRCNumber)
                                        If blnDuplicateReceiptNumber = True Then
                                            blnDuplicateReceiptNumber = False
                                            Throw New Exception(String.Format("Receipt Number already exists: {0}", strRCNumber))
                                        End If
                                        ' Posted mirrors whether the recorder reported success.
                                        If ValidLine = True And blnDuplicateReceiptNumber = False Then
                                            feb.Posted = True
                                        Else
                                            feb.Posted = False
                                        End If
                                    Case PL_NameVendors
                                        strPYNumber = GetNextDocNumberPayment(0)
                                        blnDuplicatePaymentNumber = False
                                        ValidLine = RecordVendor(feb, Trans, cRCTax, cPYTax, strPYNumber)
                                        If blnDuplicatePaymentNumber = True Then
                                            blnDuplicatePaymentNumber = False
                                            Throw New Exception(String.Format("Payment Number already exists: {0}", strPYNumber))
                                        End If

                                        If ValidLine = True And blnDuplicatePaymentNumber = False Then
                                            feb.Posted = True
                                        Else
                                            feb.Posted = False
                                        End If
                                    Case "General Ledger"
                                        strGLNumber = GetNextDocNumberGL(0)
                                        blnDuplicateGLNumber = False
                                        ValidLine = RecordGL(feb, Trans, strGLNumber)
                                        If blnDuplicateGLNumber = True Then
                                            blnDuplicateGLNumber = False
                                            Throw New Exception(String.Format("Journal Number already exists: {0}", strGLNumber))
                                        End If

                                        If ValidLine = True And blnDuplicateGLNumber = False Then
                                            feb.Posted = True
                                        Else
                                            feb.Posted = False
                                        End If
                                    ' Bank transfers take no document number. Posted is simply the
                                    ' recorder's result.
                                    Case "Bank Transfer"
                                        ValidLine = RecordBankTransfer(feb, Trans)
                                        feb.Posted = ValidLine
                                End Select

                                ' Batch details are saved in the same transaction whether or not
                                ' recording succeeded, so a failed line's state is stored too.
                                SaveBatchDetails(feb, Trans, False)

                                ' The imported statement row is matched on the line's
                                ' YodleeReference, or on the header source document when that is
                                ' empty. It is marked processed only when the line actually
                                ' posted.
                                Dim cmdStatImp = New SqlCommand("UPDATE tblStatementImported SET IsProcessed=1 WHERE Reference=@Reference", cn, Trans)
                                cmdStatImp.Parameters.AddWithValue("@Reference", IIf(feb.YodleeReference Is Nothing Or String.IsNullOrEmpty(feb.YodleeReference), txtSourceDoc.Text, feb.YodleeReference))
                                If feb.Posted Then cmdStatImp.ExecuteNonQuery()

                                ' The allocations that feb.Legacy_Match selects for this line are
                                ' saved in the same transaction as the posting. Like the batch
                                ' details, they are saved even when recording failed.
                                For Each alloc As DAL.BMAllocations In CType(gcAllocations.ItemsSource, BindingList(Of DAL.BMAllocations)).Where(AddressOf feb.Legacy_Match)
                                    SaveAllocation(alloc, Trans, False)
                                Next
                            End If

                            ' Commit makes the posting, batch details, statement flag and
                            ' allocations permanent together. A failure anywhere before this point
                            ' rolls all of them back in the Catch.
                            If Not IsNothing(Trans) Then Trans.Commit()

                        Catch ex As Exception
                            ' A failure of the rollback itself is ignored so the original error
                            ' can still be reported.
                            Try
                                Trans.Rollback()
                            Catch ex1 As Exception

                            End Try
                            ' show the same error message only once
                            If Not strRecordingErrors.Contains(ex.Message) Then
                                ' The check is a substring test. A message contained in one
                                ' already shown is also suppressed.
                                strRecordingErrors += ex.Message & "|"
                                ' The wrapper is built with the same exception type through its
                                ' (String, Exception) constructor. A type without that constructor
                                ' is wrapped in a plain Exception instead, and the run continues.
                                Dim ex2 As Exception
                                Try
                                    ex2 = Activator.CreateInstance(ex.GetType, "Error On Line ID: " & feb.ID & vbNewLine & ex.Message, ex)
                                Catch ex3 As Exception
                                    ex2 = New Exception("Error On Line ID: " & feb.ID & vbNewLine & ex.Message, ex)
                                End Try
                                ErrorDialog.Show(ex2, My.Forms.frmBankManager, False)
                            End If
                            feb.LineError = "Error on Line ID: " & feb.ID & vbNewLine & ex.Message
                            feb.Posted = False

                        End Try

                    Next

                End If ' RecordBM = True

            Catch ex As Exception
                ' The header checks, validation errors and rethrown errors end up here. Trans may
                ' still be Nothing at that point, so a failing rollback is ignored. The early
                ' exits skip the summary and the refresh below, but the Finally still unlocks the
                ' grids.
                Try
                    Trans.Rollback()
                Catch ex1 As Exception

                End Try
                ValidLine = False
                blnRecordingBM = False
                isFocusedRowChangeFire = False
                ErrorDialog.Show(ex, My.Forms.frmBankManager, False)
                Try
                    mySplForm.Close()
                    mySplForm = Nothing
                Catch ex1 As Exception

                End Try
                Exit Function
            Finally
                ' This runs on every exit from the main Try, including the Exit Function calls,
                ' and restores the flags and grid access.
                blnRecordingBM = False
                isFocusedRowChangeFire = False
                gcBankManager.IsEnabled = True
                gcAllocations.IsEnabled = True
            End Try

            ' This is reached only when the posting loop ended normally or through Exit For.
            Try

                Try
                    mySplForm.Close()
                    mySplForm = Nothing
                Catch ex As Exception

                End Try

                ' Only lines with a document type, account type and account name are counted, so
                ' blank rows count neither way.
                Dim alPosted = CType(gcBankManager.ItemsSource, BindingList(Of DAL.BMSetup)).Where(Function(x) x.Posted = True And Not IsNothing(x.DocumentType) And Not IsNothing(x.AccountType) And Not IsNothing(x.AccountName)).Count
                Dim alNotPosted = CType(gcBankManager.ItemsSource, BindingList(Of DAL.BMSetup)).Where(Function(x) x.Posted = False And Not IsNothing(x.DocumentType) And Not IsNothing(x.AccountType) And Not IsNothing(x.AccountName)).Count

                tbPosted.Text = alPosted.ToString
                tbNotPosted.Text = alNotPosted.ToString

                ' If some lines did not post, Record stays enabled for a retry, and that retry
                ' skips lines already posted. When every counted line posted, Record is disabled.
                ' If no line counts either way, no message appears.
                If alNotPosted > 0 Then
                    btnRecord.IsEnabled = True
                    MessageBox.Show("Your Import has Updated Successfully. But some Transactions are not Posted.", Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                ElseIf alPosted > 0 And alNotPosted = 0 Then
                    btnRecord.IsEnabled = False
                    MessageBox.Show("Your Import has Updated Successfully", Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                End If

                ' Automatic center and project allocation run only after the posting loop has
                ' finished. blnCenterCalledByAuto is set before CenterAllocation is called.
                If blnAutoCenters = True Or blnCenterAllocPerc = True Then
                    blnCenterCalledByAuto = True
                    CenterAllocation(True)
                End If
                If blnAutoProjects = True Then ProjectAllocation()

            Catch ex As Exception
                ErrorDialog.Show(ex, My.Forms.frmBankManager, False)
            End Try

            gcBankManager.UnselectAll() 'fixes disappearing transactions
            ' When intErrorLineNo holds a line ID, the row with that ID is selected so the user
            ' lands on it. If no such row is found, the failure is swallowed.
            If intErrorLineNo > 0 Then
                Try

                    gcBankManager.UnselectAll()
                    gcBankManager.SelectItem(gcBankManager.FindRowByValue("ID", intErrorLineNo))
                Catch ex As Exception

                End Try
            End If
            gcBankManager.RefreshData()

            ' Closed here only on the normal path; the early exits leave before this point.
            If cn.State <> ConnectionState.Closed Then cn.Close()

            MainForm.RefreshAllForms()

            My.Forms.frmBankManager.Cursor = Cursors.Default

            ' By this point the dialog is usually already closed and set to Nothing, so this
            ' attempt simply fails quietly. The Finally clears the flags once more and then calls
            ' CalcPosted.
            Try
                mySplForm.Close()
                mySplForm = Nothing
            Catch ex As Exception

            Finally
                isFocusedRowChangeFire = False
                blnRecordingBM = False
                CalcPosted()
            End Try
        End Function


#End Region

    End Class
End Namespace
