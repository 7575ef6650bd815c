' A Windows form that lists SMS reminders and lets the user add, edit and delete them through the
' frmSMSReminder dialog. Every database step uses the shared connection cn: it opens cn only when
' it is not already open and closes it in a Finally block. Each list row carries the reminder's
' lngID in SubItems(4), and the edit and delete handlers read that value back to target a single
' row. After any write, MainForm.RefreshAllForms is called, and this form also reloads its own
' list when PL_VPNModeOn is True.
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmSMSReminders
    Private Sub frmSMSReminders_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        BackToHome(Me)

    End Sub

    Private Sub frmSMSReminders_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '26-3-15 changes: Add code to change Customer, Supplier, Distributor columns in all forms  

        tslCoName.Text = Settings.mSysVariables.PL_CurrentCompanyName
        ' The first column caption comes from the configured customer label, so the heading
        ' follows whatever name the system uses for customers.
        ColumnHeader1.Text = mSystemVariables.PL_NameCustomer
        ''28-02-16 changes
        RefreshForm()
        Dim screenXDPI As Integer
        Dim screenYDPI As Integer
        Using currentGraphics As System.Drawing.Graphics = CreateGraphics()
            screenXDPI = currentGraphics.DpiX
            screenYDPI = currentGraphics.DpiY
        End Using
        ' Font resizing runs only when the horizontal DPI is strictly between 100 and 125. For
        ' example, 120 DPI qualifies, while 96 and exactly 125 do not.
        If 100 < (screenXDPI) And 125 > (screenXDPI) Then
            Dim lstIgnoreControlsList As New List(Of String)
            Dim objFontResize As New FontResize
            ' The ignore list is empty, so no control names are passed to be skipped.
            FontResize.ChangeFontSize(Me, lstIgnoreControlsList)
        End If
    End Sub

    ''' <summary>
    ''' Reloads the whole list and then tries to reselect the row at the same position. Edit, delete
    ''' and the Load handler call it after changes.
    ''' </summary>
    Public Sub RefreshForm()
        ' A value of -1 means nothing was selected, which skips the restore step at the end.
        Dim lngPrevIdx As Integer = -1

        If lvwReminders.SelectedItems.Count > 0 Then lngPrevIdx = lvwReminders.SelectedItems(0).Index

        lvwReminders.Items.Clear()

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The inner join lists only reminders whose strCustName matches a row in tblCustomers.
            ' Rows are sorted by customer and then by next send date.
            Dim cmdCommand11 As New SqlClient.SqlCommand("SELECT tblReminders.strCustName, tblCustomers.strCustDesc, tblReminders.intFreq, tblReminders.dteNextSend, tblReminders.strMessage, tblReminders.lngID FROM tblReminders INNER JOIN tblCustomers ON tblReminders.strCustName = tblCustomers.strCustName ORDER BY tblReminders.strCustName, tblReminders.dteNextSend", cn)
            Using drdReader As SqlClient.SqlDataReader = cmdCommand11.ExecuteReader()
                While drdReader.Read
                    ' The row text is the customer number, so the added subitems land at positions
                    ' 1 to 4: description, frequency, date and lngID. The message (column 4) is
                    ' read but never shown.
                    With lvwReminders.Items.Add(CStr(drdReader.Item(0)), 0)
                        .SubItems.Add(CStr(drdReader.Item(1)))
                        .SubItems.Add(CStr(drdReader.Item(2)))
                        .SubItems.Add(Format(CDate(drdReader.Item(3)), "SHORT DATE"))
                        .SubItems.Add(CStr(drdReader.Item(5)))
                    End With
                End While
                drdReader.Close()
            End Using
            ' OK Put back the selected item
        Catch ex As Exception
            ' On a failure the list is cleared rather than left half filled. The restore step then
            ' exits because the item count is 0.
            lvwReminders.Items.Clear()
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        Try
            If lngPrevIdx = -1 Then Exit Sub
            If lvwReminders.Items.Count = 0 Then Exit Sub

            ' Clamps the old position to the new list length. For example, if index 7 was selected
            ' and only 5 rows remain, index 4 is selected.
            If lngPrevIdx > lvwReminders.Items.Count - 1 Then lngPrevIdx = lvwReminders.Items.Count - 1
            lvwReminders.Items(lngPrevIdx).Selected = True
            ' Scrolling to the last row first means the following EnsureVisible approaches the
            ' selected row from below.
            lvwReminders.EnsureVisible(lvwReminders.Items.Count - 1)
            lvwReminders.EnsureVisible(lngPrevIdx)
        Catch
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim frmSMSReminder As New frmSMSReminder
        ' New reminders cannot be given a past send date, and the frequency starts at 12.
        frmSMSReminder.dtpNextSend.MinDate = System.DateTime.Today
        frmSMSReminder.nudFrequency.Value = 12

