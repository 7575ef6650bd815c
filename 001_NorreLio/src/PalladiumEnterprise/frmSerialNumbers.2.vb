' Drives a dialog that assigns serial or lot numbers to one document line. The constructor copies
' the line's settings into private fields. The caller sets the Friend fields, such as
' decUnassigned, blnCreditBtnSelected, blnManReversal and blnWIPReturn, before the form is shown,
' because Load reads them. Load then shapes the grid, list view, labels and build controls from
' those fields and from the transaction type, and decides whether searching is allowed. OK removes
' empty rows and checks lot numbers, bin locations and per-bin quantities, and it returns
' DialogResult.OK only when every check passes.
Imports System.Data.Odbc
Imports Palladium.Views
Imports System.Data.SqlClient
Imports Palladium.Shared
Imports C1.Win.C1FlexGrid
Imports Palladium.DAL
Imports System.Data.Common
Imports Palladium.Common
Imports Palladium.BusinessService


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSerialNumbers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read in Load as the starting unassigned quantity; it is also copied into decOriginalQty
    ''' there, so it must be set before the form is shown.
    ''' </summary>
    Friend decUnassigned As Decimal = 0
    Friend blnCreditBtnSelected As Boolean = False
    Friend blnWIPReturn As Boolean = False
    Friend blnManReversal As Boolean = False
    Friend strManRevJobNumber As String = ""
    Friend strPickTicketNum As String = ""
    Friend blnAutoLoad As Boolean = False
    Friend intGRVAccrualType As Integer = 1
    Friend intDAAccrualType As Integer = 1

    ''' <summary>
    ''' The private fields below are filled only by the constructor and are read by Load and the OK
    ''' handler.
    ''' </summary>
    Private blnPosted As Boolean = False
    Private strDocNumber As String = ""
    Private strPONumber As String = ""
    Private strPartNumber As String = ""
    Private strLocation As String = ""
    Private strUnit As String = ""
    Private strNameConv As String = ""
    Private strInvSerialType As String = ""
    Private intLineNo As Integer = 0
    Private decQuantity As Decimal = 0
    Private intMin As Integer = 0
    Private intMax As Integer = 0
    Private intFormat As Integer = 0
    Private intType As Integer = 0
    Private intExpiryDateAuth As Integer = 0
    Private blnMethod As Boolean = False
    Private blnExpiryDate As Boolean = False
    Private blnPickTicket As Boolean = False
    Private blnSalesOrder As Boolean = False
    Private blnSalesInvoice As Boolean = False
    Private strDimProCode As String = ""
    Private blnDimensions As Boolean = False
    Private blnDPSingleSN As Boolean = False
    Private IsAutoCreateLotNo As Boolean = False
    Private strAffectedModule As String = ""
    Private intLotNoStartsFrom As Integer = 0
    Private intNextLotNumber As Integer = 0
    Private blnCreditNoteFromInvoice As Boolean = False
    Private blnSelectedFromExistingLotNumbers As Boolean = False
    Private blnAutoAssign As Boolean = False
    Private blnLotOverUnder As Boolean = False
    Private decOriginalQty As Decimal = 0
    ''' <summary>
    ''' True from the start of Load until its layout work is done, just before the DPI step.
    ''' </summary>
    Private blnLoading As Boolean = False
    Private blnImporting As Boolean = False
    Private blnAccountsPayable As Boolean = False
    Friend blnCancelAutoBuild As Boolean = False

    ''' <summary>
    ''' Dimension profile lines, owned by the form and created empty.
    ''' </summary>
    Friend DimensionsList As New List(Of LineDimensionProfile)
    Friend strBinIds As String = ""
    Friend bitCreateSerialForceFully As Boolean = False
    Friend blnConvertingDA As Boolean = False
    ''' <summary>
    ''' Replaced by the constructor argument, so it is Nothing when the caller omits it; the OK
    ''' handler tests for Nothing before using it.
    ''' </summary>
    Public listAvailableInvBinQty As New List(Of InvBinExt)
    Public strAccrualDocNumber As String = ""
    Public blnAdjusting As Boolean = True
    Private blnIsFirstTimeLoad As Boolean = True
    ''' <summary>
    ''' Multiplier applied to each bin's issue quantity in the OK check; zero means the issue
    ''' quantity is compared unscaled.
    ''' </summary>
    Friend decConvertionFactorValue As Decimal = 0

    ''' <summary>
    ''' Overwritten by the constructor, so when TransactionDate is omitted this holds
    ''' DateTime.MinValue, the default of Nothing for a date, not Now.
    ''' </summary>
    Public dtTransactionDate As DateTime = Now
    Public intExpireDays As Integer = 1


    Friend Sub New(ByVal Posted As Boolean, ByVal DocumentNumber As String, ByVal LineNo As Integer, ByVal PartNumber As String,
                   ByVal Location As String, ByVal Quantity As Decimal, ByVal MinCharacters As Integer, ByVal MaxCharacters As Integer,
                   ByVal SerialNumFormat As Integer, ByVal AssignMethod As Boolean, ByVal SerialLotType As Integer, ByVal TrackExpiryDate As Boolean,
                   ByVal ExpiryDateAuthorization As Integer, ByVal TranTypes As TranType, ByVal PONumber As String, Optional InvSerialType As String = "",
                   Optional ByVal DimProCode As String = "", Optional Dimensions As Boolean = False, Optional AccountsPayable As Boolean = False,
                   Optional ByVal DPSingleSN As Boolean = False, Optional ByVal PickTicket As Boolean = False, Optional ByVal SalesOrder As Boolean = False,
                   Optional ByVal BinIds As String = "", Optional ByVal CreateSerialForceFully As Boolean = False,
                   Optional ByVal listAvailableInvBinQty As List(Of InvBinExt) = Nothing,
                   Optional ByVal SalesInvoice As Boolean = False, Optional AdjustMode As Boolean = False, Optional IsAutoCreateNo As Boolean = False,
                   Optional ByVal AffectedModule As String = "", Optional ByVal intLotNumberStartsFrom As Integer = 0,
                   Optional ByVal blnIsCreditNoteFromInvoice As Boolean = False, Optional ByVal NextLotNumber As Integer = 1, Optional ByVal TransactionDate As DateTime = Nothing, Optional ByVal ExpireDays As Integer = 1)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        blnPosted = Posted
        strDocNumber = DocumentNumber
        strPONumber = PONumber
        intLineNo = LineNo
        strPartNumber = PartNumber
        strLocation = Location
        decQuantity = Quantity
        intMin = MinCharacters
        intMax = MaxCharacters
        intFormat = SerialNumFormat
        blnMethod = AssignMethod
        intType = SerialLotType
        blnExpiryDate = TrackExpiryDate
        intExpiryDateAuth = ExpiryDateAuthorization
        ' TransactionType is not declared here but is set here, and it steers both Load and the OK
        ' validation.
        TransactionType = TranTypes
        IsAutoCreateLotNo = IsAutoCreateNo
        strAffectedModule = AffectedModule
        intLotNoStartsFrom = intLotNumberStartsFrom
        blnCreditNoteFromInvoice = blnIsCreditNoteFromInvoice
        intNextLotNumber = NextLotNumber
        strInvSerialType = InvSerialType
        strDimProCode = DimProCode
        blnDimensions = Dimensions
        blnAccountsPayable = AccountsPayable
        blnDPSingleSN = DPSingleSN
        blnPickTicket = PickTicket
        blnSalesOrder = SalesOrder
        blnSalesInvoice = SalesInvoice
        blnAdjusting = AdjustMode
        ' A Nothing bin id string is stored as String.Empty, so later string use never sees
        ' Nothing.
        strBinIds = IIf(BinIds Is Nothing, String.Empty, BinIds)
        bitCreateSerialForceFully = CreateSerialForceFully
        ' Me is needed because the parameter has the same name as the field and would otherwise
        ' shadow it.
        Me.listAvailableInvBinQty = listAvailableInvBinQty
        Me.dtTransactionDate = TransactionDate
        Me.intExpireDays = ExpireDays
    End Sub

    Private Sub frmSerialNumbers_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Marks the form as closing on every close path, including OK and Cancel; code holding the
        ' form can read Tag to tell.
        Me.Tag = "Closing"
    End Sub

    Private Sub frmSerialNumbers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        '----------------------------------------------------------------------
        ' This inventory build form manages the Enabled And Tooltip properties
        ' of the other non-flexgrid and toolstrip components manually.
        blnLoading = True
        ' Type 1 means lots. For serials, column 4 gets an ellipsis editor only when dimensions
        ' are on; otherwise columns 4 and 15 are hidden.
        If intType = 1 Then
            strNameConv = "Lot"
            flxSerialNumbers.Cols(15).Visible = False
        Else
            strNameConv = "Serial"
            If blnDimensions = True Then
                flxSerialNumbers.Cols(4).ComboList = "..."
            Else
                flxSerialNumbers.Cols(4).Visible = False
                flxSerialNumbers.Cols(15).Visible = False
            End If
        End If
        '-----------------------
        Me.Text = "Assign " & strNameConv & " Numbers"
        ToolStripLabel1.Text = strNameConv & " Number Start:"
        Me.lvwSerialNumbers.Columns(0).Text = "Select Available " & strNameConv & " Numbers"
        Me.flxSerialNumbers(0, 3) = strNameConv & " Number"
        ' The grid already holds rows when Load runs; the unit comes from column 5 of the first
        ' data row, and it stays empty when there is only the header row.
        If flxSerialNumbers.Rows.Count > 1 Then strUnit = flxSerialNumbers(1, 5)
        Me.Text = Me.Text & " - " & strPartNumber

        '----------------------------------------------------------------------
        ' Now populate all settings to form controls.
        Me.txtMinChar.Text = intMin
        Me.txtMaxChar.Text = intMax
        ' The same intFormat value maps to different labels depending on auto-creation. For
        ' example, 1 shows Alpha-Numeric for manual entry but Date/Number for auto-created lot
        ' numbers. A value outside the listed cases leaves the text unchanged.
        If IsNothing(IsAutoCreateLotNo) OrElse IsAutoCreateLotNo = False Then
            Select Case intFormat
                Case -1
                    txtFormat.Text = "All Characters"
                Case 0
                    txtFormat.Text = "Alpha"
                Case 1
                    txtFormat.Text = "Alpha-Numeric"
                Case 2
                    txtFormat.Text = "Numeric"
            End Select
        Else
            Select Case intFormat
                Case 0
                    txtFormat.Text = "Numbers Only"
                Case 1
                    txtFormat.Text = "Date/Number"
                Case 2
                    txtFormat.Text = "Number/Date"
            End Select
        End If
        decOriginalQty = decUnassigned
        'POP-260 Sprint 8
        If IsNothing(IsAutoCreateLotNo) OrElse IsAutoCreateLotNo = False Then
            ' Manual building is blocked for the Alpha format. With auto-creation, manual start
            ' text and the increment choice are disabled, and Build is always enabled.
            If intFormat = 0 Then
                txtBuild.ReadOnly = True
                btnBuild.Enabled = False
                txtBuild.ToolTipText = "Unavailable When Format Has Been Setup As (Alpha)"
            End If
        Else
            txtBuild.Enabled = False
            cboAutoIncrement.Enabled = False
            btnBuild.Enabled = True
        End If
        '-----------------------------------------------------------------------
        ' Inventory Adjustment requires 'Under  / Allocated' and 'Over / Unassigned' adjustment functionality.
        If intType = 1 Then
            '//POP-536 disabling Checking and getting value from Warehouse behavior preferences
            blnLotOverUnder = FetchLotOverUnder()
            flxSerialNumbers.Cols(4).AllowEditing = True
            cboAutoIncrement.SelectedIndex = 1
            ' Both spinners start at the caller's unassigned quantity; nudGenerate is the amount a
            ' build would create.
            nudUnassigned.Value = decUnassigned
            nudGenerate.Value = decUnassigned
        Else
            If blnDimensions = True Then
                flxSerialNumbers.Cols(4).AllowEditing = True
                ' For dimension serials with nothing to assign, the unassigned spinner and its
                ' label are disabled.
                If decOriginalQty = 0 Then
                    lblUnassignedQty.Enabled = False
                    nudUnassigned.Enabled = False
                End If
                ' Single-serial dimension profiles cannot insert or delete rows, and the row count
                ' controls are hidden.
                If blnDPSingleSN = True Then
                    InsertRowAboveToolStripMenuItem.Visible = False
                    DeleteRowToolStripMenuItem.Visible = False
                    lblRowCount.Visible = False
                    txtRowCount.Visible = False
                End If
            Else
                '----------------------------------------------------------------
                ' Hide Redundant Quantity Columns For Non-Dimension Product Codes.
                lvwSerialNumbers.Columns(1).Width = 0
                lvwSerialNumbers.Columns(3).Width = 0
                nudUnassigned.DecimalPlaces = 0
                nudGenerate.DecimalPlaces = 0
                InsertRowAboveToolStripMenuItem.Visible = False
                lblRowCount.Visible = False
                txtRowCount.Visible = False
            End If
            ' The auto-increment and alpha start controls apply only to lots, so serials always
            ' hide them.
            lblAutoIncrement.Visible = False
            cboAutoIncrement.Visible = False
            lblAlphaStart.Visible = False
            txtAlphaStart.Visible = False
            nudUnassigned.Value = decUnassigned
            nudGenerate.Value = decUnassigned
        End If
        '------------------------------------------------------------------------
        ' Hide Redundant Expiry Date Column.
        If blnExpiryDate = True Then
            ' Column 3 width depends on the mix of columns still visible: lots use 320 with expiry
            ' and 350 without; serials use 410 with expiry, and without it 270 with dimensions or
            ' 440 without.
            flxSerialNumbers.Cols(7).AllowEditing = True
            If intType = 1 Then
                flxSerialNumbers.Cols(3).Width = 320
            Else
                flxSerialNumbers.Cols(3).Width = 410
            End If
        Else
            lvwSerialNumbers.Columns(2).Width = 0
            flxSerialNumbers.Cols(7).Visible = False
            If intType = 1 Then
                flxSerialNumbers.Cols(3).Width = 350
            Else
                '----------------------------------
                If blnDimensions = True Then
                    flxSerialNumbers.Cols(3).Width = 270
                Else
                    flxSerialNumbers.Cols(3).Width = 440
                End If
                '----------------------------------
            End If
        End If
        '------------------------------------------------------------------------
        ' All Credit From Invoice, Assign Then Build.
        If Me.blnCreditBtnSelected = True Then
            ' A credit on a purchase invoice with no available numbers listed jumps into the
            ' search-enabling branch. Every other credit skips both that branch and the disabling
            ' of the available-numbers list.
            If Me.TransactionType = TranType.PurchaseInvoice And lvwSerialNumbers.Items.Count = 0 Then 'Sprint 21 - pos-121
                GoTo AllowSearch
            Else
                GoTo SkipBuild
            End If
        End If
        '-------------------------------------------------------------------------
        ' All Auto Created Numbers, Build Then Assign.
        If Me.TransactionType = TranType.GRV Or Me.TransactionType = TranType.PurchaseInvoice Or Me.TransactionType = TranType.InvAssembledItems _
            Or Me.TransactionType = TranType.InvRepackagedItems Or Me.TransactionType = TranType.InventoryAdjIn Or
            (blnManReversal = False And (Me.TransactionType = TranType.InvManufactureAssembly And blnWIPReturn = False)) Then
            ' These transaction types create new numbers, so picking from existing numbers is
            ' switched off. Manufacture assembly counts only when it is neither a manual reversal
            ' nor a WIP return.
            lvwSerialNumbers.Enabled = False
        Else
