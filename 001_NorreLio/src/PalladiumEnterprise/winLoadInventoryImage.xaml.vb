' Builds a list of every inventory part with its stored images, lets the user attach image files
' to parts, review or remove them, and saves the attached images back through the DAL.
' Window_Loaded must run first because it creates dal and listInventoryImage. btnGetData_Click
' fills listInventoryImage and binds that same list to dgLoadInvImage. LoadImageFile and the Add,
' View and check-box commands then change its InvImage entries in place, and new images carry
' imageID 0. btnImport_Click flattens each entry whose isImageLoaded is True into one row per
' image, using GetInvImgTable, and hands the table to dal.InvImage_Save.
Imports System.Windows.Forms
Imports System.IO

Imports mSysVariables = NorreLio.Palladium.Common.Settings.mSysVariables

Namespace NorreLio.PalladiumEnterprise
Public Class winLoadInventoryImage

    Private parentForm As Form
    ''' <summary>
    ''' Created in Window_Loaded from the current connection string; reads inventory and images in
    ''' btnGetData_Click and saves them in btnImport_Click.
    ''' </summary>
    Private dal As Global.Palladium.DAL.DAL

    ''' <summary>
    ''' One InvImage per inventory part, rebuilt by btnGetData_Click. Because it is also the grid's
    ''' ItemsSource, the grid rows and this list are the same objects, so edits made through either
    ''' are seen by the other.
    ''' </summary>
    Private listInventoryImage As List(Of Global.Palladium.DAL.InvImage)
    Private listImage As List(Of Global.Palladium.DAL.Images)

    ''' <summary>
    ''' Matches each image file in a chosen folder to part numbers by the file name before its first
    ''' dot, compared lowercased and trimmed. A match appends the file's bytes to that entry's
    ''' listImages as a new image with id 0. The new image is made default only when the entry had
    ''' no list yet (listImages was Nothing).
    ''' </summary>
    Private Sub LoadImageFile()
        Dim _frmProgress As New frmProgressDialog

        Try

            ' The grid is unbound until Get Data has run at least once, so nothing can be matched
            ' yet.
            If IsNothing(dgLoadInvImage.ItemsSource) Then
                System.Windows.MessageBox.Show("There is no invetory item available to load image.", Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)
                Exit Sub
            End If

            If (TryCast(dgLoadInvImage.ItemsSource, List(Of Global.Palladium.DAL.InvImage))).Count > 0 Then

                Dim _FBD As New FolderBrowserDialog

                ' Cancelling the dialog, or getting a blank path, ends the method before the
                ' progress dialog is shown.
                If _FBD.ShowDialog = System.Windows.Forms.DialogResult.OK AndAlso Not String.IsNullOrWhiteSpace(_FBD.SelectedPath) Then

                    Dim _imageCount As Integer
                    _frmProgress.proStatusBar.Value = 0

                    Dim _DirInfo As New DirectoryInfo(_FBD.SelectedPath)

                    ' Only files directly in the selected folder are scanned, and extensions are
                    ' lowercased first, so "PART1.JPG" qualifies.
                    Dim _imgDirectoryInfo = From se In _DirInfo.GetFiles()
                                            Where se.Extension.ToLower = ".jpeg" OrElse se.Extension.ToLower = ".jpg" OrElse se.Extension.ToLower = ".png" OrElse se.Extension.ToLower = ".ico" OrElse _
                                             se.Extension.ToLower = ".bmp"


                    ' The bar counts every qualifying file, matched or not, since it advances once
                    ' per file below.
                    _frmProgress.proStatusBar.Maximum = _imgDirectoryInfo.Count
                    _frmProgress.Show()

                    For Each _fi As FileInfo In _imgDirectoryInfo

                        ' Example: for file "AB-100.v2.JPG", Split(".")(0) gives "AB-100", which
                        ' matches a part number stored as "ab-100 " once both sides are lowercased
                        ' and trimmed.
                        If listInventoryImage.Where(Function(a) a.strPartNumber.ToLower.Trim.Equals(_fi.Name.Split(".")(0).ToLower.Trim)).Count > 0 Then

                            For Each _image As Global.Palladium.DAL.InvImage In listInventoryImage.Where(Function(a) a.strPartNumber.ToLower.Trim.Equals(_fi.Name.Split(".")(0).ToLower.Trim))
                                Dim _makeDefaultImage As Boolean = False

                                If IsNothing(_image.listImages) Then
                                    _image.listImages = New List(Of Global.Palladium.DAL.Images)
                                    _makeDefaultImage = True
                                End If

                                ' imageID 0 marks an image not yet saved;
                                ' ViewImagesCommand_Executed and GetImgTable both treat 0 as new.
                                _image.listImages.Add(New Global.Palladium.DAL.Images(0, FileToByteArray(_fi.FullName), _makeDefaultImage))
                                _image.isImageLoaded = True
                                ' imageCount is kept equal to listImages.Count;
                                ' ViewImagesCommand_Executed checks it before opening the viewer.
                                _image.imageCount = _image.listImages.Count

                                ' Counts additions, not files, so one file matching two entries
                                ' with the same part number counts twice in the final message.
                                _imageCount += 1

                            Next

                        End If

                        With _frmProgress
                            .proStatusBar.Value += 1
                            .lblStatus.Text = "Loading image (" & .proStatusBar.Value & ") of (" & .proStatusBar.Maximum & ")"
                            ' Lets the progress dialog repaint while this loop runs on the UI
                            ' thread.
                            Application.DoEvents()
                        End With


                    Next

                    ' Rebinding the same list and refreshing makes the grid show the new image
                    ' counts and flags.
                    dgLoadInvImage.ItemsSource = listInventoryImage
                    dgLoadInvImage.RefreshData()
                    _frmProgress.Close()

                    System.Windows.MessageBox.Show("Loaded Images: " & _imageCount, Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)



                End If

            End If

        Catch ex As Exception
            ' The progress dialog is closed before the error is shown, so it does not stay open
            ' behind the error dialog.
            _frmProgress.Close()
            ErrorDialog.Show(ex, parentForm, False)
        End Try

    End Sub

    ''' <summary>
    ''' Reads the whole file with one ReadBytes call sized to the stream length, and an empty file
    ''' yields an empty array. CInt raises an OverflowException for a length above Integer.MaxValue.
    ''' </summary>
    Public Function FileToByteArray(ByVal fileName As String) As Byte()
        Dim fileData As Byte() = Nothing

        Using fs As FileStream = File.OpenRead(fileName)

            Using binaryReader As New BinaryReader(fs)
                fileData = binaryReader.ReadBytes(CInt(fs.Length))
            End Using
        End Using

        Return fileData
    End Function

    ''' <summary>
    ''' Produces one row per InvImage, with columns in the same order as the Rows.Add arguments.
    ''' This is the table shape btnImport_Click passes to InvImage_Save. If an exception occurs, the
    ''' error is shown and the function returns Nothing.
    ''' </summary>
    Private Function GetInvImgTable(ByVal listInvImg As List(Of Global.Palladium.DAL.InvImage)) As DataTable

        Try

            Dim dt As New DataTable

            With dt
                .Columns.Add("imageId", GetType(Integer))
                .Columns.Add("strPartNumber", GetType(String))
                .Columns.Add("imageData", GetType(Byte()))
                .Columns.Add("bitDefaultImage", GetType(Boolean))
            End With

            For Each image As Global.Palladium.DAL.InvImage In listInvImg

                Dim dr As DataRow = dt.NewRow
                dt.Rows.Add(image.imageID, image.strPartNumber, image.imageData, image.isDefaultImage)

            Next

            GetInvImgTable = dt

        Catch ex As Exception

            ErrorDialog.Show(ex, parentForm, False)

        End Try

    End Function

    ''' <summary>
    ''' Lists one entry's images as rows, replacing an unsaved id of 0 with the image's 1-based
    ''' position. Example: images with ids 0, 57, 0 give rows with ids 1, 57, 3.
    ''' </summary>
    Private Function GetImgTable(ByVal listInvImg As Global.Palladium.DAL.InvImage) As DataTable

        Dim _imageCount As Integer = 1

        Try

            Dim dt As New DataTable

            With dt
                .Columns.Add("Image_ID", GetType(Integer))
                .Columns.Add("imgData", GetType(Byte()))
                .Columns.Add("bitDefaultImage", GetType(Boolean))
            End With

            For Each image As Global.Palladium.DAL.Images In listInvImg.listImages

                Dim dr As DataRow = dt.NewRow

                If image.imageID = 0 Then
                    dt.Rows.Add(_imageCount, image.imageData, image.isDefault)
                Else
                    dt.Rows.Add(image.imageID, image.imageData, image.isDefault)
                End If

                _imageCount += 1

            Next

            GetImgTable = dt

        Catch ex As Exception

            ErrorDialog.Show(ex, parentForm, False)

        End Try

    End Function


    ''' <summary>
    ''' Every other handler relies on the objects created here; the lists start empty until Get Data
    ''' is clicked.
    ''' </summary>
    Private Sub Window_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        tslCoName.Text = mSysVariables.PL_CurrentCompanyName

        dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

        listInventoryImage = New List(Of Global.Palladium.DAL.InvImage)
        listImage = New List(Of Global.Palladium.DAL.Images)

    End Sub

    ''' <summary>
    ''' Rebuilds listInventoryImage from every inventory part and the images stored for it, then
    ''' binds it to the grid. Each stored image becomes an Images entry that keeps its database id.
    ''' </summary>
    Private Sub btnGetData_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnGetData.Click

        Dim _frmProgress As New frmProgressDialog
        Dim _listInv As New List(Of Global.Palladium.DAL.Inv)

        Try
            ' ItemsSource is listInventoryImage itself, so clearing it empties the shared list and
            ' stops a second click from duplicating every part.
            If Not IsNothing(dgLoadInvImage.ItemsSource) Then
                CType(dgLoadInvImage.ItemsSource, List(Of Global.Palladium.DAL.InvImage)).Clear()
            End If

            _frmProgress.proStatusBar.Value = 0
            _frmProgress.Show()

            ' Each part returned here causes one InvImage_Search call below, so the number of
            ' database round trips grows with the inventory size.
            _listInv = dal.Inventory_SelectAll

            _frmProgress.proStatusBar.Maximum = _listInv.Count
            _frmProgress.lblStatus.Text = "Getting Inventory..."

            For Each _inv As Global.Palladium.DAL.Inv In _listInv
                Dim _imageType As New Global.Palladium.DAL.InvImage
                _imageType.strPartNumber = _inv.strPartNumber
                Dim _listImage As New List(Of Global.Palladium.DAL.Images)

                ' The search criterion is an InvImage carrying only the part number.
                Dim _listInvImage As List(Of Global.Palladium.DAL.InvImage) = dal.InvImage_Search(_imageType)

                If _listInvImage.Count > 0 Then

                    For Each _invImage As Global.Palladium.DAL.InvImage In _listInvImage
                        ' A nonzero isDefaultImage converts to True.
                        _listImage.Add(New Global.Palladium.DAL.Images(_invImage.imageID, _invImage.imageData, CType(_invImage.isDefaultImage, Boolean)))
                    Next

                    listInventoryImage.Add(New Global.Palladium.DAL.InvImage(_inv.strPartNumber, _inv.strDesc, _listImage, _listInvImage.Count, True))

                Else

                    ' A part with no stored images gets the two-argument constructor, which
                    ' receives only the part number and description.
                    listInventoryImage.Add(New Global.Palladium.DAL.InvImage(_inv.strPartNumber, _inv.strDesc))

                End If

                With _frmProgress
                    .proStatusBar.Value += 1
                    Application.DoEvents()
                End With

            Next

            dgLoadInvImage.ItemsSource = listInventoryImage
            dgLoadInvImage.RefreshData()
            _frmProgress.Close()


        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
            _frmProgress.Close()
        End Try

    End Sub

    Private Sub btnLoadImage_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnLoadImage.Click
        LoadImageFile()
    End Sub

    ''' <summary>
    ''' Saves images only for entries flagged isImageLoaded. Saved images keep their imageID and new
    ''' ones keep 0. Each entry ends with at least one row marked default, and all rows go to
    ''' InvImage_Save in a single call.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnImport.Click
        Dim _frmProgress As New frmProgressDialog

        Try

            _frmProgress.proStatusBar.Value = 0

            If IsNothing(dgLoadInvImage.ItemsSource) Then
                Exit Sub
            End If

            If (TryCast(dgLoadInvImage.ItemsSource, List(Of Global.Palladium.DAL.InvImage))).Count > 0 Then

                Dim _listInvImageLoaded As List(Of Global.Palladium.DAL.InvImage) = (TryCast(dgLoadInvImage.ItemsSource, List(Of Global.Palladium.DAL.InvImage))).Where(Function(x) x.isImageLoaded).ToList
                Dim _listInvImage As New List(Of Global.Palladium.DAL.InvImage)

                _frmProgress.proStatusBar.Maximum = _listInvImageLoaded.Count
                _frmProgress.Show()

                For Each _invImage As Global.Palladium.DAL.InvImage In _listInvImageLoaded

                    If _invImage.listImages.Count > 0 Then
                        ' Marks where this entry's rows begin in the flattened list. Example: with
                        ' 5 rows already collected, this entry's rows start at index 5, so Skip(5)
                        ' checks only them.
                        Dim _firstRow As Integer = _listInvImage.Count
                        For Each image As Global.Palladium.DAL.Images In _invImage.listImages
                            Dim _inv As New Global.Palladium.DAL.InvImage
                            _inv.imageID = image.imageID
                            _inv.imageData = image.imageData
                            _inv.strPartNumber = _invImage.strPartNumber
                            ' Convert.ToInt16 maps True to 1 and False to 0, matching the "= 1"
                            ' default test below.
                            _inv.isDefaultImage = Convert.ToInt16(image.isDefault)
                            _listInvImage.Add(_inv)
                        Next

                        ' If no row collected for this item is marked default, the item's first
                        ' row becomes the default.
                        If _listInvImage.Skip(_firstRow).Where(Function(x) x.isDefaultImage = 1).Count <= 0 Then
                            _listInvImage(_firstRow).isDefaultImage = 1
                        End If
                    End If

                    With _frmProgress
                        .proStatusBar.Value += 1
                        .lblStatus.Text = "Inventory Images Importing..."
                        Application.DoEvents()
                    End With

                Next

                ' The bar is reused for the save step, now sized by image rows rather than
                ' entries.
                _frmProgress.proStatusBar.Maximum = _listInvImage.Count
                _frmProgress.Show()

                Dim _dtList As DataTable = GetInvImgTable(_listInvImage)
                _frmProgress.lblStatus.Text = "Inventory Images Importing..."
                Application.DoEvents()

                dal.InvImage_Save(_dtList)
                _frmProgress.Close()
                ' The count reported is image rows saved, not inventory items.
                System.Windows.MessageBox.Show("Imported Images: " & _dtList.Rows.Count, Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
            _frmProgress.Close()
        End Try
    End Sub


    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnHome.Click
        ' Returns to the home screen.
        clCommon.BackToHome(Me)
    End Sub

    ''' <summary>
    ''' The command is always enabled; the selection is not checked here.
    ''' </summary>
    Private Sub AddImagesCommand_CanExecute(ByVal sender As System.Object, ByVal e As System.Windows.Input.CanExecuteRoutedEventArgs)
        e.CanExecute = True
    End Sub

    ''' <summary>
    ''' Appends the chosen image files to every entry whose part number equals the selected row's.
    ''' New images get id 0 and are not default.
    ''' </summary>
    Private Sub AddImagesCommand_Executed(ByVal sender As System.Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        Try
            Dim _dlg As New Microsoft.Win32.OpenFileDialog
            Dim _result As Nullable(Of Boolean)
            Dim _imageCount As Integer

            With _dlg
                .Filter = "All image formats (*.jpg; *.jpeg; *.bmp; *.png)|*.jpg;*.jpeg;*.bmp;*.png"
                .DereferenceLinks = False
                .ValidateNames = True
                .Multiselect = True
            End With

            _result = _dlg.ShowDialog()

            ' Cancelling returns False and exits here. A Nothing result fails both this test and
            ' the next, so nothing is added either way.
            If Not _result Then
                Exit Sub
            End If

            If _result Then
                _imageCount = _dlg.FileNames.Count


                For Each _listInvImage As Global.Palladium.DAL.InvImage In listInventoryImage.Where(Function(a) a.strPartNumber = CType(dgLoadInvImage.SelectedItem, Global.Palladium.DAL.InvImage).strPartNumber)
                    _listInvImage.isImageLoaded = True

                    For imageCount As Integer = 0 To _imageCount - 1
                        If IsNothing(_listInvImage.listImages) Then
                            _listInvImage.listImages = New List(Of Global.Palladium.DAL.Images)
                        End If
                        ' Opening the file as a Bitmap makes a file that cannot be read as an
                        ' image throw here. Files already added before it stay in the list.
                        Dim a_image As New Bitmap(_dlg.FileNames(imageCount))
                        a_image.Dispose()

                        _listInvImage.listImages.Add(New Global.Palladium.DAL.Images(0, File.ReadAllBytes(_dlg.FileNames(imageCount)), False))
                        _listInvImage.imageCount = _listInvImage.listImages.Count
                    Next

                    ' Example: if the selected part had no images and three files were picked,
                    ' none is default, so the first image becomes default.
                    If _listInvImage.listImages.Where(Function(a) a.isDefault).Count <= 0 Then

                        listInventoryImage.Where(Function(a) a.strPartNumber = CType(dgLoadInvImage.SelectedItem, Global.Palladium.DAL.InvImage).strPartNumber).FirstOrDefault.listImages.FirstOrDefault.isDefault = True
                    End If
                Next

            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try

    End Sub

    Private Sub ViewImagesCommand_CanExecute(ByVal sender As System.Object, ByVal e As System.Windows.Input.CanExecuteRoutedEventArgs)
        e.CanExecute = True
    End Sub

    ''' <summary>
    ''' Shows the selected part's images in the modal frmInvImages. After the viewer closes,
    ''' rebuilds that part's listImages from what the navigator holds, so additions, removals and
    ''' default changes made there take effect.
    ''' </summary>
    Private Sub ViewImagesCommand_Executed(ByVal sender As System.Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)

        Try
            Dim _inventoryImage As Global.Palladium.DAL.InvImage = listInventoryImage.Where(Function(x) x.strPartNumber = CType(dgLoadInvImage.SelectedItem, Global.Palladium.DAL.InvImage).strPartNumber).FirstOrDefault

            ' Parts with imageCount 0 never open the viewer.
            If _inventoryImage.imageCount > 0 Then
                Dim _invImages As New frmInvImages()

                _invImages.imgNavigator.MultipleImageValue.Clear()

                For Each _image As Global.Palladium.DAL.Images In _inventoryImage.listImages

                    Dim _imagedetail As New ImageDataDetail
                    _imagedetail.ImageByte = _image.imageData
                    _imagedetail.IsDefaultImage = _image.isDefault

                    Dim imageCount As Integer?
                    imageCount = _image.imageID
                    ' ImageID and TempImageID both receive the stored id, which is 0 for unsaved
                    ' images.
                    _imagedetail.ImageID = If(imageCount.HasValue = True, imageCount.Value, 0)

                    Dim tempImageInt As Integer?
                    tempImageInt = _image.imageID
                    _imagedetail.TempImageID = If(tempImageInt.HasValue = True, tempImageInt.Value, 0)

                    _invImages.imgNavigator.MultipleImageValue.Add(_imagedetail)

                Next

                _invImages.imgNavigator.SetImages()
                ' Blocks until the viewer closes, so the loop below reads the user's final edits.
                _invImages.ShowDialog()

                For Each _listInvImage As Global.Palladium.DAL.InvImage In listInventoryImage.Where(Function(a) a.strPartNumber = CType(dgLoadInvImage.SelectedItem, Global.Palladium.DAL.InvImage).strPartNumber)
                    Dim _imageList As New List(Of Global.Palladium.DAL.Images)
                    ' A copy of the old list is taken before it is replaced, so the ids it held
                    ' can still be checked.
                    _imageList = New List(Of Global.Palladium.DAL.Images)(_listInvImage.listImages)

                    _listInvImage.listImages = New List(Of Global.Palladium.DAL.Images)

                    For Each _image As ImageDataDetail In _invImages.imgNavigator.MultipleImageValue

                        ' An id is kept only if it was already on the entry. Example: with old ids
                        ' {12, 0}, returned ids 12, 0 and 99 become 12, 0 and 0.
                        If (From i In _imageList Select i.imageID).ToList.Contains(_image.ImageID) Then
                            _listInvImage.listImages.Add(New Global.Palladium.DAL.Images(_image.ImageID, _image.ImageByte, _image.IsDefaultImage))
                        Else
                            _listInvImage.listImages.Add(New Global.Palladium.DAL.Images(0, _image.ImageByte, _image.IsDefaultImage))
                        End If

                    Next

                    _listInvImage.imageCount = _invImages.imgNavigator.MultipleImageValue.Count


                    ' An entry emptied in the viewer is unflagged, so btnImport_Click skips it.
                    If _invImages.imgNavigator.MultipleImageValue.Count <> 0 Then
                        _listInvImage.isImageLoaded = True
                    Else
                        _listInvImage.isImageLoaded = False
                    End If
                Next

                dgLoadInvImage.ItemsSource = listInventoryImage
                dgLoadInvImage.RefreshData()

            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try

    End Sub

    Private Sub OnCheckClickCommand_CanExecute(ByVal sender As System.Object, ByVal e As System.Windows.Input.CanExecuteRoutedEventArgs)
        e.CanExecute = True
    End Sub

    ''' <summary>
    ''' Handles the check box on the selected row. Unchecking a row that has images asks for
    ''' confirmation: Yes clears its images and count, and No keeps the images and sets the flag
    ''' back to checked. A row with no list, or an empty list, ends unchecked.
    ''' </summary>
    Private Sub OnCheckClickCommand_Executed(ByVal sender As System.Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        Try
            If IsNothing(CType(dgLoadInvImage.SelectedItem, Global.Palladium.DAL.InvImage).listImages) Then
                CType(dgLoadInvImage.SelectedItem, Global.Palladium.DAL.InvImage).isImageLoaded = False
                Exit Sub
            End If

            If CType(dgLoadInvImage.SelectedItem, Global.Palladium.DAL.InvImage).listImages.Count > 0 Then
                If System.Windows.MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) = System.Windows.MessageBoxResult.Yes Then
                    CType(dgLoadInvImage.SelectedItem, Global.Palladium.DAL.InvImage).listImages.Clear()
                    CType(dgLoadInvImage.SelectedItem, Global.Palladium.DAL.InvImage).listImages = New List(Of Global.Palladium.DAL.Images)
                    CType(dgLoadInvImage.SelectedItem, Global.Palladium.DAL.InvImage).imageCount = CType(dgLoadInvImage.SelectedItem, Global.Palladium.DAL.InvImage).listImages.Count
                    CType(dgLoadInvImage.SelectedItem, Global.Palladium.DAL.InvImage).isImageLoaded = False
                Else
                    CType(dgLoadInvImage.SelectedItem, Global.Palladium.DAL.InvImage).isImageLoaded = True
                    Exit Sub
                End If
            Else
                CType(dgLoadInvImage.SelectedItem, Global.Palladium.DAL.InvImage).isImageLoaded = False
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try

    End Sub

End Class
End Namespace
