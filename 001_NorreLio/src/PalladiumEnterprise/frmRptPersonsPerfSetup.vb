' Collects the options for a salesperson performance report: a date range, a report type, a
' salesperson level and which salespersons to include. On the first load it seeds the dates from
' the session date, picks default options and fills the name list from the database. RefreshForm
' rebuilds that list whenever the inactive checkbox changes. GoodToGo runs after every list or
' selection change so that OK is enabled only while at least one name is selected. OK checks the
' date order before closing with DialogResult.OK.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPersonsPerfSetup
    Private Sub frmRptPersonsPerfSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'load default selections, but only the first time
        'the form is loaded.  The second time, leave the
        'user's prior selections as is.
        If optSummary.Checked = False And optDetail.Checked = False And optDetailAdj.Checked = False Then
            dtpStart.Value = mSysVariables.dteSessionDate
            dtpFinish.Value = mSysVariables.dteSessionDate
            optSummary.Checked = True
            optSPDocLevel.Checked = True
            RefreshForm()
        End If

        Dim dpiX As Integer
        Using g = Me.CreateGraphics
            dpiX = CInt(g.DpiX)
            Dim dpiY As Integer = CInt(g.DpiY)
        End Using
        ' Fonts are resized only when horizontal DPI is strictly between 100 and 125, so 120
        ' triggers it but 96 and 144 do not.
        If dpiX > 100 And dpiX < 125 Then
            Dim oForms As New List(Of String)
            Dim oFontResize As New FontResize()
            oFontResize.ChangeFontSize(Me, oForms)
        End If
    End Sub
    Private Sub RefreshForm()
        Try
            ' The shared connection is opened only if needed, but the Finally block closes it
            ' whenever it is not already closed, so it ends up closed after every refresh even if
            ' it was open on entry.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            Dim oClientComm As New SqlCommand
            oClientComm.Connection = mSystemVariables.cn

            ' BeginUpdate is paired with EndUpdate in the Finally block so the list repaints even
            ' when the query fails.
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()
            ' When checked, inactive salespersons are included. Both queries leave out workshop
            ' technicians and sort by name.
            If chkInactive.Checked Then
                oClientComm.CommandText = "SELECT strSalesName FROM tblSalesPersons WHERE bitIsWorkshopTechnician = 0 " & "ORDER BY strSalesName"
            Else
                oClientComm.CommandText = "SELECT strSalesName FROM tblSalesPersons WHERE bitInactive = 0 AND bitIsWorkshopTechnician = 0 " & "ORDER BY strSalesName"
            End If

            'Add in the "no sales person option"
            lvwNames.Items.Add("<< No Sales Person >>")

            Dim oCoOptsComm As SqlCommand
            Using oReader As SqlDataReader = oClientComm.ExecuteReader()
                While oReader.Read
                    ' Names are appended after the placeholder, so "<< No Sales Person >>" always
                    ' stays the first item.
                    lvwNames.Items.Add(CStr(oReader.Item(0)))
                End While
                oReader.Close()
            End Using

            'Enable/Disable options depending if tblCoOpts.bitARSalesPersonLevel is True/False
            oCoOptsComm = New SqlCommand("SELECT bitARSalesPersonLevel FROM tblCoOpts", mSystemVariables.cn)
            ' The salesperson-level group is usable only when the company option flag is true.
            gbSPLevel.Enabled = CBool(oCoOptsComm.ExecuteScalar)
            ' Clearing the list dropped any selection, so this normally disables OK until the user
            ' picks again.
            GoodToGo()
        Catch ex As Exception
            ' Errors are reported in a dialog and the form stays open.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' This compares the full picker values, so the time of day counts as well as the date.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSelectAll.Click
        If (lvwNames.Items.Count = 0) Then Exit Sub
        ' Acts as a toggle. If every item is already selected, all are cleared; otherwise all are
        ' selected. Each change also raises SelectedIndexChanged.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each oItem As ListViewItem In lvwNames.Items
                oItem.Selected = False
            Next
        Else
            For Each oItem As ListViewItem In lvwNames.Items
                oItem.Selected = True
            Next
            lvwNames.Focus()
        End If
        GoodToGo()
    End Sub
    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub
    Private Sub GoodToGo()
        If lvwNames.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub
    Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Detail-with-adjustments turns category grouping off and locks it. Other choices unlock it
    ''' without restoring its earlier check.
    ''' </summary>
    Private Sub optDetailAdj_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optDetailAdj.CheckedChanged
        If optDetailAdj.Checked Then
            chkGroupCat.Checked = False
            chkGroupCat.Enabled = False
        Else
            chkGroupCat.Enabled = True
        End If
    End Sub

    Private Sub chkIncludeBlankSP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GoodToGo()
    End Sub

    Private Sub Grid_Doubleclick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.DoubleClick
        ' A double-click acts as OK only when a name is selected, and it still goes through the
        ' date-order check.
        If OK_Button.Enabled Then
            OK_Button_Click(sender, e)
        End If
    End Sub
End Class
End Namespace