AllowSearch:
            txtSearch.Enabled = True
            btnSearch.Enabled = True
            If Me.flxSerialNumbers.Rows.Count > 1 Then
                ' The search runs on load only when the grid holds at least one data row.
                DoSearch()
            End If
        End If

SkipBuild:
        'Issue fix for 8793
        If PL_BinAllow Then
            ' With bins enabled, these types lock the bin column unless forced serial creation was
            ' requested; all other types may edit it. Without bins, the column is hidden.
            If Me.TransactionType = TranType.InventoryAdjIn Or Me.TransactionType = TranType.InventoryAdjOut Or
               Me.TransactionType = TranType.InvTransferIn Or Me.TransactionType = TranType.InvTransferOut Or
               Me.TransactionType = TranType.SalesInvoice Or Me.TransactionType = TranType.DA Or
               (Me.TransactionType = TranType.InvManufactureComponents And blnMethod = False) Then
                flxSerialNumbers.Cols(2).AllowEditing = False   'POP-193
                If bitCreateSerialForceFully = True Then
                    flxSerialNumbers.Cols(2).AllowEditing = True
                End If
            Else
                flxSerialNumbers.Cols(2).AllowEditing = True
            End If
        Else
            flxSerialNumbers.Cols(2).Visible = False
        End If

        ' Focus starts on the number cell of the first data row.
        flxSerialNumbers.Select(1, 3, True)
        GoodToGo(False)
        '-------------------------------------------------------------------------
        If nudUnassigned.Value < 0 Then
            If blnDPSingleSN = False Then
                flxSerialNumbers.AllowDelete = True
            End If
            If intType = 0 And blnDimensions = False Then
                If nudUnassigned.Value < 0 Then
                    DeleteRowToolStripMenuItem.Visible = True
                End If
            End If
        End If
        blnLoading = False
        ' Get PC DPI Scale and Resize COntrols
        Dim DPISCALE As Integer   '-- 100 // 125 // 150 // 200
        ''----------------------------------------------------
        ' ''**Get Screen DPI Scale
        Using g As Graphics = Me.CreateGraphics()
            ' DpiX is dots per inch, not a percentage. At 125% Windows scaling it is 120, which
            ' passes the test below, while 96 and 144 do not.
            DPISCALE = CInt(g.DpiX)
            Dim dpiy As Integer = CInt(g.DpiY)
        End Using
        ' ''----------------------------------------------------
        If 100 < DPISCALE And 125 > DPISCALE Then
            'Exceptional Controls Not Wanted For Resizing
            Dim template As New List(Of String)
            ' The empty list means no control is excluded from the font change.
            Dim c As New FontResize
            c.ChangeFontSize(Me, template)
        End If
        ' ''----------------------------------------------------
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        '--------------------------------------------------
        Me.GoodToGo(False)
        '_________________________________________________________________________________
        ' Kludge to stop the duplicate forms    
        If OK_Button.Enabled = False Then
            Exit Sub
        End If
        '--------------------------------------------------
        If intType = 1 Then
            ''POP-536 disabling Checking and getting value from Warehouse behavior preferences
            If blnLotOverUnder = True Then
                ' Example: with 10 lots required and 3 still unassigned, the prompt reads 10.00
                ' required and 7.00 selected. Answering No returns and leaves the dialog open.
                If nudUnassigned.Value <> 0 Then
                    Dim decSelected As Decimal = decOriginalQty - decUnassigned
                    If MessageBox.Show("You Required " & decOriginalQty.ToString("#,##0.00") & " Lot Items And Have Selected " & decSelected.ToString("#,##0.00") & vbCrLf & vbCrLf & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                End If
            End If
            ' Rows are removed from the bottom up, so deleting a row never shifts the index of a
            ' row not yet visited. Only rows with an empty number and zero quantity are dropped.
            For X As Integer = (Me.flxSerialNumbers.Rows.Count - 1) To 1 Step -1
                If CStr(Me.flxSerialNumbers(X, 3)).Length = 0 And CDec(Me.flxSerialNumbers(X, 4)) = 0 Then
                    Me.flxSerialNumbers.Rows.Remove(X)
                End If
            Next
        Else
            If blnDimensions = True Then
                For X As Integer = (Me.flxSerialNumbers.Rows.Count - 1) To 1 Step -1
                    If CStr(Me.flxSerialNumbers(X, 3)).Length = 0 And CDec(Me.flxSerialNumbers(X, 4)) = 0 Then
                        Me.flxSerialNumbers.Rows.Remove(X)
                    End If
                Next
            End If
        End If
        '-------------------------
        If intType = 1 Then
            ' After the cleanup, a lot row that still carries a quantity must have a non-blank
            ' number; whitespace alone counts as blank. The first such row stops the OK.
            Dim intCount As Integer = (Me.flxSerialNumbers.Rows.Count - 1)
            For intRow As Integer = 1 To intCount
                If (String.IsNullOrWhiteSpace(Me.flxSerialNumbers(intRow, 3))) And (CDec(Me.flxSerialNumbers(intRow, 4)) <> 0) Then
                    MessageBox.Show("Lot Number Cannnot Be Blank For Line No. " & intRow.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            Next
        End If
        'Issue fix for 8793
        If (PL_BinAllow) Then
            ' Adjustments, transfers and stock in/out are exempt from bin checks. This list
            ' differs from the one in Load, which also covers sales invoices and DA.
            If Not Me.TransactionType = TranType.InventoryAdjIn And Not Me.TransactionType = TranType.InventoryAdjOut And
               Not Me.TransactionType = TranType.InvTransferIn And Not Me.TransactionType = TranType.InvTransferOut And
               Not Me.TransactionType = TranType.InventoryStockIn And Not Me.TransactionType = TranType.InventoryStockOut Then
                Dim intCount As Integer = (Me.flxSerialNumbers.Rows.Count - 1)
                For intRow As Integer = 1 To intCount
                    If CStr(Me.flxSerialNumbers(intRow, 2)).Length = 0 Then
                        MessageBox.Show("Bin Location Cannnot Be Blank For Line No. " & intRow.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                Next
                ' KAL-2929 Serial / Lot quantities must match the selected bin quantities.
                If (Not listAvailableInvBinQty Is Nothing) AndAlso listAvailableInvBinQty.Count > 1 Then
                    Dim isQtyMisMatch As Boolean = False
                    ' For each bin, the quantities in column 4 are summed over the grid rows whose
                    ' column 17 holds that bin's id. The sum is compared with the absolute issue
                    ' quantity. For example, an issue quantity of -2 with a factor of 12 needs
                    ' rows totalling 24 for that bin.
                    For Indx As Integer = listAvailableInvBinQty.Count - 1 To 0 Step -1
                        Dim lngBinId As Long = listAvailableInvBinQty(Indx).lngBinId
                        Dim decSerialCount As Decimal = 0
                        For Rx As Integer = Me.flxSerialNumbers.Rows.Count - 1 To 1 Step -1
                            If CLng(Me.flxSerialNumbers(Rx, 17)) = lngBinId Then
                                decSerialCount = decSerialCount + CDec(Me.flxSerialNumbers(Rx, 4))

                            End If
                        Next

                        If Not decConvertionFactorValue = 0 Then
                            If Not (decSerialCount = Math.Abs(listAvailableInvBinQty(Indx).decIssueQty * decConvertionFactorValue)) Then
                                isQtyMisMatch = True
                            End If
                        Else
                            If Not (decSerialCount = Math.Abs(listAvailableInvBinQty(Indx).decIssueQty)) Then
                                isQtyMisMatch = True
                            End If
                        End If
                    Next
                    ' Any single bin mismatch blocks OK. Only the lot case calls
                    ' ValidateGridAddNewIfNeeded before returning.
                    If isQtyMisMatch = True Then
                        If intType = 1 Then
                            MessageBox.Show("Lot Number Quantities Do Not Match Selected Bin Quantities", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            ValidateGridAddNewIfNeeded(False, False)
                        Else
                            MessageBox.Show("Serial Number Quantities Do Not Match Selected Bin Quantities", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                        Exit Sub
                    End If
                End If

            End If
        End If
        ' Reached only when every check above passes; each failed check exits earlier and leaves
        ' the form open.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Closes without any validation, and the grid is left as the user edited it.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
End Namespace
