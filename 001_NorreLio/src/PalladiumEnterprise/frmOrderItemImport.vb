' Lets the user pick an order file to import, either from disk or from an attachment in a mailbox.
' Load reads mail options from tblCoOpts, and blnSendOutlook then decides whether the mailbox is
' read through Outlook automation (a folder tree plus a cached mail list per folder) or through a
' POP3 client. Both mailbox paths save the first attachment of each matching mail to the temp
' folder and store that path in the list row's Tag. OK copies the chosen path into strFileName,
' checks its extension and closes with DialogResult.OK, so the caller reads strFileName
' afterwards. IsExcelOrderImport must be set before the form loads, because it fixes the file
' filter and which Outlook folder scan runs.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports OpenPop
Imports OpenPop.Mime
Imports MimeKit
Imports OpenPop.Pop3
Imports OpenPop.Pop3.Exceptions
Imports System.IO
Imports System.Windows.Forms
Imports System.Management
Imports Microsoft.Office.Interop
Imports System.Diagnostics
Imports Palladium.Common.Helpers
Imports Palladium.Common.[Shared]

Namespace NorreLio.PalladiumEnterprise
Public Class frmOrderItemImport

#Region "Private Member Variables"

    Private blnReadReceipt As Boolean
    Private blnHighPriority As Boolean
    Private blnNoPreview As Boolean
    ''' <summary>
    ''' Set from tblCoOpts in Load; True sends ReadMailBox and cmdRefreshMail_Click down the Outlook
    ''' path, False down the POP3 path.
    ''' </summary>
    Private blnSendOutlook As Boolean
    Private strEmailFrom As String
    ''' <summary>
    ''' Host, credentials, port and SSL flag passed to pop3Client.Connect and Authenticate in
    ''' EmailViaMailServer; the port default of 25 is replaced when Load reads intSMTPPort.
    ''' </summary>
    Private strSMTP As String
    Private blnSMTPAuth As Boolean
    Private strSMTPUser As String
    Private strSMTPPwd As String
    Private intSMTPPort As Integer = 25
    Private blnSMTPRequiresSSL As Boolean = False
    Private blnFirstTimeGettingMail As Boolean = True
    ''' <summary>
    ''' Result of the dialog: the full path of the chosen disk file or of the saved attachment. The
    ''' caller reads it after OK.
    ''' </summary>
    Public strFileName As String
    Public strFileNameWithoutPath As String

    Public strCurrentFolder As String
    ''' <summary>
    ''' Created in Load and appended to only on the Outlook paths, once for each attachment saved to
    ''' the temp folder.
    ''' </summary>
    Public lstFilesPath As List(Of String)
    ''' <summary>
    ''' One client is kept for the form's life, so EmailViaMailServer disconnects an open session
    ''' before it connects again.
    ''' </summary>
    Private ReadOnly pop3Client As Pop3.Pop3Client


#End Region

