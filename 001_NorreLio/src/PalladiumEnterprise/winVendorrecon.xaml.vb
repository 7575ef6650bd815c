' Runs a vendor reconciliation window that compares the ledger balance of one vendor with the
' balance on that vendor's statement, and lets the user list reconciling items in a grid until the
' variance reaches zero. The grid is bound to an ObservableCollection of TestObjectRecon rows, and
' CalculateTotal recomputes the totals after balance changes, cell edits and deletions. The
' handlers share state through fields: mstrVenorNo and mdteReconDate choose what LoadReconData
' reads, bitIsrecorded and btnRecord.IsEnabled control editing, and strTempGuid is the key for
' attached files. Save writes a named draft through winVendorReconRE into tblVendorReconREDT.
' Record requires a zero variance, then writes the header and lines in one transaction and
' renumbers the attached documents under the new id. Print, preview and e-mail first record a
' document that can still be recorded.
Imports DevExpress.Xpf
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Media
Imports NorreLio.Palladium.Common.Settings
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports C1.Win.C1Report
Imports Palladium.DAL
Imports System.Collections.ObjectModel
Imports Palladium.Controls

Namespace NorreLio.PalladiumEnterprise

    ''' <summary>
    ''' The window keeps all of its state in fields and control flags rather than in a view model.
    ''' Most handlers read and toggle the same flags and button IsEnabled values, so a change to the
    ''' meaning of one flag reaches every handler that checks it.
    ''' </summary>
    Public Class winVendorrecon

        ''' <summary>
        ''' Filled by LoadReconReasons. Every grid row is given this list as its ReconReasonList,
        ''' and rows loaded from the database look up their reason in it by lngID.
        ''' </summary>
        Dim reconReasonList As List(Of VenReconReasons)
        ''' <summary>
        ''' Built from the current connection string in both constructors. Reads and saves go
        ''' through it, while the shared connection cn carries the transactions that are passed into
        ''' its save methods.
        ''' </summary>
        Dim dal As Global.Palladium.DAL.DAL
        ''' <summary>
        ''' Only LoadEmptyGrid assigns this property. Lists named TestList inside other methods are
        ''' separate local variables, so the handlers read rows back from dgDocItems.ItemsSource and
        ''' not from this property.
        ''' </summary>
        Public Property TestList As ObservableCollection(Of TestObjectRecon)
        ''' <summary>
        ''' Document number for attachments. RefreshForm sets it to a new GUID string for an
        ''' unrecorded reconciliation. Once a record is loaded or recorded it becomes "Doc-"
        ''' followed by the id, which is the key changeAttachFilelabel counts and mnuFiles_Click
        ''' passes to the file browser.
        ''' </summary>
        Dim strTempGuid As String = String.Empty
        ''' <summary>
        ''' Set only by the parameterised constructor. When True, that constructor loads the stored
        ''' reconciliation for the given vendor and date.
        ''' </summary>
        Dim blnWorksheet As Boolean = False
        ''' <summary>
        ''' Zero for a reconciliation that has not been recorded. It takes its value from a loaded
        ''' record or from the return of VenRecon_Save, is passed back as lngVenReconID when
        ''' recording, and is the key btnUserEntered_Click queries by.
        ''' </summary>
        Dim lngVendorReconId As Long = 0
        ''' <summary>
        ''' True once the vendor and date on screen match a row stored by recording, whether it was
        ''' loaded or just written. While it is False, handlers that replace the grid ask before
        ''' discarding lines that hold amounts. Print, preview and e-mail read it after calling the
        ''' record handler to learn whether recording succeeded.
        ''' </summary>
        Public bitIsrecorded As Boolean = False
        ''' <summary>
        ''' Together with mstrVenorNo, this is the key LoadReconData uses to find a stored
        ''' reconciliation.
        ''' </summary>
        Dim mdteReconDate As DateTime = mSysVariables.dteSessionDate
        ''' <summary>
        ''' When empty, LoadReconData does nothing. It is set by the vendor picker, by the open
        ''' picker, by a change of recon date and by the constructor in worksheet mode.
        ''' </summary>
        Dim mstrVenorNo As String = ""
        ''' <summary>
        ''' Set by btnRecall_Click after a draft is loaded. While it is True,
        ''' dtpReconDate_EditValueChanged does not reload the form, and recording marks the draft
        ''' named in strREName as reconciled. RefreshForm and a successful record clear it.
        ''' </summary>
        Dim bitIsRecall As Boolean = False
        ''' <summary>
        ''' Name of the recalled draft that the UPDATE in mnuFileRecord_Click marks with
        ''' bitIsReconciled=1. RefreshForm clears it, and so does a failed recall.
        ''' </summary>
        Dim strREName As String = ""

        ''' <summary>
        ''' Opens an empty form. Recording stays off and the inputs stay locked until a vendor is
        ''' picked or a document is opened.
        ''' </summary>
        Sub New()
            MyBase.New()

            InitializeComponent()

            dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

            ' No vendor number is entered yet, so the date change handler does nothing here. The
            ' date also becomes the default date of the blank row that RefreshForm builds next.
            dtpReconDate.DateTime = mSysVariables.dteSessionDate

            ' The record button is disabled before RefreshForm runs, so the blank row that
            ' LoadEmptyGrid creates gets IsEnabledReconcilling False.
            Me.btnRecord.IsEnabled = False

            ' RefreshForm counts attachments through cn, so the database must be reachable when
            ' the window is constructed.
            RefreshForm()

            Me.txtComment.IsEnabled = False
            Me.nudVendorBal.IsReadOnly = True
            Me.dtpReconDate.IsEnabled = False
            ' Disabling the ledger box also disables the statement, unreconciled, reconciled and
            ' variance boxes through nudLedgerBal_IsEnabledChanged.
            Me.nudLedgerBal.IsEnabled = False

        End Sub

        ''' <summary>
        ''' Opens the window for a specific vendor, using the balance and currency supplied by the
        ''' caller. In worksheet mode it also loads the stored reconciliation for the given date and
        ''' chooses between read-only and editable states from the result.
        ''' </summary>
        Sub New(strVendorNo As String, strVendorName As String, decBalance As Decimal,
                bitWorksheet As Boolean, dteReconDate As DateTime, strCurrency As String)

            MyBase.New()

            InitializeComponent()

            dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

            ' RefreshForm zeroes every numeric box, so it has to run before the caller's balance
            ' is written into nudLedgerBal below.
            RefreshForm()

            Me.txtVendorNumber.Text = strVendorNo
            Me.txtVendorName.Text = strVendorName
            Me.txtCurrency.Text = strCurrency
            Me.nudLedgerBal.Value = decBalance

            blnWorksheet = bitWorksheet

            ' The vendor number is already filled in at this point. If this assignment changes the
            ' editor value, dtpReconDate_EditValueChanged runs and replaces the ledger balance
            ' with one computed from the vendor's transactions.
            dtpReconDate.DateTime = mSysVariables.dteSessionDate

            ' In worksheet mode, the caller's date overrides the session date. mstrVenorNo and
            ' mdteReconDate are set before LoadReconData because it reads both fields.
            If blnWorksheet = True Then

                dtpReconDate.DateTime = dteReconDate

                mdteReconDate = dteReconDate
                mstrVenorNo = strVendorNo

                Me.cmdFindVendors.IsEnabled = False
                Me.dtpReconDate.IsEnabled = False
                Me.txtComment.IsEnabled = False

                ' LoadReconData sets bitIsrecorded to True only when it finds a stored record, and
                ' that value selects the branch below.
                LoadReconData()


                ' A stored reconciliation opens read-only: adjustment is allowed and saving a
                ' draft is not. Without a stored one, the comment, statement balance and save
                ' button are unlocked for a new entry.
                If bitIsrecorded = True Then

                    Me.btnAdjust.IsEnabled = True
                    Me.nudVendorBal.IsReadOnly = True
                    Me.btnSave.IsEnabled = False

                Else
                    Me.btnAdjust.IsEnabled = False
                    Me.txtComment.IsEnabled = True
                    Me.nudVendorBal.IsReadOnly = False
                    Me.btnSave.IsEnabled = True
                End If

            End If

        End Sub

        Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)

        End Sub

        ''' <summary>
        ''' Replaces reconReasonList with a fresh list from the DAL. RefreshForm calls it, and so
        ''' does TblView_OnShowingEditor before each grid editor opens.
        ''' </summary>
        Private Sub LoadReconReasons()

            reconReasonList = dal.VenReconReasons_SelectAll(True, "")

        End Sub

        ''' <summary>
        ''' Resets the form to a blank, unrecorded reconciliation for the vendor and date already on
        ''' screen. It does not clear txtVendorNumber, txtVendorName, mstrVenorNo, mdteReconDate or
        ''' the date picker, and callers rely on that when they reset and then reload.
        ''' </summary>
        Private Sub RefreshForm()

            LoadReconReasons()

            ' LoadEmptyGrid copies btnRecord.IsEnabled into the blank row. Whether that row is
            ' editable therefore depends on how the caller set the record button before calling
            ' RefreshForm.
            LoadEmptyGrid()

            Me.btnAdjust.IsEnabled = False

            ' Enabling the ledger box also enables the four linked numeric boxes through
            ' nudLedgerBal_IsEnabledChanged. The boxes are still made read-only just below.
            Me.nudLedgerBal.IsEnabled = True

            Me.nudLedgerBal.IsReadOnly = True
            Me.nudUnreconcilied.IsReadOnly = True
            Me.nudReconcilied.IsReadOnly = True
            Me.nudVariance.IsReadOnly = True

            ' Zeroing nudVendorBal can raise its EditValueChanged handler, which runs
            ' CalculateTotal. With all totals at zero, that would paint the variance green.
            Me.nudLedgerBal.EditValue = 0D
            Me.nudUnreconcilied.EditValue = 0D
            Me.nudReconcilied.EditValue = 0D
            Me.nudVariance.EditValue = 0D
            Me.nudVendorBal.EditValue = 0D

            ' Attachments added before recording are filed under this new GUID, so they do not mix
            ' with those of an earlier reconciliation.
            strTempGuid = Guid.NewGuid().ToString()
            lngVendorReconId = 0

            ' These lines run after the balances are zeroed, so they override any green or red
            ' that CalculateTotal applied during the reset.
            lblVariance.Foreground = Brushes.Black
            lblVariance.FontWeight = FontWeights.Normal
            nudVariance.Foreground = Brushes.Black
            nudVariance.FontWeight = FontWeights.Normal

            ' The picker cannot move outside the session's earliest and latest allowed dates.
            dtpReconDate.MinValue = mSysVariables.dteEarliestAllowed
            dtpReconDate.MaxValue = mSysVariables.dteMaximumAllowed

            ' A reset form counts as unrecorded and not recalled, so the next record creates a new
            ' header and does not update any draft.
            bitIsrecorded = False

            bitIsRecall = False

            strREName = ""

            ' Callers turn saving back on once a vendor is loaded. A blank form cannot save a
            ' draft.
            Me.btnSave.IsEnabled = False

            ' Recounts attachments under the new GUID. This opens cn if it is closed.
            changeAttachFilelabel()

            ' The labels and the title use the configured vendor term. If PL_NameVendors were
            ' "Supplier", the title would read "Supplier Reconciliation".
            lblVendor.Content = mSystemVariables.PL_NameVendors & ":"
            lblVendorName.Content = mSystemVariables.PL_NameVendors & " Name:"
            lblVendorBal.Content = mSystemVariables.PL_NameVendors & " Balance:"
            Title = mSystemVariables.PL_NameVendors & " Reconciliation"

        End Sub

        ''' <summary>
        ''' Looks up the reconciliation recorded for mstrVenorNo on mdteReconDate. When one is
        ''' found, it fills the header, binds its lines as locked rows, takes its id and sets the
        ''' "Doc-" attachment key. When none is found, the form is left as it is and only the totals
        ''' are recomputed. blnOpenDoc also moves the date picker to the stored date.
        ''' </summary>
        Private Sub LoadReconData(Optional blnOpenDoc As Boolean = False)

            ' With no vendor number, nothing is read and the totals are not recomputed.
            If mstrVenorNo.Length > 0 Then

                ' Saving and recording are enabled before the lookup. A found record turns
                ' recording back off further down.
                Me.btnSave.IsEnabled = True
                Me.btnRecord.IsEnabled = True

                Try

                    ' Opening cn here means that changeAttachFilelabel, called inside, sees an
                    ' open connection and leaves it open. The Finally block closes it.
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If

                    Dim VendorRecon As New VendorRecon


                    VendorRecon = dal.VendorRecon_Select(mstrVenorNo, mdteReconDate)

                    ' A result counts as a stored reconciliation only when it carries an id. A
                    ' draft or an empty result leaves the form unrecorded.
                    If VendorRecon Is Nothing = False And VendorRecon.lngVenReconID IsNot Nothing Then


                        txtVendorNumber.Text = VendorRecon.strVendorNo

                        txtVendorName.Text = VendorRecon.strVendorName


                        nudLedgerBal.Value = VendorRecon.decLedgerBalance

                        ' Only the open-document path takes the date from the record. Other
                        ' callers have already set the picker to the date that was searched.
                        If blnOpenDoc = True Then
                            dtpReconDate.DateTime = VendorRecon.dteReconDate
                        End If

                        nudVendorBal.Value = VendorRecon.decStatementBalance

                        ' For example, id 42 gives "Doc-42". Recording renumbers the attached
                        ' documents to that same key, so the attachment count shows the recorded
                        ' files.
                        lngVendorReconId = VendorRecon.lngVenReconID.Value
                        strTempGuid = "Doc-" & lngVendorReconId.ToString

                        txtComment.Text = VendorRecon.strComment

                        txtCurrency.Text = VendorRecon.strCurrency

                        ' Disabling recording also raises btnRecord_IsEnabledChanged, which
                        ' disables the menu entry and turns off editing of the focused column.
                        btnRecord.IsEnabled = False

                        bitIsrecorded = True

                        Me.nudVendorBal.IsReadOnly = True
                        ' Disabling the ledger box also disables the four linked numeric boxes.
                        Me.nudLedgerBal.IsEnabled = False

                        Dim TestList As New ObservableCollection(Of TestObjectRecon)

                        If VendorRecon.VendorReconDT Is Nothing = False Then

                            For i As Integer = 0 To VendorRecon.VendorReconDT.Count - 1
                                Dim ReconRow As New TestObjectRecon()

                                ' Find returns Nothing when the stored reason id is not in
                                ' reconReasonList. Save, record and uFillData all treat such a row
                                ' as having no reason.
                                ReconRow.strReconReason = reconReasonList.Find(Function(x) x.lngID = VendorRecon.VendorReconDT(i).lngReconReason.Value)
                                ReconRow.strSource = VendorRecon.VendorReconDT(i).strSource
                                ReconRow.strComment = VendorRecon.VendorReconDT(i).strComment
                                ReconRow.ReconReasonList = reconReasonList
                                ReconRow.dteDate = VendorRecon.VendorReconDT(i).dteDate
                                ReconRow.decDebit = VendorRecon.VendorReconDT(i).decDebit
                                ReconRow.decCredit = VendorRecon.VendorReconDT(i).decCredit
                                ' Rows loaded from a recorded reconciliation are locked.
                                ' btnAdjust_Click rebuilds them as editable rows.
                                ReconRow.IsEnabledReconcilling = False
                                TestList.Add(ReconRow)

                            Next
                            ' Setting ItemsSource to Nothing first makes the grid drop its old
                            ' binding before it takes the new list.
                            Me.dgDocItems.ItemsSource = Nothing
                            Me.dgDocItems.ItemsSource = TestList

                        End If

                        ' Recounts attachments under the "Doc-" key that was just set.
                        changeAttachFilelabel()

                        ' A record with no detail lines still shows one blank row. Recording is
                        ' already off, so that row is not editable.
                        If TestList.Count = 0 Then
                            LoadEmptyGrid()
                        End If

                    End If

                    ' Runs whether or not a record was found, so the totals match the balances now
                    ' on screen.
                    CalculateTotal()

                Catch ex As Exception
                    ' Errors go to the shared ErrorDialog, with a new Form passed as its owner
                    ' argument.
                    Dim HelpForm As New System.Windows.Forms.Form
                    mSystemVariables.ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
                    mSystemVariables.ErrorDialog.Show(ex, HelpForm, False)
                Finally
                    Try
                        ' Close errors are swallowed so they cannot replace the load error that
                        ' was already shown.
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch
                    End Try
                End Try

            End If

        End Sub

        ''' <summary>
        ''' Replaces the grid source with a new collection holding one blank row. The row is dated
        ''' with the recon date and is editable only if recording is currently enabled.
        ''' </summary>
        Private Sub LoadEmptyGrid()

            TestList = New ObservableCollection(Of TestObjectRecon)
            Dim ReconRow As New TestObjectRecon()
            ReconRow.ReconReasonList = reconReasonList
            ReconRow.dteDate = dtpReconDate.DateTime
            ReconRow.IsEnabledReconcilling = btnRecord.IsEnabled
            TestList.Add(ReconRow)
            Me.dgDocItems.ItemsSource = Nothing
            Me.dgDocItems.ItemsSource = TestList

        End Sub

        ''' <summary>
        ''' Picks a vendor. It asks before discarding amounts, runs the vendor picker for the
        ''' current date, resets the form, and loads a stored reconciliation if one exists. If none
        ''' exists, the picker's balance and currency are used and the inputs are unlocked.
        ''' </summary>
        Private Sub cmdFindVendors_Click(sender As Object, e As RoutedEventArgs) Handles cmdFindVendors.Click

            Try

                ' Only the first line with a positive debit or credit triggers the question. Lines
                ' holding only text are discarded without asking. No cancels the whole pick, and
                ' Yes resets the form before the picker opens.
                If bitIsrecorded = False Then

                    Dim itmSources As ObservableCollection(Of TestObjectRecon) = dgDocItems.ItemsSource
                    If itmSources Is Nothing = False Then
                        For i As Integer = 0 To itmSources.Count - 1
                            'This is a line item 

                            If itmSources.Item(i).decDebit > 0 Or itmSources.Item(i).decCredit > 0 Then

                                If MessageBox.Show("Are you sure you want to discard this transaction?", Windows.Forms.Application.ProductName, _
                                                   MessageBoxButton.YesNo, MessageBoxImage.Question, MessageBoxResult.OK) = MessageBoxResult.No Then
                                    Exit Sub
                                Else
                                    RefreshForm()
                                End If

                                Exit For

                            End If
                        Next
                    End If

                End If

                InteropHelper.blVendorCache = False

                Dim frm As New frmVendorPickerNew(True, "", "", dtpReconDate.DateTime, False, "", Nothing)

                ' Cancelling the picker leaves the form unchanged.
                If frm.ShowDialog <> System.Windows.Forms.DialogResult.OK Then Exit Sub

                txtVendorNumber.Text = frm.strVendNumberPicked
                txtVendorName.Text = frm.strVendNamePicked


                ' These two fields are the key LoadReconData reads, so they are set before it is
                ' called.
                mstrVenorNo = txtVendorNumber.Text
                mdteReconDate = dtpReconDate.DateTime

                dtpReconDate.DateTime = mdteReconDate

                ' Recording is enabled before RefreshForm so that the blank row built there is
                ' editable.
                btnRecord.IsEnabled = True
                bitIsrecorded = False

                ' RefreshForm leaves the vendor number and name text boxes alone, so the values
                ' just picked survive the reset.
                RefreshForm()

                If String.IsNullOrWhiteSpace(frm.strVendNumberPicked) = False Then
                    LoadReconData()
                End If

                ' bitIsrecorded is still False when no stored reconciliation exists for this
                ' vendor and date. A new one starts from the balance and currency returned by the
                ' picker.
                If bitIsrecorded = False Then

                    nudLedgerBal.Value = frm.decBalance
                    txtCurrency.Text = frm.strCurrency

                    txtComment.Text = ""
                    txtComment.IsEnabled = True

                    Me.dtpReconDate.IsEnabled = True

                    nudVendorBal.IsReadOnly = False

                    btnSave.IsEnabled = True
                Else

                    btnAdjust.IsEnabled = True
                    btnSave.IsEnabled = False
                End If


                ' For example, a ledger balance of 1,000 and a statement balance of 0 give 1,000
                ' unreconciled and a red variance of 1,000.
                CalculateTotal()

            Catch ex As Exception
                Dim HelpForm As New System.Windows.Forms.Form
                mSystemVariables.ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
                mSystemVariables.ErrorDialog.Show(ex, HelpForm, False)
            Finally
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            End Try

        End Sub

        ''' <summary>
        ''' Unreconciled is the ledger balance minus the statement balance, reconciled is the sum of
        ''' line debits minus the sum of line credits, and variance is the difference between the
        ''' two. For example, ledger 1,500 and statement 1,200 give 300 unreconciled. Lines of debit
        ''' 250, debit 100 and credit 50 give 300 reconciled, so the variance is 0 and shows green.
        ''' </summary>
        Private Sub CalculateTotal()

            Dim decCredits As Decimal = 0
            Dim decDebits As Decimal = 0
            Dim decLedgerBalancet As Decimal = 0
            Dim decVendorBal As Decimal = 0
            Dim decReconciled As Decimal = 0

            'Unreconcilied = Ledge balance - Statement balance

            decVendorBal = nudVendorBal.Value
            decLedgerBalancet = nudLedgerBal.Value
            nudUnreconcilied.Value = decLedgerBalancet - decVendorBal

            Dim itmSources As ObservableCollection(Of TestObjectRecon) = dgDocItems.ItemsSource
            ' With no grid source, reconciled stays 0 and the variance equals the unreconciled
            ' amount.
            If itmSources Is Nothing = False Then
                For i As Integer = 0 To itmSources.Count - 1
                    'This is a line item 


                    If itmSources.Item(i).decDebit > 0 Then

                        ' A line with both amounts positive counts only its debit, because the
                        ' credit branch is an ElseIf. Negative amounts are not added at all.
                        decDebits += itmSources.Item(i).decDebit

                    ElseIf itmSources.Item(i).decCredit > 0 Then
                        'credit
                        decCredits += itmSources.Item(i).decCredit
                    End If
                Next
                decReconciled = decDebits - decCredits
            End If

            nudReconcilied.Value = decReconciled

            ' The unreconciled value is read back from its box rather than from a local variable.
            nudVariance.Value = nudUnreconcilied.Value - decReconciled

            ' The two values are equal exactly when the variance is zero, which is the condition
            ' mnuFileRecord_Click requires before it records.
            If nudReconcilied.Value = nudUnreconcilied.Value Then
                lblVariance.Foreground = Brushes.Green
                lblVariance.FontWeight = FontWeights.Bold
                nudVariance.Foreground = Brushes.Green
                nudVariance.FontWeight = FontWeights.Bold
            Else
                lblVariance.Foreground = Brushes.Red
                lblVariance.FontWeight = FontWeights.Bold
                nudVariance.Foreground = Brushes.Red
                nudVariance.FontWeight = FontWeights.Bold
            End If

        End Sub

        ''' <summary>
        ''' Changes AllowEditing only on the focused column. That is why it runs on every change of
        ''' focused row or column and whenever the record button changes state.
        ''' </summary>
        Private Sub EnableOrDisableColumns()
            'Editing is only allowed while the document can be recorded

            If btnRecord.IsEnabled = True Then

                tableView1.FocusedColumn.AllowEditing = DevExpress.Utils.DefaultBoolean.True

                Return
            Else

                tableView1.FocusedColumn.AllowEditing = DevExpress.Utils.DefaultBoolean.False

            End If

        End Sub
        ''' <summary>
        ''' Uses the shared connection cn. A closed connection is opened for the count and closed
        ''' again; an open one is left open for the caller.
        ''' </summary>
        Private Function changeAttachFilelabel() As Object
            Dim blnOpened As Boolean = False
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnOpened = True
            End If
            ' The stored procedure counts the documents filed under strTempGuid. A count of 3, for
            ' example, gives the label "Attach Files (3)".
            Dim cmd As New SqlCommand("prGetDocumentCount", cn)
            cmd.CommandType = CommandType.StoredProcedure
            cmd.Parameters.AddWithValue("strDocumentNumber", strTempGuid)
            Dim intDocCount As Integer
            intDocCount = cmd.ExecuteScalar
            If intDocCount = 0 Then
                lblAttachFile.Content = "Attach Files"

            Else
                lblAttachFile.Content = String.Format("Attach Files ({0})", intDocCount)
            End If
            ' The connection is closed only if this method opened it, so callers that already hold
            ' cn open, such as LoadReconData, keep it open.
            If blnOpened AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
        End Function

        ''' <summary>
        ''' The Delete key removes grid rows only while the document can be recorded and no text
        ''' editor is active. CalculateTotal at the end runs for every key that passes through, not
        ''' only for Delete.
        ''' </summary>
        Private Sub dgDocItems_PreviewKeyDown(sender As Object, e As KeyEventArgs) Handles dgDocItems.PreviewKeyDown

            If e.Key = Key.Delete Then
                'If delete

                If btnRecord.IsEnabled = True Then

                    ' When a TextEdit is active, Delete reaches the editor and removes characters
                    ' instead of a row.
                    If Not TypeOf tableView1.ActiveEditor Is TextEdit Then

                        'Force a delete of row
                        If (dgDocItems.VisibleRowCount = 1) Then
                            'If there is only one row, clear the row 
                            tableView1.DeleteRow(tableView1.FocusedRowHandle)
                            ' Marking the key handled stops the grid from running its own delete
                            ' after the row has already been removed and replaced with a blank
                            ' one.
                            e.Handled = True
                            LoadEmptyGrid()
                        Else

                            Dim itmSources As ObservableCollection(Of TestObjectRecon) = dgDocItems.ItemsSource

                            If itmSources Is Nothing = False Then

                                'Empty rows are not deleted
                                If itmSources.Item(tableView1.FocusedRowHandle).strReconReason IsNot Nothing Then

                                    tableView1.DeleteRow(tableView1.FocusedRowHandle)

                                End If

                            End If

                            ' The key is marked handled even when the focused row was kept, so the
                            ' grid cannot remove a blank row on its own.
                            e.Handled = True
                        End If
                    End If

                End If

            End If

            CalculateTotal()

        End Sub

        ''' <summary>
        ''' Runs after a cell edit. It checks item dates against the recon date, keeps only one of
        ''' debit or credit filled, appends a blank row once the last row is complete, recomputes
        ''' the totals and selects the editor text. The date check here only reports the problem,
        ''' and save and record check dates again.
        ''' </summary>
        Private Sub tableView1_CellValueChanged_1(sender As Object, e As CellValueChangedEventArgs)

            Try

                Dim itmSources As ObservableCollection(Of TestObjectRecon) = Me.dgDocItems.ItemsSource

                ' rowLast is the last position in the list, and it is passed as the row handle
                ' when the last row is read further down.
                Dim rowLast As Integer = itmSources.Count - 1

                If tableView1.FocusedColumn.FieldName = "dteDate" Then
                    ' CDate(Nothing) is DateTime.MinValue, so an empty recon date or an empty item
                    ' date skips the check.
                    If dtpReconDate.DateTime <> CDate(Nothing) And CDate(Me.dgDocItems.GetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("dteDate"))) <> CDate(Nothing) Then

                        ' The comparison uses <=, so an item dated on the recon date itself is
                        ' rejected here. Save and record reject only item dates later than the
                        ' recon date.
                        If dtpReconDate.DateTime <= CDate(Me.dgDocItems.GetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("dteDate"))) Then
                            Throw New InvalidUserOperationException("Reconciling Item date must be less than Recon Date")
                        End If

                    End If
                End If

                'Only the debit, credit and reason columns go further
                If tableView1.FocusedColumn.FieldName <> "decDebit" And tableView1.FocusedColumn.FieldName <> "decCredit" And tableView1.FocusedColumn.FieldName <> "strReconReason" Then
                    Exit Sub
                End If

                ' Force the correct credit/debit entry
                If CDec(Me.dgDocItems.GetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("decDebit"))) > 0 And e.Column.FieldName = "decCredit" And CDec(Me.dgDocItems.GetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("decCredit"))) > 0 Then

                    ' Typing a credit on a row that already has a debit clears the debit. For
                    ' example, debit 50 followed by credit 20 leaves debit 0 and credit 20.
                    Me.dgDocItems.SetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("decDebit"), 0D)
                End If

                If CDec(Me.dgDocItems.GetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("decCredit"))) > 0 And e.Column.FieldName = "decDebit" And CDec(Me.dgDocItems.GetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("decDebit"))) > 0 Then
                    ' This is the mirror case: typing a debit on a row that already has a credit
                    ' clears the credit.
                    Me.dgDocItems.SetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("decCredit"), 0D)
                End If

                ' A new blank row is added once the last row has a source and an amount. After
                ' that the new row is last and still empty, so a second one is not added.
                If String.IsNullOrWhiteSpace(CStr(Me.dgDocItems.GetCellValue(rowLast, Me.dgDocItems.Columns("strSource")))) = False Then

                    If CDec(Me.dgDocItems.GetCellValue(rowLast, Me.dgDocItems.Columns("decDebit"))) > 0 Or CDec(Me.dgDocItems.GetCellValue(rowLast, Me.dgDocItems.Columns("decCredit"))) > 0 Then


                        Dim ReconRow As New TestObjectRecon()
                        ReconRow.ReconReasonList = reconReasonList
                        ReconRow.dteDate = dtpReconDate.DateTime
                        ReconRow.IsEnabledReconcilling = True
                        itmSources.Add(ReconRow)

                        Me.dgDocItems.ItemsSource = itmSources

                    End If
                End If

                CalculateTotal()

                ' Selecting the whole editor text means the next keystroke replaces the value
                ' instead of adding to it.
                Dim currentEditor As TextEdit = (TryCast(TryCast(tableView1.ActiveEditor, DevExpress.Xpf.Editors.TextEdit), DevExpress.Xpf.Editors.TextEdit))
                If currentEditor Is Nothing = False Then
                    currentEditor.SelectionStart = 0
                    currentEditor.SelectionLength = (TryCast(tableView1.ActiveEditor, DevExpress.Xpf.Editors.TextEdit)).Text.Length
                End If

            Catch ex As Exception
                Dim HelpForm As New System.Windows.Forms.Form
                mSystemVariables.ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
                mSystemVariables.ErrorDialog.Show(ex, HelpForm, False)
                Exit Sub
            End Try

        End Sub

        ''' <summary>
        ''' Inserts a blank, editable row from the grid context menu. It works only while the
        ''' document can be recorded and the menu was opened on a row.
        ''' </summary>
        Private Sub insertRowItem_ItemClick(ByVal sender As Object, ByVal e As DevExpress.Xpf.Bars.ItemClickEventArgs)

            If btnRecord.IsEnabled = True Then

                Dim menuInfo As GridCellMenuInfo = TryCast(tableView1.GridMenu.MenuInfo, GridCellMenuInfo)

                If menuInfo Is Nothing = False Then

                    If menuInfo.Row Is Nothing = False Then

                        Dim itmSources As ObservableCollection(Of TestObjectRecon) = dgDocItems.ItemsSource

                        Dim ReconRow As New TestObjectRecon()
                        ReconRow.ReconReasonList = reconReasonList
                        ReconRow.dteDate = dtpReconDate.DateTime
                        ReconRow.IsEnabledReconcilling = True
                        ' The new blank row is inserted above the row under the menu, or at the end
                        ' for a row without a list index.
                        Dim listIndex As Integer = dgDocItems.GetListIndexByRowHandle(menuInfo.Row.RowHandle.Value)
                        ' For example, with 5 items a list index of -1 becomes 5, and inserting at
                        ' position 5 appends the row.
                        If listIndex < 0 OrElse listIndex > itmSources.Count Then listIndex = itmSources.Count
                        itmSources.Insert(listIndex, ReconRow)

                        Me.dgDocItems.ItemsSource = itmSources

                    End If

                End If

            End If

        End Sub

        ''' <summary>
        ''' Deletes the focused row from the context menu. It then makes sure a blank row remains:
        ''' deleting the last row leaves a fresh blank grid, and if no row lacking a reason is left
        ''' after a delete, a blank row is appended.
        ''' </summary>
        Private Sub deleteRowItem_ItemClick(ByVal sender As Object, ByVal e As DevExpress.Xpf.Bars.ItemClickEventArgs)

            If btnRecord.IsEnabled = True Then
                If (dgDocItems.VisibleRowCount = 1) Then
                    'If there is only one row, clear the row 

                    tableView1.DeleteRow(tableView1.FocusedRowHandle)
                    LoadEmptyGrid()
                Else
                    tableView1.DeleteRow(tableView1.FocusedRowHandle)

                    ' blnNoBlanks becomes True as soon as some row has no reason, which means a
                    ' blank row is still there.
                    Dim blnNoBlanks As Boolean = False
                    Dim itmSources As ObservableCollection(Of TestObjectRecon) = dgDocItems.ItemsSource

                    If itmSources Is Nothing = False Then

                        For i As Integer = 0 To (itmSources.Count - 1)
                            If itmSources.Item(i).strReconReason Is Nothing Then
                                blnNoBlanks = True
                                Exit For
                            End If
                        Next
                    End If

                    ' When every remaining row has a reason, the list is rebuilt from new,
                    ' editable row objects and a blank row dated with the recon date is added at
                    ' the end.
                    If Not blnNoBlanks Then
                        Dim ReconRows As New ObservableCollection(Of TestObjectRecon)
                        Dim itmSources1 As Collection(Of TestObjectRecon) = dgDocItems.ItemsSource
                        If itmSources1 Is Nothing = False Then

                            For i As Integer = 0 To itmSources1.Count - 1
                                'This is a line item 
                                Dim ReconRow As New TestObjectRecon()
                                ReconRow.strReconReason = itmSources1.Item(i).strReconReason
                                ReconRow.strSource = itmSources1.Item(i).strSource
                                ReconRow.strComment = itmSources1.Item(i).strComment
                                ReconRow.ReconReasonList = reconReasonList
                                ReconRow.dteDate = itmSources1.Item(i).dteDate
                                ReconRow.decDebit = itmSources1.Item(i).decDebit
                                ReconRow.decCredit = itmSources1.Item(i).decCredit
                                ReconRow.IsEnabledReconcilling = True
                                ReconRows.Add(ReconRow)
                            Next
                            Dim ReconRow1 As New TestObjectRecon()
                            ReconRow1.ReconReasonList = reconReasonList
                            ReconRow1.dteDate = dtpReconDate.DateTime
                            ReconRow1.IsEnabledReconcilling = True
                            ReconRows.Add(ReconRow1)
                            Me.dgDocItems.ItemsSource = Nothing
                            Me.dgDocItems.ItemsSource = ReconRows
                        End If
                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' Committing when the editor closes pushes the value into the bound row at once.
        ''' CalculateTotal, save and record all read from the collection, not from the editor.
        ''' </summary>
        Private Sub TableView_HiddenEditor(sender As Object, e As EditorEventArgs)

            Me.dgDocItems.View.CommitEditing()

        End Sub

        ''' <summary>
        ''' The reason list is reloaded before each editor opens, so reasons added elsewhere appear
        ''' in the drop-down.
        ''' </summary>
        Private Sub TblView_OnShowingEditor(sender As Object, e As ShowingEditorEventArgs)

            LoadReconReasons()

        End Sub


        Private Sub ClearFocusedRow()

            Me.dgDocItems.SetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("strReconReason"), "")
            Me.dgDocItems.SetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("dteDate"), "")
            Me.dgDocItems.SetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("strSource"), "")
            Me.dgDocItems.SetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("strComment"), "")
            Me.dgDocItems.SetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("decDebit"), "")
            Me.dgDocItems.SetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("decCredit"), "")

        End Sub


        ''' <summary>
        ''' Acts only when the focused row handle equals the fixed value tested below. It raises
        ''' EditValueChanged on the editor with its current value as both the old and new value,
        ''' then reloads the editor from the grid cell.
        ''' </summary>
        Private Sub TableView_ShownEditor(sender As Object, e As EditorEventArgs)

            If tableView1.FocusedRowHandle = -2147483647 Then

                Dim victimEditor As BaseEdit = e.Editor
                victimEditor.RaiseEvent(New EditValueChangedEventArgs(victimEditor.EditValue,
                victimEditor.EditValue))


                victimEditor.EditValue = Me.dgDocItems.GetCellValue(e.RowHandle, e.Column)

            End If

        End Sub

        ''' <summary>
        ''' Reapplies the editing rule to the column in the newly focused row.
        ''' </summary>
        Private Sub tableView1_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs)

            EnableOrDisableColumns()

        End Sub

        ''' <summary>
        ''' Reapplies the editing rule to the newly focused column.
        ''' </summary>
        Private Sub tableView1_FocusedColumnChanged(sender As Object, e As FocusedColumnChangedEventArgs)

            EnableOrDisableColumns()

        End Sub

        ''' <summary>
        ''' While a credit is being typed, a positive value appends a blank editable row. This
        ''' happens when the edited row is the last one, or when the last row already holds a
        ''' credit. For example, with rows 0 to 2, typing 20 into row 2 appends row 3, but typing
        ''' into row 0 while row 2 has no credit adds nothing.
        ''' </summary>
        Private Sub tableView1_CellValueChanging(sender As Object, e As CellValueChangedEventArgs) Handles tableView1.CellValueChanging

            ' Force the correct credit/debit entry
            Select Case tableView1.FocusedColumn.FieldName
                Case "decCredit"

                    Dim itmSources As ObservableCollection(Of TestObjectRecon) = Me.dgDocItems.ItemsSource

                    Dim rowLast As Integer = itmSources.Count - 1

                    If CDec(e.Value) > 0 Then

                        If e.RowHandle <> rowLast And CDec(Me.dgDocItems.GetCellValue(rowLast, Me.dgDocItems.Columns("decCredit"))) = 0 Then
                            Exit Sub
                        End If

                        Dim ReconRow As New TestObjectRecon()
                        ReconRow.ReconReasonList = reconReasonList
                        ReconRow.dteDate = dtpReconDate.DateTime
                        ReconRow.IsEnabledReconcilling = True
                        itmSources.Add(ReconRow)

                        Me.dgDocItems.ItemsSource = itmSources

                    End If

            End Select

        End Sub


        ''' <summary>
        ''' Starts a new reconciliation. It asks before discarding amounts, clears the vendor
        ''' fields, resets the date to the session date and leaves every input locked until a vendor
        ''' is picked.
        ''' </summary>
        Private Sub mnuFileNew_Click(sender As Object, e As EventArgs) Handles mnuFileNew.Click, btnNew.Click

            If bitIsrecorded = False Then

                Dim itmSources As ObservableCollection(Of TestObjectRecon) = dgDocItems.ItemsSource
                If itmSources Is Nothing = False Then
                    For i As Integer = 0 To (itmSources.Count - 1)
                        'This is a line item 

                        If itmSources.Item(i).decDebit > 0 Or itmSources.Item(i).decCredit > 0 Then


                            If MessageBox.Show("Are you sure you want to discard this transaction?", Windows.Forms.Application.ProductName, _
                                               MessageBoxButton.YesNo, MessageBoxImage.Question, MessageBoxResult.OK) = MessageBoxResult.No Then
                                Exit Sub
                            Else
                                RefreshForm()
                            End If

                            Exit For

                        End If
                    Next
                End If
            End If
            ' The vendor number is cleared before the date is reset, so the date change handler
            ' finds no vendor and does not reload anything.
            txtVendorNumber.Text = ""
            txtVendorName.Text = ""
            txtComment.Text = ""
            txtComment.IsEnabled = False
            txtCurrency.Text = ""
            nudLedgerBal.EditValue = 0D
            lngVendorReconId = 0
            cmdFindVendors.IsEnabled = True
            ' RefreshForm below sets the ledger and computed boxes back to read-only, so only the
            ' statement box keeps the setting made here.
            nudLedgerBal.IsReadOnly = False
            nudVendorBal.IsReadOnly = True
            nudUnreconcilied.IsReadOnly = False
            nudReconcilied.IsReadOnly = False
            nudVariance.IsReadOnly = False
            btnSave.IsEnabled = False
            ' Recording is turned off before RefreshForm, so the blank row it builds is locked.
            btnRecord.IsEnabled = False
            dtpReconDate.IsEnabled = False
            dtpReconDate.DateTime = mSysVariables.dteSessionDate
            mdteReconDate = mSysVariables.dteSessionDate

            RefreshForm()

            ' Disabling the ledger box also disables the four linked numeric boxes.
            nudLedgerBal.IsEnabled = False

        End Sub
        ''' <summary>
        ''' Opens the file browser for the current attachment key. Before recording this is the
        ''' temporary GUID, and afterwards it is "Doc-" followed by the id. The label is recounted
        ''' when the browser closes.
        ''' </summary>
        Private Sub mnuFiles_Click(sender As Object, e As EventArgs) Handles mnuFiles.Click

            Dim attachfile As New frmFileBrowser
            attachfile.TransactionType = frmFileBrowser.eTransactionTypes.APReconciliation
            attachfile.TransactionID = strTempGuid
            attachfile.ShowDialog()
            changeAttachFilelabel()
        End Sub

        ''' <summary>
        ''' Opens a recorded reconciliation chosen in winVendorReconPicker. It asks before
        ''' discarding amounts, loads the record with its own date, and locks the form so changes
        ''' must go through Adjust.
        ''' </summary>
        Private Sub mnuFileOpen_Click(sender As Object, e As RoutedEventArgs) Handles mnuFileOpen.Click, btnOpen.Click

            If bitIsrecorded = False Then

                Dim itmSources As ObservableCollection(Of TestObjectRecon) = dgDocItems.ItemsSource
                If itmSources Is Nothing = False Then
                    For i As Integer = 0 To itmSources.Count - 1
                        'This is a line item 

                        If itmSources.Item(i).decDebit > 0 Or itmSources.Item(i).decCredit > 0 Then

                            If MessageBox.Show("Are you sure you want to discard this transaction?", Windows.Forms.Application.ProductName, _
                                               MessageBoxButton.YesNo, MessageBoxImage.Question, MessageBoxResult.OK) = MessageBoxResult.No Then
                                Exit Sub
                            Else
                                RefreshForm()
                            End If

                            Exit For

                        End If
                    Next
                End If
            End If
            Dim win As New winVendorReconPicker
            win.ShowDialog()

            If win.btnClicked = "Ok" Then

                ' Both key fields are set before LoadReconData, which reads them.
                mdteReconDate = win.dteSelectedReconDate
                dtpReconDate.DateTime = mdteReconDate
                mstrVenorNo = win.strSelectedVendName

                LoadReconData(True)
                ' These locks are applied after the load whether or not a record was found.
                dtpReconDate.IsEnabled = False
                txtComment.IsEnabled = False
                nudVendorBal.IsReadOnly = True
                btnAdjust.IsEnabled = True


                btnSave.IsEnabled = False

            End If

        End Sub
        ''' <summary>
        ''' Saves the grid as a named draft. It validates the lines, asks for a name through
        ''' winVendorReconRE, then in one transaction removes any draft with that name, saves the
        ''' header and bulk copies the lines. It does not change the recorded state or the buttons.
        ''' </summary>
        Private Sub mnuFileSave_Click(sender As Object, e As EventArgs) Handles mnuFileSave.Click, btnSave.Click

            Dim itmSources As ObservableCollection(Of TestObjectRecon) = dgDocItems.ItemsSource

            Try
                If String.IsNullOrWhiteSpace(txtVendorNumber.Text) Then
                    Throw New InvalidUserOperationException("Select " & mSystemVariables.PL_NameVendors & " First.")
                End If

                If itmSources Is Nothing = False Then

                    If itmSources.Count = 0 = True And itmSources(0).strReconReason Is Nothing = False Then
                        Throw New InvalidUserOperationException("Enter Reconciliation Details")
                    End If

                    For intLine As Integer = 0 To (itmSources.Count - 1)
                        ' Lines with an amount are checked, and so is the only line when the grid
                        ' has just one. A single empty row therefore stops the save with "Enter
                        ' Reconciling Item Type."
                        If itmSources(intLine).decCredit <> 0 Or itmSources(intLine).decDebit <> 0 Or itmSources.Count = 1 Then
                            If itmSources(intLine).strReconReason Is Nothing = True Then
                                Throw New InvalidUserOperationException("Enter Reconciling Item Type.")
                            End If

                            ' Save requires both a reference and a comment on each checked line,
                            ' while record requires only the reference.
                            If String.IsNullOrWhiteSpace(itmSources(intLine).strSource) Or String.IsNullOrWhiteSpace(itmSources(intLine).strComment) Then
                                Throw New InvalidUserOperationException("Enter Reference and Comment for all the records.")
                            End If

                            ' Only an item date later than the recon date fails here. An item
                            ' dated the same day passes.
                            If dtpReconDate.DateTime <> CDate(Nothing) And itmSources(intLine).dteDate <> CDate(Nothing) Then
                                If dtpReconDate.DateTime < itmSources(intLine).dteDate Then
                                    Throw New InvalidUserOperationException("Reconciling Item Date must be less than the Reconciling Date.")
                                End If
                            End If
                        End If
                    Next
                End If


            Catch ex As Exception
                Dim HelpForm As New System.Windows.Forms.Form
                mSystemVariables.ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
                mSystemVariables.ErrorDialog.Show(ex, HelpForm, False)
                Exit Sub
            End Try


            ' The suggested name is the vendor number, an underscore and the recon date formatted
            ' with the slashes removed.
            Dim win As New winVendorReconRE(True, txtVendorNumber.Text & "_" & dtpReconDate.DateTime.ToString("yyyy/MM/dd").Replace("/", ""))
            win.ShowDialog()

            If win.btnClicked = "Ok" Then
                ' A blank name stops the save after the dialog without writing anything.
                If Len(win.txtName.Text) = 0 Then
                    Exit Sub
                End If

                Dim Trans As SqlTransaction = Nothing

                Try
                    'Check again the connection is open
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If

                    ' The same transaction is passed to the DAL calls and to the bulk copy, so the
                    ' delete, the header and the lines commit or roll back together.
                    Trans = cn.BeginTransaction(IsolationLevel.ReadUncommitted)

                    ' Delete all transactions in the detailed table
                    dal.VendorReconRE_Delete(win.txtName.Text, Trans, cn)

                    Dim VendorRecon As New VendorReconRE

                    VendorRecon.strREName = win.txtName.Text
                    VendorRecon.strVendorNo = txtVendorNumber.Text
                    VendorRecon.decLedgerBalance = nudLedgerBal.Value
                    VendorRecon.decStatementBalance = nudVendorBal.Value
                    VendorRecon.dteReconDate = dtpReconDate.DateTime
                    ' dteLastProcDate takes the machine clock, not the session date.
                    VendorRecon.dteLastProcDate = DateTime.Now
                    VendorRecon.strComment = txtComment.Text
                    dal.VenReconRE_Save(VendorRecon, Trans, cn)

                    'Use Bulk copy to copy the rows into the RE table
                    Dim dtVendorReconReDT As New DataTable

                    ' These column names match the bulk copy mappings below one for one.
                    dtVendorReconReDT.Columns.Add("strREName", GetType(String))
                    dtVendorReconReDT.Columns.Add("intLineNo", GetType(Integer))
                    dtVendorReconReDT.Columns.Add("lngReconReason", GetType(Long))
                    dtVendorReconReDT.Columns.Add("strSource", GetType(String))
                    dtVendorReconReDT.Columns.Add("dteDate", GetType(Date))
                    dtVendorReconReDT.Columns.Add("strComment", GetType(String))
                    dtVendorReconReDT.Columns.Add("decDebit", GetType(Decimal))
                    dtVendorReconReDT.Columns.Add("decCredit", GetType(Decimal))

                    If Not (itmSources Is Nothing) Then

                        If itmSources.Count > 0 Then
                            For i As Integer = 0 To (itmSources.Count - 1)
                                ' Only rows with both a reason and a source are written. intLineNo
                                ' keeps the grid position, so rows 0 and 2 saved with row 1
                                ' skipped get line numbers 1 and 3.
                                If itmSources.Item(i).strReconReason IsNot Nothing And Not String.IsNullOrWhiteSpace(itmSources.Item(i).strSource) Then


                                    ' An array declared with upper bound 7 holds the eight values
                                    ' in the order of the DataTable columns.
                                    Dim o(7) As Object
                                    o(0) = win.txtName.Text
                                    o(1) = i + 1
                                    o(2) = itmSources.Item(i).strReconReason.lngID.Value
                                    o(3) = itmSources.Item(i).strSource
                                    o(4) = itmSources.Item(i).dteDate

                                    ' A blank comment is stored as an empty string.
                                    If String.IsNullOrWhiteSpace(itmSources.Item(i).strComment) Then
                                        o(5) = String.Empty
                                    Else
                                        o(5) = itmSources.Item(i).strComment
                                    End If

                                    o(6) = itmSources.Item(i).decDebit
                                    o(7) = itmSources.Item(i).decCredit

                                    Dim row As DataRow
                                    row = dtVendorReconReDT.NewRow
                                    row.ItemArray = o
                                    dtVendorReconReDT.Rows.Add(row)
                                End If
                            Next
                        End If
                    End If

                    ' FireTriggers lets insert triggers on tblVendorReconREDT run during the bulk
                    ' load. The copy joins the open transaction and may run for up to 900 seconds.
                    Using bk As New SqlBulkCopy(cn, SqlBulkCopyOptions.Default Or SqlBulkCopyOptions.FireTriggers, Trans)
                        bk.DestinationTableName = "tblVendorReconREDT"

                        bk.ColumnMappings.Add("strREName", "strREName")
                        bk.ColumnMappings.Add("intLineNo", "intLineNo")
                        bk.ColumnMappings.Add("lngReconReason", "lngReconReason")
                        bk.ColumnMappings.Add("strSource", "strSource")
                        bk.ColumnMappings.Add("dteDate", "dteDate")
                        bk.ColumnMappings.Add("strComment", "strComment")
                        bk.ColumnMappings.Add("decDebit", "decDebit")
                        bk.ColumnMappings.Add("decCredit", "decCredit")
                        bk.BulkCopyTimeout = 900
                        bk.WriteToServer(dtVendorReconReDT)
                    End Using
                    Trans.Commit()

                Catch ex As Exception
                    ' A failure to roll back is swallowed so that the original error is the one
                    ' shown.
                    Try
                        If Trans IsNot Nothing Then
                            Trans.Rollback()
                        End If
                    Catch
                    End Try
                    Dim HelpForm As New System.Windows.Forms.Form
                    mSystemVariables.ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
                    mSystemVariables.ErrorDialog.Show(ex, HelpForm, False)
                    Exit Sub
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch
                    End Try
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Keeps the menu entry in step with the button and reapplies column editing, since editing
        ''' depends on whether recording is possible.
        ''' </summary>
        Private Sub btnRecord_IsEnabledChanged(sender As Object, e As DependencyPropertyChangedEventArgs) Handles btnRecord.IsEnabledChanged
            mnuFileRecord.IsEnabled = btnRecord.IsEnabled
            EnableOrDisableColumns()
        End Sub

        ''' <summary>
        ''' Keeps the save menu entry in step with the save button.
        ''' </summary>
        Private Sub btnSave_IsEnabledChanged(sender As Object, e As DependencyPropertyChangedEventArgs) Handles btnSave.IsEnabledChanged
            mnuFileSave.IsEnabled = btnSave.IsEnabled
        End Sub

        ''' <summary>
        ''' Records the reconciliation. It requires a vendor, a zero variance, a comment, and a
        ''' reason, reference and valid date on every line with an amount. It then saves the header
        ''' and lines in one transaction, marks a recalled draft as reconciled, renumbers the
        ''' attachments to the new id, locks the form and reloads it.
        ''' </summary>
        Private Sub mnuFileRecord_Click(sender As Object, e As EventArgs) Handles mnuFileRecord.Click, btnRecord.Click

            Try

                If String.IsNullOrWhiteSpace(txtVendorNumber.Text) Then
                    Throw New InvalidUserOperationException("Select " & mSystemVariables.PL_NameVendors & " First.")

                End If

                'The reconcilition is not balanced
                If nudVariance.Value <> 0 Then
                    ' The variance must be exactly zero. A leftover of 0.01, for example, blocks
                    ' recording.
                    Throw New InvalidUserOperationException("Unbalanced Recons cannot be processed. You may save them and exit to do research.")
                End If

                If String.IsNullOrWhiteSpace(txtComment.Text) Then
                    Throw New InvalidUserOperationException("Please Enter a Comment.")
                End If

                Dim itmSources As ObservableCollection(Of TestObjectRecon) = dgDocItems.ItemsSource
                If itmSources Is Nothing = False Then
                    For intLine As Integer = 0 To (itmSources.Count - 1)
                        ' Lines without any amount are skipped here, including the trailing blank
                        ' row.
                        If itmSources(intLine).decCredit <> 0 OrElse itmSources(intLine).decDebit <> 0 Then
                            If itmSources(intLine).strReconReason Is Nothing = True Then
                                ' Line numbers in the messages count from 1, so the third row is
                                ' reported as "Line (3)".
                                Throw New InvalidUserOperationException("Enter Reconciling Item Type on Line (" & intLine + 1 & ").")
                            End If

                            If String.IsNullOrWhiteSpace(itmSources(intLine).strSource) Then
                                Throw New InvalidUserOperationException("Enter Reference on Line (" & intLine + 1 & ").")
                            End If

                            If dtpReconDate.DateTime <> CDate(Nothing) And itmSources(intLine).dteDate <> CDate(Nothing) Then
                                If dtpReconDate.DateTime < itmSources(intLine).dteDate Then
                                    Throw New InvalidUserOperationException("Reconciling Item Date must be less than the Reconciling Date.")
                                End If
                            End If
                        End If
                    Next
                End If

            Catch ex As Exception
                Dim HelpForm As New System.Windows.Forms.Form
                mSystemVariables.ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
                mSystemVariables.ErrorDialog.Show(ex, HelpForm, False)
                Exit Sub
            End Try


            Dim Trans As SqlTransaction = Nothing

            Try

                Dim VendorRecon As New VendorRecon

                ' The id is 0 for a new reconciliation. After Adjust it still holds the loaded id,
                ' which is passed back to VenRecon_Save.
                VendorRecon.lngVenReconID = lngVendorReconId


                VendorRecon.strVendorNo = txtVendorNumber.Text

                VendorRecon.decLedgerBalance = nudLedgerBal.Value
                VendorRecon.decStatementBalance = nudVendorBal.Value
                VendorRecon.dteReconDate = dtpReconDate.DateTime
                VendorRecon.strUserName = mSystemVariables.PL_oCurrentUser.UserName

                VendorRecon.strComment = txtComment.Text

                Dim dtVendorReconDT As New DataTable
                dtVendorReconDT.Columns.Add("lngVenReconId", GetType(Long))
                dtVendorReconDT.Columns.Add("intLineNo", GetType(Integer))
                dtVendorReconDT.Columns.Add("lngReconReason", GetType(Long))
                dtVendorReconDT.Columns.Add("strSource", GetType(String))
                dtVendorReconDT.Columns.Add("dteDate", GetType(Date))
                dtVendorReconDT.Columns.Add("strComment", GetType(String))
                dtVendorReconDT.Columns.Add("decDebit", GetType(Decimal))
                dtVendorReconDT.Columns.Add("decCredit", GetType(Decimal))

                'Check again the connection is open
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                Trans = cn.BeginTransaction(IsolationLevel.ReadUncommitted)

                ' VenRecon_Save returns the id under which the lines are written and by which the
                ' attachments are renumbered.
                lngVendorReconId = dal.VenRecon_Save(VendorRecon, Trans, cn)

                ' Lines are written only when the header save returns a positive id.
                If lngVendorReconId > 0 Then

                    Dim itmSources As Collection(Of TestObjectRecon) = dgDocItems.ItemsSource

                    If Not (itmSources Is Nothing) Then

                        If itmSources.Count > 0 Then

                            ' The loop runs from the last row down because rows without a reason
                            ' or source are deleted from the grid inside it. Working backward, a
                            ' removal does not shift the rows still to be visited.
                            For i As Integer = itmSources.Count - 1 To 0 Step -1

                                If itmSources.Item(i).strReconReason IsNot Nothing And Not String.IsNullOrWhiteSpace(itmSources.Item(i).strSource) Then

                                    Dim o(7) As Object
                                    o(0) = lngVendorReconId
                                    o(1) = i + 1
                                    o(2) = itmSources.Item(i).strReconReason.lngID.Value
                                    o(3) = itmSources.Item(i).strSource
                                    o(4) = itmSources.Item(i).dteDate

                                    If String.IsNullOrWhiteSpace(itmSources.Item(i).strComment) Then
                                        o(5) = String.Empty
                                    Else
                                        o(5) = itmSources.Item(i).strComment
                                    End If


                                    o(6) = itmSources.Item(i).decDebit
                                    o(7) = itmSources.Item(i).decCredit

                                    Dim row As DataRow
                                    row = dtVendorReconDT.NewRow
                                    row.ItemArray = o
                                    dtVendorReconDT.Rows.Add(row)
                                Else
                                    ' Rows without a reason or source are removed from the grid
                                    ' and not recorded.
                                    Me.tableView1.DeleteRow(i)
                                End If

                            Next
                        End If

                    End If

                    ' The line rows go into tblVendorReconDT in the same transaction as the
                    ' header, with insert triggers fired.
                    Using bk As New SqlBulkCopy(cn, SqlBulkCopyOptions.Default Or SqlBulkCopyOptions.FireTriggers, Trans)
                        bk.DestinationTableName = "tblVendorReconDT"

                        bk.ColumnMappings.Add("lngVenReconID", "lngVenReconID")
                        bk.ColumnMappings.Add("intLineNo", "intLineNo")
                        bk.ColumnMappings.Add("lngReconReason", "lngReconReason")
                        bk.ColumnMappings.Add("strSource", "strSource")
                        bk.ColumnMappings.Add("dteDate", "dteDate")
                        bk.ColumnMappings.Add("strComment", "strComment")
                        bk.ColumnMappings.Add("decDebit", "decDebit")
                        bk.ColumnMappings.Add("decCredit", "decCredit")
                        bk.BulkCopyTimeout = 900
                        bk.WriteToServer(dtVendorReconDT)

                    End Using

                End If

                ' A recalled draft is marked reconciled inside the same transaction. Errors from
                ' this update are swallowed, so they do not stop the recording.
                If bitIsRecall = True Then
                    bitIsRecall = False
                    Try
                        Dim Cmndd As New SqlClient.SqlCommand("UPDATE [tblVendorReconRE] SET bitIsReconciled=1 Where strREName = @strName", cn, Trans)
                        Cmndd.Parameters.AddWithValue("@strName", strREName)
                        Cmndd.ExecuteNonQuery()
                    Catch
                    End Try
                End If

                ' The attachment renumbering below runs after the commit, outside the transaction,
                ' and uses its own DAL instance.
                Trans.Commit()

                Dim DalD As New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

                Dim DocSearch As New Global.Palladium.DAL.Document
                DocSearch.strDocumentNumber = strTempGuid

                ' Every document filed under the current key is moved to "Doc-" plus the id. With
                ' id 57, for example, they become "Doc-57", the key LoadReconData sets for this
                ' record.
                Dim docs As List(Of Global.Palladium.DAL.Document) = DalD.Documents_Search(DocSearch)
                For Each aDoc In docs
                    aDoc.strDocumentNumber = "Doc-" & lngVendorReconId.ToString
                    DalD.Documents_Save(aDoc)
                Next

                ' The key is updated so that later attachment counts and file browsing use the
                ' renumbered documents.
                strTempGuid = "Doc-" & lngVendorReconId.ToString


                ' Turning recording off raises btnRecord_IsEnabledChanged, which disables the menu
                ' entry and column editing.
                btnRecord.IsEnabled = False
                btnAdjust.IsEnabled = True
                cmdFindVendors.IsEnabled = False
                dtpReconDate.IsEnabled = False
                txtComment.IsEnabled = False

                nudVendorBal.IsReadOnly = True

                nudLedgerBal.IsReadOnly = True
                nudLedgerBal.IsEnabled = False

                nudUnreconcilied.IsReadOnly = True
                nudReconcilied.IsReadOnly = True
                nudVariance.IsReadOnly = True

                ' Reloads the stored record for mstrVenorNo and mdteReconDate so the grid shows
                ' the recorded lines as locked rows. The date picker keeps its current value.
                LoadReconData(False)

                btnSave.IsEnabled = False

                ' Set last, so print, preview and e-mail see True only when every step above has
                ' completed.
                bitIsrecorded = True


            Catch ex As Exception
                Try
                    If Trans IsNot Nothing Then
                        Trans.Rollback()
                    End If
                Catch
                End Try
                Dim HelpForm As New System.Windows.Forms.Form
                mSystemVariables.ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
                mSystemVariables.ErrorDialog.Show(ex, HelpForm, False)
                ' Leaving the flag False tells the print, preview and e-mail handlers that
                ' recording did not finish.
                bitIsrecorded = False

                Exit Sub
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try

        End Sub

        ''' <summary>
        ''' Recalls a saved draft by name and loads it as editable. bitIsRecall is set before the
        ''' recon date is assigned, so the date change handler does not reload the form and the
        ''' draft's balances are kept. The flags also make recording mark this draft as reconciled.
        ''' </summary>
        Private Sub btnRecall_Click(sender As Object, e As RoutedEventArgs) Handles btnRecall.Click

            Dim win As New winVendorReconRE(False, "")
            win.ShowDialog()

            If win.btnClicked = "Ok" Then

                bitIsRecall = True
                strREName = win.strPickedREName
                btnSave.IsEnabled = True
                btnRecord.IsEnabled = True
                Me.nudLedgerBal.IsEnabled = True
                nudVendorBal.IsReadOnly = False
                txtComment.IsEnabled = True
                bitIsrecorded = False
                Try
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If
                    Dim VendorReconRE As New VendorReconRE

                    ' The draft is read by the name picked in the dialog.
                    VendorReconRE = dal.VendorReconRE_Select(strREName)

                    If VendorReconRE Is Nothing = False Then

                        txtVendorNumber.Text = VendorReconRE.strVendorNo
                        txtVendorName.Text = VendorReconRE.strVendorName
                        nudLedgerBal.Value = VendorReconRE.decLedgerBalance
                        nudVendorBal.Value = VendorReconRE.decStatementBalance
                        txtComment.Text = VendorReconRE.strComment
                        txtCurrency.Text = VendorReconRE.strCurrency
                        dtpReconDate.DateTime = VendorReconRE.dteReconDate

                        ' Recalled rows are editable, unlike rows loaded from a recorded
                        ' reconciliation.
                        Dim TestList As New ObservableCollection(Of TestObjectRecon)

                        If VendorReconRE.VendorReconDT Is Nothing = False Then

                            For i As Integer = 0 To VendorReconRE.VendorReconDT.Count - 1

                                Dim ReconRow As New TestObjectRecon()

                                ReconRow.strReconReason = reconReasonList.Find(Function(x) x.lngID = VendorReconRE.VendorReconDT(i).lngReconReason.Value)
                                ReconRow.strSource = VendorReconRE.VendorReconDT(i).strSource

                                ReconRow.strComment = VendorReconRE.VendorReconDT(i).strComment

                                ReconRow.ReconReasonList = reconReasonList

                                ReconRow.dteDate = VendorReconRE.VendorReconDT(i).dteDate

                                ReconRow.decDebit = VendorReconRE.VendorReconDT(i).decDebit

                                ReconRow.decCredit = VendorReconRE.VendorReconDT(i).decCredit

                                ReconRow.IsEnabledReconcilling = True

                                TestList.Add(ReconRow)

                            Next
                            Me.dgDocItems.ItemsSource = Nothing
                            Me.dgDocItems.ItemsSource = TestList

                            ' Recall does not change strTempGuid, so the count is taken under the
                            ' key the form already had.
                            changeAttachFilelabel()

                        End If

                        ' Totals are recomputed only when a draft was found.
                        CalculateTotal()


                    End If


                Catch ex As Exception
                    ' Clearing the name means a later record has no draft to mark.
                    strREName = ""
                    Dim HelpForm As New System.Windows.Forms.Form
                    mSystemVariables.ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
                    mSystemVariables.ErrorDialog.Show(ex, HelpForm, False)
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch
                    End Try
                End Try

            End If


        End Sub

        ''' <summary>
        ''' Prints the reconciliation. A document that can still be recorded is recorded first after
        ''' the user confirms, and printing stops if recording fails. The report is then filled from
        ''' uFillData and printed the number of times given in txtNoCopies.
        ''' </summary>
        Private Sub bmnuPrintMain_Click(sender As Object, e As RoutedEventArgs) Handles mnuFilePrint.Click, bmnuPrint.Click

            If btnRecord.IsEnabled Then

                Try

                    If MessageBox.Show("This action will record the transaction. Do you wish to continue?", "",
                                                               MessageBoxButton.YesNo, MessageBoxImage.Question) <> MessageBoxResult.Yes Then
                        Exit Sub
                    End If

                    ' The record handler shows its own errors, so bitIsrecorded is how this method
                    ' learns whether recording succeeded.
                    mnuFileRecord_Click(sender, e)

                    If bitIsrecorded = False Then

                        btnRecord.IsEnabled = True
                        Exit Sub

                    End If

                Catch
                Finally
                    ' After a successful record, the record button is forced off even if an
                    ' exception occurred in between.
                    If bitIsrecorded Then

                        btnRecord.IsEnabled = False

                    End If
                End Try

                ' If recording is still possible here, it did not happen, and nothing is printed.
                If btnRecord.IsEnabled Then
                    Exit Sub

                End If

            End If

            Try

                Dim arVendorRecon As New arVendorRecon

                ' Only rows with a reason and a nonzero amount reach the report.
                Dim dsRecon1 As dsRecon = uFillData(False)

                arVendorRecon.DsRecon1.Merge(dsRecon1)
                arVendorRecon.CoName.Value = mSysVariables.PL_CurrentCompanyName
                ' The printed date uses a fixed day/month/year format, while the preview uses the
                ' culture short date.
                arVendorRecon.DocDate.Value = dtpReconDate.DateTime.ToString("dd/MM/yyyy")
                arVendorRecon.Account.Value = txtVendorNumber.Text
                arVendorRecon.AccountName.Value = txtVendorName.Text
                arVendorRecon.Resolved.Value = CStr(nudReconcilied.Value)
                arVendorRecon.Column1.Value = "Debits"
                arVendorRecon.Column2.Value = "Credits"
                arVendorRecon.strHeading.Value = "Reconciling Items:"
                arVendorRecon.LedgerBalance.Value = nudLedgerBal.Value
                arVendorRecon.StatementBalance.Value = nudVendorBal.Value
                arVendorRecon.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                arVendorRecon.Footer.Value = mSystemVariables.PL_ReportFooter
                arVendorRecon.VendorName.Value = mSystemVariables.PL_NameVendors.ToUpper & ":"
                arVendorRecon.Run()

                ' txtNoCopies.Text is converted to a number for the loop bound, so "0" prints
                ' nothing and non-numeric text ends in the error dialog.
                For i As Integer = 1 To txtNoCopies.Text

                    GrapeCity.ActiveReports.PrintExtension.Print(arVendorRecon.Document, False, False)

                Next

            Catch ex As Exception

                Dim HelpForm As New System.Windows.Forms.Form
                mSystemVariables.ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
                mSystemVariables.ErrorDialog.Show(ex, HelpForm, False)

            End Try

        End Sub

        ''' <summary>
        ''' Previews the report in frmCrystalViewer after the same record-first step used by
        ''' printing.
        ''' </summary>
        Private Sub bmnuPreview_Click(sender As Object, e As RoutedEventArgs) Handles mnuFilePreview.Click, bmnuPreview.Click

            Dim ViewForm As New frmCrystalViewer
            ViewForm.Text = Title

            If btnRecord.IsEnabled Then

                Try

                    If MessageBox.Show("This action will record the transaction. Do you wish to continue?", "",
                                                               MessageBoxButton.YesNo, MessageBoxImage.Question) <> MessageBoxResult.Yes Then
                        Exit Sub
                    End If

                    mnuFileRecord_Click(sender, e)

                    If bitIsrecorded = False Then

                        btnRecord.IsEnabled = True
                        Exit Sub

                    End If

                Catch

                Finally

                    If bitIsrecorded Then

                        btnRecord.IsEnabled = False

                    End If
                End Try

                If btnRecord.IsEnabled Then
                    Exit Sub
                End If

            End If

            Try

                Dim arVendorRecon As New arVendorRecon

                Dim dsRecon1 As dsRecon = uFillData(False)
                arVendorRecon.DsRecon1.Merge(dsRecon1)
                arVendorRecon.CoName.Value = mSysVariables.PL_CurrentCompanyName
                ' "d" formats the date with the current culture's short date pattern.
                arVendorRecon.DocDate.Value = dtpReconDate.DateTime.ToString("d")
                arVendorRecon.Account.Value = txtVendorNumber.Text
                arVendorRecon.AccountName.Value = txtVendorName.Text
                arVendorRecon.Resolved.Value = CStr(nudReconcilied.Value)
                arVendorRecon.Column1.Value = "Debits"
                arVendorRecon.Column2.Value = "Credits"
                arVendorRecon.strHeading.Value = "Reconciling Items:"
                arVendorRecon.LedgerBalance.Value = nudLedgerBal.Value
                arVendorRecon.StatementBalance.Value = nudVendorBal.Value
                arVendorRecon.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                arVendorRecon.Footer.Value = mSystemVariables.PL_ReportFooter
                arVendorRecon.VendorName.Value = mSystemVariables.PL_NameVendors.ToUpper & ":"

                ViewForm.Viewer1.LoadDocument(arVendorRecon)

                ViewForm.ShowDialog()

            Catch ex As Exception

                Dim HelpForm As New System.Windows.Forms.Form
                mSystemVariables.ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
                mSystemVariables.ErrorDialog.Show(ex, HelpForm, False)

            End Try


        End Sub

        ''' <summary>
        ''' E-mails the reconciliation as a PDF after the same record-first step used by printing.
        ''' It then looks up the vendor's e-mail address, builds the report and exports it through
        ''' clExportReports.
        ''' </summary>
        Private Sub bmnuEMail_Click(sender As Object, e As RoutedEventArgs) Handles bmnuEMail.Click

            Dim ViewForm As New frmCrystalViewer

            ViewForm.Text = Title

            If btnRecord.IsEnabled = True Then

                Try

                    If MessageBox.Show("This action will record the transaction. Do you wish to continue?", "",
                                                                                  MessageBoxButton.YesNo, MessageBoxImage.Question) <> MessageBoxResult.Yes Then
                        Exit Sub
                    End If

                    mnuFileRecord_Click(sender, e)

                    If bitIsrecorded = False Then

                        btnRecord.IsEnabled = True
                        Exit Sub

                    End If

                Catch

                Finally

                    If bitIsrecorded Then

                        btnRecord.IsEnabled = False

                    End If
                End Try

            End If

            ' Runs whenever recording is off, whether the document was recorded before this call
            ' or just now.
            If btnRecord.IsEnabled = False Then

                Try
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If
                    Dim cmd As New SqlCommand
                    Dim strEmail As String

                    cmd.Connection = cn
                    ' Reads strEmail from the tblVendors row whose strVendName equals the vendor
                    ' number text.
                    cmd.CommandText = "Select strEmail FROM tblVendors" & _
                                                         " WHERE strVendName = @SQVendID"

                    cmd.Parameters.AddWithValue("@SQVendID", txtVendorNumber.Text)

                    ' Lookup errors are ignored by the empty Catch below, so the export still
                    ' runs.
                    strEmail = cmd.ExecuteScalar

                Catch ex As Exception

                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch

                    End Try

                End Try

                Try

                    Dim arVendorRecon As New arVendorRecon
                    Dim objEmail As New clEmail

                    Dim dsRecon1 As dsRecon = uFillData(False)

                    arVendorRecon.DsRecon1.Merge(dsRecon1)
                    arVendorRecon.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    arVendorRecon.DocDate.Value = dtpReconDate.DateTime.ToString("dd/MM/yyyy")
                    arVendorRecon.Account.Value = txtVendorNumber.Text
                    arVendorRecon.AccountName.Value = txtVendorName.Text
                    arVendorRecon.Resolved.Value = CStr(nudReconcilied.Value)
                    arVendorRecon.Column1.Value = "Debits"
                    arVendorRecon.Column2.Value = "Credits"
                    arVendorRecon.strHeading.Value = "Reconciling Items:"
                    arVendorRecon.LedgerBalance.Value = nudLedgerBal.Value
                    arVendorRecon.StatementBalance.Value = nudVendorBal.Value
                    arVendorRecon.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                    arVendorRecon.Footer.Value = mSystemVariables.PL_ReportFooter
                    arVendorRecon.VendorName.Value = mSystemVariables.PL_NameVendors.ToUpper & ":"

                    Dim DViewer1 As New GrapeCity.ActiveReports.Viewer.Win.Viewer
                    DViewer1.Name = "aViewer"
                    DViewer1.Dock = DockStyle.Fill
                    ' The PDF file name is the company name after ReplaceUnwantedCharaters,
                    ' followed by ".pdf".
                    Dim strFileToSave As String = clExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) & ".pdf"
                    DViewer1.Document = arVendorRecon.Document

                    ' The report is run before the export so the viewer document has pages to
                    ' write.
                    arVendorRecon.Run(False)

                    ' The subject text passed to the export reads as the vendor term plus "
                    ' Reconciliation from " plus the company name.
                    Call clExportReports.arSectionExportToPDF(strFileToSave, DViewer1.Document, True, Nothing, mSystemVariables.PL_NameVendors & " Reconciliation from " & mSysVariables.PL_CurrentCompanyName, "", False, clExportReports.EnumPasswordType.None)
                    Try
                        GC.WaitForPendingFinalizers()
                        GC.Collect()
                    Catch
                    End Try

                Catch ex As Exception
                    Dim HelpForm As New System.Windows.Forms.Form
                    mSystemVariables.ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
                    mSystemVariables.ErrorDialog.Show(ex, HelpForm, False)

                End Try

            End If

        End Sub

        ''' <summary>
        ''' Builds the report data set from grid rows that have a reason and a nonzero debit or
        ''' credit. Dates are formatted as culture short dates and amounts with "N". The rows are
        ''' then sorted by Source, so sources "B" and "A" come out as A then B.
        ''' </summary>
        Private Function uFillData(blnReconciled As Boolean) As dsRecon

            'Fills the data set from the grid rows

            Try
                Dim dsRecon1 As New dsRecon

                Dim itmSources As ObservableCollection(Of TestObjectRecon) = dgDocItems.ItemsSource
                If itmSources Is Nothing = False Then
                    For i As Integer = 0 To itmSources.Count - 1
                        'This is a line item 
                        If itmSources(i).strReconReason IsNot Nothing And (itmSources(i).decCredit <> 0 Or itmSources(i).decDebit <> 0) Then
                            Dim row As DataRow = dsRecon1.tblRecon.Rows.Add()
                            row.Item(0) = itmSources(i).strReconReason.strName
                            row.Item(1) = itmSources(i).dteDate.ToString("d")
                            row.Item(2) = itmSources(i).strSource
                            ' "N" adds group separators and culture decimals, so 1234.5 prints as
                            ' 1,234.50 under an English culture. Sorting therefore works on text,
                            ' not on numbers.
                            row.Item(3) = itmSources(i).decDebit.ToString("N")
                            row.Item(4) = itmSources(i).decCredit.ToString("N")
                        End If
                    Next
                End If

                ' The DataView sorts on the Source column, and ToTable copies the rows out in that
                ' order.
                Dim dv1 As DataView = New DataView(dsRecon1.tblRecon) With {.Sort = " Source asc"}
                Dim dta1 As DataTable = dv1.ToTable()
                ' The first table is emptied and then refilled from the sorted copy, leaving the
                ' rows in Source order.
                dsRecon1.Tables(0).Clear()
                dsRecon1.Tables(0).Merge(dta1)


                Return dsRecon1
            Catch ex As Exception

                Throw ex

            End Try


        End Function
        ''' <summary>
        ''' Closes the window and ignores any exception raised while closing.
        ''' </summary>
        Private Sub mnuFileClose_Click(sender As Object, e As RoutedEventArgs) Handles mnuFileClose.Click

            Try
                Me.Close()
            Catch ex As Exception

            End Try

        End Sub

        Private Sub mnuNavHome_Click(sender As Object, e As RoutedEventArgs) Handles btnHome.Click, mnuNavHome.Click
            clCommon.BackToHome(Me)
        End Sub

        ''' <summary>
        ''' Shows who entered the recorded reconciliation and when. This works only after recording,
        ''' because the query is by lngVendorReconId.
        ''' </summary>
        Private Sub btnUserEntered_Click(sender As Object, e As RoutedEventArgs) Handles btnUserEntered.Click

            Try

                If bitIsrecorded = False Then
                    Try
                        ' The exception is thrown and caught on the spot so the message goes
                        ' through the shared error dialog.
                        Throw New InvalidUserOperationException("Document must be recorded to read user information.")
                    Catch ex As Exception
                        Dim HelpForm As New System.Windows.Forms.Form
                        mSystemVariables.ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
                        mSystemVariables.ErrorDialog.Show(ex, HelpForm, False)

                    End Try

                    Exit Sub

                End If

                Dim frmUser As frmUserEntered

                Try

                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If

                    Dim cmd As New SqlCommand

                    cmd.Connection = cn
                    cmd.CommandText = "SELECT dteSystemDate,strUserName FROM tblVendorRecon where lngVenReconId = @SQDocID"

                    cmd.Parameters.AddWithValue("@SQDocID", lngVendorReconId)

                    Using rdr As SqlDataReader = cmd.ExecuteReader

                        ' A missing row raises NoDataFoundException, which is shown through the
                        ' dialog.
                        If rdr.HasRows = False Then
                            Throw New NoDataFoundException("User / Document not found.")
                        End If

                        rdr.Read()

                        ' The reader returns dteSystemDate at index 0 and strUserName at index 1.
                        ' The form receives the user name first.
                        frmUser = New frmUserEntered(rdr.Item(1), rdr.Item(0))
                        rdr.Close()

                    End Using

                Catch ex As Exception
                    Dim HelpForm As New System.Windows.Forms.Form
                    mSystemVariables.ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
                    mSystemVariables.ErrorDialog.Show(ex, HelpForm, False)
                    ' Leaving here keeps frmUser from being shown when the query failed.
                    Exit Sub

                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch
                    End Try
                End Try

                frmUser.ShowDialog()

            Catch ex As Exception
                Dim HelpForm As New System.Windows.Forms.Form
                mSystemVariables.ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
                mSystemVariables.ErrorDialog.Show(ex, HelpForm, False)
            End Try

        End Sub

        ''' <summary>
        ''' The toolbar and the menu are stretched to the window width whenever the window is
        ''' resized.
        ''' </summary>
        Private Sub winVendorrecon_SizeChanged(sender As Object, e As SizeChangedEventArgs) Handles Me.SizeChanged, MyBase.SizeChanged
            tbtMain.Width = Me.Width
            Menu11.Width = Me.Width

        End Sub

        Private Sub tbtMain_SizeChanged(sender As Object, e As SizeChangedEventArgs) Handles tbtMain.SizeChanged

        End Sub

        ''' <summary>
        ''' A new recon date for the selected vendor resets the form, recomputes the ledger balance
        ''' as of that date and loads any reconciliation recorded for it. The handler does nothing
        ''' while no vendor is entered or a draft is recalled.
        ''' </summary>
        Private Sub dtpReconDate_EditValueChanged(sender As Object, e As EditValueChangedEventArgs) Handles dtpReconDate.EditValueChanged
            If String.IsNullOrWhiteSpace(txtVendorNumber.Text) = False Then
                If bitIsRecall = False Then
                    mdteReconDate = CDate(e.NewValue)
                    mstrVenorNo = txtVendorNumber.Text


                    ' Recording is enabled before RefreshForm so the blank row it builds is
                    ' editable.
                    btnRecord.IsEnabled = True
                    nudVendorBal.IsReadOnly = False
                    bitIsrecorded = False

                    RefreshForm()

                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If

                    ' The query sums non-reversed transaction lines with a journal date up to the
                    ' recon date. It uses decAmount when strCurrency is the home currency and
                    ' decAmountF otherwise, and ISNULL returns 0 when there are none. For example,
                    ' a home-currency line of 300 and a foreign line with decAmountF 50 give 350.
                    Dim cmd As New SqlCommand("SELECT ISNULL(SUM(CASE WHEN strCurrency = @HomeCurrency THEN tblVendTransDT.decAmount ELSE tblVendTransDT.decAmountF END),0) AS decBalDue" _
                                                  & " FROM tblVendTrans" _
                                                  & " INNER JOIN tblVendTransDT" _
                                                  & " ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID" _
                                                  & " WHERE tblVendTrans.strVendName = @SQVendorNo AND tblVendTransDT.bitReversed = 0" _
                                                  & " AND tblVendTransDT.dteJournalDate <= @SQReconDate", cn)

                    cmd.Parameters.AddWithValue("@SQVendorNo", txtVendorNumber.Text)
                    cmd.Parameters.AddWithValue("@SQReconDate", dtpReconDate.DateTime)
                    cmd.Parameters.AddWithValue("@HomeCurrency", mSystemVariables.PL_HomeCurrencyCode)

                    nudLedgerBal.EditValue = CDec(cmd.ExecuteScalar)
                    ' Resetting the statement balance raises its change handler, so the totals
                    ' follow the new ledger balance.
                    nudVendorBal.EditValue = 0D
                    ' If a reconciliation is recorded for this date, LoadReconData replaces the
                    ' computed ledger balance with the stored one and locks the form.
                    LoadReconData()

                    If bitIsrecorded = False Then
                        txtComment.Text = ""
                        txtComment.IsEnabled = True
                        nudVendorBal.IsReadOnly = False
                        btnSave.IsEnabled = True
                    Else
                        txtComment.IsEnabled = False
                        btnAdjust.IsEnabled = True
                        btnSave.IsEnabled = False
                    End If
                End If
            End If
        End Sub


        ''' <summary>
        ''' Recomputes the totals whenever the statement balance changes.
        ''' </summary>
        Private Sub nudVendorBal_EditValueChanged(sender As Object, e As EditValueChangedEventArgs) Handles nudVendorBal.EditValueChanged
            CalculateTotal()
        End Sub

        ''' <summary>
        ''' Keeps the Adjust menu entry in step with the button.
        ''' </summary>
        Private Sub btnAdjust_IsEnabledChanged(sender As Object, e As DependencyPropertyChangedEventArgs) Handles btnAdjust.IsEnabledChanged
            mnuEditAdjust.IsEnabled = btnAdjust.IsEnabled
        End Sub

        ''' <summary>
        ''' Reopens a recorded reconciliation for changes. Its rows are rebuilt as editable with a
        ''' blank row added, and saving and recording are enabled again. lngVendorReconId and
        ''' strTempGuid are kept, so a later record passes the same id and keeps the same
        ''' attachments.
        ''' </summary>
        Private Sub btnAdjust_Click(sender As Object, e As RoutedEventArgs) Handles btnAdjust.Click, mnuEditAdjust.Click

            btnAdjust.IsEnabled = False
            btnSave.IsEnabled = True
            txtComment.IsEnabled = True
            Me.nudLedgerBal.IsEnabled = True
            nudVendorBal.IsReadOnly = False
            Dim TestList As New ObservableCollection(Of TestObjectRecon)
            ' With no grid source, no rows are rebuilt, but recording is still enabled below.
            Dim itmSources As Collection(Of TestObjectRecon) = dgDocItems.ItemsSource
            If itmSources Is Nothing = False Then
                For i As Integer = 0 To itmSources.Count - 1
                    'This is a line item 
                    Dim ReconRow As New TestObjectRecon()
                    ReconRow.strReconReason = itmSources.Item(i).strReconReason
                    ReconRow.strSource = itmSources.Item(i).strSource
                    ReconRow.strComment = itmSources.Item(i).strComment
                    ReconRow.ReconReasonList = reconReasonList
                    ReconRow.dteDate = itmSources.Item(i).dteDate
                    ReconRow.decDebit = itmSources.Item(i).decDebit
                    ReconRow.decCredit = itmSources.Item(i).decCredit
                    ReconRow.IsEnabledReconcilling = True
                    TestList.Add(ReconRow)
                Next
                Dim ReconRow1 As New TestObjectRecon()
                ReconRow1.ReconReasonList = reconReasonList
                ReconRow1.dteDate = dtpReconDate.DateTime
                ReconRow1.IsEnabledReconcilling = True
                TestList.Add(ReconRow1)
                Me.dgDocItems.ItemsSource = Nothing
                Me.dgDocItems.ItemsSource = TestList

            End If
            ' Enabling recording raises btnRecord_IsEnabledChanged, which enables the menu entry
            ' and column editing.
            btnRecord.IsEnabled = True
            bitIsrecorded = False
        End Sub

        ''' <summary>
        ''' The statement, unreconciled, reconciled and variance boxes follow the enabled state of
        ''' the ledger box, so code elsewhere toggles only nudLedgerBal.
        ''' </summary>
        Private Sub nudLedgerBal_IsEnabledChanged(sender As Object, e As DependencyPropertyChangedEventArgs) Handles nudLedgerBal.IsEnabledChanged
            Me.nudVendorBal.IsEnabled = Me.nudLedgerBal.IsEnabled
            Me.nudUnreconcilied.IsEnabled = Me.nudLedgerBal.IsEnabled
            Me.nudReconcilied.IsEnabled = Me.nudLedgerBal.IsEnabled
            Me.nudVariance.IsEnabled = Me.nudLedgerBal.IsEnabled
        End Sub
    End Class

End Namespace
