' Part of an asset editing user control. It opens the editor for an asset that is passed in or was
' set earlier, and it manages the files attached to an asset through the dgFiles grid. Each file
' handler takes grid command arguments whose DataItem is the asset and reads the file from the
' focused dgFiles row. The work is then passed to RennoLia.FileAccess for extraction and deletion,
' or to SaveSelectedFiles for import. AddFile stores the folder of the last imported files under
' the FilesLocation setting, and both AddFile and EjectFile open their dialogs in that folder.
Imports NorreLio.Palladium.Controls
Imports DevExpress.Xpf.Grid
Imports Palladium.DAL
Imports Microsoft.win32
Imports System.IO
Imports System.Windows
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Common
Imports DevExpress.Xpf.Editors

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucAsset
    Inherits System.Windows.Controls.UserControl

#Region "Controls"

#End Region

    ''' <summary>
    ''' Members carry explicit values, so Vendor converts to 0 and Workshop to 1.
    ''' </summary>
    Friend Enum AssetCostType
        Vendor = 0
        Workshop = 1
    End Enum

#Region "Functions"

    ''' <summary>
    ''' Uses objAsset when one is given, writing it into DataObj first; otherwise it falls back to a
    ''' DataObj the caller set beforehand. Either way Load runs with the copy flag, and the result
    ''' is mblnOK as it stands after Load returns.
    ''' </summary>
    Public Overloads Function ShowDialog(Optional boolCopyMode As Boolean = False, Optional objAsset As Asset = Nothing) As Boolean
        If Not objAsset Is Nothing Then
            'Method Called from AssetViewer to edit the Asset.
            DataObj = objAsset
            'Load...
            Load(boolCopyMode)
            'Return ...
            Return mblnOK
        Else        'General show dialog (used for Add (new) Sub Asset)
            ' This branch covers adding a sub asset, where the caller sets DataObj before calling.
            If Not DataObj Is Nothing Then
                'Load...
                Load(boolCopyMode)
                'Return ...
                Return mblnOK
            Else
                ' No asset was passed and none was preset, so nothing is loaded and False is
                ' returned.
                MsgBox("Assets Show Dialog Error!!")
                Return False
            End If
        End If

    End Function