#Region "Outlook Related Member Variables"


    Private WithEvents appOutlook As Outlook.Application
    ''' <summary>
    ''' Compared with Search.Tag in adxOutlookEvents_AdvancedSearchComplete, so only results from a
    ''' search carrying this tag are listed.
    ''' </summary>
    Dim advancedSearchTag As String = "Our first advanced search in Outlook"
    ''' <summary>
    ''' Maps an Outlook folder display name to that folder's cached mail items and is rebuilt by
    ''' startTreeviewBuild. Because the key is the name, a second folder with the same name is not
    ''' added, and a tree click shows the first one cached.
    ''' </summary>
    Private dicMailItems As Dictionary(Of String, System.Collections.Generic.List(Of Outlook.MailItem))

#End Region

#Region "Private Properties & Methods"

    ''' <summary>
    ''' pop3Client is ReadOnly, so this constructor is the only place it can be assigned.
    ''' </summary>
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        pop3Client = New Pop3.Pop3Client

    End Sub

    ''' <summary>
    ''' Must be set by the caller before Load. True limits the file dialog to .xlsm and uses the
    ''' subject-filtered Outlook scan.
    ''' </summary>
    Public IsExcelOrderImport As Boolean
    Private Sub frmOrderItemImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Turns off the WinForms check that reports controls being touched from a thread other
            ' than the one that created them.
            Control.CheckForIllegalCrossThreadCalls = False
            lstFilesPath = New List(Of String)
            'Check that the cn is open
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Fields are read below by ordinal 0 to 10, so reordering this column list changes
            ' which option gets which value. Only the first row is used, and bitAddSignature
            ' (ordinal 11) is not read.
            Dim cmdCoOpts As New SqlCommand("SELECT bitReadReceipt, bitHighPriority, bitSendDirect, bitSendOutlook, strEmailFrom, strSMTP, bitSMTPAuth, strSMTPUser, strSMTPPwd, bitSMTPRequireSSL, intSMTPPort, bitAddSignature FROM tblCoOpts", cn)
            Using coOptsDR As SqlDataReader = cmdCoOpts.ExecuteReader()
                'Check for results
                If Not (coOptsDR.HasRows()) Then
                    ' Caught below and shown, after which the form still opens with the field
                    ' defaults.
                    Throw New NoDataFoundException("Company Options not setup properly")
                Else
                    coOptsDR.Read()
                    blnReadReceipt = coOptsDR(0)
                    blnHighPriority = coOptsDR(1)
                    blnNoPreview = coOptsDR(2)
                    blnSendOutlook = coOptsDR(3)
                    strEmailFrom = coOptsDR(4)
                    strSMTP = coOptsDR(5)
                    blnSMTPAuth = coOptsDR(6)
                    ' User and password are stored encrypted and decrypted here with the ownership
                    ' key before POP3 logon uses them.
                    strSMTPUser = EncryptionHelper.DecryptString(coOptsDR(7), SystemVariables.PL_EncryptKeyOwnership)
                    strSMTPPwd = EncryptionHelper.DecryptString(coOptsDR(8), SystemVariables.PL_EncryptKeyOwnership)
                    blnSMTPRequiresSSL = coOptsDR(9)
                    intSMTPPort = coOptsDR(10)
                    coOptsDR.Close()
                End If
            End Using

            treeOutLookFolders.Visible = blnSendOutlook

            ' Outlook mode makes room for the folder tree. In POP3 mode the tree is hidden and the
            ' mail list is moved up into its place.
            If blnSendOutlook = True Then
                Me.Height = 510
            Else
                Me.Height = 310
                lvwMails.Location = New System.Drawing.Point(13, 95)
            End If

            ' DefaultExt and Filter depend on IsExcelOrderImport, which is why that flag has to be
            ' set before the form loads.
            If IsExcelOrderImport = True Then
                ofdTextExcel.DefaultExt = "xlsm"
                ofdTextExcel.Filter = "Excel Order Form Files|*.xlsm;"
            Else
                ofdTextExcel.DefaultExt = "txt;xls;xlsx;csv"
                ofdTextExcel.Filter = "Text, Excel, CSV Files|*.txt;*.xls;*.xlsx;*.csv"
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Closing has its own Try so that a failure there does not hide the error already
            ' shown or break out of Load.
            Try
                'Close Connection
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub frmOrderItemImport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub

    ''' <summary>
    ''' In file mode the chosen path is used. In mailbox mode the Tag of the first selected row,
    ''' which holds a temp attachment path, replaces strFileName. Both paths must pass the same
    ''' extension check before the dialog closes with OK.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            If optChooseFile.Checked = True And Not String.IsNullOrEmpty(strFileName) Then
                If String.IsNullOrEmpty(strFileName) Then Throw New ImportArgumentException("You have not selected any mail to import order.")
                ' The extension is lower-cased first. For example "Order.XLSX" gives ".xlsx" and
                ' passes, while "order.pdf" throws, is shown by the Catch, and leaves the dialog
                ' open.
                If System.IO.Path.GetExtension(strFileName).ToLower <> ".txt" And Not System.IO.Path.GetExtension(strFileName).ToLower = ".xls" And Not System.IO.Path.GetExtension(strFileName).ToLower = ".xlsx" And Not System.IO.Path.GetExtension(strFileName).ToLower = ".xlsm" And Not System.IO.Path.GetExtension(strFileName).ToLower = ".csv" Then Throw New ImportArgumentException("Attachment must contains Text, Excel, CSV, XLSM Files")

                Me.DialogResult = DialogResult.OK
                Me.Close()

            ElseIf optMailBox.Checked = True Then

                If lvwMails.SelectedItems IsNot Nothing And lvwMails.SelectedItems.Count > 0 Then
                    ' Only the first selected row is used, even when several are selected.
                    strFileName = CType(lvwMails.SelectedItems.Item(0).Tag, String)
                End If

                If String.IsNullOrEmpty(strFileName) Then Throw New ImportArgumentException("You have not selected any mail to import order.")
                If System.IO.Path.GetExtension(strFileName).ToLower <> ".txt" And Not System.IO.Path.GetExtension(strFileName).ToLower = ".xls" And Not System.IO.Path.GetExtension(strFileName).ToLower = ".xlsx" And Not System.IO.Path.GetExtension(strFileName).ToLower = ".xlsm" And Not System.IO.Path.GetExtension(strFileName).ToLower = ".csv" Then Throw New ImportArgumentException("Attachment must contains Text, Excel, CSV, XLSM Files")

                ' The dialog closes only when a row is selected, even if strFileName still holds
                ' an earlier path that passed the checks.
                If lvwMails.SelectedItems IsNot Nothing And lvwMails.SelectedItems.Count > 0 Then
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only a confirmed dialog changes the chosen file. Cancel keeps the earlier selection.
    ''' </summary>
    Private Sub cmdChooseFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChooseFile.Click
        If ofdTextExcel.ShowDialog(Me) = DialogResult.OK Then
            strFileName = ofdTextExcel.FileName
            strFileNameWithoutPath = System.IO.Path.GetFileName(ofdTextExcel.FileName)
            txtChooseFileName.Text = strFileNameWithoutPath
        End If
    End Sub

    ''' <summary>
    ''' Lists each mail from a search whose Tag matches advancedSearchTag and has at least one
    ''' attachment. The first attachment is saved to the temp folder under its own file name,
    ''' replacing any file already there. Outlook collections are 1-based, hence Item(1).
    ''' </summary>
    Private Sub adxOutlookEvents_AdvancedSearchComplete(ByVal SearchObject As Outlook.Search)
        Dim objResults As Outlook.Results = Nothing
        Dim objMailItem As Outlook.MailItem = Nothing

        Try
            If SearchObject.Tag = advancedSearchTag Then
                objResults = SearchObject.Results

                If objResults.Count > 0 Then
                    For Each objResultItem As Outlook.MailItem In objResults
                        If objResultItem.Attachments.Count > 0 Then
                            Dim oListItem As ListViewItem = lvwMails.Items.Add(objResultItem.SenderName)
                            oListItem.SubItems.Add(objResultItem.Subject)
                            Dim strPath As String = GetTempAttachmentPath(objResultItem.Attachments.Item(1).FileName)
                            If System.IO.File.Exists(strPath) Then System.IO.File.Delete(strPath)
                            objResultItem.Attachments.Item(1).SaveAsFile(strPath)
                            lstFilesPath.Add(strPath)
                            oListItem.Tag = strPath
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' The COM references are released even when an error was shown, so Outlook objects are
            ' not held by the form.
            If Not IsNothing(objMailItem) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(objMailItem)
            End If
            If Not IsNothing(objResults) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(objResults)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Switching to file mode clears strFileName, the mail list and the folder tree, so an
    ''' attachment path left from mailbox mode cannot be submitted by OK.
    ''' </summary>
    Private Sub optChooseFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optChooseFile.CheckedChanged
        If optChooseFile.Checked = True Then
            lvwMails.SelectedItems.Clear()
            strFileName = String.Empty
            lvwMails.Enabled = False
            treeOutLookFolders.Enabled = False
            cmdRefreshMail.Enabled = False
            txtSearchMail.Enabled = False
            cmdChooseFile.Enabled = True
            txtChooseFileName.Text = String.Empty
            txtChooseFileName.Visible = True
            OK_Button.Enabled = True
            lvwMails.Items.Clear()
            treeOutLookFolders.Nodes.Clear() : End If
    End Sub

    ''' <summary>
    ''' ReadMailBox runs synchronously before the mailbox controls are enabled. The refresh button
    ''' then follows the search text through EnableDisableRefreshButton.
    ''' </summary>
    Private Sub optMailBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMailBox.CheckedChanged
        If optMailBox.Checked = True Then
            ReadMailBox()
            lvwMails.Enabled = True
            treeOutLookFolders.Enabled = True
            cmdRefreshMail.Enabled = True
            txtSearchMail.Enabled = True
            cmdChooseFile.Enabled = False
            txtChooseFileName.Text = String.Empty
            txtChooseFileName.Visible = False
            EnableDisableRefreshButton()
        End If
    End Sub

    ''' <summary>
    ''' In Outlook mode, refresh re-filters the cached mails of the current folder with the search
    ''' text and does not scan Outlook again. In POP3 mode it clears the list and downloads the
    ''' whole mailbox again.
    ''' </summary>
    Private Sub cmdRefreshMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefreshMail.Click
        If blnSendOutlook = True Then
            LoadMailsFromTreeNode(strCurrentFolder)
        Else
            lvwMails.Items.Clear()
            ReadMailBox(True)
        End If
    End Sub

    Private Sub lvwMails_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwMails.SelectedIndexChanged
        OK_Button.Enabled = True
    End Sub

    Private Sub txtSearchMail_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchMail.TextChanged
        EnableDisableRefreshButton()
    End Sub

    ''' <summary>
    ''' The node text is the dicMailItems key, so it is also kept as strCurrentFolder for later
    ''' refreshes.
    ''' </summary>
    Private Sub treeOutLookFolders_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles treeOutLookFolders.NodeMouseClick
        strCurrentFolder = e.Node.Text
        LoadMailsFromTreeNode(e.Node.Text)
    End Sub

    ''' <summary>
    ''' Picks the mailbox source from blnSendOutlook. OK is disabled afterwards, so a row has to be
    ''' selected, which fires lvwMails_SelectedIndexChanged and enables it again.
    ''' </summary>
    Private Sub ReadMailBox(Optional ByVal blnRefesh As Boolean = False)
        Try
            If blnSendOutlook Then
                EmailViaOutlook()
            Else
                EmailViaMailServer()
            End If
            OK_Button.Enabled = False
        Catch ex As Exception
            ErrorDialog.Show(ex, Me.ParentForm, False)
        End Try

    End Sub

    Private Sub EmailViaOutlook()
        startTreeviewBuild()
    End Sub

    Dim oApp As Outlook.Application
    ''' <summary>
    ''' Rebuilds the folder cache and tree from scratch. It attaches to a running Outlook or starts
    ''' one, logs on, and takes the last top-level store folder as the tree root. IsExcelOrderImport
    ''' chooses which recursive scan fills the tree.
    ''' </summary>
    Public Sub startTreeviewBuild()

        'Try and arrive to a reference to the application.
        'This will connect to an existing instance of Outlook if one is available,
        'Or start a new instance if none are detected.
        dicMailItems = New Dictionary(Of String, List(Of Outlook.MailItem))
        ' Counts running processes named Outlook. With at least one, GetObject attaches to the
        ' running instance. Otherwise CreateObject starts one.
        If Process.GetProcessesByName("Outlook").GetLength(0) > 0 Then
            'This works if Outlook is Running
            oApp = GetObject(, "Outlook.Application")
        Else
            'This works both if Outlook is Running and is not Running
            'But it seems to run faster if Outlook is already open.
            oApp = CreateObject("Outlook.Application")
        End If
        Dim oNS As Outlook.NameSpace = oApp.GetNamespace("mapi")
        Dim oFolder As Outlook.MAPIFolder = Nothing

        ' Logs on with the profile name "Outlook", without showing a dialog, and asks for a new
        ' session.
        oNS.Logon("Outlook", "", False, True)

        ' Only the last entry of the root Folders collection is shown, so other stores in the
        ' profile do not appear.
        oFolder = oNS.Session.Folders.GetLast
        If Not oFolder Is Nothing And oFolder.Name IsNot Nothing Then
            treeOutLookFolders.Nodes.Clear()
            treeOutLookFolders.Nodes.Add(oFolder.Name)

            If IsExcelOrderImport = True Then
                ExcelOrderBuildPSTTreeview(oFolder, treeOutLookFolders.Nodes(0), oNS)
            Else
                buildPSTTreeview(oFolder, treeOutLookFolders.Nodes(0))
            End If
        End If
        treeOutLookFolders.ExpandAll()

    End Sub

    ''' <summary>
    ''' Walks the folder tree depth-first, adding a node for each subfolder and caching each
    ''' non-empty folder's mail items under its name. Folders with no items get no cache entry, so
    ''' clicking them leaves the list empty.
    ''' </summary>
    Public Sub buildPSTTreeview(ByVal StartFolder As Outlook.MAPIFolder, ByVal parentnode As TreeNode)
        'Add All the folders to the node
        Dim oItem As Object
        If StartFolder.Items.Count > 0 Then
            Dim folderName = StartFolder.Name

            Dim mailItems As List(Of Outlook.MailItem) = New List(Of Outlook.MailItem)
            ' Items are read from the last index down. For 3 items this reads Item(3), Item(2),
            ' Item(1). Items that are not MailItem are skipped.
            For i = StartFolder.Items.Count - 1 To 0 Step -1
                oItem = StartFolder.Items.Item(i + 1)
                If TypeOf oItem Is Outlook.MailItem Then
                    Dim oMI As Outlook.MailItem = CType(oItem, Outlook.MailItem)
                    mailItems.Add(oMI)
                End If
            Next

            If dicMailItems.ContainsKey(folderName) = False Then
                dicMailItems.Add(folderName, mailItems)
                ' Any folder whose name contains "inbox" in any case is made current and shown.
                ' Each such match clears and refills the list, so the last one scanned is what
                ' stays visible.
                If folderName.ToLower.Contains("inbox") Then
                    strCurrentFolder = folderName
                    LoadMailsFromTreeNode(folderName)
                End If
            End If

        End If

        'Call for Each Folder in Folders Collection
        Dim oSubFolder As Outlook.MAPIFolder = Nothing
        For i = 1 To StartFolder.Folders.Count()
            oSubFolder = StartFolder.Folders(i)
            If Not oSubFolder Is Nothing And oSubFolder.Name IsNot Nothing Then
                Dim oNewTreenode As New TreeNode(oSubFolder.Name)
                parentnode.Nodes.Add(oNewTreenode)
                ' Lets the form repaint and handle events while the recursive scan runs, so clicks
                ' can also be processed in the middle of the scan.
                Application.DoEvents()
                buildPSTTreeview(oSubFolder, oNewTreenode)
            End If
        Next
        oSubFolder = Nothing
        oItem = Nothing
    End Sub

    ''' <summary>
    ''' Downloads every message from the newest number down to 1 and lists those whose subject
    ''' contains the trimmed search text, ignoring case, and that have attachments. An empty search
    ''' text matches every subject. Only the first attachment of each listed message is saved.
    ''' </summary>
    Private Sub EmailViaMailServer()
        Try
            If pop3Client.Connected Then
                pop3Client.Disconnect()
            End If
            pop3Client.Connect(strSMTP, intSMTPPort, blnSMTPRequiresSSL)
            ' Authenticate ourselves towards the server
            If blnSMTPAuth Then
                pop3Client.Authenticate(strSMTPUser, strSMTPPwd)
            Else
                ' Without authentication enabled, the sender address is used as the login with an
                ' empty password.
                pop3Client.Authenticate(strEmailFrom, String.Empty)
            End If

            ' Fetch message count
            Dim messageCount As Integer = pop3Client.GetMessageCount()

            ' Fetch these messages

            For i As Integer = messageCount To 1 Step -1
                ' DoEvents below lets the user close the form mid-download. This check stops the
                ' loop before it touches disposed controls.
                If Me.IsDisposed Then Exit Sub
                Application.DoEvents()
                Try
                    Dim popMessage As Mime.Message = pop3Client.GetMessage(i)

                    If (popMessage.Headers.Subject.ToLower.Contains(txtSearchMail.Text.Trim.ToLower)) And (popMessage.FindAllAttachments IsNot Nothing) And (popMessage.FindAllAttachments.Count > 0) Then

                        Dim oListItem As ListViewItem
                        ' The display name comes from the Sender header when present, otherwise
                        ' from the From header as text.
                        If popMessage.Headers.Sender IsNot Nothing Then
                            oListItem = lvwMails.Items.Add(popMessage.Headers.Sender.DisplayName)
                        Else
                            oListItem = lvwMails.Items.Add(popMessage.Headers.From.ToString)
                        End If
                        oListItem.SubItems.Add(popMessage.Headers.Subject)

                        ' A GUID in "N" format (32 hex digits) is put in front of the file name,
                        ' so "order.xls" from two mails becomes two different temp files.
                        Dim strPath As String = GetTempAttachmentPath(Guid.NewGuid().ToString("N") & "_" & popMessage.FindAllAttachments.Item(0).FileName)
                        If File.Exists(strPath) Then File.Delete(strPath)
                        Dim fileinfo2 As New FileInfo(strPath)
                        popMessage.FindAllAttachments.Item(0).Save(fileinfo2)

                        oListItem.Tag = strPath
                    End If

                Catch ex As Exception

                End Try
            Next
        Catch ex As InvalidLoginException
            ErrorDialog.Show(ex, Me, False)
        Catch ex As PopServerNotFoundException
            ErrorDialog.Show(ex, Me, False)
        Catch ex As PopServerLockedException
            ErrorDialog.Show(ex, Me, False)
        Catch ex As LoginDelayException
            ErrorDialog.Show(ex, Me, False)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    ''' <summary>
    ''' Keeps only the file-name part of the attachment name and puts it in the temp folder. It then
    ''' checks that the resulting file's parent is exactly the temp folder, ignoring case and
    ''' trailing separators. For example "..\..\x.xls" becomes "x.xls" in temp. Any result outside
    ''' the folder throws an IOException.
    ''' </summary>
    Private Function GetTempAttachmentPath(ByVal strAttachmentName As String) As String
        ' Trailing separators are trimmed so the comparison below does not depend on whether
        ' GetTempPath ends with one.
        Dim strTempFolder As String = Path.GetFullPath(Path.GetTempPath()).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
        Dim strPath As String = Path.GetFullPath(Path.Combine(strTempFolder, Path.GetFileName(strAttachmentName)))
        Dim strParent As String = Path.GetDirectoryName(strPath)
        If strParent Is Nothing OrElse Not String.Equals(strParent.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar), strTempFolder, StringComparison.OrdinalIgnoreCase) Then
            Throw New IOException("Attachment file name is not valid.")
        End If
        Return strPath
    End Function

    ''' <summary>
    ''' Refresh is only available while the search box has text. Clearing the text disables it
    ''' again.
    ''' </summary>
    Private Sub EnableDisableRefreshButton()
        If txtSearchMail.Text.Length > 0 Then
            cmdRefreshMail.Enabled = True
        Else
            cmdRefreshMail.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Refills the list from the cache for one folder, keeping mails with attachments whose subject
    ''' contains the search text, ignoring case. Each call saves the attachments again to new
    ''' GUID-prefixed temp files and records every path in lstFilesPath. A failure on one mail skips
    ''' only that mail.
    ''' </summary>
    Private Sub LoadMailsFromTreeNode(strNode As String)
        lvwMails.Items.Clear()
        OK_Button.Enabled = False
        If dicMailItems IsNot Nothing AndAlso strNode IsNot Nothing AndAlso dicMailItems.ContainsKey(strNode) = True Then
            Dim mailItems = dicMailItems.Item(strNode)
            If mailItems IsNot Nothing Then
                For Each mailitem In mailItems
                    Try
                        If mailitem IsNot Nothing Then
                            If (mailitem.Attachments IsNot Nothing) AndAlso (mailitem.Attachments.Count() > 0) AndAlso (mailitem.Subject IsNot Nothing) AndAlso (mailitem.Subject.ToLower.Contains(txtSearchMail.Text.ToLower.Trim) = True) Then
                                Dim oListItem As ListViewItem = lvwMails.Items.Add(mailitem.SenderName)
                                oListItem.SubItems.Add(mailitem.Subject)
                                Dim strPath As String = GetTempAttachmentPath(Guid.NewGuid().ToString("N") & "_" & mailitem.Attachments.Item(1).FileName)
                                ' Each mail gets its own temp path, so attachments with the same
                                ' file name do not replace one another.
                                If File.Exists(strPath) Then File.Delete(strPath)
                                mailitem.Attachments.Item(1).SaveAsFile(strPath)
                                lstFilesPath.Add(strPath)
                                oListItem.Tag = strPath
                                ' Column widths are recalculated after each added row so long
                                ' sender names and subjects stay readable.
                                lvwMails.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
                            End If

                        End If
                    Catch ex As Exception
                    End Try
                Next

            End If
        End If
    End Sub

    Public Function CreateSubjectRestriction(criteria As String, oNS As Outlook.NameSpace) As String
        If (oNS.DefaultStore.IsInstantSearchEnabled = True) Then
            Return ("@SQL=" & Chr(34) & "urn:schemas:httpmail:subject" & Chr(34) & " ci_phrasematch '" & criteria & "'")
        Else
            Return ("@SQL=" & Chr(34) & "urn:schemas:httpmail:subject" & Chr(34) & " like '%" & criteria & "%'")
        End If
    End Function

    ''' <summary>
    ''' Works like buildPSTTreeview but asks each folder for a table already filtered to subjects
    ''' matching "Order no:". It opens each row's item by its EntryId. Unlike buildPSTTreeview, it
    ''' caches a folder even when no row matches.
    ''' </summary>
    Public Sub ExcelOrderBuildPSTTreeview(ByVal StartFolder As Outlook.MAPIFolder, ByVal parentnode As TreeNode, oNS As Outlook.NameSpace)

        Dim myfolder As Outlook.Table = StartFolder.GetTable(CreateSubjectRestriction("Order no:", oNS))
        Dim myrow As Outlook.Row
        Dim folderName = StartFolder.Name
        Dim mailItems As List(Of Outlook.MailItem) = New List(Of Outlook.MailItem)
        ' Rows are read until EndOfTable, one GetItemFromID call per row.
        While Not (myfolder.EndOfTable) = True
            myrow = myfolder.GetNextRow
            mailItems.Add(oNS.GetItemFromID(myrow("EntryId")))
        End While

        If dicMailItems.ContainsKey(folderName) = False Then
            dicMailItems.Add(folderName, mailItems)
            If folderName.ToLower.Contains("inbox") Then
                strCurrentFolder = folderName
                LoadMailsFromTreeNode(folderName)
            End If
        End If

        'Call for Each Folder in Folders Collection
        Dim oSubFolder As Outlook.MAPIFolder = Nothing
        For i = 1 To StartFolder.Folders.Count()
            oSubFolder = StartFolder.Folders(i)
            If Not oSubFolder Is Nothing And oSubFolder.Name IsNot Nothing Then
                Dim oNewTreenode As New TreeNode(oSubFolder.Name)
                parentnode.Nodes.Add(oNewTreenode)
                Application.DoEvents()
                ExcelOrderBuildPSTTreeview(oSubFolder, oNewTreenode, oNS)

            End If
        Next
        oSubFolder = Nothing

    End Sub


#End Region

End Class
End Namespace
