' A selection dialog that lists labour and machinery resources from the database and lets the user
' pick one or more, with OK enabled only while something is selected. Every filter change
' (resource type option, include-inactive check box, search text) ends in RefreshForm, which
' builds a parameterised query, clears the list and refills it, then re-evaluates the OK button
' through GoodToGo. The cn connection is opened at the start of each refresh and closed again in
' its Finally block.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptManResourcesSetup

    Private Sub frmRptManResourcesSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' If this changes the option's state it raises opt_CheckedChanged, which sets the column
        ' widths and runs the first RefreshForm.
        optAll.Checked = True

        Dim dpiX As Integer
        Dim dpiY As Integer

        Using gfx As Graphics = Me.CreateGraphics()
            dpiX = CInt(gfx.DpiX)
            dpiY = CInt(gfx.DpiY)
        End Using

        ' Only a horizontal DPI strictly between 100 and 125 triggers the font change, e.g. 120
        ' does, while 96 and 144 do not; an empty control list is passed.
        If 100 < dpiX And 125 > dpiX Then

            Dim lstControls As New List(Of String)
            Dim fnt As New FontResize

            fnt.ChangeFontSize(Me, lstControls)

        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' The caller reads the selected list items after this result comes back.
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged

        Call RefreshForm()

    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click

        ' With no items, both counts are zero and would fall into the deselect branch, so the
        ' early return skips the toggle and GoodToGo.
        If lvwResources.Items.Count = 0 Then
            Return
        End If

        ' Acts as a toggle: if every item is already selected they are all cleared, otherwise all
        ' are selected.
        If lvwResources.SelectedItems.Count = lvwResources.Items.Count Then

            For Each item As ListViewItem In lvwResources.Items
                item.Selected = False
            Next

        Else

            For Each item As ListViewItem In lvwResources.Items
                item.Selected = True
            Next

            lvwResources.Focus()

        End If

        Call GoodToGo()

    End Sub

    Private Sub lvwResources_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwResources.SelectedIndexChanged

        Call GoodToGo()

    End Sub

    ''' <summary>
    ''' Switching options raises this once for the option being unchecked and once for the one being
    ''' checked, so the list refreshes twice per switch.
    ''' </summary>
    Private Sub opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMachinery.CheckedChanged, optLabour.CheckedChanged, optAll.CheckedChanged

        If optAll.Checked Then

            lvwResources.Columns(0).Width = 80
            lvwResources.Columns(1).Width = 110
            lvwResources.Columns(2).Width = 180

        Else

            ' A single-type listing hides the type column, since every row carries the same type,
            ' and gives its width to the code and description columns.
            lvwResources.Columns(0).Width = 0
            lvwResources.Columns(1).Width = 150
            lvwResources.Columns(2).Width = 220

        End If

        ' If the box held text, this raises txtSearch_TextChanged and so runs an extra RefreshForm
        ' before the explicit call below.
        txtSearch.Text = ""
        Call RefreshForm()

    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged

        Call RefreshForm()

    End Sub

