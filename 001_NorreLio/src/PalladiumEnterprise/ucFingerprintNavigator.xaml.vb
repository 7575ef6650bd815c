' Lets the user build and browse a list of up to ten fingerprint scans, held in the
' MultipleImageValue dependency property, and shows one scan at a time in ImageMain. Adding a scan
' starts an external capture program and waits for it to exit. It then reads the pixels, two
' template byte arrays and the image size from text files in the Palladium folder under the
' roaming application data folder, and appends a PNG-encoded entry. The fields i and
' CurrentImageID hold the navigation state: i is the list position of the shown scan and
' CurrentImageID is its TempImageID, and each navigation and delete handler keeps both in step
' with the "n of m" counter. After each change to the list, showHideControls recomputes which
' buttons are usable, and add and delete raise eventDisplayLogo.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Windows.Media.Imaging
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Windows.Interop
Imports System.Windows.Ink
Imports System.Windows.Media.Animation
Imports System.Linq
Imports System.Data
Imports System.Windows.Markup
Imports System.Collections
Imports System.Windows

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Entries are found by TempImageID, which is handed out from maxImageid, while i holds only the
''' position; after a removal the handlers work out i again from the position of the removed entry.
''' </summary>
Public Class ucFingerprintNavigator

    ''' <summary>
    ''' Zero-based position of the shown entry; the counter shows i + 1, and Next and Previous keep
    ''' it within 0 to Count - 1.
    ''' </summary>
    Dim i As Integer = 0
    ''' <summary>
    ''' Image bytes of the shown entry, looked up by CurrentImageID through GetCurrentImageByte or
    ''' copied from the newest entry after an add.
    ''' </summary>
    Dim CurrentImageByte() As Byte
    ''' <summary>
    ''' TempImageID of the shown entry; DeleteImageButton_Click removes the entry that carries this
    ''' ID, and the value drops back to 0 when the list empties.
    ''' </summary>
    Dim CurrentImageID As Integer
    ''' <summary>
    ''' Next TempImageID to hand out once the list is non-empty; it starts at 1, and SetImages may
    ''' raise it to one past the largest Image_ID in tblInvImg.
    ''' </summary>
    Dim maxImageid As Integer
    ''' <summary>
    ''' Size that DrawImage uses for its bitmap.
    ''' </summary>
    Private m_ImageWidth As Integer
    Private m_ImageHeight As Integer
    ''' <summary>
    ''' VB array bounds are inclusive, so each of these holds 401 bytes.
    ''' </summary>
    Private m_RegMin1(400) As Byte
    Private m_RegMin2(400) As Byte

    Public Delegate Sub DisplayLogo()
    ''' <summary>
    ''' Raised after an add and after a delete click, including a delete click when no image is
    ''' shown, so a host can refresh related display.
    ''' </summary>
    Public Event eventDisplayLogo As DisplayLogo

    ''' <summary>
    ''' The constructor sets both IsShowDefaultImageCBox and IsShowOperation to True, which
    ''' overrides these False defaults for every new control.
    ''' </summary>
    Public Shared ReadOnly IsShowDefaultImageCBoxProperty As Windows.DependencyProperty = Windows.DependencyProperty.Register("IsShowDefaultImageCBox", GetType(Boolean), GetType(ucFingerprintNavigator), New Windows.FrameworkPropertyMetadata(False))
    ''' <summary>
    ''' Defaults to True; when False, showHideControls disables Add once one scan exists, and
    ''' SetImages advances i by one instead of setting it to the last index.
    ''' </summary>
    Public Shared ReadOnly MultipleValueProperty As DependencyProperty = DependencyProperty.Register("IsMultipleImageAllow", GetType(Boolean), GetType(ucFingerprintNavigator), New UIPropertyMetadata(True))
    ''' <summary>
    ''' Registered as IEnumerable(Of ImageDataDetail), but the wrapper property casts to List(Of
    ''' ImageDataDetail), so a value set through this dependency property must be a List. The
    ''' default is a single List created at registration.
    ''' </summary>
    Public Shared ReadOnly MultipleImageListValueProperty As DependencyProperty = DependencyProperty.Register("MultipleImageValue", GetType(IEnumerable(Of ImageDataDetail)), GetType(ucFingerprintNavigator), New FrameworkPropertyMetadata(New List(Of ImageDataDetail)))
    Public Shared ReadOnly IsShowOperationProperty As Windows.DependencyProperty = Windows.DependencyProperty.Register("IsShowOperation", GetType(Boolean), GetType(ucFingerprintNavigator), New Windows.FrameworkPropertyMetadata(False))


    Public Property IsShowDefaultImageCBox() As Boolean
        Set(ByVal value As Boolean)
            SetValue(IsShowDefaultImageCBoxProperty, value)
        End Set
        Get
            Return GetValue(IsShowDefaultImageCBoxProperty)
        End Get
    End Property

    Public Property IsMultipleImageAllow() As Boolean
        Set(ByVal value As Boolean)
            SetValue(MultipleValueProperty, value)
        End Set
        Get
            Return GetValue(MultipleValueProperty)
        End Get
    End Property
    Public Property MultipleImageValue As List(Of ImageDataDetail)
        Set(ByVal value As List(Of ImageDataDetail))
            SetValue(MultipleImageListValueProperty, value)
        End Set
        Get
            Return DirectCast(GetValue(MultipleImageListValueProperty), List(Of ImageDataDetail))
        End Get
    End Property
    Public Property IsShowOperation() As Boolean
        Set(ByVal value As Boolean)
            SetValue(IsShowOperationProperty, value)
        End Set
        Get
            Return GetValue(IsShowOperationProperty)
        End Get
    End Property
    Public Sub New()

        InitializeComponent()
        ' Pointing DataContext at the control itself lets bindings in its XAML reach these
        ' properties directly.
        Me.DataContext = Me
        TextBoxImageCount.Text = "0"
        TextBlockCountOfImage.Text = "of 0"
        IsShowDefaultImageCBox = True
        IsShowOperation = True
        ' The list is still empty at this point, so this disables navigation and Delete and leaves
        ' Add enabled.
        showHideControls()
        maxImageid = 1
    End Sub

    ''' <summary>
    ''' Later blocks override earlier ones. IsShowOperation runs after the count rules, and the
    ''' ten-scan cap runs last, so at ten scans Delete is enabled only when IsShowOperation is
    ''' True.
    ''' </summary>
    Public Sub showHideControls()

        If MultipleImageValue.Count = 0 Then
            FirstImageButton.IsEnabled = False
            FirstImageButton.Opacity = 0.5

            PreviousImageButton.IsEnabled = False
            PreviousImageButton.Opacity = 0.5

            NextImageButton.IsEnabled = False
            NextImageButton.Opacity = 0.5

            LastImageButton.IsEnabled = False
            LastImageButton.Opacity = 0.5

            AddButton.IsEnabled = True
            AddButton.Opacity = 1

            DeleteImageButton.IsEnabled = False
            DeleteImageButton.Opacity = 0.5

        ElseIf MultipleImageValue.Count = 1 Then
            ' With a single scan and multiple images not allowed, Add is turned off so the list
            ' stays at one; navigation stays off because there is nothing to move to.
            If IsMultipleImageAllow = False Then
                AddButton.IsEnabled = False
                AddButton.Opacity = 0.5
            End If

            FirstImageButton.IsEnabled = False
            FirstImageButton.Opacity = 0.5

            PreviousImageButton.IsEnabled = False
            PreviousImageButton.Opacity = 0.5

            NextImageButton.IsEnabled = False
            NextImageButton.Opacity = 0.5

            LastImageButton.IsEnabled = False
            LastImageButton.Opacity = 0.5

            DeleteImageButton.IsEnabled = True
            DeleteImageButton.Opacity = 1
        Else
            FirstImageButton.IsEnabled = True
            FirstImageButton.Opacity = 1

            PreviousImageButton.IsEnabled = True
            PreviousImageButton.Opacity = 1

            NextImageButton.IsEnabled = True
            NextImageButton.Opacity = 1

            LastImageButton.IsEnabled = True
            LastImageButton.Opacity = 1

            AddButton.IsEnabled = True
            AddButton.Opacity = 1

            DeleteImageButton.IsEnabled = True
            DeleteImageButton.Opacity = 1
        End If

        If IsShowOperation = False Then
            AddButton.IsEnabled = False
            AddButton.Opacity = 0.5
            DeleteImageButton.IsEnabled = False
            DeleteImageButton.Opacity = 0.5
        End If

        If MultipleImageValue.Count = 10 Then ' Allow max 10 image
            AddButton.IsEnabled = False
            AddButton.Opacity = 0.5
            DeleteImageButton.IsEnabled = IsShowOperation
            DeleteImageButton.Opacity = If(IsShowOperation, 1.0, 0.5)
        End If


    End Sub

    'Shw Last Image In MultipleList
    Public Sub SetImages()

        ' Meant for use after the host has filled MultipleImageValue; with an empty list, only the
        ' button states are refreshed.
        If MultipleImageValue.Count > 0 Then
            CurrentImageID = MultipleImageValue.LastOrDefault.TempImageID
            ' The bytes are looked up by ID, so if IDs repeat the first matching entry wins.
            CurrentImageByte = GetCurrentImageByte(CurrentImageID)
            ImageMain.Source = ByteToImage(MultipleImageValue.LastOrDefault.ImageByte)
            If IsMultipleImageAllow = False Then
                i = i + 1
                TextBoxImageCount.Text = MultipleImageValue.Count.ToString()
                TextBlockCountOfImage.Text = "of " & MultipleImageValue.Count.ToString()
            Else
                i = MultipleImageValue.Count - 1
                TextBoxImageCount.Text = MultipleImageValue.Count.ToString()
                TextBlockCountOfImage.Text = "of " & MultipleImageValue.Count.ToString()
            End If

            ' Guarantees at least one default: if no entry is flagged, the last one becomes the
            ' default. Entries that are already flagged are left alone, so several may stay
            ' flagged.
            If MultipleImageValue.Where(Function(x) x.IsDefaultImage = True).Count <= 0 Then
                MultipleImageValue(MultipleImageValue.Count - 1).IsDefaultImage = True
            End If

            ' Raises maxImageid past the largest Image_ID already stored in tblInvImg, so a
            ' maximum of 57 gives 58. Any exception here is swallowed and leaves maxImageid as it
            ' was, including a NULL maximum from an empty table, which CInt cannot convert.
            Try
                ' The connection is opened only when it is not already open, and it is not closed
                ' here.
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                Dim sqlCmdSearchLastIDNo As New SqlCommand("SELECT MAX(Image_ID) FROM tblInvImg", cn)
                Using DbReader = sqlCmdSearchLastIDNo.ExecuteReader
                    If DbReader.HasRows Then
                        DbReader.Read()
                        maxImageid = CInt(DbReader.Item(0)) + 1
                    Else
                        maxImageid = 1
                    End If
                    DbReader.Close()
                End Using
            Catch
            End Try
        End If
        ' Runs for an empty list too, so the buttons always match the current count.
        showHideControls()
    End Sub

    ''' <summary>
    ''' Encodes a WPF image with the given encoder and returns Nothing when the source is not a
    ''' BitmapSource. A frame is added to the encoder and the encoder is saved here, so pass a new
    ''' encoder for each call.
    ''' </summary>
    Function ImageSourceToBytes(ByVal encoder As BitmapEncoder, ByVal imageSource As System.Windows.Media.ImageSource) As Byte()
        Dim bytes As Byte() = Nothing
        Dim bitmapSource As BitmapSource = TryCast(imageSource, BitmapSource)

        If bitmapSource IsNot Nothing Then
            encoder.Frames.Add(BitmapFrame.Create(bitmapSource))

            Using stream = New MemoryStream()
                encoder.Save(stream)
                bytes = stream.ToArray()
            End Using
        End If

        Return bytes
    End Function
    ''' <summary>
    ''' Paints raw 8-bit grayscale pixels stored row by row: pixel (i, j) comes from imgData(j *
    ''' imgWidth + i), so at width 400 pixel (3, 2) reads byte 803. imgData needs at least imgWidth
    ''' * imgHeight bytes, or the indexing fails.
    ''' </summary>
    Private Sub DrawImagePic(ByVal imgData As Byte(), ByVal picBox As PictureBox, ByVal imgWidth As Integer, ByVal imgHeight As Integer)
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim bytPntr As Integer = 0
        Dim gray As Integer = 0
        Dim bmp1 As New Bitmap(imgWidth, imgHeight)

        ' The bitmap is attached before it is filled, and the Refresh at the end repaints it with
        ' the finished pixels.
        picBox.Image = bmp1

        For i = 0 To bmp1.Width - 1
            For j = 0 To bmp1.Height - 1
                bytPntr = j * imgWidth + i
                gray = imgData(bytPntr)
                ' Equal red, green and blue values give a shade of gray at full opacity.
                bmp1.SetPixel(i, j, System.Drawing.Color.FromArgb(gray, gray, gray))
            Next
        Next
        picBox.Refresh()
    End Sub

    ''' <summary>
    ''' Captures one scan through an external program and appends it. Nothing is added unless
    ''' pallFile.txt exists after the program exits; the other three files are then opened without
    ''' checks, so a missing one throws into the Catch below.
    ''' </summary>
    Private Sub AddButton_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim appPath As String = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
            Dim appData As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
            Dim Fingerprint_folder, Fingerprint_file, pallFile, tempFile1, tempFile2, settingFile As String
            pallFile = "pallFile.txt"
            tempFile1 = "TempData1.txt"
            tempFile2 = "TempData2.txt"
            settingFile = "Settings.txt"
            ' The capture program is chosen by operating system bitness, from a folder beside this
            ' application's executable.
            If Environment.Is64BitOperatingSystem = True Then
                Fingerprint_folder = "Fingerprint\x64\"
                Fingerprint_file = "Fingerprintx64.exe"
            Else
                Fingerprint_folder = "Fingerprint\x86\"
                Fingerprint_file = "Fingerprintx86.exe"
            End If
            Dim FPM As String = appPath & "\" & Fingerprint_folder & Fingerprint_file
            Dim FPMContact As New System.Diagnostics.Process()
            FPMContact.StartInfo.FileName = FPM
            FPMContact.Start()
            ' Polls until the capture program exits, which holds this handler until then, so the
            ' files are read only after the program has finished.
            Do Until FPMContact.HasExited = True

            Loop

            FPMContact.Dispose()
            Dim pallFilePath As String = appData & "\Palladium\" & pallFile
            Dim tempFile1Path As String = appData & "\Palladium\" & tempFile1
            Dim tempFile2Path As String = appData & "\Palladium\" & tempFile2
            Dim settingFilePath As String = appData & "\Palladium\" & settingFile

            Dim palFileData As Byte(), TempData1 As Byte(), TempData2 As Byte()
            If IO.File.Exists(pallFilePath) Then

                Using pallFileReader As New StreamReader(pallFilePath)
                    Dim palFileDataList As New List(Of Byte)()
                    ' Reads one byte per line; a line that Byte.Parse rejects, or a value above
                    ' 255, throws and ends the add with the error dialog.
                    While pallFileReader.Peek <> -1
                        Dim ImgDate As String = pallFileReader.ReadLine
                        palFileDataList.Add(Byte.Parse(ImgDate, System.Globalization.NumberStyles.AllowParentheses))
                    End While
                    palFileData = palFileDataList.ToArray
                End Using 'using will close automatically
                Using tempData1Reader As New StreamReader(tempFile1Path)
                    Dim tempData1List As New List(Of Byte)()
                    While tempData1Reader.Peek <> -1
                        Dim tempData1Line As String = tempData1Reader.ReadLine
                        tempData1List.Add(Byte.Parse(tempData1Line, System.Globalization.NumberStyles.AllowParentheses))
                    End While
                    TempData1 = tempData1List.ToArray
                End Using 'using will close automatically
                Using tempData2Reader As New StreamReader(tempFile2Path)
                    Dim TempData2List As New List(Of Byte)()
                    While tempData2Reader.Peek <> -1
                        Dim tempData2Line As String = tempData2Reader.ReadLine
                        TempData2List.Add(Byte.Parse(tempData2Line, System.Globalization.NumberStyles.AllowParentheses))
                    End While
                    TempData2 = TempData2List.ToArray
                End Using 'using will close automatically
                ' These sizes are used when Settings.txt has too few lines.
                Dim ImgWidth As Integer = 400
                Dim ImgHieght As Integer = 400

                Using settingFileReader As New StreamReader(settingFilePath)
                    Dim i As Integer = 0

                    While settingFileReader.Peek <> -1
                        If i = 1 Then
                            ImgWidth = Convert.ToInt32(settingFileReader.ReadLine)
                        ElseIf i = 2 Then
                            ImgHieght = Convert.ToInt32(settingFileReader.ReadLine)
                        ElseIf i > 2 Then
                            settingFileReader.ReadLine()
                        End If
                        i = i + 1
                    End While
                End Using
                If palFileData IsNot Nothing Then
                    Dim tempBox As PictureBox = New PictureBox()
                    DrawImagePic(palFileData, tempBox, ImgWidth, ImgHieght)
                    Dim pngByteArr As Byte()
                    Using pngStream = New MemoryStream()
                        ' The grayscale bitmap is stored as PNG bytes, and the PictureBox and its
                        ' bitmap are disposed once the bytes have been taken.
                        tempBox.Image.Save(pngStream, System.Drawing.Imaging.ImageFormat.Png)
                        pngByteArr = pngStream.ToArray
                    End Using
                    tempBox.Image.Dispose()
                    tempBox.Dispose()
                    ' Only the newest scan is the default, so the earlier flags are cleared first.
                    If MultipleImageValue IsNot Nothing AndAlso MultipleImageValue.Count > 0 Then
                        For Each item In MultipleImageValue
                            item.IsDefaultImage = False
                        Next
                    End If
                    Dim imagedetail As New ImageDataDetail
                    imagedetail.ImageByte = pngByteArr
                    imagedetail.IsDefaultImage = True
                    ' ImageID is left at 0 for a new scan; this control tells entries apart by
                    ' TempImageID only.
                    imagedetail.ImageID = 0
                    imagedetail.F1TemplateByte = TempData1
                    imagedetail.F2TemplateByte = TempData2
                    ' The first scan in an empty list always gets 1 and leaves maxImageid at 2
                    ' or more. With maxImageid at 58, the next two adds get 58 and 59.
                    If MultipleImageValue.Count > 0 Then
                        imagedetail.TempImageID = maxImageid
                        maxImageid = maxImageid + 1
                    Else
                        imagedetail.TempImageID = 1
                        maxImageid = Math.Max(maxImageid, 2)
                    End If


                    ' The new entry becomes current, and the counter shows it as the last entry in
                    ' the list.
                    MultipleImageValue.Add(imagedetail)
                    CurrentImageByte = MultipleImageValue.LastOrDefault.ImageByte
                    CurrentImageID = MultipleImageValue.LastOrDefault.TempImageID
                    i = MultipleImageValue.Count - 1
                    TextBoxImageCount.Text = MultipleImageValue.Count.ToString()
                    TextBlockCountOfImage.Text = "of " & MultipleImageValue.Count.ToString()
                End If
                ' This refresh after the add is what disables Add when the tenth scan arrives.
                showHideControls()
                RaiseEvent eventDisplayLogo()
            End If
        Catch ex As Exception
            ' Any failure in the capture, the file reading or the drawing is reported through the
            ' error dialog of mSystemVariables instead of being passed to the caller.
            mSystemVariables.ErrorDialog.ShowDialog(ex, New System.Windows.Forms.Form(), False)
        End Try
    End Sub

    ''' <summary>
    ''' Decodes bytes into a System.Drawing image. Copying into a new Bitmap frees the result from
    ''' the stream, which GDI+ would otherwise need to keep open, before both are disposed.
    ''' </summary>
    Function byteArrayToImage(ByVal byteArrayIn As Byte()) As Drawing.Image
        Using ms = New MemoryStream(byteArrayIn)
            ms.Flush()
            Using sourceImage As Image = Drawing.Image.FromStream(ms)
                Dim returnImage As Image = New Bitmap(sourceImage)

                Return returnImage
            End Using
        End Using
    End Function
    ''' <summary>
    ''' Adds raw image bytes as a new default entry, using the same TempImageID rule as
    ''' AddButton_Click, then shows the entry and updates the counter.
    ''' </summary>
    Private Sub DrawImage(ByVal imgData As Byte(), ByVal picBox As System.Windows.Controls.Image)
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim bytPntr As Integer = 0
        Dim gray As Integer = 0
        Dim bmp1 As New Bitmap(m_ImageWidth, m_ImageHeight)
        Dim newElement As New ImageDataDetail
        newElement.ImageByte = imgData
        If MultipleImageValue IsNot Nothing AndAlso MultipleImageValue.Count > 0 Then
            For Each item In MultipleImageValue
                item.IsDefaultImage = False
            Next
        End If
        newElement.IsDefaultImage = True

        If MultipleImageValue.Count > 0 Then
            newElement.TempImageID = maxImageid
            maxImageid = maxImageid + 1
        Else
            newElement.TempImageID = 1
            maxImageid = Math.Max(maxImageid, 2)
        End If
        MultipleImageValue.Add(newElement)
        CurrentImageByte = MultipleImageValue.LastOrDefault.ImageByte
        CurrentImageID = MultipleImageValue.LastOrDefault.TempImageID

        ImageMain.Source = ByteToImage(MultipleImageValue.LastOrDefault.ImageByte)
        ' Me is needed here because the local i declared above hides the navigation field.
        Me.i = MultipleImageValue.Count - 1
        TextBoxImageCount.Text = MultipleImageValue.Count.ToString()
        TextBlockCountOfImage.Text = "of " & MultipleImageValue.Count.ToString()
        showHideControls()
        RaiseEvent eventDisplayLogo()
    End Sub


    ''' <summary>
    ''' Shows a message built from the name, the code and its text: for example, ("Capture", 54)
    ''' shows "Capture Error # 54 :Time out". A code with no matching case gives empty text after
    ''' the colon.
    ''' </summary>
    Private Sub DisplayError(ByVal funcName As String, ByVal iError As Integer)
        Dim errStr As String = ""

        Select Case iError
            Case 0
                errStr = "Error none"
            Case 1
                errStr = "Can not create object"
            Case 2
                errStr = "Function Failed"
            Case 3
                errStr = "Invalid Parameter"
            Case 4
                errStr = "Not used function"
            Case 5
                errStr = "Can not create object"
            Case 6
                errStr = "Can not load device driver"
            Case 7
                errStr = "Can not load sgfpamx.dll"
            Case 51
                errStr = "Can not load driver kernel file"
            Case 52
                errStr = "Failed to initialize the device"
            Case 53
                errStr = "Data transmission is not good"
            Case 54
                errStr = "Time out"
            Case 55
                errStr = "Device not found"
            Case 56
                errStr = "Can not load driver file"
            Case 57
                errStr = "Wrong Image"
            Case 58
                errStr = "Lack of USB Bandwith"
            Case 59
                errStr = "Device is already opened"
            Case 60
                errStr = "Device serial number error"
            Case 61
                errStr = "Unsupported device"
            Case 101
                errStr = "The number of minutiae is too small"
            Case 102
                errStr = "Template is invalid"
            Case 103
                errStr = "1st template is invalid"
            Case 104
                errStr = "2nd template is invalid"
            Case 105
                errStr = "Minutiae extraction failed"
            Case 106
                errStr = "Matching failed"
            Case Else

        End Select
        errStr = funcName + " Error # " + Convert.ToString(iError) + " :" + errStr
        System.Windows.MessageBox.Show(errStr)
    End Sub

    ''' <summary>
    ''' Moves one step forward; at the last entry it does nothing instead of wrapping round.
    ''' </summary>
    Private Sub NextImageButton_Click(sender As Object, e As RoutedEventArgs)
        If MultipleImageValue.Count <> 0 Then
            If i < (MultipleImageValue.Count - 1) Then
                i = i + 1
                CurrentImageID = MultipleImageValue(i).TempImageID
                CurrentImageByte = GetCurrentImageByte(CurrentImageID)
                ImageMain.Source = ByteToImage(MultipleImageValue(i).ImageByte)
                TextBoxImageCount.Text = (i + 1).ToString()
                TextBlockCountOfImage.Text = "of " & MultipleImageValue.Count.ToString()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves one step back only when i is in range and above 0, so at the first entry nothing
    ''' changes.
    ''' </summary>
    Private Sub PreviousImageButton_Click(sender As Object, e As RoutedEventArgs)
        If MultipleImageValue.Count <> 0 Then
            If i <= (MultipleImageValue.Count - 1) AndAlso i > 0 Then
                i = i - 1
                CurrentImageID = MultipleImageValue(i).TempImageID
                CurrentImageByte = GetCurrentImageByte(CurrentImageID)
                ImageMain.Source = ByteToImage(MultipleImageValue(i).ImageByte)
                TextBoxImageCount.Text = (i + 1).ToString()
                TextBlockCountOfImage.Text = "of " & MultipleImageValue.Count.ToString()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the entry whose TempImageID equals CurrentImageID, then picks a neighbour to show.
    ''' With four entries, deleting position 1 shows the entry that moved into position 1; deleting
    ''' position 3 leaves j equal to the new count of 3, so position 2 is shown.
    ''' </summary>
    Private Sub DeleteImageButton_Click(sender As Object, e As RoutedEventArgs)
        ' When no image is shown, nothing is removed, but eventDisplayLogo is still raised below.
        If ImageMain.Source IsNot Nothing Then
            Dim j As Integer = 0
            If MultipleImageValue.Count <> 0 Then

                For k As Integer = 0 To MultipleImageValue.Count - 1
                    If MultipleImageValue(k).TempImageID = CurrentImageID Then
                        MultipleImageValue.RemoveAt(k)
                        j = k
                        Exit For
                    End If
                Next
                i = 0
            End If
            If MultipleImageValue.Count <> 0 Then
                ' A j of 0 means the first entry was removed or none matched, so the new first
                ' entry is shown.
                If j = 0 Then
                    CurrentImageID = MultipleImageValue(j).TempImageID
                    CurrentImageByte = GetCurrentImageByte(CurrentImageID)
                    ImageMain.Source = ByteToImage(CurrentImageByte)
                    i = j
                ElseIf MultipleImageValue.Count > j Then
                    CurrentImageID = MultipleImageValue(j).TempImageID
                    CurrentImageByte = GetCurrentImageByte(CurrentImageID)
                    ImageMain.Source = ByteToImage(CurrentImageByte)
                    i = j
                ElseIf MultipleImageValue.Count = j Then
                    CurrentImageID = MultipleImageValue(j - 1).TempImageID
                    CurrentImageByte = GetCurrentImageByte(CurrentImageID)
                    ImageMain.Source = ByteToImage(CurrentImageByte)
                    i = j - 1
                Else
                    CurrentImageID = MultipleImageValue(MultipleImageValue.Count - 1).TempImageID
                    CurrentImageByte = GetCurrentImageByte(CurrentImageID)
                    ImageMain.Source = ByteToImage(CurrentImageByte)
                    i = MultipleImageValue.Count - 1
                End If
                TextBoxImageCount.Text = (i + 1).ToString()
                TextBlockCountOfImage.Text = "of " & MultipleImageValue.Count.ToString()
            Else
                ' With the list empty, the image is cleared and the counter goes back to 0 of 0.
                CurrentImageByte = Nothing
                ' Assigning Nothing to an Integer stores 0.
                CurrentImageID = Nothing
                ImageMain.Source = Nothing
                TextBoxImageCount.Text = "0"
                TextBlockCountOfImage.Text = "of 0"
            End If
            showHideControls()
        End If
        RaiseEvent eventDisplayLogo()
    End Sub

    ''' <summary>
    ''' Jumps to the first entry whatever the current position is.
    ''' </summary>
    Private Sub FirstImageButton_Click(sender As Object, e As RoutedEventArgs)
        If MultipleImageValue.Count <> 0 Then

            CurrentImageID = MultipleImageValue.FirstOrDefault.TempImageID
            CurrentImageByte = GetCurrentImageByte(CurrentImageID)
            ImageMain.Source = ByteToImage(CurrentImageByte)
            i = 0
            TextBoxImageCount.Text = (i + 1).ToString()
            TextBlockCountOfImage.Text = "of " & MultipleImageValue.Count.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Jumps to the last entry; the counter then shows the count, which equals i + 1.
    ''' </summary>
    Private Sub LastImageButton_Click(sender As Object, e As RoutedEventArgs)
        If MultipleImageValue.Count <> 0 Then

            CurrentImageID = MultipleImageValue.LastOrDefault.TempImageID
            CurrentImageByte = GetCurrentImageByte(CurrentImageID)
            ImageMain.Source = ByteToImage(CurrentImageByte)
            i = MultipleImageValue.Count - 1
            TextBoxImageCount.Text = MultipleImageValue.Count.ToString()
            TextBlockCountOfImage.Text = "of " & MultipleImageValue.Count.ToString()
        End If
    End Sub

    Private Sub TextBoxImageCount_LostFocus(sender As Object, e As RoutedEventArgs)
    End Sub

    ''' <summary>
    ''' Converts stored bytes to a WPF image through ImageHelper.ByteToImageSource, passing 500 and
    ''' 500; it is Shared, so it needs no control instance.
    ''' </summary>
    Public Shared Function ByteToImage(ByVal imageData As Byte()) As System.Windows.Media.ImageSource

        Return ImageHelper.ByteToImageSource(imageData, 500, 500)
    End Function

    ''' <summary>
    ''' Returns the bytes of the first entry whose TempImageID equals crrID, or Nothing when no
    ''' entry matches, for example for the ID of a deleted entry.
    ''' </summary>
    Public Function GetCurrentImageByte(ByVal crrID As Integer) As Byte()

        Dim objResult = MultipleImageValue.Where(Function(c) c.TempImageID = crrID).Select(Function(c) c.ImageByte).ToList()
        Return objResult.FirstOrDefault()

    End Function

End Class
End Namespace
