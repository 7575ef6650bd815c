' Runs the sales form's open and close steps and links it to a cash-handling device. On load it
' clears shared SQL and location caches, builds the form, rescales fonts at some display DPIs, can
' prefill a credit request from the receipt screen, starts the device link for credit requests and
' invoices, and switches to an approval-only toolbar when a document is opened for approval. On
' close it asks before discarding unposted lines, deletes temporary documents keyed by two GUID
' strings while recording is still possible, and then closes the device connection. Device events
' reach three handlers, which record the inserted amount and pass on mode, status and error text
' through methods that queue themselves to the UI thread with BeginInvoke.
#Region "Imports"

Imports NorreLio.Palladium.Common
Imports System.IO
Imports Palladium.DAL
Imports Palladium.Controls
Imports System.Collections.Generic
Imports System.Drawing.Printing
Imports C1.Win.C1Command
Imports NorreLio.Palladium.Entities
Imports C1.win.c1report
Imports NorreLio.Palladium.ViewModels

Imports System.ComponentModel
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.DataAccess.Repository
Imports Palladium.ViewModels.HelperClasses.CashGuardIntegration

#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load compares this with ScanBarcode and ScanQRCode to choose how the new empty row of a
    ''' receipt-based credit request is started.
    ''' </summary>
    Public ReferenceProcessDocsSales As mEnums.PL_Processing
    ''' <summary>
    ''' Document number of temporary "POD" documents; when it is set, closing the form deletes every
    ''' matching document that the search finds.
    ''' </summary>
    Private strPODGuid As String
    ''' <summary>
    ''' Created by InitilizeCashGaurd; its events feed the handlers below, and the closing handler
    ''' closes its connection if it exists.
    ''' </summary>
    Public cashGuardHelper As CashGuardHelper
    ''' <summary>
    ''' Last amount the device reported; the status handler compares against it, so
    ''' SetCashGuardInsertedAmount runs only when the amount changes.
    ''' </summary>
    Public CashGuardInsertedAmount As Decimal
    Public CGMode As String
    Public CGStatus As String
    ''' <summary>
    ''' When True, load hides the normal toolbar and menu, shows the approve and decline controls,
    ''' and loads the document named by strApproverDocNumber.
    ''' </summary>
    Public blnLoadApproverDoc As Boolean
    Public strApproverDocNumber As String

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip

    Private Sub frmSales_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' A wait cursor means work is still running, so the close is refused outright.
        If Cursor = Cursors.WaitCursor Then
            e.Cancel = True
            Exit Sub
        End If

        Try

            ' Tag is set before the prompt so other code can see that the form is closing, and it
            ' is cleared again if the user cancels.
            Tag = "Closing"
            If Not blnPosted Then
                ' Row 0 is the header, so the scan starts at 1; the first row with text in column
                ' 1 brings up a single prompt and the loop then ends, so at most one question is
                ' asked.
                For lngRow As Integer = 1 To flxSales.Rows.Count - 1
                    If Len(CStr(flxSales.Item(lngRow, 1))) > 0 Then
                        Select Case MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                            Case Windows.Forms.DialogResult.No
                                Tag = ""
                                e.Cancel = True
                                Exit Sub
                            Case Else
                                Exit For
                        End Select
                    End If
                Next
            End If

            ' The inner Try/Finally closes the device connection even when the document cleanup
            ' throws.
            Try
            ' Cleanup runs when recording is still possible, unless an adjustment is in progress.
            If btnRecord.Enabled = True And (blnAdjustingInv = False And blnAdjusting = False) Then
                Dim PLDAL As New DAL(mSysVariables.PL_CurrentConnectionString)


                ' A null GUID skips the search; otherwise the search on document number and type
                ' "POD" returns each stored document, which is then deleted by ID.
                If Not IsNothing(strPODGuid) Then
                    Dim sd As New Global.Palladium.DAL.Document
                    sd.strDocumentNumber = strPODGuid
                    sd.strType = "POD"
                    Dim lstDocuments As List(Of Global.Palladium.DAL.Document) = PLDAL.Documents_Search(sd)

                    For Each doc As Global.Palladium.DAL.Document In lstDocuments
                        ' If a search or delete throws, the outer Catch ends the remaining document
                        ' cleanup and the form still closes.
                        PLDAL.Documents_Delete(doc.lngDocumentID.Value)
                    Next
                End If

                ' Temporary documents are searched with an empty type string rather than "POD".
                If Not IsNothing(strTempGuid) Then
                    Dim sd As New Global.Palladium.DAL.Document
                    sd.strDocumentNumber = strTempGuid
                    sd.strType = ""
                    Dim lstDocuments As List(Of Global.Palladium.DAL.Document) = PLDAL.Documents_Search(sd)

                    For Each doc As Global.Palladium.DAL.Document In lstDocuments
                        PLDAL.Documents_Delete(doc.lngDocumentID.Value)
                    Next
                End If
            End If
            Finally
            ' Errors while closing the device connection are swallowed so they cannot stop the
            ' form from closing.
            Try
                If cashGuardHelper IsNot Nothing Then
                    cashGuardHelper.CloseConnection()
                End If
            Catch ce As Exception
                'do nothing.
            End Try
            End Try



        Catch
            'Doesnt matter.
        End Try
    End Sub


    Private Sub frmSales_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shared caches are cleared before LoadTheForm runs, so each new sales form starts from
        ' empty collections.
        JSqlCommand.ClearSQLS()
        InteropHelper.LocationCount.Clear()
        InteropHelper.LocationStuff.Clear()
        InteropHelper.LocationUserCount.Clear()
        InteropHelper.TaxName.Clear()

        LoadTheForm()
        Dim ScreenDPI As Integer
        '---get the dpi
        Using ScreenMetrics = Me.CreateGraphics()
            ' DpiX is converted to Integer, and only the horizontal value drives the font scaling
            ' below.
            ScreenDPI = ScreenMetrics.DpiX
            Dim trash As Integer = ScreenMetrics.DpiY
        End Using
        ' Fonts are resized only for values strictly between 100 and 125; for example 120 dpi
        ' qualifies, while 96 and 144 do not.
        If 100 < ScreenDPI And 125 > ScreenDPI Then
            Dim changedcontrols As New List(Of String)
            Dim fr As New FontResize
            FontResize.ChangeFontSize(Me, changedcontrols)
        End If

        If TransactionType = SalesType.CreditRequest AndAlso blnIsCreditRequestFromReceiptScreen AndAlso Not String.IsNullOrWhiteSpace(customerNameFromReceipt) Then

            Try

                ' If ClearForm returns False, the whole Load handler exits, so device setup and
                ' approval mode below are skipped as well.
                If Not ClearForm(False, True) Then Exit Sub
                txtCustNumber.Text = customerNameFromReceipt
                SetCustomer(False, False, False)
                cboStatusType.Enabled = True
                txtShipTo.ReadOnly = False
                ' Setting the count to 1 and then to 2 leaves the header plus one fresh empty row
                ' for entry.
                flxSales.Rows.Count = 1
                flxSales.Rows.Count = 2
                flxSales.AllowEditing = True
                flxSales.AllowDelete = True

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                ClearForm(True, True)
                Exit Sub
            Finally
                ' The Finally runs even after the Catch's Exit Sub, so the customer description is
                ' fetched whenever a customer number is present and blnLaunchConvertDA is False;
                ' the flag is reset either way.
                If Not blnLaunchConvertDA Then
                    If txtCustNumber.Text.Length > 0 Then
                        GetCustomerDescription()
                    End If
                End If
                blnLaunchConvertDA = False
            End Try

            flxSales.Focus()
            ' Column 1 of the last row is selected so the scan step below acts on the new empty
            ' row.
            flxSales.Select(flxSales.Rows.Count - 1, 1, True)

            If ReferenceProcessDocsSales = mEnums.PL_Processing.ScanBarcode Then
                ' Barcode mode sends an Enter keystroke to the focused grid, while QR mode calls
                ' the cell-button handler directly for the same row and column.
                System.Windows.Forms.SendKeys.Send("{ENTER}")
            ElseIf ReferenceProcessDocsSales = mEnums.PL_Processing.ScanQRCode Then
                Dim rce As New C1.Win.C1FlexGrid.RowColEventArgs(flxSales.Rows.Count - 1, 1)
                flxSales_CellButtonClick(Nothing, rce)
            End If

        End If

        If TransactionType = SalesType.CreditRequest OrElse TransactionType = SalesType.Invoice Then
            'initilize cashguard.   
            InitilizeCashGaurd()
        End If

        btnViewPendingApproval.Visible = False
        If TransactionType = SalesType.CreditRequest Then
            btnViewPendingApproval.Visible = True
        End If

        If blnLoadApproverDoc Then
            Dim TotalCount As Integer = 0

            ' Every toolbar item is hidden first, and then only the approval controls are made
            ' visible again.
            For TotalCount = 0 To ToolStrip1.Items.Count - 1
                ToolStrip1.Items(TotalCount).Visible = False
            Next

            MenuStrip1.Visible = False

            btnApprove.Visible = True
            btnDecline.Visible = True
            btnFiles.Alignment = ToolStripItemAlignment.Right
            btnFiles.Visible = True
            cboApprovers.Visible = True
            lblApprovers.Visible = True
            ' The approver list is shown but locked against changes.
            cboApprovers.Enabled = False

            LoadDocument(strApproverDocNumber)
        End If

    End Sub

    Public Sub InitilizeCashGaurd()
        Try
            ' A failure anywhere in this setup goes to the error dialog and the form keeps
            ' loading; if only InitializeAPI fails, cashGuardHelper is already set and is still
            ' closed on exit.
            cashGuardHelper = New CashGuardHelper("CR_" + mSystemVariables.PL_oCurrentUser.UserName, "CS_" + mSystemVariables.PL_oCurrentUser.UserName)
            AddHandler cashGuardHelper.EventIntegrationStatusCall, AddressOf CashGuard_EventIntegrationStatusCall
            AddHandler cashGuardHelper.EventIntegrationErrorCall, AddressOf CashGuard_EventIntegrationErrorCall
            AddHandler cashGuardHelper.EventIntegrationLevelWarningCall, AddressOf CashGuard_EventIntegrationLevelWarningCall
            ' The handlers are attached before InitializeAPI, so any event raised once the API
            ' starts reaches them.
            cashGuardHelper.InitializeAPI()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub CashGuard_EventIntegrationErrorCall(ByVal errorCode As Int32, ByVal errorText As String, ByVal extInfo As String)
        ' The error arguments go unused; the helper's current mode, status and error log are
        ' passed on instead.
        SetCashGuardErrorStatus(cashGuardHelper.CGMode, cashGuardHelper.CGStatus, cashGuardHelper.CashGuardErrorLog)
    End Sub

    Private Sub CashGuard_EventIntegrationLevelWarningCall(ByVal warningType As CashGuardAPI.LevelWarning, ByVal denomination As Int32, ByVal numberOf As Int16, ByVal typeString As String, ByVal denominationString As String, ByVal warningMessage As String, ByVal extInfo As String)
        ' Here the warning message takes the place of the helper's error log.
        SetCashGuardErrorStatus(cashGuardHelper.CGMode, cashGuardHelper.CGStatus, warningMessage)
    End Sub

    Private Sub CashGuard_EventIntegrationStatusCall(ByVal amount As System.Decimal, ByVal status As CashGuardAPI.Status, ByVal mode As CashGuardAPI.StatusMode)
        Try
            If CashGuardInsertedAmount <> amount Then
                SetCashGuardInsertedAmount(amount)
                CashGuardInsertedAmount = amount
            End If
            ' Status and mode go to the helper before its CGMode and CGStatus are read on the next
            ' line.
            cashGuardHelper.GetCashGuardStatusAndMode(status, mode)
            SetCashGuardErrorStatus(cashGuardHelper.CGMode, cashGuardHelper.CGStatus, cashGuardHelper.CashGuardErrorLog)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Public Sub SetCashGuardInsertedAmount(amount As Decimal)
        Try
            ' Device events can arrive off the UI thread; the call is then queued to the UI thread
            ' with BeginInvoke, which returns without waiting, and the re-entered call stores the
            ' amount.
            If InvokeRequired Then
                Dim dlgHandler As New MethodInvoker(Sub() SetCashGuardInsertedAmount(amount))
                BeginInvoke(dlgHandler, amount)
            Else
                CashGuardInsertedAmount = amount
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Public Sub SetCashGuardErrorStatus(mode As String, status As String, errormsg As String)
        Try
            ' Uses the same marshalling as SetCashGuardInsertedAmount: when called off the UI
            ' thread, it queues itself there without blocking the device's thread.
            If InvokeRequired Then
                Dim dlgHandler As New MethodInvoker(Sub() SetCashGuardErrorStatus(mode, status, errormsg))
                BeginInvoke(dlgHandler, mode, status, errormsg)
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
End Class
End Namespace
