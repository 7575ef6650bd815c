' Lets the user maintain the saved list of database server connections and choose which one is
' active. Load builds the connection set, and RefreshForm redraws the list view from it after
' every change. New, Edit, Remove and Activate change the in-memory entries, and each entry is
' found by its connection name, which is the list item's text. Nothing is written until OK calls
' SaveSettings; Cancel closes without saving.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmServerRegs
    ''' <summary>
    ''' The in-memory connection set shared by every handler; each handler reads or changes it, and
    ''' the list view only mirrors it.
    ''' </summary>
    Private oServers As clServerSet

    Private Sub frmServerRegs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If the set cannot be built, the form closes with Cancel before RefreshForm runs, because
        ' every handler depends on this field.
        Try
            oServers = New clServerSet(clServerSet.PalladiumApplication.PalladiumEnterprise)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End Try

        RefreshForm()
    End Sub

    Private Sub RefreshForm()
        ' Remembers the selected row's position, not its name, so the same position can be
        ' reselected after the list is rebuilt.
        Dim idx As Integer = -1
        If Me.lvwServers.SelectedItems.Count > 0 Then
            idx = Me.lvwServers.SelectedItems(0).Index()
        End If

        Try
            Me.lvwServers.Items.Clear()
            Me.lvwServers.BeginUpdate()

            For Each client As clServerSetDT In Me.oServers
                Dim item As ListViewItem
                item = Me.lvwServers.Items.Add(client.ServerName)
                item.SubItems.Add(client.ServerLocation)
                ' The image index also records the active state, and cmdRemove_Click reads it
                ' back: 1 means active, 0 means saved.
                If client.ActiveServer Then
                    item.SubItems.Add("Active")
                    item.ImageIndex = 1
                Else
                    item.SubItems.Add("Saved")
                    item.ImageIndex = 0
                End If
            Next

            ' An empty set opens the new-connection dialog at once. A successful add calls
            ' RefreshForm again from inside this call.
            If Me.lvwServers.Items.Count = 0 Then
                Me.cmdNew.PerformClick()
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Me.lvwServers.EndUpdate()
        End Try

        ' Restoring the selection is best effort, and any failure here is ignored. With no earlier
        ' selection or an empty list, nothing is selected.
        Try
            If idx = -1 Then Exit Try
            If Me.lvwServers.Items.Count = 0 Then Exit Try
            ' Clamps to the last row when the list has shrunk. For example, if row 4 of 5 was
            ' selected and one entry was removed, row 3 of the remaining 4 is selected.
            If idx > Me.lvwServers.Items.Count - 1 Then
                idx = Me.lvwServers.Items.Count - 1
            End If
            Me.lvwServers.Items(idx).Selected = True
            ' Scrolling to the end first and then back to the selected row leaves that row as high
            ' in the view as scrolling allows.
            Me.lvwServers.EnsureVisible(Me.lvwServers.Items.Count - 1)
            Me.lvwServers.EnsureVisible(idx)
        Catch
        End Try

    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Dim dlg As New frmServerReg()
        dlg.optLocal.Checked = True
        dlg.optDefaultPwd.Checked = True
        ' Suggests a name from the current row count, so with 2 rows it offers "Connection 3".
        dlg.txtConnName.Text = "Connection " + CStr(Me.lvwServers.Items.Count + 1)
