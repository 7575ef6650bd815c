' Holds the state of the bank manager user control and builds the document numbers it gives to
' batches, journal entries, payments and receipts. Three helpers format in-memory counters for
' journal, payment and receipt numbers. GetNextDocNumber reads the next batch number from
' tblLastIDs through the shared connection cn, can write that number back, and refreshes the
' receipts-on-sales-order company option. All four use one layout: a type prefix, an optional
' per-user prefix from PL_oCurrentUser, then the counter left-padded with zeros to nine digits.
Imports DevExpress.XtraEditors
Imports System.Data.SqlClient
Imports C1.Win.C1Spell
Imports PalComLib.DB
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports PalComLib.Tx
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraRichEdit.Commands.Internal
Imports Palladium.DAL.Reports
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports Palladium.BusinessService
Imports Palladium.Entities
Imports DevExpress.Utils
Imports System.Net.Mail
Imports DevExpress.XtraEditors.ViewInfo
Imports NorreLio.Controls
Imports Palladium.ViewModels
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Controls
Imports NorreLio.Palladium.Common.FileManagement
Imports NorreLio.Palladium.Common.DBDataUtils
Imports NorreLio.Palladium.Common.Exceptions
Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf.Accessibility
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Form
Imports DevExpress.CodeParser
Imports DevExpress.PivotGrid.OLAP.Mdx

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl

