Imports System.Windows
Imports DAL = Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Members of ucAsset that its pieces call and that no file held: adding a file to the asset's
''' files tab, and editing one of its locations (the grid's double-click and the Edit menu item).
''' </summary>
Partial Public Class ucAsset

    ''' <summary>
    ''' Stores one file against the asset (tblAssetF through prAssetF_Save): its name, extension,
    ''' last change, size, the user and its bytes. A file of the same name replaces the stored one.
    ''' </summary>
    Private Sub AddFile(FileName As String)
        Try
            Dim _AssetFile As New DAL.AssetF()
            _AssetFile.strAssetCode = txtCode.Text
            _AssetFile.strFileName = IO.Path.GetFileName(FileName)
            _AssetFile.strType = IO.Path.GetExtension(FileName)
            _AssetFile.dteModified = IO.File.GetLastWriteTime(FileName)
            _AssetFile.imgFile = IO.File.ReadAllBytes(FileName)
            _AssetFile.intSize = _AssetFile.imgFile.Length
            _AssetFile.strUserName = mSystemVariables.PL_oCurrentUser.UserName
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
        If dgLocations.SelectedItems.Count = 0 Then Exit Sub
        If Not IsAssetSaved() Then Exit Sub
        Try
            Dim oldLocation As DAL.AssetLocation = TryCast(dgLocations.SelectedItems.Item(0), DAL.AssetLocation)
            Dim frm As New frmAssetLocation()
            frm.ucAssetLocation.strAssetCode = txtCode.Text
            frm.ucAssetLocation.LocationLngId = oldLocation.lngID.GetValueOrDefault
            frm.ucAssetLocation.dtpTransferDate.EditValue = oldLocation.dteTransferDate
            frm.ucAssetLocation.txtCustodian.Text = oldLocation.strCustodian
            frm.ucAssetLocation.txtContact.Text = oldLocation.strContactNo
            frm.ucAssetLocation.txtEmail.Text = oldLocation.strEmail
            If frm.ShowDialog(parentForm) = Forms.DialogResult.OK Then
                Dim newLocation As New DAL.AssetLocation()
                newLocation.lngID = oldLocation.lngID
                newLocation.strAssetCode = txtCode.Text
                newLocation.dteTransferDate = frm.ucAssetLocation.dtpTransferDate.DateTime
                newLocation.lngBuildingID = CType(frm.ucAssetLocation.cboAssetBuilding.SelectedValue, Long?)
                newLocation.strBuilding = CType(frm.ucAssetLocation.cboAssetBuilding.SelectedItem, DAL.AssetLocationBuilding).strBuildingName
                newLocation.strFloor = frm.ucAssetLocation.txtFloor.Text
                newLocation.strRoom = frm.ucAssetLocation.txtRoom.Text
                If frm.ucAssetLocation.cboDepartment.SelectedIndex = 0 Or PL_DepartmentsEnabled = False Then
                    newLocation.intDept = 0
                Else
                    newLocation.intDept = CType(Mid(frm.ucAssetLocation.cboDepartment.SelectedValue, 1, 4), Integer)
                End If
                newLocation.strCustodian = frm.ucAssetLocation.txtCustodian.Text
                newLocation.strContactNo = frm.ucAssetLocation.txtContact.Text
                newLocation.strEmail = frm.ucAssetLocation.txtEmail.Text
                dal.AssetLocation_Save(newLocation)
                RefreshLocations()
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

End Class
End Namespace
