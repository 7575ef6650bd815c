' Drives a WPF editor, hosted in a Windows Forms dialog through an ElementHost, for one sales
' order EDI setup: its customer list, its FTP connection, its stored order files and the order
' responses it sends. Incoming files go from an FTP listing to a temp-folder download and into
' oFileList. SaveFiles then writes that list back as the full set of rows for the EDI code. A
' double-click writes a file's bytes to disk, imports it through frmSalesImportExport and marks it
' processed. GenerateUTrans turns qualifying orders into GS1 order response XML, adds each as an
' outgoing file, uploads it and flags the order as sent. strChildren, strGLN and oFileList are not
' created here, so they must be assigned before the handlers that use them run.
Imports NorreLio.PalladiumEnterprise
Imports NorreLio.Palladium.Common.Settings

Imports System.Reflection
Imports System.Threading
Imports System.Net
Imports System.IO
Imports DevExpress.Xpf.Grid
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucSalesOrderEDI

    ''' <summary>
    ''' WinForms form hosting this control, found in the Loaded handler. It stays Nothing until
    ''' then, so OK, Cancel and the customer picker's owner all depend on Loaded having run first.
    ''' </summary>
    Private parentForm As System.Windows.Forms.Form = Nothing
    ''' <summary>
    ''' Customer names linked to this EDI. RefreshChildren queries exactly these names, and Add and
    ''' Remove edit this list before refreshing.
    ''' </summary>
    Friend strChildren As List(Of String)
    ''' <summary>
    ''' GLN values kept alongside strChildren. Only Remove touches it here, dropping the first entry
    ''' equal to a removed customer's GLN.
    ''' </summary>
    Friend strGLN As List(Of String)
    ''' <summary>
    ''' EDI key passed to RefreshChildren's GLN join. The file and order methods key on txtCode.Text
    ''' instead.
    ''' </summary>
    Friend strEDIName As String = ""
    ''' <summary>
    ''' Every file of this EDI held in memory, incoming and outgoing, with its bytes in imgFile.
    ''' SaveFiles persists the whole list, RefreshFiles shows only the incoming ones, and
    ''' ExtractFile and DeleteFile look entries up by strFileName.
    ''' </summary>
    Friend oFileList As List(Of clFile)

    Private Sub Edit_Executed(ByVal sender As System.Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)

    End Sub

    Private Sub Edit_CanExecute(ByVal sender As System.Object, ByVal e As System.Windows.Input.CanExecuteRoutedEventArgs)

    End Sub

    Private Sub New_Executed(ByVal sender As System.Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)

    End Sub

    Private Sub Open_Executed(ByVal sender As System.Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)

    End Sub

    Private Sub gcSalesOrderEDIs_ShowingEditor(ByVal sender As Object, ByVal e As ShowingEditorEventArgs)

    End Sub

    Private Sub gcSalesOrderEDIs_HiddenEditor(ByVal sender As Object, ByVal e As EditorEventArgs)

    End Sub

    Private Sub gcSalesOrderEDIs_ValidateRow(ByVal sender As Object, ByVal e As GridRowValidationEventArgs)

    End Sub

    ''' <summary>
    ''' Setting DialogResult on a form shown modally closes it and hands this value back to the
    ''' ShowDialog caller. Cancel does the same with Cancel.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnOK.Click
        parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnCancel.Click
        parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ucUserControl_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles ucUserControl.Loaded
        ' Walks from this WPF visual to its Win32 HwndSource, then to the ElementHost owning that
        ' handle, then to that host's parent, which is taken as the form. When there is no
        ' HwndSource, parentForm keeps its old value.
        Dim source As System.Windows.PresentationSource = System.Windows.PresentationSource.FromVisual(Me)
        Dim hwndSource As System.Windows.Interop.HwndSource = TryCast(source, System.Windows.Interop.HwndSource)
        If hwndSource IsNot Nothing Then
            Dim wfh = TryCast(System.Windows.Forms.Control.FromChildHandle(hwndSource.Handle), System.Windows.Forms.Integration.ElementHost)
            ' Here you have reference to the WinForms form
            parentForm = TryCast(wfh.Parent, System.Windows.Forms.Form)
        End If
    End Sub

    Private Sub Remove_CanExecute(ByVal sender As System.Object, ByVal e As System.Windows.Input.CanExecuteRoutedEventArgs)
        ' Remove is always enabled. With nothing selected, the loop in Remove_Executed does
        ' nothing and the list is simply reloaded.
        e.CanExecute = True
    End Sub

    Private Sub Add_CanExecute(ByVal sender As System.Object, ByVal e As System.Windows.Input.CanExecuteRoutedEventArgs)
        e.CanExecute = True
    End Sub

    ''' <summary>
    ''' Adds the customer picked in the customer picker to the EDI's customer list; a customer
    ''' already in the list is not added twice.
    ''' </summary>
    Private Sub Add_Executed(ByVal sender As System.Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        Try
            Dim frmPicker As New frmCustomerPickerNew()
            If frmPicker.ShowDialog(parentForm) = System.Windows.Forms.DialogResult.OK Then
                If Not strChildren.Contains(frmPicker.strCustNumberPicked) Then
                    strChildren.Add(frmPicker.strCustNumberPicked)
                End If
                RefreshChildren()
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, frmSalesOrderEDIs, False)
        End Try
    End Sub

    Private Sub Remove_Executed(ByVal sender As System.Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)

        Try
            ' Each selected row is a clCustomers built by RefreshChildren, and its Name and GLN
            ' are removed from the two lists by value. Find returns Nothing when no entry matches,
            ' and removing Nothing from a List(Of String) just returns False instead of raising an
            ' error.
            For Each oCust As clCustomers In (lvwCustomers.SelectedItems)
                strChildren.Remove(strChildren.Find(Function(x) x = oCust.Name))
                strGLN.Remove(strGLN.Find(Function(x) x = oCust.GLN))
            Next
            RefreshChildren()

        Catch ex As Exception

            ErrorDialog.Show(ex, frmSalesOrderEDIs, False)
            Exit Sub

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds lvwCustomers from the database for the names in strChildren, one clCustomers per
    ''' row with name, description and GLN. RefreshGLN is not read. The connection is opened here if
    ''' needed and closed in Finally.
    ''' </summary>
    Public Sub RefreshChildren(Optional RefreshGLN As Boolean = False)

        Try

            lvwCustomers.Items.Clear()
            ' Example: strChildren {"C001","C002"} gives "C001,C002". This goes in as one
            ' parameter, the first argument of fnSplitStringAsTable with ',' as its second, and
            ' that function's Value column feeds the IN test. An empty list gives an empty string.
            Dim strCustNames As Object = String.Join(",", strChildren.ToArray)
            If cn.State <> ConnectionState.Open Then
                Call cn.Open()
            End If

            ' The LEFT JOIN with "strEDI = @SQstrEDI OR strEDI IS NULL" keeps customers that have
            ' no tblSalesOrderEDICustomers row, and their GLN comes back as '' through ISNULL. A
            ' customer whose only such rows belong to other EDIs does not appear.
            Dim cmd As New SqlCommand("SELECT tblCustomers.strCustName, tblCustomers.strCustDesc, ISNULL(tblSalesOrderEDICustomers.strGLN, '') FROM tblCustomers LEFT OUTER JOIN tblSalesOrderEDICustomers ON tblCustomers.strCustName = tblSalesOrderEDICustomers.strCustName WHERE (tblCustomers.strCustName IN (SELECT Value FROM dbo.fnSplitStringAsTable(@SQstrCustName, ',') AS fnSplitStringAsTable_1)) AND (tblSalesOrderEDICustomers.strEDI = @SQstrEDI OR tblSalesOrderEDICustomers.strEDI IS NULL)", cn)
            cmd.Parameters.AddWithValue("@SQstrCustName", strCustNames)
            cmd.Parameters.AddWithValue("@SQstrEDI", strEDIName)

            Using dr As Data.SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    Dim oCust As New clCustomers
                    oCust.Name = dr(0)
                    oCust.Description = dr(1)
                    oCust.GLN = dr(2)
                    lvwCustomers.Items.Add(oCust)
                Loop
            End Using

        Catch ex As Exception

            ErrorDialog.Show(ex, frmSalesOrderEDI, False)
            Exit Sub

        Finally

            Try
                ' Closing in Finally runs after success and after the Catch's Exit Sub alike. A
                ' failure while closing is ignored so it cannot replace the error already shown.
                If cn.State <> ConnectionState.Closed Then Call cn.Close()
            Catch ex As Exception

            End Try
        End Try
    End Sub

    Private Sub btnTestConnection_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        If TestFTP(txtFTPAddress.Text, txtFTPUser.Text, txtFTPPassword.Text) Then
            MessageBox.Show("Connection Successful", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Connection Failed", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Returns True when an FTP NLST listing of Server succeeds with the given credentials, and
    ''' False on any exception. A bad URL, a refused login and an unreachable host therefore all
    ''' read as a failed connection.
    ''' </summary>
    Function TestFTP(Server As String, Username As String, Password As String) As Boolean

        Try

            Dim Request As System.Net.FtpWebRequest = Net.FtpWebRequest.Create(Server)
            Request.Method = "NLST"
            Request.Credentials = New System.Net.NetworkCredential(Username, Password)
            Dim Response As System.Net.FtpWebResponse = Request.GetResponse
            Response.Close()
            Return True

        Catch
            Return False
        End Try

    End Function

    Private Sub btnRefreshFTP_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        RefreshFTPFiles()

    End Sub
    ''' <summary>
    ''' Optionally checks the FTP login, then for the matching switch downloads every file listed in
    ''' the remote FromVB folder and appends each to oFileList as incoming. It then redisplays the
    ''' list and saves it. Passing False skips the check and its message box.
    ''' </summary>
    Public Sub RefreshFTPFiles(Optional blnTestConnection As Boolean = True)

        If blnTestConnection Then
            ' Testing first gives one visible failure message. Errors further down are reported
            ' by the catch below.
            If Not TestFTP(txtFTPAddress.Text, txtFTPUser.Text, txtFTPPassword.Text) Then
                MessageBox.Show("Connection Failed", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If

        Try
            lvwFTP.Items.Clear()
            Dim strEDI As String = cboEDISwitch.Text.ToLower()

            ' The test is on the lower-cased combo text, so only that one switch value downloads
            ' anything. Any other value still redisplays and saves the current oFileList.
            If strEDI = "vodacom" Then
                Dim oFiles As New List(Of DirectoryItem)
                ' Each returned DirectoryItem carries the listed address as BaseUri and the bare
                ' file name, and its AbsolutePath is used below as the download URL.
                oFiles = GetDirectoryInformation(txtFTPAddress.Text & "/FromVB", txtFTPUser.Text, txtFTPPassword.Text)
                For Each oFile As DirectoryItem In oFiles
                    Dim strFile As String = ""
                    strFile = DownloadFTPFile(oFile.Name, oFile.AbsolutePath, txtFTPUser.Text, txtFTPPassword.Text)
                    ' A failed download comes back as an empty string and adds nothing, and the
                    ' loop goes on to the next file.
                    AddFile(strFile, mEntEnums.PL_FileType.Incoming)
                Next
            End If

            ' RefreshFiles only repaints from oFileList. SaveFiles then replaces the EDI's stored
            ' file rows with the whole list, new downloads included.
            RefreshFiles()
            SaveFiles()

        Catch ex As Exception
            ErrorDialog.Show(ex, frmSalesOrderEDI, False)

        End Try

    End Sub
    ''' <summary>
    ''' Makes tblSalesOrderEDIF hold exactly oFileList for the current code. Inside one transaction
    ''' it deletes every row for txtCode.Text and bulk-inserts the list, so a failure at any step
    ''' rolls back to the previous rows. An empty oFileList leaves the EDI with no stored files.
    ''' </summary>
    Public Sub SaveFiles()

        Dim trans As SqlTransaction = Nothing

        Try
            If cn.State <> ConnectionState.Open Then
                Call cn.Open()
            End If

            trans = cn.BeginTransaction

            Dim oSQLCommand As New System.Data.SqlClient.SqlCommand("DELETE FROM tblSalesOrderEDIF WHERE strEDI = @SQstrEDI", cn, trans)
            oSQLCommand.Parameters.AddWithValue("@SQstrEDI", txtCode.Text)
            oSQLCommand.ExecuteNonQuery()

            ' Stamps each file with the current code, because strVendName is the source column
            ' mapped to strEDI below.
            For Each [oF] As clFile In oFileList
                [oF].strVendName = txtCode.Text
            Next

            ' The DataTable's columns are named after clFile's public properties, which is why the
            ' mapping sources below are clFile property names.
            Dim dt As DataTable = ConvertToDataTable(Of clFile)(oFileList)

            ' The bulk copy joins the same transaction as the DELETE. FireTriggers makes insert
            ' triggers on the table run, which SqlBulkCopy skips by default.
            Using bulkCopy As SqlBulkCopy = New SqlBulkCopy(cn, SqlBulkCopyOptions.Default Or SqlBulkCopyOptions.FireTriggers, trans)
                bulkCopy.DestinationTableName = "tblSalesOrderEDIF"

                bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strVendName", "strEDI"))
                bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strFileName", "strFileName"))
                bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("dteModified", "dteModified"))
                bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strType", "strType"))
                bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("intSize", "intSize"))
                bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strUserName", "strUserName"))
                bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("bitEnc", "bitEnc"))
                bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("imgFile", "imgFile"))
                bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("intFileType", "intFileType"))
                bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("intStatus", "intStatus"))

                ' Timeout is in seconds, so 900 allows up to 15 minutes for lists carrying large
                ' file bodies.
                bulkCopy.BulkCopyTimeout = 900
                bulkCopy.WriteToServer(dt)

            End Using

            trans.Commit()

        Catch ex As Exception

            ' trans is Nothing only when the failure came before BeginTransaction, such as while
            ' opening the connection.
            If trans IsNot Nothing Then trans.Rollback()
            ErrorDialog.Show(ex, frmSalesOrderEDI, False)

        Finally

            Try
                If cn.State <> ConnectionState.Closed Then Call cn.Close()
            Catch ex As Exception

            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Marks one stored file as status 2 for the current code, the value the double-click handler
    ''' treats as already imported. It changes the database row only, so the caller also sets
    ''' intStatus in memory. Errors roll back and are not reported.
    ''' </summary>
    Public Sub SetProcessed(strFileName As String)

        Dim trans As SqlClient.SqlTransaction = Nothing

        Try
            If cn.State <> ConnectionState.Open Then
                Call cn.Open()
            End If

            trans = cn.BeginTransaction

            Dim oSQLCommand As New System.Data.SqlClient.SqlCommand("UPDATE tblSalesOrderEDIF SET intStatus = 2 WHERE strEDI = @SQstrEDI and strFileName = @strFileName", cn, trans)
            oSQLCommand.Parameters.AddWithValue("@SQstrEDI", txtCode.Text)
            oSQLCommand.Parameters.AddWithValue("@strFileName", strFileName)
            oSQLCommand.ExecuteNonQuery()

            trans.Commit()

        Catch ex As Exception

            If trans IsNot Nothing Then trans.Rollback()

        Finally

            Try
                If cn.State <> ConnectionState.Closed Then Call cn.Close()
            Catch ex As Exception

            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Builds a DataTable with one column per public property of T, named and typed after that
    ''' property, and one row per list item holding each property's value. An empty list gives the
    ''' columns and no rows.
    ''' </summary>
    Public Shared Function ConvertToDataTable(Of T)(list As IList(Of T)) As DataTable
        Dim table = New DataTable()
        Dim fields() As PropertyInfo = GetType(T).GetProperties()
        For Each propInfo In fields
            table.Columns.Add(propInfo.Name, propInfo.PropertyType)
        Next
        For Each item In list
            Dim row As DataRow = table.NewRow()
            For Each propInfo In fields
                row(propInfo.Name) = propInfo.GetValue(item, Nothing)
            Next
            table.Rows.Add(row)
        Next
        Return table
    End Function

    ''' <summary>
    ''' Returns the names from an FTP NLST listing of address as DirectoryItem objects, reading the
    ''' whole response as text first. Passive mode is used and the connection is not kept alive
    ''' after this request.
    ''' </summary>
    Public Function GetDirectoryInformation(ByVal address As String, ByVal username As String, ByVal password As String) As List(Of DirectoryItem)
        Dim request = CType(WebRequest.Create(address), Net.FtpWebRequest)
        request.Method = "NLST"
        request.Credentials = New NetworkCredential(username, password)
        request.UsePassive = True
        request.UseBinary = True
        request.KeepAlive = False

        Dim directoryItemList = New List(Of DirectoryItem)
        Dim directoryCollection As String() = Nothing
        Using response = CType(request.GetResponse(), FtpWebResponse)
            Using reader = New StreamReader(response.GetResponseStream())
                ' Entries are split on CR LF, and empty ones, such as after a trailing line break,
                ' are dropped.
                directoryCollection = reader.ReadToEnd().Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            End Using
        End Using
        For Each item As String In directoryCollection
            ' Only entries longer than 10 characters are kept. This drops '.' and '..' and also
            ' any name of 10 characters or fewer.
            If item.Length > 10 Then
                Dim strFilename As String = item
                ' An entry starting with 'FromVB/' loses those 7 characters, e.g.
                ' 'FromVB/order1.xml' becomes 'order1.xml'.
                If Left(item, 7) = "FromVB/" Then
                    strFilename = item.Substring(7)
                End If

                ' NLST gives names only, so DateCreated is the time of listing.
                Dim dteFile As Date = Date.Now
                Dim FileName As String = strFilename

                Dim infoObject = New DirectoryItem With {
                .BaseUri = New Uri(address),
                .DateCreated = dteFile,
                .IsDirectory = False,
                .Name = FileName
                }
                ' IsDirectory is set False just above, so this always yields Nothing and no
                ' recursion happens.
                infoObject.Items = If(infoObject.IsDirectory, GetDirectoryInformation(infoObject.AbsolutePath, username, password), Nothing)
                directoryItemList.Add(infoObject)
            End If
        Next
        Return directoryItemList

    End Function

    ''' <summary>
    ''' Asks the user where to save strFileName, then downloads AbsoluteAddress to the chosen path
    ''' and returns that path. Returns '' when the dialog is cancelled or any step throws.
    ''' </summary>
    Public Function DownloadFTPFile2(strFileName As String, AbsoluteAddress As String, username As String, password As String) As String

        DownloadFTPFile2 = ""

        Try

            Dim Save As New SaveFileDialog
            Save.Filter = "XML Files |*.xml"
            Save.Title = "Save XML Order"
            Save.FileName = strFileName
            Dim result = Save.ShowDialog()
            If result = DialogResult.OK Then

                DownloadFTPFile2 = Save.FileName
                Using webClient As New WebClient()
                    webClient.Credentials = New NetworkCredential(username, password)
                    Dim fileBytes As Byte() = webClient.DownloadData(AbsoluteAddress)
                    Using file_stream As FileStream = System.IO.File.Create(DownloadFTPFile2)
                        file_stream.Write(fileBytes, 0, fileBytes.Length)
                        file_stream.Close()
                    End Using
                End Using

            End If


        Catch ex As Exception
            DownloadFTPFile2 = ""

        End Try

    End Function
    ''' <summary>
    ''' Downloads AbsoluteAddress into the user's temp folder under strFileName and returns the full
    ''' local path. Returns '' when the name resolves outside the temp folder or any step fails.
    ''' </summary>
    Public Function DownloadFTPFile(strFileName As String, AbsoluteAddress As String, username As String, password As String) As String

        DownloadFTPFile = ""

        Try

            Dim strTempFolder As String = Path.GetFullPath(Path.GetTempPath())
            ' GetFullPath collapses '..' segments before the prefix test. For example, with temp
            ' 'C:\Temp\' and name '..\x.xml' the path becomes 'C:\x.xml', which fails StartsWith
            ' and returns ''.
            DownloadFTPFile = Path.GetFullPath(strTempFolder & "\" & strFileName)
            If Not DownloadFTPFile.StartsWith(strTempFolder, StringComparison.OrdinalIgnoreCase) Then
                Return ""
            End If
            Using webClient As New WebClient()
                webClient.Credentials = New NetworkCredential(username, password)
                Dim fileBytes As Byte() = webClient.DownloadData(AbsoluteAddress)
                Using file_stream As FileStream = System.IO.File.Create(DownloadFTPFile)
                    file_stream.Write(fileBytes, 0, fileBytes.Length)
                    file_stream.Close()
                End Using
            End Using

        Catch ex As Exception
            DownloadFTPFile = ""

        End Try

    End Function

    ''' <summary>
    ''' For each selected incoming file, asks before re-importing a status-2 file and writes its
    ''' stored bytes to the export directory. It then runs the import through a hidden
    ''' frmSalesImportExport and marks the file processed in the database and in memory.
    ''' </summary>
    Private Sub lvwFTP_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles lvwFTP.MouseDoubleClick

        For Each oFile As clFile In (lvwFTP.SelectedItems)
            If oFile.intStatus = 2 Then
                ' Answering No leaves the whole handler, so later selected files are not imported
                ' and RefreshFiles is not called.
                If System.Windows.MessageBox.Show("The order has already been imported - Do you wish to re-import it?", Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) <> System.Windows.MessageBoxResult.Yes Then
                    Exit Sub
                End If
            End If
            Dim strFile As String = clExportReports.GetDirectoryPath() & oFile.strFileName
            Try
                If IO.File.Exists(strFile) Then
                    IO.File.Delete(strFile)
                End If
            Catch ex As Exception

            End Try
            ' Any old copy was deleted just before, and delete errors were ignored. The Exists
            ' test after this call confirms the write succeeded before importing.
            ExtractFile(oFile.strFileName, strFile)
            If IO.File.Exists(strFile) Then
                ' Showing and at once hiding the form runs its loading without leaving it on
                ' screen. The template is then picked by its combo text before LoadSOEdcon and
                ' ImportSOEdcon read and import the file.
                Dim form As frmSalesImportExport = New frmSalesImportExport
                form.Show()
                form.Hide()
                form.cboType.SelectedIndex = form.cboType.FindString("Orders (Vodacom Template)")
                form.LoadSOEdcon(strFile)
                form.ImportSOEdcon()
                form.Close()

                ' Setting intStatus here keeps oFileList in step with the database, so a later
                ' SaveFiles writes status 2 back rather than the old value.
                SetProcessed(oFile.strFileName)
                oFile.intStatus = 2
            End If
        Next
        RefreshFiles()

    End Sub

    ''' <summary>
    ''' Reads a downloaded order or a generated UTRANS file into oFileList as an open file of the
    ''' given direction. An empty path (a download that failed) adds nothing.
    ''' </summary>
    Public Sub AddFile(ByVal PathAndName As String, ByVal FileType As mEntEnums.PL_FileType)
        If String.IsNullOrEmpty(PathAndName) Then Exit Sub
        Dim fi As New FileInfo(PathAndName)
        oFileList.Add(New clFile With {.strVendName = txtCode.Text, .strFileName = fi.Name, .dteModified = fi.LastWriteTime,
                                       .strType = fi.Extension.Replace(".", "").ToUpper(), .intSize = CInt(fi.Length),
                                       .strUserName = mSystemVariables.PL_oCurrentUser.UserName, .bitEnc = False, .imgFile = File.ReadAllBytes(PathAndName),
                                       .intFileType = FileType, .intStatus = mEntEnums.PL_FileStatus.Open})
    End Sub

    ''' <summary>
    ''' Redraws lvwFTP from oFileList, showing only Incoming files. Outgoing UTRANS files stay in
    ''' the list and are saved but are not shown.
    ''' </summary>
    Public Sub RefreshFiles()

        Try

            lvwFTP.Items.Clear()
            For Each oFile In oFileList
                If oFile.intFileType = mEntEnums.PL_FileType.Incoming Then
                    lvwFTP.Items.Add(oFile)

                End If
            Next

        Catch ex As Exception
            ErrorDialog.Show(ex, frmSalesOrderEDI, False)
            Exit Sub

        Finally
            Try
                If cn.State <> ConnectionState.Closed Then Call cn.Close()
            Catch

            End Try
        End Try

    End Sub
    ''' <summary>
    ''' Writes the bytes of the first oFileList entry named FileName to PathAndName, replacing any
    ''' file already there. With WithEject it then removes that name from oFileList. When no entry
    ''' matches, FirstOrDefault gives Nothing, reading imgFile throws, and the error is shown.
    ''' </summary>
    Private Sub ExtractFile(ByVal FileName As String, ByVal PathAndName As String, Optional WithEject As Boolean = False)
        Try
            Dim imageBytes As Byte() = oFileList.FirstOrDefault(Function(oFile) oFile.strFileName = FileName).imgFile
            Dim intSize As Long = imageBytes.Length
            Dim strPath As String = PathAndName
            Using oStream As New System.IO.FileStream(strPath, IO.FileMode.Create, IO.FileAccess.Write)
                oStream.Write(imageBytes, 0, intSize)
            End Using
            If WithEject Then
                DeleteFile(FileName)
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, frmSalesOrderEDI, False)

        End Try

    End Sub
    ''' <summary>
    ''' Removes every oFileList entry named FileName from memory only. The stored rows change only
    ''' when SaveFiles next runs.
    ''' </summary>
    Private Sub DeleteFile(ByVal FileName As String)

        Try
            oFileList.RemoveAll(Function(oFile) oFile.strFileName = FileName)

        Catch ex As Exception
            ErrorDialog.Show(ex, frmSalesOrderEDI, False)

        Finally

            Try
                If cn.State <> ConnectionState.Closed Then Call cn.Close()
            Catch

            End Try
        End Try

    End Sub

    Private Sub btnSendUtrans_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        GenerateUTrans()
    End Sub

    ''' <summary>
    ''' For each order of this EDI that is fully delivered, cleared and not yet sent, builds an
    ''' order response XML, saves it under the export directory and adds it to oFileList as
    ''' outgoing. It then uploads the file to the FTP ToVB folder and, when the upload passes, sets
    ''' blnUTrans so the order is not picked again.
    ''' </summary>
    Public Sub GenerateUTrans()

        Dim dt As New DataTable

        ' Same query as LoadOrders plus blnUTrans = 0 and completion flag = 1. Example: line
        ' quantities summing to 10 with remaining quantities summing to 0 and bitCleared = 1 give
        ' 10 - 0 = 0, so the order qualifies. Remaining 2 gives 8, so it does not.
        Dim cmd As New SqlClient.SqlCommand("SELECT DISTINCT tblSalesOrderEDIOrders.lngID AS ID, tblOrderDocDT.strOrdDocID AS Document, tblOrderDoc.dteJournalDate AS Date, tblOrderDoc.dteRequired AS Required, tblOrderDoc.strUserName AS UserName, tblOrderDoc.strCustName AS CustName, tblCustomers.strCustDesc AS CustDesc, tblOrderDoc.strReference AS Reference, tblSalesOrderEDIOrders.strCustomerGLN AS CustomerGLN, tblSalesOrderEDIOrders.strStoreGLN AS StoreGLN, tblOrderDoc.decTotal AS OrderTotal, CAST(CASE WHEN (SUM(tblOrderDocDT.decQty) - SUM(tblOrderDocDT.decQtyRemaining) = 0 AND tblOrderDoc.bitCleared = 1) THEN 1 ELSE 0 END AS bit) AS UTrans, tblOrderDoc.bitCleared AS Cleared, tblSalesOrderEDIOrders.blnUTrans AS UTransSent FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID INNER JOIN tblSalesOrderEDIOrders ON tblOrderDoc.strOrdDocID = tblSalesOrderEDIOrders.strOrdDocID INNER JOIN tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName GROUP BY tblOrderDocDT.strOrdDocID, tblOrderDocDT.intType, tblOrderDoc.bitCleared, tblOrderDoc.dteJournalDate, tblOrderDoc.dteRequired, tblOrderDoc.decTotal, tblOrderDoc.strCustName, tblSalesOrderEDIOrders.strStoreGLN, tblSalesOrderEDIOrders.strEDI, tblSalesOrderEDIOrders.strCustomerGLN, tblSalesOrderEDIOrders.lngID, tblSalesOrderEDIOrders.blnUTrans, tblOrderDoc.strUserName, tblCustomers.strCustDesc, tblOrderDoc.strReference HAVING (tblOrderDocDT.intType = 1) AND (tblSalesOrderEDIOrders.strEDI = @SQstrEDI) AND (tblSalesOrderEDIOrders.blnUTrans = 0) AND (CAST(CASE WHEN (SUM(tblOrderDocDT.decQty) - SUM(tblOrderDocDT.decQtyRemaining) = 0 AND tblOrderDoc.bitCleared = 1) THEN 1 ELSE 0 END AS bit) = 1)")
        cmd.Parameters.AddWithValue("@SQstrEDI", txtCode.Text)
        ' If the query fails, GetDBRecordsasDataset shows the message and returns Nothing. dt.Rows
        ' then throws inside the Try below, and the empty Catch discards it.
        dt = GetDBRecordsasDataset(cmd)

        Try
            If cn.State <> ConnectionState.Open Then
                Call cn.Open()
            End If


            For Each oRow As DataRow In dt.Rows

                Dim strCustGLN As String = oRow("CustomerGLN")
                Dim strStoreGLN As String = oRow("StoreGLN")
                Dim strGLN As String = txtGLN.Text
                Dim strReference As String = oRow("Reference")
                Dim rnd As New Random
                ' The random part is 10000 to 99998, since Next excludes its upper bound. For
                ' example, ID 42, random 12345 and reference 'PO9' give '4212345PO9'.
                Dim intRnd As Integer = rnd.Next(10000, 99999)
                Dim strID As String = oRow("ID") & intRnd & strReference

                ' Every response built here has responseStatusCode REJECTED with reason 'Order
                ' Cancelled'. Sender and seller use txtGLN, the receiver is the order's customer
                ' GLN and the buyer is its store GLN.
                Dim paymentsElement = New XDocument(New XDeclaration("1.0", Nothing, Nothing),
                    New XElement("orderResponseMessage",
            New XAttribute("order_response", "urn:gs1:ecom:order_response:xsd:3"),
            New XAttribute("sh", "http:?/?/www.unece.org?/cefact?/namespaces?/StandardBusinessDocumentHeader"),
            New XAttribute("xsi", "http:?/?/www.w3.org?/2001?/XMLSchema-instance"),
                New XAttribute("schemaLocation", "urn:gs1:ecom:order_response:xsd:3 ..?/Schemas?/gs1?/ecom?/OrderResponse.xsd"),
                New XElement("StandardBusinessDocumentHeader",
                    New XElement("HeaderVersion", "1.0"),
                    New XElement("Sender",
                        New XElement("Identifier", New XAttribute("Authority", "GS1"), strGLN),
                        New XElement("ContactInformation", "")
                    ),
                    New XElement("Receiver",
                        New XElement("Identifier", New XAttribute("Authority", "GS1"), strCustGLN),
                        New XElement("ContactInformation", "")
                    ),
                    New XElement("DocumentIdentification",
                        New XElement("Standard", "GS1"),
                        New XElement("TypeVersion", "3.0"),
                            New XElement("InstanceIdentifier", strID),
                        New XElement("Type", ""),
                        New XElement("MultipleType", "false"),
                             New XElement("creationDateAndTime", DateTime.Now.ToString("yyyy-dd-MM hh:mm tt"))
                    )
                ),
                New XElement("orderResponse",
                    New XElement("creationDateAndTime", DateTime.Now.ToString("yyyy-dd-MM hh:mm tt")),
                        New XElement("documentStatusCode", "ORIGINAL"),
                        New XElement("orderResponseIdentification",
                            New XElement("entityIdentification", strReference),
                            New XElement("contentOwner", New XElement("gln", strGLN))
                        ),
                        New XElement("responseStatusCode", "REJECTED"),
                        New XElement("orderResponseReasonCode", "Order Cancelled"),
                        New XElement("buyer", New XElement("gln", strStoreGLN)),
                        New XElement("seller", New XElement("gln", strGLN)),
                        New XElement("originalOrder", "")
                    )
                        )
                    )

                ' The file name below is stamped to the millisecond. The 100 ms pause between
                ' orders keeps two orders from producing the same name, where the second would
                ' delete and overwrite the first.
                Thread.Sleep(100)

                ' strGLN here is the local copy of txtGLN.Text declared in this loop, which hides
                ' the strGLN field.
                Dim strUTransTempName = clExportReports.GetDirectoryPath() & "UTRANS-" & strGLN & "-" & DateTime.Now.ToString("yyyyMMddHHmmssfff") & ".xml"
                Try
                    If IO.File.Exists(strUTransTempName) Then
                        IO.File.Delete(strUTransTempName)
                    End If
                Catch ex As Exception

                End Try
                paymentsElement.Save(strUTransTempName)

                If IO.File.Exists(strUTransTempName) Then

                    ' The file joins oFileList before the upload, so it stays there even if the
                    ' upload fails. It reaches the database only when SaveFiles next runs.
                    AddFile(strUTransTempName, NorreLio.Palladium.Common.Settings.mEntEnums.PL_FileType.Outgoing)
                    Dim strFileName As String = Path.GetFileName(strUTransTempName)
                    Try
                        ' Only the exact string 'Passed' sets the sent flag. After a failed upload
                        ' the order is picked again on the next run.
                        If UploadFTPFile(strUTransTempName, txtFTPAddress.Text & "/ToVB/" & strFileName, txtFTPUser.Text, txtFTPPassword.Text) = "Passed" Then
                            Try
                                If cn.State <> ConnectionState.Open Then
                                    Call cn.Open()
                                End If

                            Catch ex As Exception

                            End Try

                            ' This update runs outside any transaction, after the file is already
                            ' on the server. If it fails, the error is shown and the order stays
                            ' unflagged.
                            Dim cmdbln As New SqlClient.SqlCommand("UPDATE tblSalesOrderEDIOrders SET blnUTrans = 1 WHERE lngID =@SQlngID", cn)
                            cmdbln.Parameters.AddWithValue("@SQlngID", CLng(oRow("ID")))
                            cmdbln.ExecuteNonQuery()

                        End If
                    Catch cnn As Exception
                        ErrorDialog.Show(cnn, frmSalesOrderEDI, False)
                    Finally

                        Try
                            If cn.State <> ConnectionState.Closed Then Call cn.Close()
                        Catch ex As Exception

                        End Try

                    End Try

                End If

            Next


        Catch dal As Exception
        Finally
            ' Errors from the loop end here without a message, and LoadOrders below still runs.
            If cn.State <> ConnectionState.Closed Then Call cn.Close()
        End Try

        LoadOrders()

    End Sub

    ''' <summary>
    ''' Uploads the local file strFileName to AbsoluteAddress with an FTP STOR through WebClient.
    ''' Returns 'Passed', or 'Failed' if anything throws.
    ''' </summary>
    Public Function UploadFTPFile(strFileName As String, AbsoluteAddress As String, username As String, password As String) As String

        UploadFTPFile = "Passed"

        Try

            Using webClient As New WebClient()
                webClient.Credentials = New NetworkCredential(username, password)
                webClient.UploadFile(AbsoluteAddress, "STOR", strFileName)
            End Using


        Catch ex As Exception
            UploadFTPFile = "Failed"

        End Try

    End Function

    Public Sub RefreshForm()

        LoadOrders()

    End Sub

    ''' <summary>
    ''' Binds gcOrders to every sales order of the current code, sent or not. UTrans shows 1 when an
    ''' order meets the completion test GenerateUTrans uses, and UTransSent shows blnUTrans.
    ''' </summary>
    Public Sub LoadOrders()

        Dim dt As New DataTable

        ' Rows are grouped per document and line type, and the HAVING keeps intType = 1 only, so
        ' the quantity sums cover those lines alone.
        Dim cmd As New SqlClient.SqlCommand("SELECT DISTINCT tblSalesOrderEDIOrders.lngID AS ID, tblOrderDocDT.strOrdDocID AS Document, tblOrderDoc.dteJournalDate AS [Date], tblOrderDoc.dteRequired AS [Required], tblOrderDoc.strUserName as [UserName], tblOrderDoc.strCustName AS CustName, tblCustomers.strCustDesc AS CustDesc, tblOrderDoc.strReference AS Reference, tblSalesOrderEDIOrders.strCustomerGLN AS [CustomerGLN], tblSalesOrderEDIOrders.strStoreGLN AS [StoreGLN], tblOrderDoc.decTotal AS [OrderTotal], CAST(CASE WHEN (SUM(tblOrderDocDT.decQty) - SUM(tblOrderDocDT.decQtyRemaining) = 0 AND tblOrderDoc.bitCleared = 1) THEN 1 ELSE 0 END AS bit) AS [UTrans], tblOrderDoc.bitCleared AS Cleared, tblSalesOrderEDIOrders.blnUTrans AS [UTransSent] FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID INNER JOIN tblSalesOrderEDIOrders ON tblOrderDoc.strOrdDocID = tblSalesOrderEDIOrders.strOrdDocID INNER JOIN tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName GROUP BY tblOrderDocDT.strOrdDocID, tblOrderDocDT.intType, tblOrderDoc.bitCleared, tblOrderDoc.dteJournalDate, tblOrderDoc.dteRequired, tblOrderDoc.decTotal, tblOrderDoc.strCustName, tblSalesOrderEDIOrders.strStoreGLN, tblSalesOrderEDIOrders.strEDI, tblSalesOrderEDIOrders.strCustomerGLN, tblSalesOrderEDIOrders.lngID, tblSalesOrderEDIOrders.blnUTrans, tblOrderDoc.strUserName, tblCustomers.strCustDesc, tblOrderDoc.strReference HAVING (tblOrderDocDT.intType = 1) AND (tblSalesOrderEDIOrders.strEDI = @SQstrEDI)")
        cmd.Parameters.AddWithValue("@SQstrEDI", txtCode.Text)
        dt = GetDBRecordsasDataset(cmd)

        gcOrders.ItemsSource = dt

    End Sub

    ''' <summary>
    ''' Runs cmd1 on a new connection built from mSysVariables.PL_CurrentConnectionString and
    ''' returns the rows as a DataTable. On error it shows the message and returns Nothing, because
    ''' the return value was never set.
    ''' </summary>
    Public Shared Function GetDBRecordsasDataset(ByVal cmd1 As SqlClient.SqlCommand) As DataTable

        Try

            Dim dt As New DataTable
            Dim strConnString As String = mSysVariables.PL_CurrentConnectionString
            Dim cn As New SqlClient.SqlConnection(strConnString)

            cn.Open()
            cmd1.Connection = cn
            Dim da As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmd1)
            ' Closing before Fill still works, because SqlDataAdapter.Fill opens a closed
            ' connection itself and closes it again when done.
            cn.Close()
            da.Fill(dt)
            GetDBRecordsasDataset = dt

        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

    End Function

End Class
End Namespace
