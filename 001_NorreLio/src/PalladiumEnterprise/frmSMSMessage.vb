' Lets the user write a one-line text message and choose the cell phone number it goes to. On load
' it turns on live spell checking of the message box when a dictionary mode is chosen, and it
' rescales fonts at some screen DPI settings. GoodToGo runs after every change to either box and
' enables cmdOk only while both hold text. The number can be typed, taken from a lookup dialog, or
' taken from an Outlook contact that has a mobile number.
Imports C1.Win.C1SpellChecker
Imports NorreLio.Palladium.Common
Imports Microsoft.Office.Interop
Namespace NorreLio.PalladiumEnterprise
Public Class frmSMSMessage

    Private Sub frmSMSMessage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Spell checking is set up only when a mode other than none is chosen, and any error
            ' here is swallowed so the form still loads without it.
            If Not Settings.mSysVariables.PL_CurrentSpellCheckDictionary = Settings.mEnums.PL_SpellCheckMode.SpellCheck_None Then
                C1SpellChecker1.SetActiveSpellChecking(txtMessage, True)
                C1SpellChecker1.MainDictionary.FileName = Application.StartupPath & "\" & Settings.mSysFunctions.GetCurrentDictionaryFileName
                C1SpellChecker1.UserDictionary.FileName = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & "CustomDict.dct"
            End If
        Catch
        End Try
        Dim iDX As Integer
        Dim iDY As Integer
        Using Me_grh As Drawing.Graphics = Me.CreateGraphics()
            iDX = Me_grh.DpiX
            iDY = Me_grh.DpiY
        End Using
        ' Only a DPI strictly between 100 and 125, such as 120, triggers resizing, so 96 and 144
        ' do not; the font list passed in is empty.
        If 100 < iDX And 125 > iDX Then
            ' requires resizing
            Dim Fontlst As List(Of String) = New List(Of String)
            Dim FR As FontResize = New FontResize()
            FR.ChangeFontSize(Me, Fontlst)
        End If

    End Sub
    Private Sub txtMessage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyDown
        ' Enter is swallowed with a beep, so the message can never contain a line break.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            e.SuppressKeyPress = True
            Beep()
        End If
    End Sub

    Private Sub txtMessage_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMessage.TextChanged
        GoodToGo()
    End Sub

    Private Sub txtCellPhone_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCellPhone.KeyPress
        ' Backspace and other control keys still pass so editing works, while typed letters are
        ' blocked; text pasted in is not filtered here.
        If Char.IsNumber(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False And e.KeyChar <> "+" Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtCellPhone_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCellPhone.TextChanged
        GoodToGo()
    End Sub
    Private Sub GoodToGo()
        ' The phone number is trimmed but the message is not, so a message made only of spaces
        ' still enables cmdOk.
        If Not Len(Trim(txtCellPhone.Text)) = 0 Then
            If Len(txtMessage.Text) > 0 Then
                cmdOk.Enabled = True
            Else
                cmdOk.Enabled = False
            End If
        Else
            cmdOk.Enabled = False
        End If
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Using DG As New frmSMSNumberLookup
        Dim DR As DialogResult
        DR = DG.ShowDialog()
        If DR = Windows.Forms.DialogResult.OK Then
            Try
                ' The second sub-item of the first selected row holds the number; if no row is
                ' selected the index throws and the box is cleared.
                txtCellPhone.Text = DG.lvwSMSNumbers.SelectedItems.Item(0).SubItems(1).Text
            Catch
                txtCellPhone.Text = ""
            End Try
        End If
        End Using
    End Sub
    Private Sub cmdOutlook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOutlook.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            Using frmOut As New frmSMSOutlook
            Dim app As New Microsoft.Office.Interop.Outlook.Application
            ' Reads the default Contacts folder of the local Outlook profile through the MAPI
            ' namespace.
            Dim items As Outlook.Items = app.GetNamespace("MAPI").GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts).Items
            Dim c As Outlook.ContactItem = items.GetFirst
            While Not c Is Nothing
                If Len(c.MobileTelephoneNumber) > 0 Then
                    Dim Lvi As ListViewItem = frmOut.lvwOutlook.Items.Add(c.FullName)
                    Lvi.SubItems.Add(c.CompanyName)
                    Lvi.SubItems.Add(c.MobileTelephoneNumber)
                End If
                ' GetNext throws InvalidCastException when the next item is not a ContactItem, and
                ' the retry moves past it; at the end GetNext returns Nothing, which ends the
                ' While.
                Do
                    Try
1:                      c = items.GetNext
                        Exit Do
                    Catch ex As System.InvalidCastException
                    End Try
                Loop
            End While
            items = Nothing
            c = Nothing

            Dim DR As DialogResult = frmOut.ShowDialog(Me)
            ' Exit Sub inside the Try still runs the Finally, so the cursor is reset.
            If DR <> Windows.Forms.DialogResult.OK Then Exit Sub
            If frmOut.lvwOutlook.SelectedItems.Count = 0 Then Exit Sub
            ' Sub-item 2 is the mobile number, after the name and the company added above.
            Dim ContNo As String = frmOut.lvwOutlook.SelectedItems(0).SubItems(2).Text
            ContNo = Settings.mSysFunctions.StripCharsFromNumber(ContNo)
            ' If stripping leaves nothing, the number already in the box is kept.
            If Len(ContNo) > 0 Then
                Me.txtCellPhone.Text = ContNo
            End If
            End Using
        Catch ex As System.Exception
            MessageBox.Show("Error connecting to Outlook. You must have Outlook installed on your computer to use this function. Error: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

End Class
End Namespace
