' Edits one employee record: number, name, PIN and fingerprint images, profit centre, linked
' customer and an item budget grid. GoodToGo re-checks the required fields after every relevant
' change and turns OK and the Previous/Next buttons on or off together. The constructor sets up
' the DAL and the two image navigators. Load fills the budget grid, reads the security switch from
' tblCoOpts and validates again. In the grid, part numbers typed or picked in column 2 are
' resolved against tblInv, and a spare row with a blank part number is kept for new entries.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mSystemVariables
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraBars
Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms
Imports System.Windows.Forms.ToolBar
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Public Class frmEmployee
    ''' <summary>
    ''' Captures the employee number shown when an existing record is opened; new records leave it
    ''' unset.
    ''' </summary>
    Private strEmpNumberInDB As String
    ''' <summary>
    ''' True from the constructor until the end of Load. While it is set, the profile option and
    ''' combo do not reload the grid, and PopulateEmpItemBudget's non-profile branch queries only
    ''' then.
    ''' </summary>
    Friend blnLoadingForm As Boolean = False
    Private intInvAdded As Integer = 0
    Private intLnkCustAdded As Integer = 0
    Private intInvUpdated As Integer = 0
    Private intLnkCustUpdated As Integer = 0
    Private dicMandatoryFields As Dictionary(Of String, Boolean)
    Friend lstCODTermNames As New List(Of String)
    Friend blnIsNew As Boolean = True
    ''' <summary>
    ''' When set, Load skips all budget grid setup, for new and existing records alike.
    ''' </summary>
    Friend blnIsOld As Boolean = False

    Private strEmpNumberSeg1Type As String = ""
    Private intEmpNameSeg1Count As Integer = 0
    Private strEmpNumberSeg2Type As String = ""
    Private intVendNameSeg2Count As Integer = 0


    Friend guidTempNumber As String = String.Empty
    Friend oFileList As List(Of clFile)


    Public imgNavigator As ucImageNavigator
    Public imgFingerprintNavigator As ucFingerprintNavigator

    Private dal As Global.Palladium.DAL.DAL

    ''' <summary>
    ''' Search text passed to the item picker. It is seeded from the part number cell and cleared
    ''' once the picker's results are written.
    ''' </summary>
    Private strAutoSearch As String = ""
    Public intAuthType As Integer = 2

    ''' <summary>
    ''' The loading flag is raised here, before Load, so events fired while the caller fills the
    ''' controls do not reload the grid.
    ''' </summary>
    Public Sub New(Optional ByVal IsNew As Boolean = False)
        MyBase.new()
        InitializeComponent()
        blnIsNew = IsNew

        blnLoadingForm = True

        dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

        Me.imgNavigator = New ucImageNavigator()
        Me.imgFingerprintNavigator = New ucFingerprintNavigator()

        Me.SuspendLayout()

        Me.hostImage.Dock = System.Windows.Forms.DockStyle.Fill
        hostImage.Child = Me.imgNavigator
        Me.imgNavigator.IsShowDefaultImageCBox = False
        ' The photo navigator holds one image, while the fingerprint navigator holds many;
        ' GoodToGo counts the fingerprint images.
        Me.imgNavigator.IsMultipleImageAllow = False
        Me.imgNavigator.MultipleImageValue.Clear()

        AddHandler imgNavigator.eventDisplayLogo, AddressOf eventDisplayLogohandler

        Me.hostImageFingerprint.Dock = System.Windows.Forms.DockStyle.Fill
        hostImageFingerprint.Child = Me.imgFingerprintNavigator
        Me.imgFingerprintNavigator.IsShowDefaultImageCBox = False
        Me.imgFingerprintNavigator.IsMultipleImageAllow = True
        Me.imgFingerprintNavigator.MultipleImageValue.Clear()

        ' Both navigators report to the same handler, so a change in either one refreshes the
        ' fingerprint images and revalidates.
        AddHandler imgFingerprintNavigator.eventDisplayLogo, AddressOf eventDisplayLogohandler
    End Sub

    Private Sub eventDisplayLogohandler()
        Me.imgFingerprintNavigator.SetImages()
        GoodToGo()
    End Sub

    Private Sub frmEmployee_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        blnLoadingForm = True
        ' For an existing record, the number already placed in the text box is captured before any
        ' editing.
        If blnIsNew = False Then
            strEmpNumberInDB = txtEmployeeNumber.Text
        End If

        ' This runs before tgpSecurity1.Enabled is set from tblCoOpts below, so the PIN checks
        ' here use the tab's designer state. GoodToGo runs again once the setting is applied.
        GoodToGo()
        If Not blnIsOld Then
            If blnIsNew Then
                imgNavigator.MultipleImageValue.Clear()
                imgNavigator.SetImages()
                imgFingerprintNavigator.MultipleImageValue.Clear()
                imgFingerprintNavigator.SetImages()

                ' Keeps only row 0, which every grid loop here treats as the header, so data rows
                ' start at 1.
                flxItems.Rows.Count = 1
                dtpBudgetDate.Value = DateTime.Now
                chkReferenceNo.Checked = mSystemVariables.PL_NonBudgetItemRefNo
                ValidateGridAddNewIfNeeded()
            Else
                PopulateEmpItemBudget()
            End If
        End If

        ' Only the horizontal DPI is tested: 101 to 124 triggers the font resize (120 does; 96 and
        ' 144 do not).
        Dim H As Integer
        Using gr As Drawing.Graphics = CreateGraphics()
            H = CInt(gr.DpiX)
            Dim W As Integer = CInt(gr.DpiY)
        End Using

        If H > 100 And H < 125 Then
            Dim lstFormControls As New List(Of String)
            Dim frmResize As New FontResize
            FontResize.ChangeFontSize(Me, lstFormControls)
        End If

        ' Opens the shared connection if needed; FlxAfterEdit's Finally is where this form closes
        ' it.
        If (mSystemVariables.cn.State <> ConnectionState.Open) Then
            mSystemVariables.cn.Open()
        End If

        Dim SQLSecuritySettings As String = "SELECT bitIREnforceSecurity FROM tblCoOpts"

        Dim Command As New SqlCommand(SQLSecuritySettings, mSystemVariables.cn)
        ' The value read from the first row of tblCoOpts decides whether PIN or fingerprint rules
        ' apply; the Else branch leaves grpFingerprints as it was.
        Dim Result As Boolean = Command.ExecuteScalar

        If Result = True Then
            tgpSecurity1.Enabled = True
            grpFingerprints.Enabled = True
        Else
            tgpSecurity1.Enabled = False

        End If
        GoodToGo()


        blnLoadingForm = False
    End Sub

    ''' <summary>
    ''' Scans data rows for a blank part number (column 2; Nothing counts as blank). With rows "A1"
    ''' and "B2" it appends a row with column 1 True and the rest empty. If any row is blank,
    ''' nothing is added, so repeated calls never stack spare rows.
    ''' </summary>
    Private Sub ValidateGridAddNewIfNeeded()
        ' If no row is missing a part number then add a new row
        Dim bNewCellNeeded As Boolean = True
        For intRowLoop As Integer = 1 To flxItems.Rows.Count - 1
            If Len(CStr(flxItems(intRowLoop, 2))) = 0 Then
                bNewCellNeeded = False
                Exit For
            End If
        Next

        If bNewCellNeeded = True Then
            Dim r As Row = flxItems.Rows.Add
            r(1) = True
            r(2) = ""
            r(3) = ""
            r(4) = ""
            r(5) = ""
            r(6) = ""
            r(7) = ""
        End If
    End Sub
    ''' <summary>
    ''' With the profile option set, the grid is cleared and reloaded for the chosen profile.
    ''' Otherwise it reloads with profile 0 only while loading; later calls leave the rows alone,
    ''' because the loop then runs over an empty table. Manual mode makes the grid editable and
    ''' keeps a spare row; other modes make it read-only and gray.
    ''' </summary>
    Public Sub PopulateEmpItemBudget()

        Dim dtEmpItemBudget As New DataTable

        If optProfile.Checked = True Then
            flxItems.Rows.Count = 1

            dtEmpItemBudget = dal.GetInventoryItemsBudget(False, CLng(cboProfile.SelectedValue), txtEmployeeNumber.Text, optManual.Checked)

        Else
            If blnLoadingForm = True Then
                flxItems.Rows.Count = 1

                dtEmpItemBudget = dal.GetInventoryItemsBudget(False, 0L, txtEmployeeNumber.Text, optManual.Checked)

            End If
        End If
        If IsNothing(dtEmpItemBudget) = False Then
            For intRowLoop As Integer = 0 To dtEmpItemBudget.Rows.Count - 1
                ' Add new row
                Dim r As Row = flxItems.Rows.Add
                ' Column layout shared with FlxAfterEdit: 1 selected, 2 part number, 3
                ' description, 4 category, 5 unit, 6 budget frequency, 7 budget quantity.
                r(1) = dtEmpItemBudget.Rows(intRowLoop).Item("bitSelected")
                r(2) = dtEmpItemBudget.Rows(intRowLoop).Item("strPartNumber")
                r(3) = dtEmpItemBudget.Rows(intRowLoop).Item("strDesc")
                r(4) = dtEmpItemBudget.Rows(intRowLoop).Item("strCategory")
                r(5) = dtEmpItemBudget.Rows(intRowLoop).Item("strUnit")

                r(6) = dtEmpItemBudget.Rows(intRowLoop).Item("strBudgetFrequency")
                r(7) = dtEmpItemBudget.Rows(intRowLoop).Item("decBudgetQty")
            Next
        End If
        ' Add new row:
        If optManual.Checked = True Then
            ValidateGridAddNewIfNeeded()

            flxItems.AllowEditing = True
            flxItems.BackColor = Drawing.Color.FromKnownColor(KnownColor.Control)
        Else
            flxItems.AllowEditing = False
            flxItems.BackColor = Drawing.Color.FromKnownColor(KnownColor.LightGray)
        End If
    End Sub
    ''' <summary>
    ''' After StripCharsFromNumber, exactly ten characters are reformatted, e.g. "0123456789"
    ''' becomes "(012) 345-6789"; any other length is left as typed.
    ''' </summary>
    Private Sub txtPhone_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPhone.Leave
        Dim strCellNumber As String = txtPhone.Text
        strCellNumber = NorreLio.Palladium.Common.Settings.mSysFunctions.StripCharsFromNumber(strCellNumber)
        If Len(strCellNumber) = 10 Then
            txtPhone.Text = "(" & Mid$(strCellNumber, 1, 3) & ") " & Mid$(strCellNumber, 4, 3) & "-" & Mid$(strCellNumber, 7, 4)
        End If
    End Sub

    Private Sub TextChangedHANDLER(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmployeeNumber.TextChanged, txtEmployeeName.TextChanged, txtPinNo.TextChanged, txtRePinNo.TextChanged
        GoodToGo()
    End Sub
    Private Sub cboDepartment_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDepartment.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Every rule that fails shows its own marker label and blocks OK. blnReqPresent latches, so
    ''' lblRequired shows only the first failing message, in this order: number, name, PIN or
    ''' fingerprint, confirmation, length. Example, with security on, a blank name and PIN and
    ''' confirm both "12": the message is "Employee Name Required", lblNameReq and lblPinReq are
    ''' visible, and OK is disabled.
    ''' </summary>
    Private Sub GoodToGo()
        Dim bln As Boolean
        bln = True

        Dim blnReqPresent As Boolean = False
        'ERROR VALIDATIONS
        If Len(Trim(txtEmployeeNumber.Text)) = 0 Then
            If blnReqPresent = False Then
                lblRequired.Text = "* Employee Number Required"
                blnReqPresent = True
            End If
            lblNumReq.Visible = True

            bln = False
        Else
            lblNumReq.Visible = False
        End If
        If Len(Trim(txtEmployeeName.Text)) = 0 Then
            If blnReqPresent = False Then
                lblRequired.Text = "* Employee Name Required"
                blnReqPresent = True
            End If
            lblNameReq.Visible = True

            bln = False
        Else
            lblNameReq.Visible = False
        End If

        ' Fails only when security is enabled, the PIN is blank and no fingerprint image exists;
        ' one fingerprint is enough.
        If tgpSecurity1.Enabled = True And Len(Trim(txtPinNo.Text)) = 0 And imgFingerprintNavigator.MultipleImageValue.Count <= 0 Then
            If blnReqPresent = False Then
                lblRequired.Text = "* Pin Number or Fingerprint Required"
                blnReqPresent = True
            End If
            lblPinReq.Visible = True

            bln = False
        Else
            lblPinReq.Visible = False
        End If

        If Len(Trim(txtPinNo.Text)) > 0 And Len(Trim(txtRePinNo.Text)) = 0 And tgpSecurity1.Enabled = True Then
            If blnReqPresent = False Then
                lblRequired.Text = "* Confirm Pin Number Required"
                blnReqPresent = True
            End If
            lblPinConfReq.Visible = True

            bln = False
        Else
            lblPinConfReq.Visible = False
        End If

        ' Applies only when both PIN and confirmation hold 1 to 3 characters. It reuses lblPinReq,
        ' which the check above already hides when that check passes.
        If Len(Trim(txtPinNo.Text)) > 0 And Len(Trim(txtPinNo.Text)) < 4 And Len(Trim(txtRePinNo.Text)) > 0 And Len(Trim(txtRePinNo.Text)) < 4 And tgpSecurity1.Enabled = True Then
            If blnReqPresent = False Then
                lblRequired.Text = "* Pin Number Requires 4 Characters"
                blnReqPresent = True
            End If
            lblPinReq.Visible = True

            bln = False
        End If


        If bln Then
            lblRequired.Text = ""
            lblRequired.Visible = False
            cmdOk.Enabled = True
        Else
            lblRequired.Visible = True
            cmdOk.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Previous and Next follow OK, so the user cannot leave an invalid record through navigation.
    ''' </summary>
    Private Sub cmdOk_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.EnabledChanged

        cmdPrevious.Enabled = cmdOk.Enabled
        cmdNext.Enabled = cmdOk.Enabled
    End Sub


    ''' <summary>
    ''' The tag number accepts digits, control keys such as Backspace, and "+" only.
    ''' </summary>
    Private Sub txtCell_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTagNo.KeyPress
        If Char.IsNumber(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False And e.KeyChar <> "+" Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Cancel or no selected node leaves the profit centre unchanged. The "- None -" node clears
    ''' both text and tag. Any other node stores its full tree path as text and its tag as the key.
    ''' </summary>
    Private Sub cmdProfitCentre_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdProfitCentre.Click
        Try
            Dim frmTemp As New frmCentersPicker(False, True, "")
            frmTemp.LoadTheForm()

            If frmTemp.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            If IsNothing(frmTemp.trvCenters.SelectedNode) Then
                Exit Sub
            End If

            If StrComp(frmTemp.trvCenters.SelectedNode.FullPath, "- None -", CompareMethod.Text) = 0 Then
                txtProfitCenter.Text = ""
                txtProfitCenter.Tag = ""
            Else
                txtProfitCenter.Text = frmTemp.trvCenters.SelectedNode.FullPath
                txtProfitCenter.Tag = frmTemp.trvCenters.SelectedNode.Tag
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

        GoodToGo()
    End Sub

    ''' <summary>
    ''' Customer number and name are copied only when the picker returns OK.
    ''' </summary>
    Private Sub cmdCustLookup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCustLookup.Click
        Dim myfrmCustPicker As New frmCustomerPickerNew(True, "", False, "", "", Date.MinValue, False, Nothing)

        If myfrmCustPicker.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            txtCustNumber.Text = myfrmCustPicker.strCustNumberPicked
            txtCustName.Text = myfrmCustPicker.strCustNamePicked
        End If
    End Sub

    ''' <summary>
    ''' Unchecking the profile option resets the combo to its first entry. Outside loading, the grid
    ''' is then reloaded for the current mode.
    ''' </summary>
    Private Sub optProfile_CheckedChanged(sender As Object, e As EventArgs) Handles optProfile.CheckedChanged
        cboProfile.Enabled = optProfile.Checked

        If optProfile.Checked = False Then
            cboProfile.SelectedIndex = 0
        End If
        If blnLoadingForm = False Then
            PopulateEmpItemBudget()
        End If
    End Sub

    Private Sub cboProfile_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboProfile.SelectedValueChanged
        If blnLoadingForm = False Then
            PopulateEmpItemBudget()
        End If
    End Sub

    ''' <summary>
    ''' Only column 2 has a lookup. FlxAfterEdit also calls this with a Nothing sender after a
    ''' failed match. A blank cell reuses the existing strAutoSearch. The picker is disposed whether
    ''' or not OK is pressed.
    ''' </summary>
    Private Sub flxItems_CellButtonClick(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxItems.CellButtonClick

        Select Case e.Col
            Case 2
                'LOOKUP ONLY
                If Not String.IsNullOrWhiteSpace(flxItems(e.Row, e.Col)) Then
                    strAutoSearch = flxItems(e.Row, e.Col)
                End If

                Dim NewfrmInvPickNew As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Item, "", strAutoSearch, False, "REGULAR", "", False, False, "", False, "")
                If NewfrmInvPickNew.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

                    flxItems(e.Row, e.Col) = NewfrmInvPickNew.SelectedItems.Item(0).ItemCode

                    PopulateResultsToGrid(e.Row, e.Col, NewfrmInvPickNew)

                End If
                NewfrmInvPickNew.Dispose()
        End Select

    End Sub

    ''' <summary>
    ''' Each picked item's code and description go into Row, then FlxAfterEdit fills the rest from
    ''' the database. For multiple picks, Row then moves to the last row, which is the spare row
    ''' just ensured. Example: three items picked on row 1 fill rows 1, 2 and 3. An error stops the
    ''' remaining items.
    ''' </summary>
    Private Sub PopulateResultsToGrid(ByVal Row As Integer, ByVal Col As Integer, ByVal Form As frmInvPickerNew)
        strAutoSearch = ""
        flxItems.FinishEditing(True)

        Dim intRowCount As Integer = Form.SelectedItems.Count

        For Each SelectItem As frmInvPickerNew.SelectedItem In Form.SelectedItems
            Try
                flxItems.Item(Row, Col) = SelectItem.ItemCode
                flxItems.Item(Row, 3) = SelectItem.ItemDescription

                FlxAfterEdit(Col, Row, False)

            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                Exit Sub
            End Try
            ValidateGridAddNewIfNeeded()
            If intRowCount > 1 Then
                Row = Me.flxItems.Rows.Count - 1
            End If
        Next

    End Sub

    Private Sub flxItems_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxItems.AfterEdit
        FlxAfterEdit(e.Col, e.Row, False)
    End Sub

    ''' <summary>
    ''' Does nothing while the form's Tag is "Closing". Only edits to column 2 are handled, and
    ''' clearing that cell wipes the whole row.
    ''' </summary>
    Friend Function FlxAfterEdit(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal blnSerialLot As Boolean = False) As Boolean

        If Me.Tag = "Closing" Then
            Exit Function
        End If
        Try
            ' PART NUMBER
            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If
            If Col = 2 Then
                'check that it exists on the database

                If String.IsNullOrWhiteSpace(flxItems(Row, 2)) Then
                    flxItems.Rows(Row).Clear(ClearFlags.Content)
                    Exit Function
                End If

                If (cn.State <> ConnectionState.Open) Then
                    cn.Open()
                End If
                ' Partial match on part number or either barcode, limited to intType 1. Only the
                ' first row read is used, and exact part number or barcode matches are ordered
                ' ahead of partial matches.
                Dim cmdSearch As New SqlCommand("Select tblInv.strDesc, tblInv.strPartNumber, strUnitOfMeasure,strCategory FROM tblInv WHERE (tblInv.strPartNumber Like '%' +  @SQPart + '%' OR tblInv.strBarCode  LIKE '%' +  @SQPart + '%' OR tblInv.strBarCode2 LIKE '%' +  @SQPart + '%') AND (tblInv.intType = 1) ORDER BY CASE WHEN tblInv.strPartNumber = @SQPart THEN 0 WHEN tblInv.strBarCode = @SQPart OR tblInv.strBarCode2 = @SQPart THEN 1 ELSE 2 END", cn)
                cmdSearch.Parameters.AddWithValue("@SQPart", flxItems.Item(Row, 2))
                Using objData As SqlDataReader = cmdSearch.ExecuteReader()
                    If objData.HasRows Then
                        objData.Read()
                        ' The matched part number replaces what was typed, so a barcode entry ends
                        ' up showing the part number. Frequency and quantity start as "Yearly" and
                        ' 0.
                        flxItems(Row, 2) = objData.Item("strPartNumber")
                        flxItems(Row, 3) = objData("strDesc")
                        flxItems(Row, 4) = objData("strCategory")
                        flxItems(Row, 5) = objData("strUnitOfMeasure")
                        flxItems(Row, 6) = "Yearly"
                        flxItems(Row, 7) = 0D

                        ValidateGridAddNewIfNeeded()
                    Else
                        ' The reader is closed before the lookup opens, so the picker's nested
                        ' FlxAfterEdit can run a new command on the same connection.
                        objData.Close()
                        Beep()
                        flxItems(Row, 2) = ""
                        flxItems.Select(Row, 2, True)

                        ' Run lookup.
                        Dim o As New RowColEventArgs(Row, Col)
                        flxItems_CellButtonClick(Nothing, o)
                        Exit Function
                    End If
                    objData.Close()
                End Using

            End If
        Catch ex As Exception
            ' On any error the row is wiped and focus moves to the description column.
            ErrorDialog.Show(ex, Me, False)
            flxItems.Rows(Row).Clear(ClearFlags.Content)
            flxItems.Select(Row, 3, True)
        Finally
            Try
                ' The State enum converts to True for any state except Closed.
                If cn.State Then
                    cn.Close()
                End If
            Catch es As Exception

            End Try
        End Try

    End Function


    ''' <summary>
    ''' Works only in manual mode on a data row. Deleting the last data row adds a fresh spare row.
    ''' When one data row remains, focus moves to its part number cell.
    ''' </summary>
    Private Sub DeleteRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRowToolStripMenuItem.Click
        If flxItems.AllowEditing = True Then
            If flxItems.Row >= 1 Then
                flxItems.Rows.Remove(flxItems.Row)

                If flxItems.Rows.Count = 1 Then
                    ValidateGridAddNewIfNeeded()
                End If
                If flxItems.Rows.Count = 2 Then
                    flxItems.Select(1, 2, True)
                End If
            End If
        End If
    End Sub

    Private Sub txtRePinNo_Leave(sender As Object, e As EventArgs) Handles txtRePinNo.Leave
        ' A mismatch clears the confirmation, so GoodToGo then reports that the confirmation is
        ' required.
        If txtPinNo.Text <> txtRePinNo.Text Then
            lblError.Visible = True
            lblError.Text = "Pin Numbers do not match. Please try again."
            txtRePinNo.Text = ""
        Else
            lblError.Visible = False
        End If
        GoodToGo()
    End Sub

    Private Sub txtPinNo_Leave(sender As Object, e As EventArgs) Handles txtPinNo.Leave
        ' Warns when security is on and the PIN is under four characters, unless it is blank and a
        ' fingerprint exists. Example: blank PIN with one fingerprint gives no message; blank PIN
        ' with none gives the message.
        If tgpSecurity1.Enabled = True And Len(txtPinNo.Text) < 4 And (Len(txtPinNo.Text) > 0 Or imgFingerprintNavigator.MultipleImageValue.Count <= 0) Then
            MessageBox.Show("Pin Number Requires 4 Characters", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' The match is checked only after a confirmation has been typed; clearing it fires
        ' TextChanged, which revalidates.
        If Not String.IsNullOrWhiteSpace(txtRePinNo.Text) Then
            If txtPinNo.Text <> txtRePinNo.Text Then
                lblError.Visible = True
                lblError.Text = "Pin Numbers do not match. Please try again."
                txtRePinNo.Text = ""
            Else
                lblError.Visible = False
            End If
        End If

    End Sub
End Class
End Namespace
