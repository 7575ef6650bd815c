' Setup dialog for a history report: the user picks a date range and one or more user names taken
' from the distinct names in tblDBHist, and the choice comes back through DialogResult. On first
' load both date pickers take the session date and RefreshForm fills the name list. From then on
' GoodToGo enables OK only while at least one name is selected. OK also refuses a start date later
' than the finish date. The shared connection cn is opened for the query and closed again in
' Finally.
Option Strict On
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCoHistSetup
    ''' <summary>
    ''' Makes the date defaults and the list fill run only on the first Load.
    ''' </summary>
    Dim blnFormLoaded As Boolean = False

    Private Sub frmRptPersonsPerfSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not blnFormLoaded Then
            dtpStart.Value = Settings.mSysVariables.dteSessionDate
            dtpFinish.Value = Settings.mSysVariables.dteSessionDate

            blnFormLoaded = True
            RefreshForm()
        End If

        'font resizing logic - get dpi of monitor used and if >100 and <125 then resize the fonts
        Dim dpiX As Integer
        Dim dpiY As Integer
        Using g As Graphics = Me.CreateGraphics()
            dpiX = CInt(g.DpiX)
            dpiY = CInt(g.DpiY)
        End Using

        ' Fonts are resized only when horizontal DPI is strictly between 100 and 125, so 120
        ' qualifies but 96 and 144 do not. An empty exceptions list is passed.
        If dpiX > 100 And dpiX < 125 Then
            Dim ListofExceptions As New System.Collections.Generic.List(Of String)
            Dim FontResizing As New FontResize
            FontResizing.ChangeFontSize(Me, ListofExceptions)
        End If
        'End of font resizing logic
    End Sub

    Private Sub RefreshForm()
        Try
            If cn.State <> Data.ConnectionState.Open Then cn.Open()
            Dim cmd As SqlCommand

            cmd = New SqlCommand
            cmd.Connection = cn

            ' EndUpdate in Finally pairs with this, so list redrawing resumes even if the query
            ' throws.
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            cmd.CommandText = "SELECT DISTINCT strUserName FROM tblDBHist ORDER BY strUserName"

            'now fill it with values
            Using dr As SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    lvwNames.Items.Add(CStr(dr(0)))
                Loop
                dr.Close()
            End Using


            ' Clearing the list dropped any selection, so the OK button is re-evaluated after the
            ' reload.
            GoodToGo()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            ' Errors on close are ignored, so none can escape Finally after the dialog above has
            ' shown.
            Try
                If cn.State <> Data.ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Equal dates pass and only a strictly later start is rejected. The dialog stays open so
        ' the user can correct it.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then Exit Sub
        ' Works as a toggle: if every item is already selected it deselects all, otherwise it
        ' selects all and focuses the list.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each LVI As ListViewItem In lvwNames.Items
                LVI.Selected = False
            Next
        Else
            For Each LVI As ListViewItem In lvwNames.Items
                LVI.Selected = True
            Next
            lvwNames.Focus()
        End If

        GoodToGo()
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        If lvwNames.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefreshForm()
    End Sub


End Class
End Namespace
