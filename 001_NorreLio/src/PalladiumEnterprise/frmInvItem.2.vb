' Prepares and validates the inventory item editor and saves its per-location rows. On load, the
' form relabels controls with the configured vendor, customer and voucher names. It then reads
' optional-field labels, mandatory flags and the default location from the shared connection, and
' builds the webstore attribute panel. OK_Button_Click runs a fixed chain of checks before
' SaveItem, and each failed check shows a warning and leaves the form open. SaveLocations writes
' each location grid row through SaveLocValRow on the caller's transaction, and then puts the
' shared connection back in the open or closed state it had on entry.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvItem
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Several steps here depend on earlier ones: lstWebStoreOptFields must be filled before the
    ''' webstore control is built, and dicMandatoryFields must exist before the optional-field
    ''' reader adds to it.
    ''' </summary>
    Private Sub frmInvItem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            'disable spell checking if negative setting
            If mSysVariables.PL_CurrentSpellCheckDictionary <> 1 Then
                ' Active spell checking is turned on for both notes boxes only when the dictionary
                ' setting is not 1. Any failure here is swallowed so the rest of the load still
                ' runs.
                C1SpellChecker1.SetActiveSpellChecking(txtNotes, True)
                C1SpellChecker1.SetActiveSpellChecking(txtBOMNotes, True)
                ' The main dictionary file sits in the application folder, and the user dictionary
                ' is kept per user under local application data as CustomDict.dct.
                C1SpellChecker1.MainDictionary.FileName = Application.StartupPath & "\" & mSysFunctions.GetCurrentDictionaryFileName
                C1SpellChecker1.UserDictionary.FileName = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\CustomDict.dct"
            End If
        Catch
        End Try

        'Set the Vendors and Customer Naming
        tpgVendors.Text = mSystemVariables.PL_NameVendors & "s"
        ' Captions are built from configurable names: if PL_NameVendors is "Supplier", the tab
        ' reads "Suppliers" and column 2 reads "Supplier Name".
        tpgCustomers.Text = mSystemVariables.PL_NameCustomer & " Items"
        lblVend.Text = mSystemVariables.PL_NameVendors & "s That Normally Supply This Item / Service"
        flxItemVendors.Cols(2).Caption = mSystemVariables.PL_NameVendors & " Name"
        flxItemVendors.Cols(3).Caption = mSystemVariables.PL_NameVendors & " Item Code"
        flxItemVendors.Cols(4).Caption = mSystemVariables.PL_NameVendors & " Item Description"
        flxItemVendors.Cols(6).Caption = mSystemVariables.PL_NameVendors & " Price"
        flxItemVendors.Cols(7).ComboList = "|..."
        flxItemCustomers.Cols(3).Caption = mSystemVariables.PL_NameCustomer & " Item Code"
        flxItemCustomers.Cols(4).Caption = mSystemVariables.PL_NameCustomer & " Item Description"

        'Set the Voucher Item Naming
        gbxAirSettings.Text = gbxAirSettings.Text.Replace("#Air#", mSystemVariables.PL_NameVoucher)
        ' The group box text keeps its designer wording and only the "#Air#" placeholder is
        ' swapped for the voucher name.
        chkAirVoucherLink.Text = mSystemVariables.PL_NameVoucher & " Item"
        ToolTip1.SetToolTip(cmdAirVoucher, "Map " & mSystemVariables.PL_NameVoucher & " Item to Service Item")

        Dim IntDPI As Integer
        Dim objElementHost As System.Windows.Forms.Integration.ElementHost

        Try

            ' A new dictionary is created on each load, mapping an optional text box name to
            ' whether it is mandatory.
            dicMandatoryFields = New Dictionary(Of String, Boolean)

            ' The shared connection is opened only if needed, and the Finally block below closes
            ' it again.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            'Disable Buy Amount if there are open Purchase Orders
            Dim cm_Quote As New SqlClient.SqlCommand("SELECT COUNT(tblOrderDocP.bitCleared) FROM tblOrderDocP INNER JOIN tblOrderDocPDT ON tblOrderDocP.strOrdPDocID = tblOrderDocPDT.strOrdPDocID WHERE tblOrderDocP.intDocType = @SQDocType AND tblOrderDocPDT.strPartNumber = @SQPart AND tblOrderDocP.bitCleared = 0", mSystemVariables.cn)
            cm_Quote.Parameters.AddWithValue("@SQPart", mskPartNumber.Text)
            cm_Quote.Parameters.AddWithValue("@SQDocType", mEnums.PL_PurchaseDocType.intOrder)

            ' With one or more open orders, the buy ratio box is made read-only and its Increment
            ' is set to 0, so the spin arrows cannot change it either.
            If CLng(cm_Quote.ExecuteScalar) > 0 Then
                nudBuyToStock.ReadOnly = True
                nudBuyToStock.Increment = 0
                ToolTip1.SetToolTip(nudBuyToStock, "The Unit of Measure Buy ratio cannot be adjusted when Open Purchase Orders exist")
            Else
                ToolTip1.SetToolTip(nudBuyToStock, "")
            End If

            ' Each of the six label columns (0 to 5) is paired with the mandatory flag six columns
            ' later (6 to 11). A field is labelled and registered only when its name is non-null
            ' and non-empty.
            Dim cmOptF As New SqlClient.SqlCommand("SELECT strInv1, strInv2, strInv3, strInv4, strInv5, strInv6, bitInv1, bitInv2, bitInv3, bitInv4, bitInv5, bitInv6 FROM tblOptFields", mSystemVariables.cn)
            Using drOptF As SqlClient.SqlDataReader = cmOptF.ExecuteReader
                While drOptF.Read
                    If Not drOptF.IsDBNull(0) AndAlso Len(CStr(drOptF.Item(0))) > 0 Then
                        lblField1.Text = CStr(drOptF.Item(0)) & ":"
                        ' Only fields registered here appear in dicMandatoryFields. A mandatory
                        ' field also gets the mandatory-message error icon straight away.
                        dicMandatoryFields.Add("txtField1", drOptF.Item(6))
                        If drOptF.Item(6) Then
                            infoProvider.SetError(txtField1, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    If Not drOptF.IsDBNull(1) AndAlso Len(CStr(drOptF.Item(1))) > 0 Then
                        lblField2.Text = CStr(drOptF.Item(1)) & ":"
                        dicMandatoryFields.Add("txtField2", drOptF.Item(7))
                        If drOptF.Item(7) Then
                            infoProvider.SetError(txtField2, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    If Not drOptF.IsDBNull(2) AndAlso Len(CStr(drOptF.Item(2))) > 0 Then
                        lblField3.Text = CStr(drOptF.Item(2)) & ":"
                        dicMandatoryFields.Add("txtField3", drOptF.Item(8))
                        If drOptF.Item(8) Then
                            infoProvider.SetError(txtField3, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    If Not drOptF.IsDBNull(3) AndAlso Len(CStr(drOptF.Item(3))) > 0 Then
                        lblField4.Text = CStr(drOptF.Item(3)) & ":"
                        dicMandatoryFields.Add("txtField4", drOptF.Item(9))
                        If drOptF.Item(9) Then
                            infoProvider.SetError(txtField4, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    If Not drOptF.IsDBNull(4) AndAlso Len(CStr(drOptF.Item(4))) > 0 Then
                        lblField5.Text = CStr(drOptF.Item(4)) & ":"
                        dicMandatoryFields.Add("txtField5", drOptF.Item(10))
                        If drOptF.Item(10) Then
                            infoProvider.SetError(txtField5, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    If Not drOptF.IsDBNull(5) AndAlso Len(CStr(drOptF.Item(5))) > 0 Then
                        lblField6.Text = CStr(drOptF.Item(5)) & ":"
                        dicMandatoryFields.Add("txtField6", drOptF.Item(11))
                        If drOptF.Item(11) Then
                            infoProvider.SetError(txtField6, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                End While
                drOptF.Close()
            End Using

            Dim cmDL As New SqlClient.SqlCommand("SELECT strLocName FROM tblInvLoc WHERE bitDefault = 1", mSystemVariables.cn)
            ' ExecuteScalar returns Nothing when no location has bitDefault = 1, so
            ' strDefaultLocation can be empty.
            strDefaultLocation = cmDL.ExecuteScalar

        Catch ex As Exception
            ' Any database failure above is shown in the error dialog rather than stopping the
            ' form from opening.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' State is treated as a number here: any state other than Closed (0) closes the
                ' connection.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

        ' Access to category maintenance follows the current user's InvCategories permission.
        cmdCategory.Enabled = mSystemVariables.PL_oCurrentUser.InvCategories

        'Monthly Budget and Purchase Budget
        Try
            ' The twelve budget labels start at the month the current year began and wrap past
            ' December. For a year that began in April, labels 1 to 12 read April through March.
            lblBudget1.Text = MonthName(Settings.mSysVariables.dteCurrentYearBegan.Month, False) & ":"
            lblBudget2.Text = MonthName(DateAdd(DateInterval.Month, 1, Settings.mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblBudget3.Text = MonthName(DateAdd(DateInterval.Month, 2, Settings.mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblBudget4.Text = MonthName(DateAdd(DateInterval.Month, 3, Settings.mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblBudget5.Text = MonthName(DateAdd(DateInterval.Month, 4, Settings.mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblBudget6.Text = MonthName(DateAdd(DateInterval.Month, 5, Settings.mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblBudget7.Text = MonthName(DateAdd(DateInterval.Month, 6, Settings.mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblBudget8.Text = MonthName(DateAdd(DateInterval.Month, 7, Settings.mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblBudget9.Text = MonthName(DateAdd(DateInterval.Month, 8, Settings.mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblBudget10.Text = MonthName(DateAdd(DateInterval.Month, 9, Settings.mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblBudget11.Text = MonthName(DateAdd(DateInterval.Month, 10, Settings.mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblBudget12.Text = MonthName(DateAdd(DateInterval.Month, 11, Settings.mSysVariables.dteCurrentYearBegan).Month, False) & ":"

            lblPurchaseBudget1.Text = MonthName(Settings.mSysVariables.dteCurrentYearBegan.Month, False) & ":"
            lblPurchaseBudget2.Text = MonthName(DateAdd(DateInterval.Month, 1, Settings.mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblPurchaseBudget3.Text = MonthName(DateAdd(DateInterval.Month, 2, Settings.mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblPurchaseBudget4.Text = MonthName(DateAdd(DateInterval.Month, 3, Settings.mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblPurchaseBudget5.Text = MonthName(DateAdd(DateInterval.Month, 4, Settings.mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblPurchaseBudget6.Text = MonthName(DateAdd(DateInterval.Month, 5, Settings.mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblPurchaseBudget7.Text = MonthName(DateAdd(DateInterval.Month, 6, Settings.mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblPurchaseBudget8.Text = MonthName(DateAdd(DateInterval.Month, 7, Settings.mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblPurchaseBudget9.Text = MonthName(DateAdd(DateInterval.Month, 8, Settings.mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblPurchaseBudget10.Text = MonthName(DateAdd(DateInterval.Month, 9, Settings.mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblPurchaseBudget11.Text = MonthName(DateAdd(DateInterval.Month, 10, Settings.mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblPurchaseBudget12.Text = MonthName(DateAdd(DateInterval.Month, 11, Settings.mSysVariables.dteCurrentYearBegan).Month, False) & ":"
        Catch
            'Do Nothing
        End Try

        If Not blnIsNew Then
            ' For an existing item, the part number as loaded is remembered, so a later edit to it
            ' can be compared with the stored key.
            strPartNumberInDB = mskPartNumber.Text
        End If

        cboDocTypes.Items.Clear()
        cboDocumentTypes.Items.Clear()
        ' Both combo boxes list the enum names with underscores shown as spaces, so a name like
        ' A_B appears as "A B".
        For Each strDocType As String In [Enum].GetNames(GetType(settings.mEntEnums.PL_AttachInvFilesOn))
            cboDocTypes.Items.Add(strDocType.Replace("_", " "))
            cboDocumentTypes.Items.Add(strDocType.Replace("_", " "))
        Next
        ' The first list preselects its first entry, while the second starts with nothing
        ' selected.
        cboDocTypes.SelectedIndex = 0
        cboDocumentTypes.SelectedIndex = -1

        ' These calls fill the location grid and unit factors before GoodToGo evaluates whether
        ' the form can be saved.
        populateLocationFg(False)
        PopulateFactorUOM()

        ''Modality Checks
        GoodToGo()

        ''populate Description fields
        LoadUserDescriptionField()

        ' Get Optional Fields
        GetWebStoreAttributesOptionalFields()

        ' The WPF attribute control is hosted in an ElementHost filling pnlWebstore. It receives
        ' lstWebStoreOptFields, so GetWebStoreAttributesOptionalFields must run first.
        objElementHost = New Integration.ElementHost
        objElementHost.Dock = DockStyle.Fill
        pnlWebstore.Controls.Clear()
        pnlWebstore.Controls.Add(objElementHost)
        objWebStoreAttr = New Global.Palladium.CustomControls.Inventory.InvWebstoreAttributes(lstWebStoreOptFields)
        objElementHost.Child = objWebStoreAttr

        'If screen resolution 1920*1080 adjust fontsize
        Using Screen As Graphics = Me.CreateGraphics
            ' Only the horizontal DPI decides the font change. 120 (125% scaling) falls in the
            ' range and triggers it, while 96 and 144 do not.
            IntDPI = Screen.DpiX
            Dim IntDPIY As Integer = Screen.DpiY
        End Using
        'fonts are not rendered part of the form, so they are not automatically resized. 
        If 100 < IntDPI And IntDPI < 125 Then
            'a list of controls whose parents you want to skip during the font change valid e.g. for MessageBoxes
            Dim cntSkip As New List(Of String)
            Dim fntResize As New FontResize
            ' ChangeFontSize is called on the FontResize type with the form and an empty skip
            ' list.
            FontResize.ChangeFontSize(Me, cntSkip)
        End If

    End Sub

    ''' <summary>
    ''' Loads the webstore optional fields for this part, passing True for an existing item and
    ''' False for a new one. The result is also stored in lstWebStoreOptFields for the load step and
    ''' the save check. On any exception it returns a new empty collection and does not assign the
    ''' field.
    ''' </summary>
    Private Function GetWebStoreAttributesOptionalFields() As ObjectModel.ObservableCollection(Of Global.Palladium.Entities.OptFieldValueEntity)
        Try
            Dim ls_obj As New Global.Palladium.DataAccess.Repository.InvItemDB
            lstWebStoreOptFields = New ObjectModel.ObservableCollection(Of Global.Palladium.Entities.OptFieldValueEntity)(ls_obj.GetWebtoreAttributesOptFields(IIf(blnIsNew, False, True), mskPartNumber.Text, 4).Result.ToList())
            Return lstWebStoreOptFields
        Catch ex As Exception
            Return New ObjectModel.ObservableCollection(Of Global.Palladium.Entities.OptFieldValueEntity)
        End Try
    End Function

    ''' <summary>
    ''' Checks run in a fixed order: kit versus serial/lot, account sets per location, reorder
    ''' levels, per-location levels, then mandatory webstore attributes. The first failure warns and
    ''' exits without saving.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        'Buy as Kit not allowed for Components and Serial / Lot Items
        If chkSerialTypes.Checked And chkAutoBuild.Checked Then
            MessageBox.Show("Kit Items cannot be Serial / Lot Items as the Inventory Movement is at Component Level and not at Kit Item Level.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Saving is blocked until AccountSetPerLocPopulated reports that the Location tab has
        ' account sets filled in.
        If AccountSetPerLocPopulated() = False Then
            MessageBox.Show("Please Select an Account Set per Location on the Location Tab before saving.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' A reorder point below the minimum level is rejected. With a minimum of 10, a value of 5
        ' is blocked and a value of 10 is accepted.
        If nudReorderPoint.Value < txtMinLevel.Value Then
            MessageBox.Show("Maximum Level Cannot be Lesser than Minimum Level. Please Correct before Saving.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Row 0 is the header, so checking starts at row 1. A row is rejected when its column 2
        ' value exceeds its column 8 value.
        For intRow = 1 To flxReorder.Rows.Count - 1
            If flxReorder(intRow, 2) > flxReorder(intRow, 8) Then
                MessageBox.Show("Maximum Level Cannot be Lesser than Minimum Level. Please Correct before Saving.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Next

        'Mandatory Fields
        If lstWebStoreOptFields.Where(Function(x) x.IsMandatory = True And String.IsNullOrWhiteSpace(x.Value)).Count() > 0 Then
            MessageBox.Show("Please enter the required Webstore attributes fields.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            tpgWebstore.Focus()
            Exit Sub
        End If

        ' Only close when neither bar code box has the focus
        If (Not txtBarCode.Focused And Not txtBarCode2.Focused) Then
            ' While either bar code box has focus, the click does nothing further. If SaveItem
            ' returns False, the form stays open with DialogResult unchanged.
            If Not SaveItem() Then Exit Sub
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Add Another, Previous and Next follow OK's enabled state, so they are usable only when OK
    ''' is.
    ''' </summary>
    Private Sub OK_Button_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.EnabledChanged
        cmdAddAnother.Enabled = OK_Button.Enabled
        cmdPrevious.Enabled = OK_Button.Enabled
        cmdNext.Enabled = OK_Button.Enabled
    End Sub

    ''' <summary>
    ''' Uses the caller's transaction, passed ByRef. On failure it rolls that transaction back and
    ''' shows a warning instead of rethrowing, so the caller continues after the rollback.
    ''' </summary>
    Friend Sub SaveLocations(ByRef Trans As SqlClient.SqlTransaction)
        Dim cnState As ConnectionState
        Try
            ' The entry state is recorded so the Finally block can restore it: a connection that
            ' arrived closed is closed again, and one that arrived open is reopened.
            cnState = mSystemVariables.cn.State

            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            ' Grid row 0 holds headers, and rows with a blank "Part number" are skipped rather
            ' than written.
            If fgAcctSetLoc.Rows.Count > 1 Then
                For intLocRowCnt = 1 To fgAcctSetLoc.Rows.Count - 1
                    If fgAcctSetLoc(intLocRowCnt, "Part number") <> "" Then
                        ' The default flag for each row comes from comparing its location name
                        ' with the text currently in cboDefaultLoc.
                        SaveLocValRow(fgAcctSetLoc(intLocRowCnt, "Account Set"), fgAcctSetLoc(intLocRowCnt, "Bin Location"), fgAcctSetLoc(intLocRowCnt, "Location Name"), fgAcctSetLoc(intLocRowCnt, "Active"), cboDefaultLoc.Text, Trans)
                    End If
                Next
            End If

        Catch ex As Exception
            Try
                If Not Trans Is Nothing Then Trans.Rollback()
                MessageBox.Show("The changed Account Sets and Bin Locations could not be saved. Please try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Catch
            End Try
        Finally
            Try
                If mSystemVariables.cn.State <> cnState Then
                    If mSystemVariables.cn.State = ConnectionState.Closed Then
                        mSystemVariables.cn.Open()
                    Else
                        mSystemVariables.cn.Close()
                    End If
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Updates one existing tblInvExt row for this part and location. No row is inserted, so a
    ''' location without a stored row is left unchanged.
    ''' </summary>
    Private Sub SaveLocValRow(ByVal acctSet As String, ByVal binCode As String, ByVal locName As String, ByVal LocActive As Boolean, ByVal LocDefault As String, ByRef _Trans As SqlClient.SqlTransaction)
        Dim strSQL = "UPDATE tblInvExt SET strAcctSet = @SQActSet, strBinLoc = @SQBinCode, bitInactive = @SQInactive, bitDefault = @SQDefault WHERE strLocName = @SQLocName AND strPartNumber = @SQstrPartNumber"
        Dim cm As New SqlClient.SqlCommand(strSQL, mSystemVariables.cn, _Trans)

        cm.Parameters.AddWithValue("@SQBinCode", binCode)

        ' An inactive location has its account set written as NULL and bitInactive set to True. An
        ' active one keeps the grid's account set.
        If LocActive Then
            cm.Parameters.AddWithValue("@SQActSet", acctSet)
            cm.Parameters.AddWithValue("@SQInactive", False)
        Else
            cm.Parameters.AddWithValue("@SQActSet", DBNull.Value)
            cm.Parameters.AddWithValue("@SQInactive", True)
        End If

        ' The comparison ignores case, so a location named "Main" is marked default when the combo
        ' box shows "MAIN". Every other row is marked not default.
        If StrComp(locName, LocDefault, CompareMethod.Text) = 0 Then
            cm.Parameters.AddWithValue("@SQDefault", True)
        Else
            cm.Parameters.AddWithValue("@SQDefault", False)
        End If

        cm.Parameters.AddWithValue("@SQLocName", locName)
        ' The part number comes from the form's current text, so it must already match the key
        ' stored in tblInvExt.
        cm.Parameters.AddWithValue("@SQstrPartNumber", mskPartNumber.Text)
        cm.ExecuteNonQuery()
    End Sub

    Private Sub btnCalculateCL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculateCL.Click
        ' The Calculate button and each of the dimension, height, weight and factor value changes
        ' rerun the same CalculateInfo routine.
        CalculateInfo()
    End Sub

    Private Sub nudDimensionCL_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDimensionCL.ValueChanged
        CalculateInfo()
    End Sub

    Private Sub nudHeightCL_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudHeightCL.ValueChanged
        CalculateInfo()
    End Sub

    Private Sub nudWeightCL_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudWeightCL.ValueChanged
        CalculateInfo()
    End Sub

    Private Sub nudFactorCL_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudFactorCL.ValueChanged
        CalculateInfo()
    End Sub

    Private Sub nudCubeCL_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudCubeCL.ValueChanged
        Try
            ' Volumetric weight is cube times factor, for example 2 × 166 = 332. If the product
            ' falls outside the control's allowed range, the setter throws and the value becomes
            ' 0.
            nudVolWeightCL.Value = nudCubeCL.Value * nudFactorCL.Value
        Catch
            nudVolWeightCL.Value = 0
        End Try
    End Sub

    ''' <summary>
    ''' Delete and Backspace always pass through. Any other key is blocked with a beep when it is
    ''' Space or when the text already has 50 characters.
    ''' </summary>
    Private Sub mskPartNumber_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mskPartNumber.KeyDown
        'Only Allow Full Part Number (No Spaces)
        If Not (e.KeyCode = System.Windows.Forms.Keys.Delete Or e.KeyCode = System.Windows.Forms.Keys.Back) Then
            If e.KeyCode = System.Windows.Forms.Keys.Space Or Len(mskPartNumber.Text) = 50 Then
                e.Handled = True
                e.SuppressKeyPress = True
                Beep()
            End If
        End If
    End Sub

    Private Sub txtDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescription.TextChanged
        'If the part number is blank, then enabled=false therefore use text changed
        GoodToGo()
    End Sub

End Class
End Namespace