#Region " Data Members "

    Private aReport As arBankManagerBatch
    Private dal As Global.Palladium.DAL.DAL
    Private strBankCurrencyCode As String
    Private parentForm As Windows.Forms.Form = Nothing
    ''' <summary>
    ''' Declared without a type, so it is an Object that starts as Nothing.
    ''' </summary>
    Friend CenterID = Nothing
    Friend blnLoading As Boolean = False
    Private dtePickerStartDate As DateTime  ' moved the local variable to form level
    Private dtePickerEndDate As DateTime    ' moved the local variable to form level
    Private dicMandatoryFields As Dictionary(Of String, Boolean)
    Friend imageNavigator As New ucImageNavigator
    Private companyOptions As New Global.Palladium.DAL.CompanyOptions

    Public dtImportedStatement As DataTable
    Public strImportedBankStatement As String
    ' PallComLib 
    Private blnAutoCenters As Boolean = False
    Private blnFromTaxLineButton As Boolean = False
    Private blnCenterAllocPerc As Boolean = False
    Private blnAutoProjects As Boolean = False
    Private blnCenterCalledByAuto As Boolean = False
    Public blnAllowLinkedJE As Boolean = False
    Private GLRPJDeptRequired As mEnums.PL_DepartmentReq
    Private intCentersRemoved As Integer = 0
    Public TypeList As New List(Of String)
    ''' <summary>
    ''' GetNextDocNumber fills this from tblLastIDs; if that query fails before the assignment, the
    ''' previous value stays.
    ''' </summary>
    Dim lngNextBMNumber As Long
    Dim blnFormLoading As Boolean = False
    Dim blnFNBIntrimVerified As Boolean = False
    Dim blnFNBIntrim As Boolean = False
    ' Nothing sets it: the allocation checks count zero-due lines too.
    Dim blnIgnoreZeroAllocations As Boolean = False
    Dim strDefCBPayments As String = ""
    Dim strDefCBReceipts As String = ""
    Dim oTaxCodesReceipts As clTaxCodes
    Dim oTaxCodesPayments As clTaxCodes
    Dim oCustomerExemptions As clTaxExemptions
    Dim oVendorExemptions As clTaxExemptions
    Dim oGLExemptions As clTaxExemptions   ' New exemption handling
    Private intCurrentID As Integer = 0
    Private strDeptVerify As String = "/"
    Dim blnWithHoldTaxEnabled As Boolean = False
    Private oTaxCodes As clTaxCodes
    Dim blnCalcCustExchange As Boolean = False  ' indicates whether Customer Exchange Rate should be recalculated
    Dim strTempGuid As String = String.Empty
    ''' <summary>
    ''' The three formatting helpers below add their increment to these counters and format them
    ''' without touching the database.
    ''' </summary>
    Dim lngNextRCNumber As Integer = 0
    Dim lngNextJENumber As Integer = 0
    Dim lngNextPYNumber As Integer = 0
    Private blnFlexAfterEditInProgress As Boolean = False
    Private blnWTChanged As Boolean = False
    Private blnDepositChanged As Boolean = False
    Private blnFromRecord As Boolean = False
    Dim paymentPlan As clPaymentPlan
    Private blnIsForeignBank As Boolean = False
    Private blnIsUpdatedDocNumber As Boolean = False
    Private blnUpdatingExchangeRate As Boolean = False
    Private blnRowChanged As Boolean = False
    Private drDoesNotMatch As DialogResult = DialogResult.None
    Private drTransDateA As DialogResult = DialogResult.None
    Private drTransDateB As DialogResult = DialogResult.None
    Private drApplyDeposits As DialogResult = DialogResult.None
    Private drRefund As DialogResult = DialogResult.None
    Private drProcessDiscount As DialogResult = DialogResult.None
    Private drDepartment As DialogResult = DialogResult.None
    Private drComment As DialogResult = DialogResult.None
    Private drBankTransferAmount As DialogResult = DialogResult.None
    Private intErrorLineNo As Integer = 0
    Private strRecordingErrors As String = ""
    Private blnRecorded As Boolean = False
    Private blnFireEvents As Boolean = True
    Private blnIsDebitNote As Boolean = False
    Private blnIsPrepayment As Boolean = False
    Private blnRecordBankManager As Boolean = False
    Private blnAllowReceiptOnSalesOrder As Boolean = False

    Private blnInvalidFile As Boolean = False
    Private blnDuplicateReceiptNumber As Boolean = False
    Private blnDuplicatePaymentNumber As Boolean = False
    Private blnDuplicateGLNumber As Boolean = False
    ' Bank Rec
    Private blnIsFNBInterim As Boolean = False

    Private blnImport As Boolean = True
    Private blnNewImport As Boolean = False
    Private blnOpenTransaction As Boolean = False

    Private oTaxLine As clTaxLine

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Advances the journal counter by AddIncrement and formats it. For example, with
    ''' lngNextJENumber at 42 and AddIncrement 1 the counter becomes 43, seven zeros are added, and
    ''' the result is JE-000000043.
    ''' </summary>
    Private Function GetNextDocNumberGL(Optional ByVal AddIncrement As Long = 0) As String
        Dim intCounter As Integer
        Dim strSuf As String
        Dim strLenVar As String

        lngNextJENumber += AddIncrement

        strLenVar = CStr(lngNextJENumber)

        strSuf = ""
        ' When the counter already has nine or more digits the range is empty and no zeros are
        ' added, so 1234567890 becomes JE-1234567890.
        For intCounter = 1 To 9 - Len(strLenVar)
            strSuf = strSuf & "0"
        Next

        ' The user's prefix goes before the zeros with its own dash, so prefix A and counter 43
        ' give JE-A-000000043.
        If Len(PL_oCurrentUser.JENumber) > 0 Then
            strSuf = PL_oCurrentUser.JENumber & "-" & strSuf
        End If

        Return "JE-" & strSuf & lngNextJENumber

    End Function
    ''' <summary>
    ''' Uses the same layout as the journal helper. With lngNextPYNumber at 9 and AddIncrement 1 it
    ''' returns PY-000000010, or PY-X-000000010 when the user's PYNumber is X.
    ''' </summary>
    Private Function GetNextDocNumberPayment(Optional ByVal AddIncrement As Long = 0) As String
        Dim intCounter As Integer
        Dim strSuf As String
        Dim strLenVar As String

        lngNextPYNumber += AddIncrement

        strLenVar = CStr(lngNextPYNumber)

        strSuf = ""
        For intCounter = 1 To 9 - Len(strLenVar)
            strSuf = strSuf & "0"
        Next

        If Len(PL_oCurrentUser.PYNumber) > 0 Then
            strSuf = PL_oCurrentUser.PYNumber & "-" & strSuf
        End If

        Return "PY-" & strSuf & lngNextPYNumber

    End Function

    ''' <summary>
    ''' Passing AddIncrement 0 formats the current receipt number without advancing it; for example,
    ''' a counter of 120 gives RC-000000120.
    ''' </summary>
    Private Function GetNextDocNumberReceipts(Optional ByVal AddIncrement As Long = 0) As String
        Dim intCounter As Integer
        Dim strSuf As String
        Dim strLenVar As String

        lngNextRCNumber += AddIncrement

        strLenVar = CStr(lngNextRCNumber)

        strSuf = ""
        For intCounter = 1 To 9 - Len(strLenVar)
            strSuf = strSuf & "0"
        Next

        If Len(PL_oCurrentUser.RCNumber) > 0 Then
            strSuf = PL_oCurrentUser.RCNumber & "-" & strSuf
        End If

        Return "RC-" & strSuf & lngNextRCNumber

    End Function

    Private blnIsCustomLayout As Boolean = False
    ''' <summary>
    ''' Nothing for a Decimal is zero, so the rate starts at 0.
    ''' </summary>
    Private decRate As Decimal = Nothing
    Private TransG As SqlTransaction = Nothing
    Private blnRecordingBM As Boolean = False
    Private isFocusedRowChangeFire As Boolean = False

    ''' <summary>
    ''' Gets the next batch number as one more than the stored maximum. When UpdateLastID is set it
    ''' stores that number back. It also reloads blnAllowReceiptOnSalesOrder, then formats the
    ''' result as BM-, the optional user prefix, and the zero-padded number.
    ''' </summary>
    Private Function GetNextDocNumber(Optional ByVal UpdateLastID As Boolean = False, Optional ByVal Trans As SqlTransaction = Nothing) As String

        Dim strSQL As String
        Dim cmdSQL As SqlCommand

        Dim intCounter As Integer
        Dim strSuf As String
        Dim strLenStr As String

        Dim blnTransaction As Boolean = False

        ' A supplied transaction means the caller owns the connection's lifetime, which decides
        ' whether the Finally block closes it.
        If Not IsNothing(Trans) Then blnTransaction = True

        If cn.State <> ConnectionState.Open Then
            cn.Open()
        End If

        Try

            ' get the next available bank manager batch number in the TBLLASTIDS table
            strSQL = "SELECT ISNULL(MAX(lngBMNumber), 0) + 1 FROM tblLastIDs"
            ' SqlClient refuses to run a command on a connection with a pending local transaction
            ' unless the command is enlisted in it, so Trans is passed to each command here.
            cmdSQL = New SqlCommand(strSQL, cn, Trans)
            Using rdr = cmdSQL.ExecuteReader
                rdr.Read()
                ' ISNULL turns the MAX of an empty table or null column into 0, so the first batch
                ' number is 1.
                lngNextBMNumber = rdr(0)
                rdr.Close()
            End Using

            ' update the lngBMNumber column in tblLastIDs?
            If UpdateLastID Then
                ' The statement has no WHERE clause, so every row of tblLastIDs gets the new
                ' number.
                strSQL = "UPDATE tblLastIDs SET lngBMNumber = @lngBMNumber"
                cmdSQL = New SqlCommand(strSQL, cn, Trans)
                cmdSQL.Parameters.AddWithValue("@lngBMNumber", lngNextBMNumber)
                cmdSQL.ExecuteNonQuery()
            End If

            strSQL = "SELECT bitARReceiptsOnSalesOrder FROM tblCoOpts"
            cmdSQL = New SqlCommand(strSQL, cn, Trans)
            ' A side effect each call: the company option is refreshed along with the number.
            blnAllowReceiptOnSalesOrder = cmdSQL.ExecuteScalar

        Catch ex As Exception
            ' In a String function this returns "0". Formatting is skipped, but the Finally block
            ' still runs.
            GetNextDocNumber = 0
            Exit Function
        Finally
            Try
                ' The connection stays open inside a caller's transaction, because closing it
                ' would end that transaction before the caller commits. Errors while closing are
                ' swallowed.
                If blnTransaction = False AndAlso cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        strSuf = ""
        strLenStr = CStr(lngNextBMNumber)

        ' Pads to nine digits; batch 7 gets eight zeros.
        For intCounter = 1 To 9 - Len(strLenStr)

            strSuf = strSuf & "0"

        Next

        If Len(PL_oCurrentUser.BMNumber) > 0 Then
            strSuf = PL_oCurrentUser.BMNumber & "-" & strSuf
        End If

        ' For example, batch 7 with no user prefix gives BM-000000007, and with BMNumber B gives
        ' BM-B-000000007.
        GetNextDocNumber = "BM" & "-" & strSuf & lngNextBMNumber
    End Function

End Class
End Namespace