100:
        If frmSMSReminder.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim cmdCommand13 As New SqlClient.SqlCommand("INSERT INTO tblReminders (strCustName,intFreq,dteNextSend,strMessage) VALUES (@SQstrCustName,@SQintFreq,@SQdteNextSend,@SQstrMessage)", cn)

                cmdCommand13.Parameters.AddWithValue("@SQstrCustName", frmSMSReminder.txtCustNumber.Text)
                ' NumericUpDown.Value is a Decimal, so it is converted to Int32 for the intFreq
                ' parameter.
                cmdCommand13.Parameters.AddWithValue("@SQintFreq", Convert.ToInt32(frmSMSReminder.nudFrequency.Value))
                cmdCommand13.Parameters.AddWithValue("@SQdteNextSend", frmSMSReminder.dtpNextSend.Value)
                cmdCommand13.Parameters.AddWithValue("@SQstrMessage", frmSMSReminder.txtMessage.Text)

                cmdCommand13.ExecuteNonQuery()
                MainForm.RefreshAllForms()
                ' This form reloads itself directly only in VPN mode. RefreshAllForms is called in
                ' every case.
                If Settings.mSysVariables.PL_VPNModeOn = True Then Me.RefreshForm()

            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected reminder by its lngID into the dialog, shows it, and writes the edited
    ''' values back with an UPDATE on the same lngID.
    ''' </summary>
    Private Sub cmdModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If lvwReminders.SelectedItems.Count <> 0 Then
            Dim frmSMSReminder As New frmSMSReminder

            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim cmdCommand4 As New SqlClient.SqlCommand("SELECT tblReminders.strCustName, tblCustomers.strCustDesc, tblReminders.intFreq, tblReminders.dteNextSend, tblReminders.strMessage, tblReminders.lngID FROM tblReminders INNER JOIN tblCustomers ON tblReminders.strCustName = tblCustomers.strCustName WHERE tblReminders.lngID = @SQRemindID", cn)
                ' SubItems(4) holds the lngID that RefreshForm placed there. It is converted with
                ' CLng before being used as the parameter.
                cmdCommand4.Parameters.AddWithValue("@SQRemindID", CLng(lvwReminders.SelectedItems(0).SubItems(4).Text))
                Using drdLoadFields As SqlClient.SqlDataReader = cmdCommand4.ExecuteReader()
                    drdLoadFields.Read()
                    With frmSMSReminder
                        .txtCustNumber.Text = CStr(drdLoadFields.Item(0))
                        .txtCustName.Text = CStr(drdLoadFields.Item(1))
                        .nudFrequency.Value = CInt(drdLoadFields.Item(2))
                        ' Unlike the new-reminder path, MinDate is not set here, so an existing
                        ' send date in the past is kept as loaded.
                        .dtpNextSend.Value = CDate(drdLoadFields.Item(3))
                        .txtMessage.Text = CStr(drdLoadFields.Item(4))
                    End With
                    drdLoadFields.Close()
                End Using
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                ' Leaving here skips showing the dialog. The Finally block still runs and closes
                ' the connection.
                Exit Sub
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

100:
            If frmSMSReminder.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim cmdCommand15 As New SqlClient.SqlCommand("UPDATE tblReminders SET strCustName = @SQstrCustName,intFreq = @SQintFreq,dteNextSend = @SQdteNextSend,strMessage = @SQstrMessage WHERE lngID = @SQReminderID", cn)
                    cmdCommand15.Parameters.AddWithValue("@SQstrCustName", frmSMSReminder.txtCustNumber.Text)
                    cmdCommand15.Parameters.AddWithValue("@SQintFreq", Convert.ToInt32(frmSMSReminder.nudFrequency.Value))
                    cmdCommand15.Parameters.AddWithValue("@SQdteNextSend", frmSMSReminder.dtpNextSend.Value)
                    cmdCommand15.Parameters.AddWithValue("@SQstrMessage", frmSMSReminder.txtMessage.Text)
                    ' The ID is read again from the list's current selection after the dialog
                    ' closes, rather than from the value used to load the fields.
                    cmdCommand15.Parameters.AddWithValue("@SQReminderID", CLng(lvwReminders.SelectedItems(0).SubItems(4).Text))
                    cmdCommand15.ExecuteNonQuery()
                    MainForm.RefreshAllForms()
                    If Settings.mSysVariables.PL_VPNModeOn = True Then RefreshForm()
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try
            End If
        End If
    End Sub

    Private Sub lvwReminders_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwReminders.ItemActivate
        ' Activating a row goes through the same path as the Edit button.
        btnEdit.PerformClick()
    End Sub

    ''' <summary>
    ''' Deletes the selected reminder by lngID. This handler does not ask for confirmation; the
    ''' Delete-key path asks before calling it.
    ''' </summary>
    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim cmdCommand5 As SqlClient.SqlCommand

        If lvwReminders.SelectedItems.Count = 0 Then Exit Sub

        cmdCommand5 = New SqlClient.SqlCommand("DELETE FROM tblReminders WHERE lngID = @SQReminderID", cn)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            cmdCommand5.Parameters.AddWithValue("@SQReminderID", CLng(lvwReminders.SelectedItems(0).SubItems(4).Text))
            cmdCommand5.ExecuteNonQuery()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' These refresh calls sit outside the Try, so they run whether or not the DELETE
        ' succeeded.
        MainForm.RefreshAllForms()
        If Settings.mSysVariables.PL_VPNModeOn = True Then Me.RefreshForm()

    End Sub

    Private Sub lvwReminders_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwReminders.KeyDown
        ' The Delete key acts only while btnDelete is enabled, so disabling the button also blocks
        ' keyboard deletion.
        If e.KeyCode = Keys.Delete And btnDelete.Enabled Then
            If lvwReminders.SelectedItems.Count = 0 Then Exit Sub

            ' Answering No stops here. Answering Yes deletes through the button's click handler,
            ' so both paths share one DELETE routine.
            If System.Windows.Forms.MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            btnDelete.PerformClick()
        End If

    End Sub
End Class
End Namespace
