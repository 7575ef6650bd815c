' Collects a name, a description and a chosen view, and enables OK only when all three are
' present. On load it shows the view-type radio buttons only when the main form's tools-mode flag
' is set, and rescales fonts on mid-range DPI screens.
Namespace NorreLio.PalladiumEnterprise
Public Class frmBISQLViews
    Private Sub frmBISQLViews_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        rdbStandardView.Visible = mSystemVariables.MainForm.blnBPToolsMode
        rdbCustomView.Visible = mSystemVariables.MainForm.blnBPToolsMode

        Dim x As Integer
        Dim y As Integer

        Using G As Graphics = Me.CreateGraphics
            x = G.DpiX
            y = G.DpiY
        End Using

        ' Resizing runs only for DPI strictly between 100 and 125; 120 qualifies, while 96 and 125
        ' do not.
        If 100 < x And 125 > x Then
            Dim control As New System.Collections.Generic.List(Of String)

            Dim F1 As New FontResize
            F1.ChangeFontSize(Me, control)
        End If


    End Sub

    Private Sub TextChangedHANDLER(sender As Object, e As EventArgs) Handles txtName.TextChanged, txtDescription.TextChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()

        ' Checks stop at the first failure, and Trim makes whitespace-only text count as empty.
        If Len(Trim(txtName.Text)) = 0 Then
            cmdOk.Enabled = False
            Exit Sub
        End If

        If Len(Trim(txtDescription.Text)) = 0 Then
            cmdOk.Enabled = False
            Exit Sub
        End If

        If cboViewName.SelectedIndex < 0 Then
            cmdOk.Enabled = False
            Exit Sub
        End If

        cmdOk.Enabled = True

    End Sub

    Private Sub cmdOk_EnabledChanged(sender As Object, e As EventArgs) Handles cmdOk.EnabledChanged
        ' Mirroring OK here keeps these three buttons in step without GoodToGo setting them; it
        ' runs only when OK's state actually changes.
        cmdAddAnother.Enabled = cmdOk.Enabled
        cmdPrevious.Enabled = cmdOk.Enabled
        cmdNext.Enabled = cmdOk.Enabled
    End Sub

    Private Sub cboViewName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboViewName.SelectedIndexChanged
        GoodToGo()
    End Sub
End Class
End Namespace
