' Shows a grid of vendor items and links each one to an account set and an inventory category
' picked in two combo boxes. Load fills the combos from active categories and from active
' non-service account sets. Ticking column 0 of a row stamps the current combo texts into columns
' 1 and 2, and unticking clears them. The apply-all box does the same for every unticked row. OK
' accepts only when every row is ticked, or after the user confirms that unlinked rows will be
' ignored.
Namespace NorreLio.PalladiumEnterprise
Public Class frmInvVendorECom

#Region "  Passing Parameters Variables  "

    ''' <summary>
    ''' Declared here but not read or written by any code in this class.
    ''' </summary>
    Private strAutoSearch As String

#End Region


    ''' <summary>
    ''' Marks the form as closing so that FlxAfterEdit stops handling grid edits while the form is
    ''' being torn down.
    ''' </summary>
    Private Sub frmInvVendorECom_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Tag = "Closing"
    End Sub

    Private Sub frmInvVendorECom_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Dim dpiX As Integer

        ' Opens the shared connection cn only if it is not already open. The Finally block closes
        ' it even when loading fails.
        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd As New SqlClient.SqlCommand("SELECT strCategory FROM tblInvCat WHERE bitInactive = 0 ORDER BY strCategory", cn)
            Using rd As SqlClient.SqlDataReader = cmd.ExecuteReader()
                While rd.Read()
                    cboCategory.Items.Add(CStr(rd(0)))
                End While
                rd.Close()
            End Using

            cmd = New SqlClient.SqlCommand("SELECT strAcctSet FROM tblAccountSets WHERE blnService = 0 AND blnInactive = 0 ORDER BY strAcctSet", cn)
            Using rd As SqlClient.SqlDataReader = cmd.ExecuteReader()
                While rd.Read()
                    cboAcctSet.Items.Add(CStr(rd(0)))
                End While
                rd.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' The Finally block still runs after this exit, so the connection is closed, but the
            ' DPI font adjustment below is skipped.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try

        Using g = Me.CreateGraphics()
            dpiX = g.DpiX
            Dim dpiY As Integer = g.DpiY
        End Using

        ' Only a horizontal DPI strictly between 100 and 125 triggers the font resize. For
        ' example, 120 qualifies, while 96 and 144 do not.
        If 100 < dpiX And 125 > dpiX Then
            Dim FontSizeList As List(Of String) = New List(Of String)
            Dim FontResize As FontResize = New FontResize
            FontResize.ChangeFontSize(Me, FontSizeList)
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If CheckMappingComplete() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        ElseIf MessageBox.Show("There are missing Item Links, and will be ignored while saving." & vbCrLf & vbCrLf & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub flxItemVendors_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxItemVendors.AfterEdit
        FlxAfterEdit(e.Col, e.Row)
    End Sub

    ''' <summary>
    ''' Acts only on edits to column 0, the link checkbox. Other columns are ignored.
    ''' </summary>
    Friend Function FlxAfterEdit(Col As Integer, Row As Integer) As Boolean

        If Me.Tag = "Closing" Then Exit Function

        Try
            If Col = 0 Then
                If Not CBool(flxItemVendors(Row, Col)) Then
                    flxItemVendors(Row, 1) = ""
                    flxItemVendors(Row, 2) = ""
                Else
                    ' Ticking a row with no account set or no category selected reverts the tick
                    ' and shows a warning, so a ticked row never has empty link columns.
                    If cboAcctSet.SelectedIndex < 0 Then
                        flxItemVendors(Row, Col) = False
                        MessageBox.Show("Please enter an Account Set to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Function
                    End If
                    If cboCategory.SelectedIndex < 0 Then
                        flxItemVendors(Row, Col) = False
                        MessageBox.Show("Please enter a Category to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Function
                    End If
                    flxItemVendors(Row, 1) = cboAcctSet.Text
                    flxItemVendors(Row, 2) = cboCategory.Text
                End If
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Function

    ''' <summary>
    ''' Walks the data rows from 1 up and returns False at the first unticked row. A grid with no
    ''' rows past row 0 counts as complete.
    ''' </summary>
    Private Function CheckMappingComplete() As Boolean

        Try
            For i = 1 To flxItemVendors.Rows.Count - 1
                If Not CBool(flxItemVendors(i, 0)) Then Return False
            Next

            Return True

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' CheckedChanged runs on both ticking and unticking. In either case the box disables itself,
    ''' so it cannot be used again until a combo selection change re-enables it.
    ''' </summary>
    Private Sub chkApplyAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkApplyAll.CheckedChanged
        Try
            chkApplyAll.Enabled = False

            If cboAcctSet.SelectedIndex < 0 Then
                MessageBox.Show("Please enter an Account Set to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            If cboCategory.SelectedIndex < 0 Then
                MessageBox.Show("Please enter a Category to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' Fills only unticked rows, so rows that are already linked keep their existing
            ' account set and category.
            For i = 1 To flxItemVendors.Rows.Count - 1
                If Not CBool(flxItemVendors(i, 0)) Then
                    flxItemVendors(i, 0) = True
                    flxItemVendors(i, 1) = cboAcctSet.Text
                    flxItemVendors(i, 2) = cboCategory.Text
                End If
            Next

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    ''' <summary>
    ''' Both combos share this handler. Any new selection makes the apply-all box usable again.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboAcctSet.SelectedIndexChanged, cboCategory.SelectedIndexChanged
        chkApplyAll.Enabled = True
    End Sub

    ''' <summary>
    ''' Opens the account-set editor and then rebuilds the combo from that editor's list, so changes
    ''' made there show up here.
    ''' </summary>
    Private Sub cmdAcctSet_Click(sender As System.Object, e As System.EventArgs) Handles cmdAcctSet.Click
        Dim Form As New frmAccountSets
        Dim LastItem As String = ""
        If cboAcctSet.SelectedIndex >= 0 Then LastItem = cboAcctSet.Text

        Form.ShowDialog(Me)

        cboAcctSet.Items.Clear()
        For Each lvi As ListViewItem In Form.lvwSets.Items
            ' Keeps only list items whose ImageIndex is 0.
            If lvi.ImageIndex = 0 Then
                cboAcctSet.Items.Add(lvi.Text)
            End If
        Next

        If Len(LastItem) > 0 Then
            ' Reselects the previous choice by exact text. If that entry is gone, FindStringExact
            ' returns -1 and the combo is left with no selection.
            cboAcctSet.SelectedIndex = cboAcctSet.FindStringExact(LastItem)
        End If
        Form.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the category editor and rebuilds the category combo from its list, in the same way as
    ''' the account-set button.
    ''' </summary>
    Private Sub cmdCategory_Click(sender As System.Object, e As System.EventArgs) Handles cmdCategory.Click
        Dim Form As New frmInvCats
        Dim LastItem As String = ""
        If cboCategory.SelectedIndex >= 0 Then LastItem = cboCategory.Text

        Form.ShowDialog(Me)

        cboCategory.Items.Clear()
        For Each lvi As ListViewItem In Form.lvwCategories.Items
            If lvi.ImageIndex = 0 Then
                cboCategory.Items.Add(lvi.Text)
            End If
        Next

        If Len(LastItem) > 0 Then
            ' Restores the prior category by exact match. A category that has been removed leaves
            ' the combo at -1.
            cboCategory.SelectedIndex = cboCategory.FindStringExact(LastItem)
        End If
        Form.Dispose()
    End Sub
End Class
End Namespace