#Region "Files"

    ''' <summary>
    ''' Lets the user pick several files and saves them onto the row's asset. The user must confirm
    ''' first when CheckSelectedFiles reports that a selected name and extension already exist.
    ''' </summary>
    Public Sub AddFile(objView As DataGridCommandEventArgs)
        'Get the current selected asset
        Dim objAsset As Asset
        'Default save location
        Dim strPath As String
        Dim objFileImport As OpenFileDialog

        objAsset = objView.DataItem


        objFileImport = New OpenFileDialog
        ' When a folder is stored, the dialog starts there.
        strPath = GetSetting(cFieldNamePalladium, cFieldNameLocations, "FilesLocation")

        If Not strPath Is Nothing Then
            objFileImport.InitialDirectory = strPath
        End If

        objFileImport.Filter = "All Files (*.*)|*.*"
        objFileImport.FilterIndex = 0
        'Allow Multiple Selection of Files
        objFileImport.Multiselect = True

        objFileImport.ShowDialog()
        ' Cancelling leaves FileNames empty, so nothing is saved and the stored folder is left
        ' unchanged.
        If objFileImport.FileNames.Length = 0 Then Exit Sub

        'If its going to replace an existing file, get user confirmation
        If CheckSelectedFiles(objAsset, objFileImport.FileNames) = True Then
            If MessageBox.Show("One or more of the selected file(s) with the same name and extension already exist in the database that will be replaced. Do you wish to continue?", cMessageDefaultCaption, MessageBoxButton.YesNo) = MessageBoxResult.Yes Then
                SaveSelectedFiles(objFileImport.FileNames, objAsset, dgFiles)
            Else
                ' Declining the replacement also skips updating the stored folder.
                Exit Sub
            End If
        Else
            SaveSelectedFiles(objFileImport.FileNames, objAsset, dgFiles)
        End If


        ' All files picked in one dialog share a folder, so the first file is enough; for example,
        ' a file at C:\Docs\a.pdf stores C:\Docs.
        strPath = System.IO.Path.GetDirectoryName(objFileImport.FileNames(0))

        WriteSettings(cFieldNamePalladium, cFieldNameLocations, "FilesLocation", strPath, 50)


    End Sub

    ''' <summary>
    ''' Writes the focused file row's stored content to a path chosen in a save dialog, which asks
    ''' before overwriting.
    ''' </summary>
    Public Sub ExtractFile(objView As DataGridCommandEventArgs)

        Dim objAsset As Asset
        Dim objFile As AssetFile
        Dim objFileAccess As RennoLia.FileAccess
        Dim objSFDiag As SaveFileDialog
        Dim strFileName As String
        Dim strFileTypeHolder As String

        objAsset = objView.DataItem
        ' The file comes from the focused grid row, not from the command arguments.
        objFile = dgFiles.GetFocusedRowAsset

        If objFile Is Nothing Then Exit Sub

        objSFDiag = New SaveFileDialog()

        ' The suggested file name is strName, followed by a dot and strType when a type is set.
        strFileTypeHolder = If(objFile.strType <> "", objFile.strName + "." + objFile.strType, objFile.strName)
        If objFile.strType <> "" Then
            ' For strType "pdf" this gives "(*.pdf)|*.pdf|All files (*.*)|*.*", so the file's own
            ' type is the first filter shown.
            objSFDiag.Filter = "(*." + objFile.strType + ")|*." + objFile.strType + "|All files (*.*)|*.*"
        Else
            objSFDiag.Filter = "All files (*.*)|*.*"
        End If

        objSFDiag.FileName = strFileTypeHolder

        objSFDiag.OverwritePrompt = True
        ' GetValueOrDefault treats a null dialog result as a cancel.
        If Not objSFDiag.ShowDialog().GetValueOrDefault() Then Exit Sub
        strFileName = objSFDiag.FileName

        CurrentWindow.Cursor = System.Windows.Input.Cursors.Wait
        objFileAccess = New RennoLia.FileAccess
        objFileAccess.ExtractFile(objFile, strFileName)
        CurrentWindow.Cursor = System.Windows.Input.Cursors.Arrow
        CurrentWindow.Cursor = System.Windows.Input.Cursors.Arrow

        objSFDiag = Nothing
        strFileTypeHolder = Nothing
        objFileAccess = Nothing

    End Sub

    ''' <summary>
    ''' Performs the same extraction as ExtractFile, but the target is picked with an open dialog
    ''' that starts in the remembered folder.
    ''' </summary>
    Public Sub EjectFile(objView As DataGridCommandEventArgs)

        Dim objAsset As Asset
        Dim objFile As AssetFile
        Dim objFileAccess As RennoLia.FileAccess
        Dim objSFDiag As OpenFileDialog
        Dim strFileName As String


        objAsset = objView.DataItem
        objFile = dgFiles.GetFocusedRowAsset

        If objFile Is Nothing Then Exit Sub

        objSFDiag = New OpenFileDialog()
        objSFDiag.Filter = "All files (*.*)|*.*"
        objSFDiag.Title = "Palladium - Extract File From Database"

        objSFDiag.InitialDirectory = GetSetting(cFieldNamePalladium, cFieldNameLocations, "FilesLocation")

        objSFDiag.ShowDialog()
        strFileName = objSFDiag.FileName
        ' Cancelling leaves FileName empty, so no extraction happens.
        If strFileName = "" Then Exit Sub

        CurrentWindow.Cursor = System.Windows.Input.Cursors.Wait
        objFileAccess = New RennoLia.FileAccess
        objFileAccess.ExtractFile(objFile, strFileName)
        CurrentWindow.Cursor = System.Windows.Input.Cursors.Arrow

        objSFDiag = Nothing
        objFileAccess = Nothing

    End Sub

    ''' <summary>
    ''' After confirmation, deletes the focused file's record by its ID, then refreshes the grid for
    ''' the asset.
    ''' </summary>
    Public Sub DeleteFile(objView As DataGridCommandEventArgs)

        Dim objAsset As Asset
        Dim objFile As AssetFile
        Dim objFileAccess As RennoLia.FileAccess

        objAsset = objView.DataItem
        objFile = dgFiles.GetFocusedRowAsset

        If objFile Is Nothing Then Exit Sub

        Dim result = MessageBox.Show("Delete the Selected File:" & vbCrLf & objFile.strName & vbCrLf & " ?", cMessageDefaultCaption, MessageBoxButton.YesNo)
        If result = MessageBoxResult.Yes Then
            CurrentWindow.Cursor = System.Windows.Input.Cursors.Wait
            objFileAccess = New RennoLia.FileAccess
            objFileAccess.DeleteAssetFileDetailRecord(objFile.ID)
            CurrentWindow.Cursor = System.Windows.Input.Cursors.Arrow
            CurrentWindow.Cursor = System.Windows.Input.Cursors.Arrow

            objFileAccess = Nothing
            dgFiles.Refresh(objAsset)

            ' Removing the file from the asset's FileDetails keeps the in-memory list in line with
            ' the deleted record.
            objAsset.FileDetails.Remove(objFile)

        End If

    End Sub

#End Region


#End Region


End Class
End Namespace
