' Lets the user pick budget accounts for a report. A year option and an inactive checkbox decide
' which table and filter RefreshForm queries, and the matching GL numbers and descriptions fill
' lvwAccounts. Each change of year or checkbox reloads the whole list through the shared
' connection cn. GoodToGo keeps OK enabled only while at least one account is selected.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptBudgetsSetup

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
		InitializeComponent()
    End Sub

  

#End Region

    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intVertDPI, intHorzDPI As Integer

        ' Checking a year here raises that option's CheckedChanged, which runs the first
        ' RefreshForm.
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False Then optCurrentYear.Checked = True

        Using g As System.Drawing.Graphics = Me.CreateGraphics

            intHorzDPI = g.DpiX
            intVertDPI = g.DpiY

        End Using

        'change the font settings based on the dpi settings
        If intHorzDPI > 100 And intHorzDPI < 125 Then
            Dim lstFonts = New List(Of String)
            Dim fntResize As New FontResize

            fntResize.ChangeFontSize(Me, lstFonts)
        End If
    End Sub


#Region " Private Sub "
    
    Private Sub RefreshForm()
        Dim cmd As New SqlCommand
        Dim lvwi As ListViewItem

        Try
            ' The connection is closed again in Finally, so each refresh leaves it closed even
            ' after an error.
            If cn.State <> ConnectionState.Open Then cn.Open()

            lvwAccounts.BeginUpdate()
            lvwAccounts.Items.Clear()

            cmd.Connection = cn

            ' The current year reads tblAccounts and the previous year reads tblAccountsLY; both
            ' keep only budget accounts, and an unticked chkInactive also drops inactive ones.
            If optCurrentYear.Checked = True Then
                If chkInactive.Checked = False Then
                    cmd.CommandText = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE bitBudget = 1 AND  bitInactive = 0 ORDER BY intGLNumber"
                Else
                    cmd.CommandText = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE bitBudget = 1 ORDER BY intGLNumber"
                End If
            Else
                If chkInactive.Checked = False Then
                    cmd.CommandText = "SELECT intGLNumber, strDesc FROM tblAccountsLY WHERE bitBudget = 1 AND bitInactive = 0 ORDER BY intGLNumber"
                Else
                    cmd.CommandText = "SELECT intGLNumber, strDesc FROM tblAccountsLY WHERE bitBudget = 1 ORDER BY intGLNumber"
                End If
            End If

            Using rdr As SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    ' Column 0 becomes the item text and column 1 its subitem.
                    lvwi = lvwAccounts.Items.Add(CStr(rdr(0)))
                    lvwi.SubItems.Add(CStr(rdr(1)))
                End While
                rdr.Close()

            End Using

            ' The list was just cleared, so nothing is selected and this disables OK until the
            ' user picks again.
            GoodToGo()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwAccounts.EndUpdate()

            Try
                ' State 0 is Closed; errors from closing are swallowed.
                If cn.State <> 0 Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

#End Region

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        ' The option being unchecked also fires CheckedChanged but is ignored, so switching years
        ' queries only once.
        If optCurrentYear.Checked = True Then RefreshForm()
    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked = True Then RefreshForm()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        Dim lvwi As ListViewItem

        ' Works as a toggle: with all 4 of 4 items selected, a click deselects them all; with 2 of
        ' 4 selected, it selects all 4 and focuses the list.
        If lvwAccounts.Items.Count <> 0 Then
            If lvwAccounts.SelectedItems.Count = lvwAccounts.Items.Count Then
                For Each lvwi In lvwAccounts.Items
                    lvwi.Selected = False
                Next
            Else
                For Each lvwi In lvwAccounts.Items
                    lvwi.Selected = True
                Next
                lvwAccounts.Focus()
            End If
            GoodToGo()
        End If
    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwAccounts.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        If lvwAccounts.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

End Class
End Namespace
