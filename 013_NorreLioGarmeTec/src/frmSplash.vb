''' <summary>
''' Connection dialog that fills server, user, password and port from the GarmeTec server settings
''' on load, keeps OK enabled only while server, user and password are all non-empty, and reports
''' the choice to the caller through DialogResult. Filling the text boxes raises their TextChanged
''' events, so the OK state follows the stored values. Fonts are resized when horizontal DPI lies
''' strictly between 100 and 125.
''' </summary>
Public Class frmSplash

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' The caller of ShowDialog reads this value to tell confirm from cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmSplash_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Me.Text = Application.ProductName & " (Multi-Company Reporting Tool)"

        Try

            'Load connection settings
            Dim settings As NorreLio.Palladium.Common.Settings.clServerSet = Nothing
            settings = New NorreLio.Palladium.Common.Settings.clServerSet(NorreLio.Palladium.Common.Settings.clServerSet.PalladiumApplication.GarmeTec)

            'Set UI
            txtServer.Text = settings.ActiveServer.ServerLocation
            txtUser.Text = settings.ActiveServer.UserName
            txtPassword.Text = settings.ActiveServer.Password
            nudPort.Value = settings.ActiveServer.Port

        Catch ex As Exception
            MessageBox.Show("Error saving settings. Error: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        'Check Screen DPI
        Dim DPI_X As Integer
        Dim DPI_Y As Integer
        Using graphics As Graphics = Me.CreateGraphics()
            DPI_X = graphics.DpiX
            DPI_Y = graphics.DpiY
        End Using
        ' Both bounds are exclusive: 120 DPI triggers the resize, while 96 or 125 leave fonts
        ' unchanged.
        If 100 < DPI_X And 125 > DPI_X Then
            Dim aList As New List(Of String)
            Dim FontResize As New FontResize

            FontResize.ChangeFontSize(Me, aList)

        End If

    End Sub

    Private Sub txt_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtServer.TextChanged, txtUser.TextChanged, txtPassword.TextChanged
        ' Port is not checked, since nudPort is not wired to this handler.
        If Len(txtUser.Text) > 0 Then
            If Len(txtPassword.Text) > 0 Then
                If Len(txtServer.Text) > 0 Then
                    OK_Button.Enabled = True
                Else
                    OK_Button.Enabled = False
                End If
            Else
                OK_Button.Enabled = False
            End If
        Else
            OK_Button.Enabled = False
        End If
    End Sub
End Class
