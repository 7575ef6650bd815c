' Builds and sends a bulk SMS: the user writes a message counted against 160 characters and builds
' a recipient list by typing numbers, importing a spreadsheet column or picking Outlook contacts.
' Imported numbers pass through mSysFunctions.StripCharsFromNumber and are kept only when exactly
' ten characters remain, while typed numbers go in as entered. Every change to the message or the
' list goes through CalcNumberOfMessages to refresh the counters. Sending reads the gateway
' settings from the first row of tblSMSControl over the shared connection cn. It then sends
' through one of two gateways chosen by the stored source value and closes cn afterwards.
Imports System.IO
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.Helpers.EncryptionHelper
Imports Palladium.Common.Shared.SystemVariables
Imports Palladium.Common.Helpers

Namespace NorreLio.PalladiumEnterprise
Public Class frmSMSBulk

    ''' <summary>
    ''' Prefills the number box with PL_SMSTelCode and turns on live spell checking for the message
    ''' when a dictionary mode is set. It also enlarges fonts on mid-range DPI screens.
    ''' </summary>
    Private Sub frmSMSBulk_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtNumber.Text = PL_SMSTelCode

        ' Any failure while setting up the spell checker is ignored, so the form still opens, only
        ' without spell checking.
        Try

            If mSysVariables.PL_CurrentSpellCheckDictionary <> mEnums.PL_SpellCheckMode.None Then
                C1SpellChecker1.SetActiveSpellChecking(txtMessage, True)
                ' The main dictionary file sits beside the executable, while the user dictionary
                ' sits under the local application data folder, so words the user adds are kept
                ' per user.
                C1SpellChecker1.MainDictionary.FileName = Application.StartupPath & "\" & mSysFunctions.GetCurrentDictionaryFileName()
                C1SpellChecker1.UserDictionary.FileName = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\CustomDict.dct"
            End If

        Catch
            'Do Nothing
        End Try

        Dim DPIX As Integer
        Dim DPIY As Integer

        ' The Graphics object reports the form's screen DPI and is disposed as soon as both values
        ' are read.
        Using Graphic As Graphics = CreateGraphics()
            DPIX = CInt(Graphic.DpiX)
            DPIY = CInt(Graphic.DpiY)
        End Using

        ' Only a horizontal DPI strictly between 100 and 125 triggers resizing. For example, 120
        ' (125% scaling) qualifies, while 96 and 144 do not.
        If (DPIX > 100) And (DPIX < 125) Then
            Dim StartControls As New List(Of String)
            Dim FR As New FontResize
            FR.ChangeFontSize(Me, StartControls)
        End If

    End Sub

    ''' <summary>
    ''' Leaves this form through clCommon.BackToHome.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

        Call clCommon.BackToHome(Me)

    End Sub

    ''' <summary>
    ''' Loads a text file into the message. A confirmation is asked first only when a message
    ''' already exists, and cancelling it leaves the current text untouched.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click

        If Len(txtMessage.Text) > 0 Then
            If MessageBox.Show("Opening a text file will clear any message text currently written." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) <> DialogResult.OK Then
                Exit Sub
            End If
        End If

        If OpenTextDialog.ShowDialog(Me) = DialogResult.OK Then

            Dim strReader As StreamReader = Nothing

            Try

                strReader = File.OpenText(OpenTextDialog.FileName)
                ' Replaces the whole message with the file's contents. Setting Text raises
                ' TextChanged, which refreshes the character counter.
                txtMessage.Text = strReader.ReadToEnd

            Catch exErrorDialog As Exception

                ErrorDialog.Show(exErrorDialog, Me, False)

            Finally

                ' The reader is closed in Finally, so the file handle is released even when
                ' reading fails.
                If strReader IsNot Nothing Then
                    strReader.Close()
                End If

            End Try

            ' Runs even after a read error and keeps only the first 160 characters (Mid is
            ' 1-based). A 200-character file leaves characters 1 to 160, and the counter then
            ' shows 0.
            txtMessage.Text = Mid(txtMessage.Text, 1, 160)

        End If

    End Sub

    ''' <summary>
    ''' Writes the message to a chosen file. It refuses when the message is empty and asks before
    ''' replacing an existing file.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        If Len(txtMessage.Text) = 0 Then
            MessageBox.Show("Cannot save, no message is present.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If SaveTextDialog.ShowDialog(Me) = DialogResult.OK Then

            If File.Exists(SaveTextDialog.FileName) Then
                ' Declining abandons the save; otherwise File.CreateText below truncates the
                ' existing file before writing.
                If MsgBox("File exists. Would you like to overwrite it?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
            End If

            Dim MyWriter As StreamWriter = Nothing

            Try

                MyWriter = File.CreateText(SaveTextDialog.FileName)
                MyWriter.Write(txtMessage.Text)
                MyWriter.Flush()

            Catch exErrorDialog As Exception

                ErrorDialog.Show(exErrorDialog, Me, False)

            Finally

                If MyWriter IsNot Nothing Then
                    MyWriter.Close()
                End If

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Enter and Tab are suppressed with a beep, so neither key is typed into the message.
    ''' </summary>
    Private Sub txtMessage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            e.Handled = True
            e.SuppressKeyPress = True
            Beep()
        End If

    End Sub

    ''' <summary>
    ''' Imports numbers from a spreadsheet. The file is loaded into the grid on frmSMSBulkExcel, the
    ''' user confirms and chooses a column (held in lblColumn), and that column is read row by row.
    ''' </summary>
    Private Sub cmdExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcel.Click
        Dim ofdExcel As New OpenFileDialog

        ofdExcel.AddExtension = True
        ofdExcel.CheckFileExists = True
        ofdExcel.CheckPathExists = True
        ofdExcel.DefaultExt = ".xls"
        ofdExcel.Filter = "Excel Files|*.xls;*.xlsx"
        ofdExcel.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        ofdExcel.Multiselect = False
        ofdExcel.ReadOnlyChecked = False
        ofdExcel.ShowHelp = False
        ofdExcel.ShowReadOnly = False
        ofdExcel.Title = "Open Excel File..."

        If ofdExcel.ShowDialog(Me) = DialogResult.OK Then

            Dim frmSMSBulkExcel As New frmSMSBulkExcel

            ' open excel file into flex - check error
            Try
                ' A file the grid cannot load throws here and ends in the generic import error
                ' message below.
                frmSMSBulkExcel.flxExcel.LoadExcel(ofdExcel.FileName)

                ' Cancelling the column picker exits; the Finally block still disposes the dialog.
                If frmSMSBulkExcel.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

                Dim X As Integer
                ' The loop starts at row 1, so the grid's first row is never imported.
                For X = 1 To frmSMSBulkExcel.flxExcel.Rows.Count - 1
                    ' lblColumn holds the chosen column index as text. A non-numeric value makes
                    ' CInt throw, which ends in the import error message.
                    Dim Y As Integer = CInt(frmSMSBulkExcel.lblColumn.Text)

                    Dim CellText As String = CStr(frmSMSBulkExcel.flxExcel(X, Y))

                    CellText = mSysFunctions.StripCharsFromNumber(CellText)

                    ' Entries that are not exactly ten characters after stripping are silently
                    ' dropped. Duplicates are not checked, so the same number can be added twice.
                    If Len(CellText) = 10 Then
                        lstRecipients.Items.Add(CellText)
                    End If
                Next

                CalcNumberOfMessages()
                frmSMSBulkExcel.Dispose()

            Catch ex As Exception
                ' Any exception while loading, picking or reading rows lands here. Rows already
                ' added before the failure stay in the list, and the counters are not refreshed.
                MessageBox.Show("Error during import. Please check your import to make sure all blank rows have been removed, and the column you are importing contains correct cell numbers.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                frmSMSBulkExcel.Dispose()
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Reads the default contacts folder through the Outlook interop library and copies each
    ''' contact that has a mobile number into the picker grid. Name, company and mobile go in
    ''' columns 1 to 3. The numbers from ticked rows are then added to the list.
    ''' </summary>
    Private Sub cmdOutlook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOutlook.Click

        Try

            Using frmSMSBulkOutlook As New frmSMSBulkOutlook
            Dim Outlk As New Microsoft.Office.Interop.Outlook.Application
            Dim Con As String = "MAPI"
            Dim Items As Microsoft.Office.Interop.Outlook.Items = Outlk.GetNamespace(Con).GetDefaultFolder(Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderContacts).Items
            Dim Contact As Microsoft.Office.Interop.Outlook.ContactItem = CType(Items.GetFirst, Microsoft.Office.Interop.Outlook.ContactItem)
            Dim xRow As C1.Win.C1FlexGrid.Row, i As Integer

            ' GetFirst and GetNext return Nothing after the last item, which ends this loop.
            Do Until (Contact Is Nothing)

                If Len(Contact.MobileTelephoneNumber) > 0 Then
                    xRow = frmSMSBulkOutlook.flxContacts.Rows.Add
                    xRow.Item(1) = Contact.FullName
                    xRow.Item(2) = Contact.CompanyName
                    xRow.Item(3) = Contact.MobileTelephoneNumber
                End If

                ' The contacts folder can hold items that are not ContactItem, so CType throws
                ' InvalidCastException for them. That exception is ignored and GetNext is called
                ' again until a contact or Nothing arrives.
                Do

                    Try

                        Contact = CType(Items.GetNext, Microsoft.Office.Interop.Outlook.ContactItem)

                        Exit Do

                    Catch exInv As InvalidCastException


                    Catch exErr As Exception

                        ' Any other failure is rethrown and reported by the outer handler.
                        Throw exErr

                    End Try

                Loop

            Loop

            Items = Nothing
            Contact = Nothing

            ' Cancelling the picker leaves the recipient list untouched, and the Using block
            ' disposes the form.
            If frmSMSBulkOutlook.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

            For i = 1 To frmSMSBulkOutlook.flxContacts.Rows.Count - 1
                ' Column 0 is compared with True to find ticked rows. The same stripping and
                ' ten-character rule as the spreadsheet import then applies.
                If frmSMSBulkOutlook.flxContacts.Item(i, 0) = True Then
                    Dim CellText As String = CStr(frmSMSBulkOutlook.flxContacts.Item(i, 3))

                    CellText = mSysFunctions.StripCharsFromNumber(CellText)

                    If Len(CellText) = 10 Then
                        lstRecipients.Items.Add(CellText)
                    End If
                End If
            Next

            CalcNumberOfMessages()
            End Using

        Catch ex As Exception

            ' Every exception in this method ends here, including those rethrown from the contact
            ' loop.
            MessageBox.Show("Error connecting to Outlook. You must have Outlook installed on your computer to use this function. Error: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' Refreshes both counters: characters left out of 160, and the number of recipients. A
    ''' 45-character message gives 115, and text longer than 160 gives a negative count.
    ''' </summary>
    Private Sub CalcNumberOfMessages()

        Try
            lblCharCount.Text = CStr(160 - txtMessage.Text.Length)
            lblNumberMessages.Text = CStr(lstRecipients.Items.Count)
        Catch
            'Do Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Empties the recipient list and resets the recipient counter.
    ''' </summary>
    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        Try

            lstRecipients.Items.Clear()
            CalcNumberOfMessages()

        Catch
            'Do Nothing
        End Try
    End Sub
    Private Sub txtMessage_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMessage.TextChanged
        CalcNumberOfMessages()
    End Sub
    ''' <summary>
    ''' Adds the typed number as entered, with no stripping or length check, unlike the imports. It
    ''' then resets the box to PL_SMSTelCode for the next number. Blank or all-space text is
    ''' rejected, but the unchanged preset value is accepted.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        If Len(Trim(txtNumber.Text)) > 0 Then
            lstRecipients.Items.Add(txtNumber.Text)
            CalcNumberOfMessages()
            txtNumber.Text = PL_SMSTelCode
            txtNumber.Focus()
        Else
            MessageBox.Show("Number is not complete.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub
    ''' <summary>
    ''' Delete removes the selected recipient, then tries to select the same index, then the one
    ''' before, then the first. Removing index 2 of three leaves two items, so index 2 fails and
    ''' index 1 is selected. With nothing selected, idx is -1, RemoveAt throws and the outer Catch
    ''' ignores it.
    ''' </summary>
    Private Sub lstRecipients_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstRecipients.KeyUp
        Try
            If e.KeyCode = Keys.Delete Then

                Dim idx As Integer = lstRecipients.SelectedIndex
                lstRecipients.Items.RemoveAt(idx)
                CalcNumberOfMessages()
                Try
                    lstRecipients.SelectedIndex = idx
                Catch
                    Try
                        lstRecipients.SelectedIndex = idx - 1
                    Catch
                        Try
                            lstRecipients.SelectedIndex = 0
                        Catch
                            'Do Nothing
                        End Try
                    End Try
                End Try
            End If
        Catch
            'Do Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Checks that there is at least one recipient and a message, loads the gateway settings,
    ''' builds the recipient data and sends through one gateway. All failures are shown through
    ''' ErrorDialog.
    ''' </summary>
    Private Sub btnSendNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendNow.Click

        If lstRecipients.Items.Count = 0 Then
            MessageBox.Show("Please enter cell numbers to send to.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If txtMessage.Text.Length = 0 Then
            MessageBox.Show("Please enter a message to send.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Try
            ' open connection if necessary
            If cn.State <> ConnectionState.Open Then
                ' cn is shared, so it is opened only when not already open.
                cn.Open()
            End If

            ' get SMS details
            Dim cmdIndividual As New SqlCommand("SELECT * FROM tblSMSControl", cn)

            Dim Disabled As Boolean
            Dim User As String
            Dim Pass As String
            Dim SMSSource As String
            Dim APIKey As String

            ' Columns are read by position (0 user, 1 password, 2 disabled flag, 4 source, 5 API
            ' key), and only the first row is used.
            Using rst As SqlDataReader = cmdIndividual.ExecuteReader
                ' An empty settings table stops the send before any recipient data is built.
                If rst.HasRows = False Then Throw New InvalidUserOperationException("SMS System Not Setup under SMS Control.")
                rst.Read()

                User = CStr(rst(0))

                Try
                    ' The stored password is decrypted with PL_EncryptKeyOwnership.
                    Pass = DecryptString(CStr(rst(1)), PL_EncryptKeyOwnership)
                Catch ex As Exception
                    ' WILL OCCUR FOR OLD UNCODED PASSWORDS
                    Pass = CStr(rst(1))
                End Try

                Disabled = CBool(rst(2))
                SMSSource = CStr(rst(4))
                APIKey = CStr(rst(5))

                rst.Close()
            End Using

            ' The disabled flag is acted on only after the reader has closed, so the send stops
            ' before any data is built.
            If Disabled = True Then Throw New InvalidUserOperationException("SMS System is disabled.")

            ' create ds
            Dim ds As New dsSMSBulk
            ' fill dataset
            Dim CellNumbers As String = ""
            Dim i As Integer
            ' Builds two forms of the list in one pass: a comma-joined string for the second
            ' gateway, and one dsSMSBulk row per recipient for the first. Two numbers A and B give
            ' "A,B" and two rows, each holding the number, the full message and an empty third
            ' column.
            For i = 0 To lstRecipients.Items.Count - 1
                ' add to string
                If CellNumbers <> "" Then
                    CellNumbers &= ","
                End If
                CellNumbers &= CStr(lstRecipients.Items(i))

                ' add to bulk ds
                Dim objRow As DataRow = ds.Tables(0).Rows.Add
                objRow(0) = CStr(lstRecipients.Items(i))
                objRow(1) = txtMessage.Text
                objRow(2) = ""
            Next

            ' check which gateway is in use
            If SMSSource = "SMSPortal" Or SMSSource = "" Then

                Dim sds As New SMSGATE.SendSMS
                Dim ret As String = CStr(sds.BulkSMS(User, Pass, ds))

                ' test if error or successful, show correct message
                If IsNumeric(ret) = True Then
                    MessageBox.Show("Messages Sent Successfully.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' display error
                    Throw New SMSGatewayException(ret)
                End If

            Else

                Dim SendCheck As Boolean = False

                Try

                    Dim APIConnected As New clSMSGateway

                    ' When SMSAPIRunning returns False, nothing is sent and SendCheck stays False,
                    ' which leads to the base URL / API key error below.
                    If APIConnected.SMSAPIRunning() = True Then
                        ' Receives the comma string split back into an array of numbers.
                        SendCheck = APIConnected.InfobipBulkSMS(User, Pass, APIKey, txtMessage.Text, CellNumbers.Split(","c))
                    End If

                Catch ex As Exception

                    ' An exception whose message names a request exception is reported as a
                    ' number-format problem, while any other passes its own message through. Both
                    ' become SMSGatewayException.
                    If ex.Message.Contains("OneApi.Exceptions.RequestException") Then
                        Throw New SMSGatewayException("Invalid Cell Number Format Exists.")
                    Else
                        Throw New SMSGatewayException(ex.Message)
                    End If

                End Try

                ' test if error or successful, show correct message
                If SendCheck = True Then
                    MessageBox.Show("Messages Sent Successfully.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' display error
                    Throw New SMSGatewayException("Base URL / API Key failure.")

                End If

            End If

        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)

        Finally

            Try
                ' cn is closed after every send attempt, whether it succeeded or failed, and
                ' errors while closing are ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'Do Nothing
            End Try

        End Try

    End Sub
    ''' <summary>
    ''' Only digits, control keys such as Backspace, and "+" can be typed. Char.IsNumber also
    ''' accepts other Unicode numerals, and pasted text is not filtered here.
    ''' </summary>
    Private Sub txtNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumber.KeyPress
        If Char.IsNumber(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False And e.KeyChar <> "+" Then e.Handled = True
    End Sub
    ''' <summary>
    ''' Enter in the number box acts like pressing Add, and the key is suppressed so nothing is
    ''' inserted.
    ''' </summary>
    Private Sub txtNumber_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            e.SuppressKeyPress = True
            cmdAdd.PerformClick()
        End If

    End Sub

End Class
End Namespace
