' Provides a dialog for attaching files to a business transaction or to one of its item lines,
' hosting a WPF file icon control inside a WinForms panel. Load fills the transaction type list,
' builds the hosted control through RefreshForm, and then sets up the email button, the fonts, the
' delivery advice filter and the signature button. The browse, signature and delete buttons add or
' remove files in that control, and intFilesCount follows those changes. OK saves the control's
' files on a background STA thread, Cancel deletes them from the folder, and Email sends the
' selected files to the vendor or customer address before saving through OK.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Threading
Imports System.Windows
Imports NorreLio.Palladium.Common
Imports Palladium.ViewModels.ViewModels.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmFileBrowser
    ''' <summary>
    ''' Values run without gaps from 0 to 42, and RefreshTransactionTypes adds its items in this
    ''' same order, so each value is also the combo box index of its entry; inserting or reordering
    ''' a member here shifts every later entry.
    ''' </summary>
    Enum eTransactionTypes
        None = 0
        ARSalesInvoice = 1
        ARSalesOrder = 2
        WHReceiving = 3
        ARSalesQuote = 4
        WHContainers = 5
        WHShipments = 6
        GLJournalEntry = 7
        GLReceiptAndPaymentJournal = 8
        GLBankTransfer = 9
        GLDepositSlip = 10
        APAccountEnquiry = 11
        APPurchaseInvoice = 12
        APPurchaseOrder = 13
        APRequisitionsAndQuotations = 14
        APBulkRequestForQuotations = 15
        APPaymentApprovals = 16
        APTaxPayments = 17
        ARAccountEnquiry = 18
        ARFreehandQuote = 19
        APPurchaseReturns = 20
        ARCreditNote = 21
        ARCreditRequest = 22
        APPayments = 23
        InvAssembly = 24
        InvAdjustments = 25
        InvTransfers = 26
        WHStockPick = 27
        ARDeliveryAdvice = 28
        MFBillOfMaterial = 29
        MFJob = 30
        MFWorkInProgress = 31
        InvWorkOrder = 32
        InvRepackaging = 33
        APPurchaseReOrder = 34
        ARReceipts = 35
        APReconciliation = 36
        POD = 37
        ARLayBy = 38
        BranchTransferOrder = 39
        BranchTransfer = 40
        BranchTransferReceipt = 41
        StockCount = 42
    End Enum

    ''' <summary>
    ''' The empty body is never run: the DllImport attribute makes each call go to the Win32
    ''' function of this name in user32.
    ''' </summary>
    <Runtime.InteropServices.DllImport("user32.dll", CharSet:=Runtime.InteropServices.CharSet.Auto, SetLastError:=True)>
    Public Shared Function GetSystemMetrics(ByVal smIndex As Integer) As Integer

    End Function

    Friend blnLoadingForm As Boolean = True
    Friend strItemNumConvBuild As String = ""
    ''' <summary>
    ''' Running count of attached files: it starts from the hosted control's initial children, rises
    ''' by one for each file added by browse or signature, and falls by one on each delete.
    ''' </summary>
    Friend intFilesCount As Integer = 0

    ''' <summary>
    ''' Read by cmdEmail_Click through the auto-property backing fields _custName and _vendName; VB
    ''' names are case-insensitive, so those refer to these properties.
    ''' </summary>
    Public Property CustName As String
    Public Property VendName As String

    ''' <summary>
    ''' Rebuilds the transaction type list as key/value pairs of enum value and display caption,
    ''' then selects the current type.
    ''' </summary>
    Private Sub RefreshTransactionTypes()
        cboTransactionType.Items.Clear()
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.None, "None"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.ARSalesInvoice, "Sales Invoice"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.ARSalesOrder, "Sales Order"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.WHReceiving, "Warehouse Receiving"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.ARSalesQuote, "Sales Quote"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.WHContainers, "Warehouse Containers"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.WHShipments, "Warehouse Shipments"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.GLJournalEntry, "Journal Entry"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.GLReceiptAndPaymentJournal, "Receipt and Payment Journal"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.GLBankTransfer, "Bank Transfer"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.GLDepositSlip, "Deposit Slip"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.APAccountEnquiry, "AP Account Enquiry"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.APPurchaseInvoice, "Purchase Invoice"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.APPurchaseOrder, "Purchase Order"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.APRequisitionsAndQuotations, "Requisitions and Quotations"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.APBulkRequestForQuotations, "Bulk Request for Quotations"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.APPaymentApprovals, "Payment Approvals"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.APTaxPayments, "Tax Payments"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.ARAccountEnquiry, "AR Account Enquiry"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.ARFreehandQuote, "Freehand Quote"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.APPurchaseReturns, "Purchase Returns"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.ARCreditNote, "Credit Note"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.ARCreditRequest, "Credit Request"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.APPayments, "Payment"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.InvAssembly, "Inventory Assembly"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.InvAdjustments, "Inventory Adjustment"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.InvTransfers, "Inventory Transfer"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.WHStockPick, "Pick Ticket"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.ARDeliveryAdvice, "Delivery Advice"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.MFBillOfMaterial, "Manufacturing BOM"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.MFJob, "Manufacturing Job"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.MFWorkInProgress, "Manufacturing WIP"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.InvWorkOrder, "Inventory Works Order"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.InvRepackaging, "Inventory Repackaging"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.APPurchaseReOrder, "Purchase ReOrder"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.ARReceipts, "Receipt"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.APReconciliation, "Vendor Reconciliation"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.POD, "POD"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.ARLayBy, "Lay-By"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.BranchTransferOrder, "Branch Transfer Order"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.BranchTransfer, "Branch Transfer"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.BranchTransferReceipt, "Branch Transfer Receipt"))
        cboTransactionType.Items.Add(New KeyValuePair(Of Int32, String)(eTransactionTypes.StockCount, "Stock Count"))
        ' Each item is a KeyValuePair, so the list shows the caption (Value) and reports the enum
        ' number (Key) as its value.
        cboTransactionType.DisplayMember = "Value"
        cboTransactionType.ValueMember = "Key"
        ' Setting the index directly works only because items are added in enum order; for example
        ' StockCount (42) selects the 43rd item, "Stock Count".
        cboTransactionType.SelectedIndex = _transactionType
    End Sub

    ''' <summary>
    ''' Creates a new file icon control for the current transaction and places it in pnlMain. The
    ''' constructor that also takes IsItemLine and LineNo is used for item lines, so their files are
    ''' scoped to one line. strType is passed through unchanged.
    ''' </summary>
    Private Sub RefreshForm(ByVal strType As String)
        If IsItemLine = True Then
            _control = New Global.Palladium.Controls.FileIcons(mSysVariables.PL_CurrentConnectionString, TransactionID, mSystemVariables.PL_oCurrentUser.UserName, IsItemLine, LineNo, strType)
        Else
            _control = New Global.Palladium.Controls.FileIcons(mSysVariables.PL_CurrentConnectionString, TransactionID, mSystemVariables.PL_oCurrentUser.UserName, strType)
        End If

        Dim elHost As New Windows.Forms.Integration.ElementHost
        elHost.AllowDrop = True
        ' Children can be Nothing straight after construction, so the count is only taken when the
        ' list exists; otherwise intFilesCount keeps its previous value.
        If _control.Children IsNot Nothing Then
            intFilesCount = _control.Children.Count
        End If
        _control.AllowDrop = True
        _control.IsItemLine = IsItemLine
        _control.LineNo = LineNo

        elHost.Dock = DockStyle.Fill

        ' Clearing the panel first means a repeated call replaces the old host instead of stacking
        ' a second one.
        pnlMain.Controls.Clear()
        pnlMain.Controls.Add(elHost)
        ' Both handlers copy the selected file's full path into txtFileName, so clicking or
        ' dropping a file keeps the text box in step with the control.
        AddHandler _control.SelectionChanged, AddressOf _control_SelectionChanged
        AddHandler _control.Drop, AddressOf _control_Drop
        elHost.Child = _control
    End Sub


    ''' <summary>
    ''' Exceptions while reading the selected item blank the path box and are reported without
    ''' closing the form.
    ''' </summary>
    Private Sub _control_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            If _control.SelectedItem IsNot Nothing Then
                txtFileName.Text = _control.SelectedItem.DocumentFile.FullPathWithName
            End If
        Catch ex As Exception
            txtFileName.Text = ""
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' After a drop, the control's current selection (if any) decides which path is shown.
    ''' </summary>
    Private Sub _control_Drop(sender As Object, e As System.Windows.DragEventArgs)
        If _control.SelectedItem IsNot Nothing Then
            txtFileName.Text = _control.SelectedItem.DocumentFile.FullPathWithName
        End If
    End Sub

    ''' <summary>
    ''' Load and cmdEmail_Click read this through its backing field _transactionType; it decides the
    ''' initial list selection, whether Email is shown, and which address lookup is used.
    ''' </summary>
    Public Property TransactionType As eTransactionTypes = eTransactionTypes.None
    Public Property TransactionID As String
    Public Property IsItemLine As Boolean
    Public Property bitPosted As Boolean
    Public Property LineNo As Integer
    ''' <summary>
    ''' Passed into the control's constructor in RefreshForm and assigned again to _control.Type
    ''' just before saving in OK_Button_Click.
    ''' </summary>
    Public Property Type As String
    Private _control As Global.Palladium.Controls.FileIcons

    ''' <summary>
    ''' The order matters: the type list and the hosted control must exist before the later steps
    ''' read _transactionType or touch the control.
    ''' </summary>
    Private Sub frmDocumentBrowser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        intFilesCount = 0
        RefreshTransactionTypes()

        Call RefreshForm(Type)

        Dim intNum As Guid
        ' Transaction IDs that parse as a GUID are shown as "N/A", and any other ID is shown as
        ' entered.
        If Guid.TryParse(_transactionID, intNum) = True Then
            txtTransactionID.Text = "N/A"
        Else
            txtTransactionID.Text = _transactionID
        End If

        ' Email is offered only for the purchasing, warehouse and sales types listed here; every
        ' other type, including None, hides the button.
        Select Case _transactionType
            Case eTransactionTypes.WHReceiving,
                 eTransactionTypes.APPurchaseInvoice,
                 eTransactionTypes.APPurchaseOrder,
                 eTransactionTypes.APRequisitionsAndQuotations,
                 eTransactionTypes.APPaymentApprovals,
                 eTransactionTypes.APPurchaseReturns,
                 eTransactionTypes.APPayments,
                 eTransactionTypes.WHReceiving,
                 eTransactionTypes.ARSalesInvoice,
                 eTransactionTypes.ARSalesOrder,
                 eTransactionTypes.ARSalesQuote,
                 eTransactionTypes.WHContainers,
                 eTransactionTypes.WHShipments,
                 eTransactionTypes.ARFreehandQuote,
                 eTransactionTypes.ARCreditNote,
                 eTransactionTypes.ARCreditRequest,
                 eTransactionTypes.ARDeliveryAdvice,
                 eTransactionTypes.ARReceipts,
                 eTransactionTypes.ARLayBy
                cmdEmail.Visible = True
            Case Else
                cmdEmail.Visible = False
        End Select

        Dim intX As Integer
        Dim intY As Integer
        ' The form's Graphics object gives the screen DPI; it is disposed as soon as both values
        ' are read.
        Using g As Graphics = Me.CreateGraphics()
            intX = g.DpiX
            intY = g.DpiY
        End Using
        ' Only DPI values strictly between 100 and 125 trigger the font adjustment; at 120 DPI
        ' (125% scaling) it runs, while the standard 96 DPI and 125 itself are left alone.
        If 100 < intX And 125 > intX Then 'Fix non scalibility of machine's resolution at 125%
            Dim objList As New List(Of String)
            Dim objFormResize As New FontResize
            Call FontResize.ChangeFontSize(Me, objList)
        End If

        ' Setting index 1 and then 0 forces SelectedIndexChanged to fire even when 0 was already
        ' selected, so the icon filter runs once at load. With fewer than two entries, the first
        ' assignment throws and the catch leaves the selection unchanged.
        If cboDeliveryAdvice.Visible = True Then
            Try
                cboDeliveryAdvice.SelectedIndex = 1
                cboDeliveryAdvice.SelectedIndex = 0
            Catch
            End Try
        End If

        Call IsTouchDevice()
    End Sub

    Private Sub IsTouchDevice()
        ' SM_MAXIMUMTOUCHES reports how many touch contacts the system supports; any value above
        ' zero shows the sign-on-glass button, and zero hides it.
        If GetSystemMetrics(SystemMetrics.SM_MAXIMUMTOUCHES) > 0 Then
            Me.signToGlassBtn.Show()
        Else
            Me.signToGlassBtn.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Saves every file in the hosted control, then closes the form. Save runs on a separate thread
    ''' while this thread keeps pumping messages, so the progress dialog stays responsive during the
    ''' upload.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim ex As Exception

        Dim strProgress As New frmProgressDialog
        strProgress.lblStatus.Text = "Uploading File(s)...."
        strProgress.Show()

        _control.Type = Type

        ' Pumping messages once before the thread starts lets the progress dialog paint its status
        ' text.
        System.Windows.Forms.Application.DoEvents()
        ' The lambda captures the local ex, so an exception thrown by Save on the worker thread is
        ' handed back to this method once the thread ends.
        Dim td As New Thread(Sub()
                                 Try
                                     _control.Save()
                                 Catch exThread As Exception
                                     ex = exThread
                                 End Try
                             End Sub)

        'This is required as some devices repeatedly take a screenshot of the form, which causes issues with threaded forms
        td.SetApartmentState(ApartmentState.STA)
        td.Start()

        ' Waits for the worker while still processing window messages; the loop ends only when
        ' Save has returned or thrown.
        Do Until td.IsAlive = False
            System.Windows.Forms.Application.DoEvents()
        Loop

        strProgress.Close()

        ' When Save fails the error is shown and this form stays open.
        If Not IsNothing(ex) Then
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Removes the files that the control placed in its folder before the form closes without
    ''' saving.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        _control.DeleteFromFolder()
        Me.Close()
    End Sub


    ''' <summary>
    ''' Each selected file is read fully into memory, wrapped in a DocumentFile and added to the
    ''' hosted control; any failure stops the loop and is reported on this form.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Try
            'Sets Open File Dialog to Multiselect
            OpenFileDialog1.Title = "Please Select File(s) to Attach"
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Multiselect = True

            'Runs Dialog
            If OpenFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                For Each strFullPath As String In OpenFileDialog1.FileNames
                    Dim info As New IO.FileInfo(strFullPath)
                    ' The extension is upper-cased so the comparisons below ignore case; ".png"
                    ' and ".PNG" are treated alike.
                    Dim fileExt As String = IO.Path.GetExtension(strFullPath)
                    fileExt = fileExt.ToUpper
                    Dim objDoc As New Global.Palladium.Controls.DocumentFile
                    Dim objDocByte As Byte() = IO.File.ReadAllBytes(strFullPath)
                    objDoc.FullPathWithName = strFullPath

                    ' Only GIF, TIF/TIFF and PNG files larger than 5 MB are re-encoded through
                    ' CompressImgByte; every other file, including JPEG, keeps its original bytes.
                    If fileExt = ".GIF" Or fileExt = ".TIF" Or fileExt = ".TIFF" Or fileExt = ".PNG" Then
                        ' The length in bytes is divided twice by 1024 to get megabytes: 6,000,000
                        ' bytes is about 5.72 and is compressed, while exactly 5,242,880 bytes
                        ' gives 5.0 and is stored as read.
                        If info.Length / 1024 / 1024 > 5 Then
                            Dim Img As Image = byteArrayToImage(objDocByte)
                            objDoc.varFile = CompressImgByte(Img, fileExt)
                        Else
                            objDoc.varFile = objDocByte
                        End If
                    Else
                        objDoc.varFile = objDocByte
                    End If

                    ' When the delivery advice selector is visible, new files take the selected
                    ' document number, so the icon filter keeps them visible under the current
                    ' selection.
                    If cboDeliveryAdvice.Visible = True Then
                        objDoc.strDocumentNumber = cboDeliveryAdvice.SelectedItem
                    End If

                    _control.AddFile(objDoc)
                    intFilesCount += 1
                Next
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    ''' <summary>
    ''' Scales an image to fit inside the given size while keeping its aspect ratio, drawing with
    ''' high-quality bicubic interpolation onto a new bitmap.
    ''' </summary>
    Private Shared Function resizeImage(ByVal imgToResize As Image, ByVal size As Windows.Size) As Image
        'Get the image current width  
        Dim sourceWidth As Integer = imgToResize.Width
        'Get the image current height  
        Dim sourceHeight As Integer = imgToResize.Height
        Dim nPercent As Single = 0
        Dim nPercentW As Single = 0
        Dim nPercentH As Single = 0
        'Calulate  width with new desired size  
        nPercentW = CType(size.Width, Single) / sourceWidth
        'Calculate height with new desired size  
        nPercentH = CType(size.Height, Single) / sourceHeight
        ' The smaller of the two ratios wins, so the image fits both limits: 800x600 into 400x400
        ' gives ratios 0.5 and 0.667, uses 0.5, and produces 400x300.
        If nPercentH < nPercentW Then
            nPercent = nPercentH
        Else
            nPercent = nPercentW
        End If
        'New Width  
        Dim destWidth As Integer = CType((sourceWidth * nPercent), Integer)
        'New Height  
        Dim destHeight As Integer = CType((sourceHeight * nPercent), Integer)
        Dim b As New Bitmap(destWidth, destHeight)
        Dim g As Graphics = Graphics.FromImage(DirectCast(b, Image))
        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        ' Draw image with new width and height  
        g.DrawImage(imgToResize, 0, 0, destWidth, destHeight)
        g.Dispose()
        Return DirectCast(b, Image)
    End Function

    ''' <summary>
    ''' Writes the image back out in its own original format (RawFormat) and returns the bytes.
    ''' </summary>
    Public Function imgToByteArray(ByVal img As Image) As Byte()
        Using mStream As New MemoryStream()
            img.Save(mStream, img.RawFormat)
            Return mStream.ToArray()
        End Using
    End Function

    ''' <summary>
    ''' Re-encodes an image with a quality setting of 75, choosing the encoder by extension. Ext
    ''' defaults to ".PNG" and is upper-cased before the comparison.
    ''' </summary>
    Public Function CompressImgByte(ByVal img As Image, Optional ByVal Ext As String = ".PNG") As Byte()
        Dim myEncoderParameters = New EncoderParameters()
        Dim myEncoderParameter = New EncoderParameter(System.Drawing.Imaging.Encoder.Quality, CType(75, Int64))
        myEncoderParameters.Param(0) = myEncoderParameter

        Dim jgpEncoder = ImageCodecInfo.GetImageEncoders()

        Using mStream As New MemoryStream()
            Ext = Ext.ToUpper
            ' Each extension group picks a fixed position in the array returned by
            ' GetImageEncoders, so the encoder used depends on that array's order.
            If Ext = ".JPG" Or Ext = ".JPEG" Or Ext = ".JPE" Or Ext = ".JFIF" Then
                img.Save(mStream, jgpEncoder(1), myEncoderParameters)
            ElseIf Ext = ".GIF" Then
                img.Save(mStream, jgpEncoder(2), myEncoderParameters)
            ElseIf Ext = ".TIF" Or Ext = ".TIFF" Then
                img.Save(mStream, jgpEncoder(3), myEncoderParameters)
            ElseIf Ext = ".PNG" Then
                img.Save(mStream, jgpEncoder(4), myEncoderParameters)
            Else
                ' Extensions outside these groups produce Nothing instead of image bytes.
                Return Nothing
            End If

            Return mStream.ToArray()
        End Using
    End Function

    Public Function byteArrayToImage(ByVal byteArrayIn As Byte()) As Image
        ' The stream stays open for the image's lifetime; GDI+ reads it again when the image is saved.
        Dim ms As New MemoryStream(byteArrayIn)
        Dim returnImage As Image = Image.FromStream(ms)
        Return returnImage
    End Function

    ''' <summary>
    ''' Produces a JPEG copy of the image data whose longer side equals targetSize, drawn onto a
    ''' 24-bit RGB bitmap with anti-aliasing and high-quality interpolation and pixel offset.
    ''' </summary>
    Public Shared Function ResizeImageFile(imageFile As Byte(), targetSize As Integer) As Byte()
        Using oldImage As Image = Image.FromStream(New MemoryStream(imageFile))
            Dim newSize As Size = CalculateDimensions(New Size(oldImage.Width, oldImage.Height), targetSize)

            Dim newSize2 As New Size With {.Width = newSize.Width, .Height = newSize.Height}

            ' Format24bppRgb has no alpha channel, and the result is saved as JPEG whatever the
            ' source format was.
            Using newImage As New Bitmap(newSize2.Width, newSize2.Height, Drawing.Imaging.PixelFormat.Format24bppRgb)
                Using canvas As Graphics = Graphics.FromImage(newImage)
                    canvas.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                    canvas.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
                    canvas.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
                    canvas.DrawImage(oldImage, New Rectangle(0, 0, newSize2.Width, newSize2.Height))
                    Dim m As New MemoryStream()
                    newImage.Save(m, Drawing.Imaging.ImageFormat.Jpeg)

                    Return m.ToArray()
                End Using
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Scales the longer side to targetSize and the other side in proportion: 1200x800 with target
    ''' 300 gives 300x200, and 800x1200 gives 200x300. A square image takes the width branch and
    ''' becomes target x target.
    ''' </summary>
    Public Shared Function CalculateDimensions(oldSize As Size, targetSize As Integer) As Size
        Dim newSize = New Size
        If oldSize.Height > oldSize.Width Then
            newSize.Width = CInt((oldSize.Width * (targetSize / CSng(oldSize.Height))))
            newSize.Height = targetSize
        Else
            newSize.Width = targetSize
            newSize.Height = CInt((oldSize.Height * (targetSize / CSng(oldSize.Width))))
        End If

        Return newSize
    End Function

    ''' <summary>
    ''' Builds a list of selected file paths, makes sure each file exists on disk, and sends them to
    ''' the address looked up for the transaction's vendor or customer. It then saves and closes the
    ''' form through the OK button.
    ''' </summary>
    Private Sub cmdEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEmail.Click
        Try
            Dim objFormSets As New clFormsSets
            Dim objEmail As New clEmail
            Dim strEmailAddress As String = String.Empty
            Dim li As Generic.List(Of String)

            ' The prompt appears only when there is neither a multi-selection nor a single
            ' selected item.
            If _control.SelectedItems.Count = 0 And _control.SelectedItem Is Nothing Then
                System.Windows.MessageBox.Show("Please select the files in the list that you would like to email.", "Email", MessageBoxButton.OK, MessageBoxImage.Warning)
                Exit Sub
            End If

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' Purchasing types look up the vendor email by vendor name, and sales types look up
            ' the customer invoice email by customer name; all other types get an empty address. A
            ' failed lookup also leaves the address empty, and the mail is still sent.
            Select Case _transactionType
                Case eTransactionTypes.APPaymentApprovals, eTransactionTypes.APPurchaseOrder, eTransactionTypes.APRequisitionsAndQuotations, eTransactionTypes.APPurchaseInvoice, eTransactionTypes.WHReceiving, eTransactionTypes.APReconciliation, eTransactionTypes.APPurchaseReturns, eTransactionTypes.APPayments
                    Try
                        'Get Vendor Email
                        Dim objCMD As New SqlClient.SqlCommand("SELECT strEmail FROM tblVendors WHERE strVendName = @SQVendID", cn)
                        objCMD.Parameters.AddWithValue("@SQVendID", _vendName)
                        strEmailAddress = objCMD.ExecuteScalar()
                    Catch ex As Exception
                        strEmailAddress = ""
                    End Try
                Case eTransactionTypes.ARSalesInvoice, eTransactionTypes.ARSalesOrder, eTransactionTypes.ARSalesQuote, eTransactionTypes.WHContainers, eTransactionTypes.WHShipments, eTransactionTypes.ARFreehandQuote, eTransactionTypes.ARCreditNote, eTransactionTypes.ARCreditRequest, eTransactionTypes.ARDeliveryAdvice, eTransactionTypes.ARReceipts, eTransactionTypes.ARLayBy
                    Try
                        'Get Customers Email
                        Dim objCMD As New SqlClient.SqlCommand("SELECT strEmailInv FROM tblCustomers WHERE strCustName = @SQCustID", cn)
                        objCMD.Parameters.AddWithValue("@SQCustID", _custName)
                        strEmailAddress = objCMD.ExecuteScalar()
                    Catch ex As Exception
                        strEmailAddress = ""
                    End Try
                Case eTransactionTypes.APTaxPayments, eTransactionTypes.APBulkRequestForQuotations, eTransactionTypes.GLDepositSlip, eTransactionTypes.GLBankTransfer, eTransactionTypes.GLReceiptAndPaymentJournal, eTransactionTypes.GLJournalEntry, eTransactionTypes.APAccountEnquiry, eTransactionTypes.ARAccountEnquiry
                    strEmailAddress = ""
                Case Else
                    strEmailAddress = ""
            End Select

            li = New Generic.List(Of String)

            ' Files not yet on disk are written from their stored bytes (varFile) to their full
            ' path, so the mail attachment paths point to real files.
            For Each _file In _control.SelectedItems
                If IO.File.Exists(_file.DocumentFile.FullPathWithName) = False Then
                    IO.File.WriteAllBytes(_file.DocumentFile.FullPathWithName, _file.DocumentFile.varFile)
                End If
                li.Add(_file.DocumentFile.FullPathWithName)
            Next

            ' If the multi-selection gave no paths, the single selected item is attached instead,
            ' using the same write-if-missing rule.
            If li.Count = 0 And _control.SelectedItem IsNot Nothing Then
                If IO.File.Exists(_control.SelectedItem.DocumentFile.FullPathWithName) = False Then
                    IO.File.WriteAllBytes(_control.SelectedItem.DocumentFile.FullPathWithName, _control.SelectedItem.DocumentFile.varFile)
                End If
                li.Add(_control.SelectedItem.DocumentFile.FullPathWithName)
            End If

            objEmail.SendMail(strEmailAddress, "Emailing Documents From: " & mSysVariables.PL_CurrentCompanyName, "", "", li, Nothing, True)

            ' Clicking OK programmatically runs the normal save and close, so emailed files are
            ' also stored.
            OK_Button.PerformClick()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Runs after success or failure; any error while closing is ignored so that it
                ' cannot hide an error already reported.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Sub pnlMain_DragEnter(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles pnlMain.DragEnter

    End Sub

    ''' <summary>
    ''' The count drops by one on every click, whatever Delete removed.
    ''' </summary>
    Private Sub Delete_Button_Click(sender As System.Object, e As System.EventArgs) Handles Delete_Button.Click
        _control.Delete()
        intFilesCount -= 1
    End Sub

    Private Sub cboDeliveryAdvice_VisibleChanged(sender As System.Object, e As System.EventArgs) Handles cboDeliveryAdvice.VisibleChanged
        lblDeliveryAdvice.Visible = cboDeliveryAdvice.Visible
    End Sub

    ''' <summary>
    ''' Shows only the icons whose document number equals the selected delivery advice and collapses
    ''' all the others. Nothing happens while the selector is hidden or has no selection, and errors
    ''' are ignored.
    ''' </summary>
    Private Sub cboDeliveryAdvice_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboDeliveryAdvice.SelectedIndexChanged
        Try
            If cboDeliveryAdvice.Visible = True AndAlso cboDeliveryAdvice.SelectedIndex >= 0 Then
                If _control.Children.Count > 0 Then
                    For intIndex As Integer = 0 To _control.Children.Count - 1
                        If _control.Children(intIndex).DocumentFile.strDocumentNumber = cboDeliveryAdvice.SelectedItem Then
                            _control.Children(intIndex).Visibility = Visibility.Visible
                        Else
                            _control.Children(intIndex).Visibility = Visibility.Collapsed
                        End If
                    Next
                End If
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Opens the signature canvas and, if it is confirmed, reads the signature file saved at the
    ''' view model's path and attaches it as a named signature document.
    ''' </summary>
    Private Sub signToGlassBtn_Click(sender As System.Object, e As System.EventArgs) Handles signToGlassBtn.Click
        Dim signCanvasViewModel As SignCanvasViewModel = New SignCanvasViewModel()
        Dim signCanvasWindow As Global.Palladium.Common.SignCanvas = New Global.Palladium.Common.SignCanvas(signCanvasViewModel)
        ' ShowDialog returns a Nullable Boolean; the file is only read and attached when it is
        ' True.
        Dim isOK As Nullable(Of Boolean) = signCanvasWindow.ShowDialog()
        If (isOK) Then
            Dim strFullPath As String = signCanvasViewModel.signPath
            Dim objDoc As Global.Palladium.Controls.DocumentFile = New Global.Palladium.Controls.DocumentFile()
            Dim objDocByte As Byte() = IO.File.ReadAllBytes(strFullPath)

            objDoc.FullPathWithName = strFullPath
            objDoc.SignatureName = signCanvasViewModel.SignatureName
            objDoc.IsSignature = True
            objDoc.varFile = objDocByte

            ' Goes through the same AddFile path as browsed files, so OK saves the signature and
            ' Cancel deletes it like any other attachment.
            _control.AddFile(objDoc)
            intFilesCount += 1
        End If
    End Sub
End Class
End Namespace
