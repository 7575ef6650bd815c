' Shows a startup dialog for an unregistered install that reports whether three prerequisites are
' present and turns the user's chosen option into a DialogResult for the caller. On load, the
' prerequisite checker sets three check boxes, and GoodToGo reads them back to show either the OK
' label or a warning with the website link. Any exception along the way shows a generic warning
' instead. Continue maps the selected option button to Abort, OK, Retry or Ignore, while Exit and
' the website link both close with Cancel.
Namespace NorreLio.PalladiumEnterprise
Public Class frmSplashNotReg

    Private Sub frmSplashNotReg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim dpiX As Integer

        Try
            'Check if all prerequisits are installed
            Dim prerequisites As New clPalPrerequisites
            chkCrystalReports.Checked = prerequisites.IsCrystal()
            chkNetFramework.Checked = prerequisites.IsDotNet()
            chkSQLServer.Checked = prerequisites.IsSqlExpress()
            ' GoodToGo must run after the three check boxes are set, because it decides only from
            ' their Checked state.
            Call GoodToGo()
        Catch ex As Exception
            lblInstalledAppsWarning.Text = "Please make sure that the Prerequisites have been downloaded and installed from the Palladium Website."
            lblInstalledAppsWarning.Visible = True
            lblInstalledAppsOK.Visible = False
            lnkWebsite.Visible = True
        End Try

        'Change font size for specific DPI settings
        Using gr As Graphics = CreateGraphics()
            dpiX = CInt(gr.DpiX)
            Dim dpiY As Integer = CInt(gr.DpiY)
        End Using

        ' The font change runs only for a horizontal DPI from 101 through 124; for example, 120
        ' qualifies, while 96 and 125 do not.
        If dpiX > 100 And dpiX < 125 Then
            Dim controlList As New System.Collections.Generic.List(Of String)
            Dim fr As New FontResize()
            FontResize.ChangeFontSize(Me, controlList)
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdContinue.Click

        ' If no option button is checked, nothing happens, so the form stays open and DialogResult
        ' is unchanged.
        If optDemo.Checked Then
            Me.DialogResult = Windows.Forms.DialogResult.Abort
            Me.Close()
        ElseIf optRegAndAct.Checked Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        ElseIf optAlreadyReg.Checked Then
            Me.DialogResult = Windows.Forms.DialogResult.Retry
            Me.Close()
        ElseIf optPhone.Checked Then
            Me.DialogResult = Windows.Forms.DialogResult.Ignore
            Me.Close()
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lnkWebsite_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWebsite.LinkClicked

        Try
            System.Diagnostics.Process.Start("http://www.vendor-downloads.example/index.php?option=com_content&view=article&id=103&Itemid=186")
        Catch
        End Try
        ' The form closes with Cancel whether or not the browser launched, since any launch
        ' failure is swallowed above.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub GoodToGo()
        Try
            ' The checks run in a fixed order, so only the first missing prerequisite is reported;
            ' with two missing, only the earlier one's message shows. The third message alone
            ' tells the user they may still continue.
            If (chkCrystalReports.Checked = False) Then
                lblInstalledAppsWarning.Text = "Crystal Reports Missing - Please download the Prerequisites from the Palladium Website and install."
                lblInstalledAppsWarning.Visible = True
                lblInstalledAppsOK.Visible = False
                lnkWebsite.Visible = True
            ElseIf (chkNetFramework.Checked = False) Then
                lblInstalledAppsWarning.Text = "Microsoft .NET Framework Missing - Please download the Prerequisites from the Palladium Website and install."
                lblInstalledAppsWarning.Visible = True
                lblInstalledAppsOK.Visible = False
                lnkWebsite.Visible = True
            ElseIf (chkSQLServer.Checked = False) Then
                lblInstalledAppsWarning.Text = "Microsoft SQL Server Missing - For local SQL Server installations, download SQL Server from the Palladium Website and install, else continue to setup your terminal."
                lblInstalledAppsWarning.Visible = True
                lblInstalledAppsOK.Visible = False
                lnkWebsite.Visible = True
            Else
                ' lnkWebsite is not hidden here, so it keeps whatever visibility the designer gave
                ' it.
                lblInstalledAppsOK.Visible = True
                lblInstalledAppsWarning.Visible = False
            End If
        Catch ex As Exception
            lblInstalledAppsWarning.Text = "Please make sure that the Prerequisites have been downloaded and installed from the Palladium Website."
            lblInstalledAppsWarning.Visible = True
            lblInstalledAppsOK.Visible = False
            lnkWebsite.Visible = True
        End Try
    End Sub

End Class
End Namespace
