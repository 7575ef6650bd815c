' Adds to ucAsset three jobs: storing a file, editing a location and loading a stored asset into
' the form. AddFile builds its DAL record from the file on disk. mnuLocEdit_Click builds its
' record from the location dialog's fields. Both hand the record to the DAL's save call and show
' any exception in the error dialog over parentForm. LoadAsset fills the fields from a DAL.Asset,
' then uses the shared connection cn to read the cost centre path and the asset's images. It sets
' blnLoading while it fills the fields and locks the code box at the end.
Imports System.Windows
Imports DAL = Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Members of ucAsset that its other parts call: adding a file to the asset's
''' files tab, and editing one of its locations (the grid's double-click and the Edit menu item).
''' </summary>
Partial Public Class ucAsset

    ''' <summary>
    ''' Stores one file against the asset (tblAssetF through prAssetF_Save): its name, extension,
    ''' last change, size, the user and its bytes. A file of the same name replaces the stored one.
    ''' </summary>
    Private Sub AddFile(FileName As String)
        Try
            ' The file is filed under whatever code the code box holds at this moment.
            Dim _AssetFile As New DAL.AssetF()
            _AssetFile.strAssetCode = txtCode.Text
            _AssetFile.strFileName = IO.Path.GetFileName(FileName)
            _AssetFile.strType = IO.Path.GetExtension(FileName)
            _AssetFile.dteModified = IO.File.GetLastWriteTime(FileName)
            ' The whole file is read into memory at once, and the size below is this byte count,
            ' so the stored size always matches the stored bytes.
            _AssetFile.imgFile = IO.File.ReadAllBytes(FileName)
            _AssetFile.intSize = _AssetFile.imgFile.Length
            _AssetFile.strUserName = mSystemVariables.PL_oCurrentUser.UserName
            ' The flag is False, and no encryption is done on the bytes here.
            _AssetFile.bitEnc = False
            dal.AssetF_Save(_AssetFile)
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the selected location in the location dialog and saves it back under its own ID, as
    ''' Change saves a new one.
    ''' </summary>
    Private Sub mnuLocEdit_Click(sender As Object, e As RoutedEventArgs) Handles mnuLocEdit.Click
        ' Only the first selected row is edited, and the handler does nothing when the grid has no
        ' selection.
        If dgLocations.SelectedItems.Count = 0 Then Exit Sub
        ' When IsAssetSaved returns False, the dialog is never opened.
        If Not IsAssetSaved() Then Exit Sub
        Try
            Dim oldLocation As DAL.AssetLocation = TryCast(dgLocations.SelectedItems.Item(0), DAL.AssetLocation)
            Dim frm As New frmAssetLocation()
            frm.ucAssetLocation.strAssetCode = txtCode.Text
            ' A location whose ID is Nothing passes 0 to the dialog, because GetValueOrDefault
            ' turns Nothing into 0.
            frm.ucAssetLocation.LocationLngId = oldLocation.lngID.GetValueOrDefault
            frm.ucAssetLocation.dtpTransferDate.EditValue = oldLocation.dteTransferDate
            frm.ucAssetLocation.txtCustodian.Text = oldLocation.strCustodian
            frm.ucAssetLocation.txtContact.Text = oldLocation.strContactNo
            frm.ucAssetLocation.txtEmail.Text = oldLocation.strEmail
            ' Only OK saves; any other dialog result leaves the stored location as it was.
            If frm.ShowDialog(parentForm) = Forms.DialogResult.OK Then
                Dim newLocation As New DAL.AssetLocation()
                newLocation.lngID = oldLocation.lngID
                newLocation.strAssetCode = txtCode.Text
                newLocation.dteTransferDate = frm.ucAssetLocation.dtpTransferDate.DateTime
                newLocation.lngBuildingID = CType(frm.ucAssetLocation.cboAssetBuilding.SelectedValue, Long?)
                ' The building ID comes from the combo's SelectedValue and its name from the
                ' selected DAL.AssetLocationBuilding item itself.
                newLocation.strBuilding = CType(frm.ucAssetLocation.cboAssetBuilding.SelectedItem, DAL.AssetLocationBuilding).strBuildingName
                newLocation.strFloor = frm.ucAssetLocation.txtFloor.Text
                newLocation.strRoom = frm.ucAssetLocation.txtRoom.Text
                ' The first department entry gives department 0, and so does having departments
                ' switched off in the company options.
                If frm.ucAssetLocation.cboDepartment.SelectedIndex = 0 Or PL_DepartmentsEnabled = False Then
                    newLocation.intDept = 0
                Else
                    ' Otherwise the department number is the text before the first space of the
                    ' selected value; for example, "12 Sales" gives 12.
                    newLocation.intDept = CType(Split(frm.ucAssetLocation.cboDepartment.SelectedValue, " ")(0), Integer)
                End If
                newLocation.strCustodian = frm.ucAssetLocation.txtCustodian.Text
                newLocation.strContactNo = frm.ucAssetLocation.txtContact.Text
                newLocation.strEmail = frm.ucAssetLocation.txtEmail.Text
                dal.AssetLocation_Save(newLocation)
                ' RefreshLocations runs only after a successful save, so the grid follows the
                ' changed location.
                RefreshLocations()
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Shows a stored asset for editing: the fields IsAssetSaved writes back, its cost centre path,
    ''' its images (tblAssetImg, the default first) and the code locked, as the list's Edit opens it.
    ''' </summary>
    Friend Sub LoadAsset(asset As DAL.Asset)
        ' The DAL is created on first use from the current company's connection string, so
        ' LoadAsset can run before the control has built one.
        If dal Is Nothing Then dal = New DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
        blnLoading = True
        txtCode.Text = asset.strAssetCode
        txtDescription.Text = asset.strAssetDesc
        ' The lists are filled before any SelectedValue is set, so the values set below have items
        ' to match.
        LoadDropDownLists()
        ' The stored type code is trimmed so that trailing spaces do not keep it from matching a
        ' list value.
        cboAssetTypes.SelectedValue = asset.strAssetTypeCode.Trim()
        ' The depreciation method lists are loaded here, ahead of cboMethodOther1 to 5 being set
        ' further down.
        LoadDepreciationMethods(0)
        CenterID = asset.uidCenterID
        txtProject.Text = asset.strProjNumber
        ' Each nullable amount or count shows as 0 when the asset has no value for it.
        nudQuantity.Value = asset.decQuantity.GetValueOrDefault
        dtpDeprecationFrom.EditValue = asset.dteDepreciateFrom
        txtSerialNumber.Text = asset.strSerialNumber
        txtTagNumber.Text = asset.strTagNumber
        dtpDisposalDate.EditValue = asset.dteDisposalDate
        txtDisposalNumber.Text = asset.strDisposalCode
        nudDisposalAmount.Value = asset.decDisposalAmount.GetValueOrDefault
        txtVendNumber.Text = asset.strVendNumber
        dtpPurchaseDate.EditValue = asset.dtePurchaseDate
        txtFinanceMethod.Text = asset.strFinanceMethod
        nudIntRate.Value = asset.decIntRate.GetValueOrDefault
        nudPeriod.Value = asset.intPeriod.GetValueOrDefault
        txtAccountNumber.Text = asset.strAccNumber
        txtCapexOrder.Text = asset.strCapexOrder
        nudPurchasePrice.Value = asset.decPurchasePrice.GetValueOrDefault
        nudResidualValue.Value = asset.decResidualValue.GetValueOrDefault
        nudInsuredValue.Value = asset.decInsuredValue.GetValueOrDefault
        nudSalvageValue.Value = asset.decSalvageValue.GetValueOrDefault
        nudReplacementValue.Value = asset.decReplacementValue.GetValueOrDefault
        nudDepreciableValue.Value = asset.decDepreciableValue.GetValueOrDefault
        nudRevaluationValue.Value = asset.decRevaluationValue.GetValueOrDefault
        txtField1.Text = asset.strField1
        txtField2.Text = asset.strField2
        txtField3.Text = asset.strField3
        txtField4.Text = asset.strField4
        txtField5.Text = asset.strField5
        txtField6.Text = asset.strField6
        txtField7.Text = asset.strField7
        txtField8.Text = asset.strField8
        txtField9.Text = asset.strField9
        txtField10.Text = asset.strField10
        txtField11.Text = asset.strField11
        txtField12.Text = asset.strField12
        txtNotes.Text = asset.strNotes
        chkInactive.IsChecked = asset.bitInactive
        chkSubAsset.IsChecked = asset.bitIsSubAsset
        chkRevaluationValueStatus.IsChecked = asset.bitIsRevaluationValueActive
        nudOpeningAccumulatedDepreciation1.Value = asset.decOpeningAccumulatedDepreciation1.GetValueOrDefault
        nudOpeningAccumulatedDepreciation2.Value = asset.decOpeningAccumulatedDepreciation2.GetValueOrDefault
        nudOpeningAccumulatedDepreciation3.Value = asset.decOpeningAccumulatedDepreciation3.GetValueOrDefault
        nudOpeningAccumulatedDepreciation4.Value = asset.decOpeningAccumulatedDepreciation4.GetValueOrDefault
        nudOpeningAccumulatedDepreciation5.Value = asset.decOpeningAccumulatedDepreciation5.GetValueOrDefault
        txtBarcode.Text = asset.strBarCode
        txtVendInvoiceNumber.Text = asset.strVendorInvoiceNumber
        cboMethodOther1.SelectedValue = asset.strDepreciationCode1
        cboMethodOther2.SelectedValue = asset.strDepreciationCode2
        cboMethodOther3.SelectedValue = asset.strDepreciationCode3
        cboMethodOther4.SelectedValue = asset.strDepreciationCode4
        cboMethodOther5.SelectedValue = asset.strDepreciationCode5
        ' The vendor's name is looked up only for a non-empty vendor number, and the box is left
        ' unchanged when no vendor is found.
        If Not String.IsNullOrEmpty(asset.strVendNumber) Then
            Dim vendor = dal.Vendors_Select(asset.strVendNumber)
            If vendor IsNot Nothing Then txtVendDesc.Text = vendor.strVendDesc
        End If
        ' The shared connection is opened, if needed, for the centre and image queries below.
        If cn.State <> ConnectionState.Open Then cn.Open()
        If CenterID.HasValue Then
            Dim cmdCenter As New SqlClient.SqlCommand("SELECT strLvl1, strLvl2, strLvl3, strLvl4, strLvl5 FROM tblCenters WHERE uidCenterID = @SQCenterID", cn)
            cmdCenter.Parameters.AddWithValue("@SQCenterID", CenterID.Value)
            Using rs = cmdCenter.ExecuteReader()
                If rs.Read() Then
                    ' The path starts with level 1 and adds each non-null level after a backslash;
                    ' for example, levels Head, Sales, null, North and null give Head\Sales\North.
                    Dim strCenter As String = CStr(rs(0))
                    For i As Integer = 1 To 4
                        If Not rs.IsDBNull(i) Then strCenter &= "\" & CStr(rs(i))
                    Next
                    txtCostCenters.Text = strCenter
                End If
            End Using
        End If
        ' Both image collections are emptied first, so images from a previously loaded asset do
        ' not stay in them.
        imgNavigator.MultipleImageValue.Clear()
        inventoryImagesListData.Clear()
        ' Sorting bitDefaultImage in descending order puts the default image first.
        Dim cmdImages As New SqlClient.SqlCommand("SELECT Image_ID, imgData, bitDefaultImage FROM tblAssetImg WHERE strAssetCode = @SQAssetCode ORDER BY bitDefaultImage DESC", cn)
        cmdImages.Parameters.AddWithValue("@SQAssetCode", asset.strAssetCode)
        Using rs = cmdImages.ExecuteReader()
            While rs.Read()
                Dim imgDetail As New ImageDataDetail
                imgDetail.ImageID = CInt(rs(0))
                imgDetail.ImageByte = CType(rs(1), Byte())
                imgDetail.IsDefaultImage = CBool(rs(2))
                ' For an image read from the table, TempImageID starts equal to its stored ID.
                imgDetail.TempImageID = imgDetail.ImageID
                imgNavigator.MultipleImageValue.Add(imgDetail)
                inventoryImagesListData.Add(imgDetail)
            End While
        End Using
        ' SetImages runs once, after every row has been added to MultipleImageValue.
        imgNavigator.SetImages()
        ' With the code box disabled, a loaded asset's code cannot be changed on this form.
        txtCode.IsEnabled = False
        blnLoading = False
    End Sub

End Class
End Namespace