#Region "Subroutines & Functions"

    Private Sub GoodToGo()

        If lvwResources.SelectedItems.Count = 0 Then

            OK_Button.Enabled = False

        Else

            OK_Button.Enabled = True

        End If

    End Sub

    Private Sub RefreshForm()

        Try

            ' Only opens when not already open; the Finally block closes it after the read.
            If cn.State <> ConnectionState.Open Then cn.Open()

            lvwResources.BeginUpdate()
            ' Clearing the items also drops any selection, which is why GoodToGo runs after the
            ' reload.
            lvwResources.Items.Clear()

            Dim cmd As New SqlCommand()
            cmd.Connection = cn

            Dim sql As String = ""

            If optLabour.Checked = True Then

                ' An unchecked box means active rows only; with it checked, the inactive filter is
                ' left out and the search has to start the clause with WHERE instead of AND.
                If chkInactive.Checked = False Then
                    sql = "SELECT 'Labour', strLabCode, strDesc FROM tblManLabour WHERE (bitInactive = 0)"
                    If txtSearch.Text.Length > 0 Then
                        ' The search text matches anywhere in the code or description, e.g. "PR"
                        ' finds a code "XPR1" or a description containing "Press".
                        sql = sql & " AND (strLabCode LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                Else
                    sql = "SELECT 'Labour', strLabCode, strDesc FROM tblManLabour"
                    If txtSearch.Text.Length > 0 Then
                        sql = sql & " WHERE (strLabCode LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                End If

                sql = sql & " ORDER BY strLabCode"

            ElseIf optMachinery.Checked = True Then

                If chkInactive.Checked = False Then
                    sql = "SELECT 'Machinery', strMachCode, strDesc FROM tblManMachinery WHERE (bitInactive = 0)"
                    If txtSearch.Text.Length > 0 Then
                        sql = sql & " AND (strMachCode LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                Else
                    sql = "SELECT 'Machinery', strMachCode, strDesc FROM tblManMachinery"
                    If txtSearch.Text.Length > 0 Then
                        sql = sql & " WHERE (strMachCode LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                End If

                sql = sql & " ORDER BY strMachCode"

            ElseIf optAll.Checked = True Then

                If chkInactive.Checked = False Then

                    ' Aliases on the first SELECT name the union's columns, so the ORDER BY below
                    ' can sort the combined rows by strType and strCode.
                    sql = "SELECT 'Labour' AS strType, strLabCode AS strCode, strDesc FROM tblManLabour WHERE (bitInactive = 0)"
                    If txtSearch.Text.Length > 0 Then
                        sql = sql & " AND (strLabCode LIKE '%' + @SQstrSearch1 + '%' OR strDesc LIKE '%' + @SQstrSearch1 + '%')"
                        ' Each half of the union gets its own parameter name, both bound to the
                        ' same search text.
                        cmd.Parameters.AddWithValue("@SQstrSearch1", txtSearch.Text)
                    End If

                    sql = sql & " UNION ALL "

                    sql = sql & "SELECT 'Machinery' AS strType, strMachCode AS strCode, strDesc FROM tblManMachinery WHERE (bitInactive = 0)"
                    If txtSearch.Text.Length > 0 Then
                        sql = sql & " AND (strMachCode LIKE '%' + @SQstrSearch2 + '%' OR strDesc LIKE '%' + @SQstrSearch2 + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch2", txtSearch.Text)
                    End If

                Else

                    sql = "SELECT 'Labour' AS strType, strLabCode AS strCode, strDesc FROM tblManLabour"
                    If txtSearch.Text.Length > 0 Then
                        sql = sql & " WHERE (strLabCode LIKE '%' + @SQstrSearch1 + '%' OR strDesc LIKE '%' + @SQstrSearch1 + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch1", txtSearch.Text)
                    End If

                    sql = sql & " UNION ALL "

                    sql = sql & "SELECT 'Machinery' AS strType, strMachCode AS strCode, strDesc FROM tblManMachinery"
                    If txtSearch.Text.Length > 0 Then
                        sql = sql & " WHERE (strMachCode LIKE '%' + @SQstrSearch2 + '%' OR strDesc LIKE '%' + @SQstrSearch2 + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch2", txtSearch.Text)
                    End If

                End If

                sql = sql & " ORDER BY strType, strCode"


            End If

            cmd.CommandText = sql

            Using rdr As SqlDataReader = cmd.ExecuteReader()

                While rdr.Read

                    ' Column 0 is the type literal, column 1 the code and column 2 the
                    ' description, matching the list view's three columns.
                    Dim itm As ListViewItem = lvwResources.Items.Add(CStr(rdr(0)))

                    itm.SubItems.Add(CStr(rdr(1)))
                    itm.SubItems.Add(CStr(rdr(2)))

                End While

                rdr.Close()

            End Using

            GoodToGo()

        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)

        Finally

            ' Runs even after a failure, so the list view is never left in update mode with
            ' painting held off.
            lvwResources.EndUpdate()

            Try
                ' Any error while closing is ignored so it does not replace an error already shown
                ' from the main block.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

    End Sub

#End Region

End Class
End Namespace