100:
        ' If anything below fails, the error is shown and the same dialog is shown again with the
        ' user's entries kept. Cancelling that dialog ends the loop.
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try

                ' Connection names must be unique, because edit, remove and activate look entries
                ' up by name.
                If Me.oServers.Contains(dlg.txtConnName.Text) Then
                    Throw New InvalidUserOperationException("This Connection Name Already Exists.")
                End If

                Dim client As New clServerSetDT()
                Dim oprod As New clProdSet(clProdSet.PalladiumApplication.PalladiumEnterprise)
                client.ServerName = dlg.txtConnName.Text
                If dlg.optLocal.Checked Then
                    client.ServerLocation = "LocalHost"
                Else
                    client.ServerLocation = dlg.txtServer.Text
                End If
                If dlg.optDefaultPwd.Checked Then
                    client.UserName = "sa"
                    client.Password = "YOUR_SA_PASSWORD"
                Else
                    client.UserName = dlg.txtUser.Text
                    client.Password = dlg.txtPassword.Text
                End If

                ' Cloud credentials and the install key are stored only when the dialog has its
                ' cloud user box enabled. Otherwise all three fields are cleared.
                If dlg.txtCloudUser.Enabled Then
                    client.CloudUsername = dlg.txtCloudUser.Text
                    client.CloudPassword = dlg.txtCloudPassword.Text
                    client.SerialNumber = oprod.GetInstallKey
                Else
                    client.CloudUsername = ""
                    client.CloudPassword = ""
                    client.SerialNumber = ""
                End If

                client.Port = CStr(dlg.nudPort.Value)
                ' The first connection added to an empty set becomes the active one, so a
                ' non-empty set starts with an active entry.
                If Me.oServers.Count = 0 Then
                    client.ActiveServer = True
                Else
                    client.ActiveServer = False
                End If

                client.VPNMode = dlg.chkVPNMode.Checked

                Me.oServers.Add(client)
                Me.RefreshForm()

            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                GoTo 100
            End Try
        End If
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        If Me.lvwServers.SelectedItems.Count = 0 Then Exit Sub
        Try

            ' The selected row's text is the connection name, which is used as the key into the
            ' set.
            Dim client As clServerSetDT = Me.oServers.Server(Me.lvwServers.SelectedItems(0).Text)
            Dim oprod As New clProdSet(clProdSet.PalladiumApplication.PalladiumEnterprise)
            Dim dlg As New frmServerReg
            dlg.txtConnName.Text = client.ServerName
            ' The name cannot be edited because it is the lookup key for this entry.
            dlg.txtConnName.ReadOnly = True
            ' A stored location equal to "LocalHost", in any letter case, opens as local. Any
            ' other location opens as cloud when a cloud user name is stored, and as remote
            ' otherwise.
            If StrComp(client.ServerLocation, "LocalHost", CompareMethod.Text) = 0 Then
                dlg.optLocal.Checked = True
            Else
                If client.CloudUsername.Length > 0 Then
                    dlg.optCloud.Checked = True
                    dlg.txtServer.Text = client.ServerLocation
                Else
                    dlg.optRemote.Checked = True
                    dlg.txtServer.Text = client.ServerLocation
                End If
            End If
            ' The dialog always opens with user-defined credentials selected, showing the stored
            ' user name and password.
            dlg.optUserDefined.Checked = True
            dlg.txtUser.Text = client.UserName
            dlg.txtPassword.Text = client.Password

            dlg.nudPort.Value = client.Port
            dlg.chkVPNMode.Checked = client.VPNMode

            dlg.txtCloudUser.Text = client.CloudUsername
            dlg.txtCloudPassword.Text = client.CloudPassword

            ' The entry is changed in place in the set, so these edits are kept only if the form
            ' is later closed with OK.
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If dlg.optLocal.Checked Then
                    client.ServerLocation = "LocalHost"
                Else
                    client.ServerLocation = dlg.txtServer.Text
                End If

                client.Port = CStr(dlg.nudPort.Value)

                If dlg.optDefaultPwd.Checked Then
                    client.UserName = "sa"
                    client.Password = "YOUR_SA_PASSWORD"
                Else
                    client.UserName = dlg.txtUser.Text
                    client.Password = dlg.txtPassword.Text
                End If

                If dlg.txtCloudUser.Enabled Then
                    client.CloudUsername = dlg.txtCloudUser.Text
                    client.CloudPassword = dlg.txtCloudPassword.Text
                    client.SerialNumber = oprod.GetInstallKey
                Else
                    client.CloudUsername = ""
                    client.CloudPassword = ""
                    client.SerialNumber = ""
                End If

                client.VPNMode = dlg.chkVPNMode.Checked

                Me.RefreshForm()
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        If Me.lvwServers.SelectedItems.Count = 0 Then Exit Sub
        Try
            ' Reads the active flag from the row image set in RefreshForm, so the active
            ' connection cannot be removed.
            If Me.lvwServers.SelectedItems(0).ImageIndex = 1 Then
                Throw New InvalidUserOperationException("Active Server cannot be removed. Please choose another active server first.")
            End If
            Dim server As clServerSetDT = Me.oServers.Server(Me.lvwServers.SelectedItems(0).Text)
            Me.oServers.Remove(server.ServerName)

            Me.RefreshForm()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    Private Sub lvwServers_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwServers.KeyDown
        If e.KeyCode = Keys.Delete Then
            If Me.lvwServers.SelectedItems.Count = 0 Then Exit Sub
            ' Asks for confirmation and then runs the same path as the Remove button, including
            ' its active-entry check.
            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
                Me.cmdRemove.PerformClick()
            End If
        End If
    End Sub

    Private Sub cmdActivate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdActivate.Click
        If Me.lvwServers.SelectedItems.Count = 0 Then Exit Sub
        Dim i As Integer
        ' Every entry whose name matches the selected row, ignoring letter case, is made active
        ' and every other entry is cleared. This leaves one active entry when names differ by more
        ' than letter case.
        For i = 0 To Me.oServers.Count - 1
            If StrComp(Me.oServers.Server(i).ServerName, Me.lvwServers.SelectedItems(0).Text, CompareMethod.Text) = 0 Then
                Me.oServers.Server(i).ActiveServer = True
            Else
                Me.oServers.Server(i).ActiveServer = False
            End If
        Next
        Me.RefreshForm()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The only place the set is saved, so additions, edits, removals and activation are all
        ' kept only through OK.
        Me.oServers.SaveSettings()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lvwServers_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwServers.ItemActivate
        ' Double-clicking or pressing Enter on a row opens the same editor as the Edit button.
        Me.cmdEdit.PerformClick()
    End Sub
End Class
End Namespace
