' Collects the inputs for a customer profitability report: a date range, one or more sales persons
' and a document-level or line-level choice. Sales person names are loaded from the shared
' database connection, and they are reloaded whenever the inactive filter changes. The OK button
' stays enabled only while at least one name is selected. The form closes with OK or Cancel as its
' DialogResult, and the caller can then read the choices from the controls.
Option Explicit On
Option Strict On

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCustProfitabilitySet
    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = mSystemVariables.PL_NameCustomer & " " & "Profitability"
        ' Neither option is checked only on a fresh form, so defaults are set once; a form shown
        ' again keeps the user's earlier dates and level.
        If optSPDocLevel.Checked = False And optSPLineLevel.Checked = False Then
            dtpStart.Value = Palladium.Common.Settings.mSysVariables.dteSessionDate
            dtpFinish.Value = Palladium.Common.Settings.mSysVariables.dteSessionDate
            optSPDocLevel.Checked = True
        End If
        Call RefreshForm()
        Dim dpi As Integer
        Using g2 As System.Drawing.Graphics = Me.CreateGraphics
            dpi = CInt(g2.DpiX())
            Dim dpiY As Integer = CInt(g2.DpiY())
        End Using
        ' Only a DPI strictly between 100 and 125 triggers resizing, e.g. 120 does, while 96 and
        ' 144 do not.
        If dpi > 100 And dpi < 125 Then
            Dim Fonts As New List(Of String)
            Dim FR As New FontResize
            Call FontResize.ChangeFontSize(Me, Fonts)
        End If
    End Sub

    Private Sub RefreshForm()
        Dim cmd As SqlClient.SqlCommand
        Try
            ' The shared connection is opened on demand and is always closed again in the Finally
            ' block, whatever state it started in.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            cmd = New SqlClient.SqlCommand
            cmd.Connection = mSystemVariables.cn

            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()
            ' Checking the box adds inactive sales persons to the list; workshop technicians are
            ' left out either way.
            If chkInactive.Checked = True Then
                cmd.CommandText = "SELECT strSalesName FROM tblSalesPersons WHERE bitIsWorkshopTechnician = 0 ORDER BY strSalesName"
            Else
                cmd.CommandText = "SELECT strSalesName FROM tblSalesPersons WHERE bitInactive = 0 AND bitIsWorkshopTechnician = 0 ORDER BY strSalesName"
            End If
            ' The placeholder goes in before the query rows, so it is always the first item, even
            ' when the query returns nothing.
            lvwNames.Items.Add("<< No Sales Person >>")
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    lvwNames.Items.Add(CStr(dr(0)))
                End While
                dr.Close()
            End Using
            ' The company option turns the level choice on or off; the EnabledChanged handler
            ' copies that state to the line-level option.
            With New SqlClient.SqlCommand("SELECT bitARSalesPersonLevel FROM tblCoOpts", mSystemVariables.cn)
                optSPDocLevel.Enabled = CBool(.ExecuteScalar)
            End With
            ' Clearing the list also drops the selection, so OK is disabled again after each
            ' reload.
            Call GoodToGo()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            Try
                ' Errors on close are swallowed so they cannot hide the error already reported
                ' above.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Equal start and finish dates are accepted; a start date after the finish date keeps the
        ' form open.
        Select Case dtpStart.Value > dtpFinish.Value
            Case True
                MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Case Else
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
        End Select
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        Dim I As ListViewItem
        If lvwNames.Items.Count = 0 Then
        Else
            ' Works as a toggle: if every item is selected, all are cleared; otherwise, e.g. 3 of
            ' 5 selected, all 5 become selected.
            If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
                For Each I In lvwNames.Items
                    I.Selected = False
                Next
            Else
                For Each I In lvwNames.Items
                    I.Selected = True
                Next
                lvwNames.Focus()
            End If
            Call GoodToGo()
        End If
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        Call GoodToGo()
    End Sub

    Private Sub GoodToGo()
        If lvwNames.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        Call RefreshForm()
    End Sub

    Private Sub optSPDocLevel_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSPDocLevel.EnabledChanged
        optSPLineLevel.Enabled = optSPDocLevel.Enabled
    End Sub

    Private Sub Grid_Doubleclick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.DoubleClick
        ' Double-click acts as OK only while a selection exists, and it still goes through the
        ' date check.
        If OK_Button.Enabled = True Then Call OK_Button_Click(sender, e)
    End Sub

End Class
End Namespace
