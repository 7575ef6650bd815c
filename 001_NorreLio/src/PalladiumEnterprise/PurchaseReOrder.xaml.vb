' Backs a purchase reorder window that, on load, shows the current company name, refreshes the
' form, sets a one-month picker range and builds AP tax codes over the shared connection cn. It
' hides the grid's tax columns when tax is not set up, reads company approval options to pick the
' heading text, and loads process-job data when blnFromProcessJob is set. Any failure goes to the
' error dialog, and the connection is always closed afterwards.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winPurchaseReorder
    Inherits System.Windows.Window

    ''' <summary>
    ''' Built on load for AP tax over cn; its TaxNotSetup flag decides whether the TaxCode and
    ''' TaxRate columns show.
    ''' </summary>
    Private oTaxCodes As clTaxCodes
    Private oCustomerExemptions As clTaxExemptions
    Private parentForm As System.Windows.Forms.Form = Nothing
    Dim txtVendor As System.Windows.Controls.TextBox
    Dim txtPrice As System.Windows.Controls.TextBox
    Dim txtDiscount As System.Windows.Controls.TextBox
    Dim strVendCurrencyCode As String = ""
    Dim strTaxCode As String
    Public blnLoadingInv As Boolean = False
    Dim blnDontCalcTotals As Boolean = False

    Dim intReqDays As Integer = 0

    Friend TransactionType As PurchaseType

    ''' <summary>
    ''' Set on load to one month before the session date; dtePickerEndDate takes the current year
    ''' end.
    ''' </summary>
    Dim dtePickerStartDate As Date

    Dim dtePickerEndDate As Date

    Dim dtGotFocus As Boolean = False
    Dim strVendorDefaultTenderType As String = "Cash"
    Dim blnAPDefDept As Boolean = False
    Friend blnPosted As Boolean = False
    Dim blnQuoteApproved As Boolean = False
    Dim strVendorLocation As String = ""
    Dim blnARDefSP As Boolean = False
    Dim blnARDefDept As Boolean = False
    Dim SalesPerson As String = ""
    Dim lngNextInvoiceNumber As Long

    Dim lngNextSONumber As Long
    Dim lngNextQuoteNumber As Long
    Dim lngNextQuoteSystemNumber As Long
    Dim strDocNumber As String = ""

    Dim blnAdjusting As Boolean = False, blnAdjustingInv As Boolean = False
    Dim blnDTLinesChanged As Boolean = False
    Private blnClose As Boolean = False

    Dim strAutoSearch As String
    Private WithEvents aReport As GrapeCity.ActiveReports.Document.PageDocument

    Dim lngNextPRONumber As Long
    Dim ReferenceNumberRequired As mEnums.PL_RefReq
    Friend blnTaxCode As Boolean = False
    Dim closeflag As Boolean = False
    Dim ItemsSource As New DataTable()
    ''' <summary>
    ''' Must be set before the window loads, because Window_Loaded checks it only once, at its end,
    ''' to call LoadDataForProcessJob.
    ''' </summary>
    Public blnFromProcessJob As Boolean = False
    Public DocNumberPJ As String   'Datanumber
    Dim B_IsWarn As Boolean
    Dim Dec_WarnPercent As Decimal
    Dim oVendorExemptions As clTaxExemptions
    Dim FlagAddRow As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Window_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles MyBase.Loaded
        Try
            tslCoName.Text = mSysVariables.PL_CurrentCompanyName
            RefreshForm()
            dtePickerStartDate = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
            dtePickerEndDate = mSysVariables.dteCurrentYearEnds

            ' The tax code object is given cn, so the connection is opened before it is
            ' constructed.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            oTaxCodes = New clTaxCodes(modTxFunctions.PL_TaxType.PL_TAX_AP, cn)
            oCustomerExemptions = New clTaxExemptions
            If oTaxCodes.TaxNotSetup Then
                dgDetails.Columns("TaxCode").Visible = False
                dgDetails.Columns("TaxRate").Visible = False
            End If
            ' Checked again so the options query runs on an open connection whatever state the tax
            ' setup left it in.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' Only the first row is read; if the table is empty the three approval flags stay
            ' False and PL_IsVendAttchEmailPassword keeps its prior value.
            Dim cmd As SqlCommand = New SqlCommand("select blnPOApprovalsEnable,blnPROApprovalsPO,blnPROApprovalsPR,bitIsVendAttchEmailPassword from tblCoOpts", cn)
            Dim mblnPOApprovals As Boolean
            Dim mblnPROApprovalsPO As Boolean
            Dim mblnPROApprovalsPR As Boolean
            Using rd As SqlDataReader = cmd.ExecuteReader()
                If rd.HasRows Then
                    rd.Read()
                    mblnPOApprovals = rd.Item(0)
                    mblnPROApprovalsPO = rd.Item(1)
                    mblnPROApprovalsPR = rd.Item(2)
                    PL_IsVendAttchEmailPassword = rd.Item("bitIsVendAttchEmailPassword")
                    rd.Close()
                End If
            End Using

            ' PO approvals on, or both flags off, gives "Requisition"; only PROApprovalsPO on
            ' without PO approvals gives "Order". mblnPROApprovalsPR does not affect the label.
            If mblnPOApprovals Then
                lblRecord.Content = "Generate Purchase Requisition"
            ElseIf mblnPROApprovalsPO Then
                lblRecord.Content = "Generate Purchase Order"
            Else
                lblRecord.Content = "Generate Purchase Requisition"
            End If
            If blnFromProcessJob Then
                LoadDataForProcessJob()
            End If
        Catch ex As Exception
            ' A new, unshown form serves as the dialog's owner.
            Dim f As New System.Windows.Forms.Form
            ErrorDialog.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Call ErrorDialog.Show(ex, f, False)
        Finally
            ' Runs on success and failure alike, so cn never stays open after loading.
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Filters typed text to digits with one optional decimal point: "7" or "." passes, "a" is
    ''' rejected, and "." is rejected when the box already holds a dot.
    ''' </summary>
    Private Sub NumericTextBoxInput(ByVal sender As Object, ByVal e As System.Windows.Input.TextCompositionEventArgs)

        If Regex.IsMatch(e.Text, "^[0-9]*(?:\.[0-9]*)?$") AndAlso Not (e.Text = "." AndAlso CType(sender, System.Windows.Controls.TextBox).Text.Contains(e.Text)) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub dateEdit1_Popup(sender As Object, e As EventArgs)
        Dim popupWindow = TryCast(sender, DevExpress.Utils.Win.IPopupControl).PopupWindow
    End Sub

End Class
End Namespace
