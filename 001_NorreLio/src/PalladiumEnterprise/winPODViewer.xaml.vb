' Dialog window for viewing, adding, deleting, emailing and filtering proof-of-delivery file
' attachments for one transaction. The caller sets TransactionID, ListFilesDocument, CustName,
' TransactionType and the public strDeliveryAdvice and strDocumentNumber fields before showing it.
' Window_Loaded then creates the data layer, and RefreshForm builds a PODFileIcons control from
' those values and hosts it in grdPODFiles. The button handlers work on that control's children
' and selection. On OK the caller's ListFilesDocument is rebuilt from the icons that remain and
' DialogResult becomes True; on Cancel the control's folder cleanup runs and DialogResult becomes
' False.
Imports Palladium.DAL
Imports Palladium.Controls
Imports System.IO
Imports System.Collections.Generic
Imports Microsoft.Win32
Imports System.Windows.Media
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Interaction logic for winPODViewer.xaml
''' </summary>
Partial Public Class winPODViewer
    Inherits System.Windows.Window

    ''' <summary>
    ''' Owner window passed to ErrorDialog.Show for every error this window reports.
    ''' </summary>
    Private parentForm As System.Windows.Forms.Form
    ''' <summary>
    ''' Backing list for ListFilesDocument: it seeds the icon control in RefreshForm and is refilled
    ''' in btnOk_Click, so the caller must supply a list that is not Nothing.
    ''' </summary>
    Private objListFilesDocument As List(Of Global.Palladium.DAL.Document)

    ''' <summary>
    ''' Replaced by a new instance on every RefreshForm call; all button handlers read it, so they
    ''' depend on the window having loaded.
    ''' </summary>
    Private _control As PODFileIcons

    Private _transactionID As String
    ''' <summary>
    ''' Passed to the PODFileIcons constructor to tell it which transaction's files to manage.
    ''' </summary>
    Public Property TransactionID() As String
        Get
            Return _transactionID
        End Get
        Set(ByVal value As String)
            _transactionID = value
        End Set
    End Property

    Public Property ListFilesDocument() As List(Of Global.Palladium.DAL.Document)
        Get
            Return objListFilesDocument
        End Get
        Set(ByVal value As List(Of Global.Palladium.DAL.Document))
            objListFilesDocument = value
        End Set
    End Property
    Private _transactionType As eTransactionTypes = eTransactionTypes.None
    ''' <summary>
    ''' Only eTransactionTypes.POD makes btnEmail_Click look up a recipient address; the default
    ''' None leaves the recipient blank.
    ''' </summary>
    Public Property TransactionType() As eTransactionTypes
        Get
            Return _transactionType
        End Get
        Set(ByVal value As eTransactionTypes)
            _transactionType = value
        End Set
    End Property
    ''' <summary>
    ''' Created in Window_Loaded; btnEmail_Click needs it for the customer search.
    ''' </summary>
    Private objDAL As DAL
    ''' <summary>
    ''' Line-feed-separated delivery advice entries, each of which may end in a parenthesised suffix
    ''' that RefreshForm strips; a blank value hides the delivery advice panel.
    ''' </summary>
    Public strDeliveryAdvice As String = ""
    ''' <summary>
    ''' Document number given to added files when the delivery advice panel is hidden.
    ''' </summary>
    Public strDocumentNumber As String = ""

    Private _custName As String
    ''' <summary>
    ''' Customer name used to search for the invoice email address when POD files are emailed.
    ''' </summary>
    Public Property CustName() As String
        Get
            Return _custName
        End Get
        Set(ByVal value As String)
            _custName = value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Rebuilds the icon control and the delivery advice combo from the current property values,
    ''' replacing whatever control grdPODFiles hosted before.
    ''' </summary>
    Private Sub RefreshForm()
        _control = New PODFileIcons(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString, _
                                        Me.TransactionID, PL_oCurrentUser.UserName, ListFilesDocument)
        Dim lstDeliveryAdvice As New List(Of String)
        Dim lstFilterDeliveryAdvice As New List(Of String)

        If strDeliveryAdvice.Trim() <> "" Then
            lstDeliveryAdvice = (strDeliveryAdvice.Split(vbLf)).ToList
            If Not IsNothing(lstDeliveryAdvice) And lstDeliveryAdvice.Count > 0 Then
                For Each delAdvice As String In lstDeliveryAdvice
                    Try
                        ' Cuts from the last "(" onward, so "DA1001 (2)" becomes "DA1001 " with
                        ' its trailing space kept; a line with no "(" gives LastIndexOf -1,
                        ' Substring throws, and the catch keeps the line whole.
                        delAdvice = delAdvice.Substring(0, delAdvice.LastIndexOf("("))
                    Catch ex As Exception
                        delAdvice = delAdvice
                    End Try
                    lstFilterDeliveryAdvice.Add(delAdvice)
                Next
                cmbDeliveryAdvice.ItemsSource = lstFilterDeliveryAdvice
                ' The first entry becomes the default document number for files added while the
                ' panel is visible.
                cmbDeliveryAdvice.SelectedIndex = 0
            Else
                cmbDeliveryAdvice.ItemsSource = Nothing
                pnlDeliveryAdvice.Visibility = System.Windows.Visibility.Collapsed
            End If
        Else
            cmbDeliveryAdvice.ItemsSource = Nothing
            pnlDeliveryAdvice.Visibility = System.Windows.Visibility.Collapsed
        End If
        _control.AllowDrop = True
        ' Clearing first leaves the new control as the only child of the grid.
        grdPODFiles.Children.Clear()
        _control.Margin = New System.Windows.Thickness(5, 5, 5, 5)
        _control.Background = New SolidColorBrush(Colors.White)
        grdPODFiles.Children.Add(_control)
        AddHandler _control.SelectionChanged, AddressOf _control_SelectionChanged
        AddHandler _control.Drop, AddressOf _control_Drop
    End Sub

    Private Sub _control_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            Dim icon As PODFileIcon = _control.SelectedItem
        Catch ex As Exception
        End Try
    End Sub

    Private Sub _control_Drop(ByVal sender As Object, ByVal e As System.Windows.DragEventArgs)
        Dim icon As PODFileIcon = _control.SelectedItem
    End Sub

    Private Sub Window_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        objDAL = New DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        RefreshForm()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' The list is emptied and rebuilt so that the caller receives exactly the files whose
        ' icons remain, in the control's child order.
        Me.ListFilesDocument.Clear()
        If _control.Children.Count > 0 Then
            For Each pod As PODFileIcon In _control.Children
                ' A fresh Document is filled field by field from the icon's DocumentFile, and the
                ' file content travels along in varFile.
                Dim obj As New Global.Palladium.DAL.Document
                obj.lngDocumentID = pod.DocumentFile.lngDocumentID
                obj.strDocumentNumber = pod.DocumentFile.strDocumentNumber
                obj.strDescription = pod.DocumentFile.strDescription
                obj.strFileName = pod.DocumentFile.strFileName
                obj.strExtension = pod.DocumentFile.strExtension
                obj.varFile = pod.DocumentFile.varFile
                obj.intSize = pod.DocumentFile.intSize
                obj.bitEnc = pod.DocumentFile.bitEnc
                obj.dteModified = pod.DocumentFile.dteModified
                obj.intAttachOn = pod.DocumentFile.intAttachOn
                obj.strType = pod.DocumentFile.strType
                ' Removes any copy with the same file name in the Palladium folder under the
                ' user's application data, since the bytes are already held in varFile.
                If File.Exists(System.Environment.GetFolderPath( _
Environment.SpecialFolder.ApplicationData) & "\\Palladium\\" & Path.GetFileName(pod.DocumentFile.strFileName)) Then
                    File.Delete(System.Environment.GetFolderPath( _
Environment.SpecialFolder.ApplicationData) & "\\Palladium\\" & Path.GetFileName(pod.DocumentFile.strFileName))
                End If
                Me.ListFilesDocument.Add(obj)
            Next
        End If
        ' Setting DialogResult closes the window and makes ShowDialog return True to the caller.
        Me.DialogResult = True
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Leaves folder cleanup to the control, then closes the window with a False result.
        _control.DeleteFromFolder()
        Me.DialogResult = False
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Try


            Dim dlgFile As New Microsoft.Win32.OpenFileDialog()
            dlgFile.Title = "Please Select File(s) to Attach"
            dlgFile.Filter = "All files(* .*)|*.*"

            dlgFile.DereferenceLinks = False
            dlgFile.ValidateNames = True
            dlgFile.Multiselect = True ' allows multiple file selection 

            ' Determine if the user selected a file
            If dlgFile.ShowDialog().Value = True Then
                Dim intCountFiles As Integer = dlgFile.FileNames.Count
                Dim lstFileNames As List(Of String) = New List(Of String)
                Dim strFilesAlreadyExist As String = String.Empty
                ' Existing names are compared without their folders, so the duplicate check works
                ' on file name alone.
                For Each fileIcon As PODFileIcon In _control.Children
                    lstFileNames.Add(Path.GetFileName(fileIcon.DocumentFile.strFileName))
                Next

                For i As Integer = 0 To intCountFiles - 1
                    Dim Doc As New Global.Palladium.DAL.Document
                    ' For example, if C:\A\scan.png is already attached, choosing D:\B\scan.png is
                    ' rejected and added to the "already exist" message.
                    If Not lstFileNames.Contains(Path.GetFileName(dlgFile.FileNames.ElementAt(i))) Then
                        Doc.lngDocumentID = 0
                        Doc.strFileName = dlgFile.FileNames.ElementAt(i)
                        Dim imgbyte As Byte() = File.ReadAllBytes(dlgFile.FileNames.ElementAt(i))
                        Dim strExt As String = Path.GetExtension(dlgFile.FileNames.ElementAt(i))
                        Dim myFileInfo As FileInfo = New FileInfo(dlgFile.FileNames.ElementAt(i))

                        If strExt.ToUpper = ".GIF" Or strExt.ToUpper = ".TIF" Or _
                                strExt.ToUpper = ".TIFF" Or strExt.ToUpper = ".PNG" Then
                            ' Compression applies only to files larger than 5 MB: 6,291,456 bytes
                            ' gives 6,291,456 / 1024 / 1024 = 6, which is over 5, so it is
                            ' recompressed, while a file of exactly 5 MB is read unchanged.
                            If (myFileInfo.Length / 1024) / 1024 > 5 Then
                                Dim tImg As Image = byteArrayToImage(imgbyte)
                                Doc.varFile = CompressImgByte(tImg, strExt.ToUpper)
                            Else
                                Doc.varFile = File.ReadAllBytes(dlgFile.FileNames.ElementAt(i))
                            End If
                        Else
                            Doc.varFile = File.ReadAllBytes(dlgFile.FileNames.ElementAt(i))
                        End If


                        ' intSize records the length of the file on disk, even when varFile holds
                        ' compressed bytes.
                        Doc.intSize = myFileInfo.Length
                        Doc.strExtension = Path.GetExtension(dlgFile.FileNames.ElementAt(i))
                        Doc.dteModified = IO.File.GetLastWriteTime(System.IO.Path.GetFullPath(dlgFile.FileNames.ElementAt(i)))
                        Doc.strType = "POD"
                        Doc.bitEnc = False
                        ' A Visibility value of 0 is Visibility.Visible, so the number shown in
                        ' the combo is used while the panel is visible.
                        If pnlDeliveryAdvice.Visibility = 0 Then
                            Doc.strDocumentNumber = cmbDeliveryAdvice.SelectedValue
                        Else
                            Doc.strDocumentNumber = strDocumentNumber
                        End If
                        ' Because the number comes from the current combo selection, the new file
                        ' matches the filter that cmbDeliveryAdvice_SelectionChanged applies.
                        _control.AddFile(Doc)
                    Else
                        strFilesAlreadyExist = strFilesAlreadyExist & Path.GetFileName(dlgFile.FileNames.ElementAt(i)) & ", "
                    End If
                Next
                If Len(strFilesAlreadyExist) > 0 Then
                    ' Drops the trailing separator, so "a.pdf, b.png, " becomes "a.pdf, b.png".
                    strFilesAlreadyExist = strFilesAlreadyExist.Substring(0, strFilesAlreadyExist.Length - 2)
                    System.Windows.MessageBox.Show(String.Format("{0} file(s) already exist.", strFilesAlreadyExist), System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)

                End If

            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            ' Both the multi-selection and the single SelectedItem are checked, so either kind of
            ' selection lets the delete go ahead.
            If _control.SelectedItems.Count = 0 And _control.SelectedItem Is Nothing Then
                Dim fileEx As New Exception("Please select the files in the list that you would like to delete.")
                ErrorDialog.Show(fileEx, parentForm, False)
                Return
            End If
            _control.Delete()
            ' Clears the single selection so that a later click without a new selection reports
            ' the missing selection.
            _control.SelectedItem = Nothing
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub btnEmail_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            Dim clDisplayOptions As clFormsSets = New clFormsSets
            Dim objEmailHandler As clEmail = New clEmail()

            Dim strTo As String = String.Empty

            If _control.SelectedItems.Count = 0 And _control.SelectedItem Is Nothing Then
                Dim strexception As New System.Exception("Please select the files in the list that you would " & _
                                                         "like to email.")
                ErrorDialog.Show(strexception, parentForm, False)
                Return
            End If

            If TransactionType = eTransactionTypes.POD Then
                Try
                    Dim objCustomer As New Customer
                    objCustomer.strCustName = CustName
                    ' Takes the invoice email of the first customer found by name; when nothing is
                    ' found, indexing throws and the catch leaves the recipient empty, so the mail
                    ' is still prepared.
                    strTo = objDAL.Customer_Search(objCustomer, PL_oCurrentUser.UserName, MainForm.blnBPToolsMode)(0).strEmailInv
                Catch ex As Exception
                    strTo = ""
                End Try

            End If

            Dim lstFilesList As New List(Of String)
            For Each pod As PODFileIcon In _control.SelectedItems
                lstFilesList.Add(pod.DocumentFile.strFileName)
            Next
            ' Falls back to the single SelectedItem when the multi-selection is empty.
            If lstFilesList.Count = 0 And _control.SelectedItem IsNot Nothing Then
                lstFilesList.Add(_control.SelectedItem.DocumentFile.strFileName)
            End If
            objEmailHandler.SendMail("Emailing Documents From: " & NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, "", _
                                     lstFilesList, strTo)

        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try
                If (cn.State <> ConnectionState.Closed) Then
                    cn.Close()
                End If
            Catch ex As Exception
                ' do nothing ...
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The body is empty, so this Handles clause adds no behaviour to btnAdd.
    ''' </summary>
    Private Sub btnAdd_Click1(sender As Object, e As System.Windows.RoutedEventArgs) Handles btnAdd.Click

    End Sub

    ''' <summary>
    ''' Shows only the icons whose document number equals the selected delivery advice and collapses
    ''' the rest; any error is ignored, so the current visibility is left as it was.
    ''' </summary>
    Private Sub cmbDeliveryAdvice_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        Try
            If cmbDeliveryAdvice.Visibility = System.Windows.Visibility.Visible Then
                If cmbDeliveryAdvice.SelectedIndex >= 0 AndAlso _control.Children.Count > 0 Then
                    For index As Integer = 0 To _control.Children.Count - 1
                        ' The comparison is against the stripped combo text from RefreshForm, so
                        ' stored document numbers must match that text exactly.
                        If _control.Children.Item(index).DocumentFile.strDocumentNumber = _
                            cmbDeliveryAdvice.SelectedItem Then
                            _control.Children(index).Visibility = System.Windows.Visibility.Visible
                        Else
                            _control.Children(index).Visibility = System.Windows.Visibility.Collapsed
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Re-encodes an image at a fixed quality into a byte array, choosing the encoder from the
    ''' extension; the extension comparison ignores case.
    ''' </summary>
    Public Function CompressImgByte(ByVal img As System.Drawing.Image, Optional ByVal Ext As String = ".PNG") As Byte()

        Dim myEncoderParameters As New System.Drawing.Imaging.EncoderParameters
        Dim myEncParameter As System.Drawing.Imaging.EncoderParameter
        Dim myEncParameterr As Long() = New Long(1) {}

        ' Sets the encoder quality to 75.
        myEncParameterr(0) = 75
        myEncParameter = New System.Drawing.Imaging.EncoderParameter( _
System.Drawing.Imaging.Encoder.Quality, myEncParameterr)
        myEncoderParameters.Param(0) = myEncParameter
        ' Encoders are chosen by their position in the array returned by GetImageEncoders, not by
        ' MIME type.
        Dim mink As System.Drawing.Imaging.ImageCodecInfo() = System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders
        Using MS As New MemoryStream
            Ext = Ext.ToUpper

            If Ext = ".JPG" Or Ext = ".JPEG" Or Ext = ".JPE" Or Ext = ".JFIF" Then
                img.Save(MS, mink(1), myEncoderParameters) 'jpg
            ElseIf Ext = ".GIF" Then
                img.Save(MS, mink(2), myEncoderParameters) 'gif
            ElseIf Ext = ".TIF" Or Ext = ".TIFF" Then
                img.Save(MS, mink(3), myEncoderParameters) 'tif
            ElseIf Ext = ".PNG" Then
                img.Save(MS, mink(4), myEncoderParameters) 'png
            Else
                ' Other extensions give Nothing; btnAdd_Click only calls this for GIF, TIF, TIFF
                ' and PNG.
                Return Nothing
            End If

            Return MS.ToArray()
        End Using

    End Function

    ''' <summary>
    ''' Decodes a byte array into a GDI+ image so that CompressImgByte can re-encode it.
    ''' </summary>
    Public Function byteArrayToImage(ByVal byteArrayIn As Byte()) As System.Drawing.Image
        ' The stream stays open for the image's lifetime; GDI+ reads it again when the image is saved.
        Dim objMemStream As New MemoryStream(byteArrayIn)
        Dim returnImage As System.Drawing.Image = System.Drawing.Image.FromStream(objMemStream)
        Return returnImage
    End Function
End Class
End Namespace
