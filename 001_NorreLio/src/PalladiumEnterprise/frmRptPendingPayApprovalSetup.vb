' Shows a dialog that lists vendors with outstanding pay-approval amounts and lets the user pick
' one or more before returning OK or Cancel. On load, RefreshForm fills the list from the database
' over the shared connection cn, which it opens if needed and closes again when done. GoodToGo
' enables OK only while something is selected. It runs after each refresh, after the select-all
' toggle and on every selection change, so OK can never confirm an empty choice.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPendingPayApprovalSetup

#Region "Form Activity"
    Private Sub frmRptPendingPayApprovalSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'when form loads, have selected any fields?
        Call RefreshForm()

        Dim lngBaseFontSize As Integer

        ' DpiX is read into lngBaseFontSize. At 120 dpi the check below holds and fonts are
        ' resized, while 96 dpi or anything 125 and above leaves the form unchanged.
        Using FContainer As Graphics = Me.CreateGraphics()
            lngBaseFontSize = CInt(FContainer.DpiX)
            Dim lngDpiY As Integer = CInt(FContainer.DpiY)
        End Using

        ' Check monitor resolution and resize if normal
        If 100 < lngBaseFontSize And 125 > lngBaseFontSize Then
            Dim rgsAllControls As List(Of String) = New List(Of String)
            Dim frZR As New FontResize
            Call FontResize.ChangeFontSize(Me, rgsAllControls)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the vendor list from scratch with two columns, name and description, then resets OK
    ''' availability.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            Dim cmd As SqlCommand

            'check the connection is open
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            'empty the list
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            'Get all account numbers
            cmd = New SqlCommand
            cmd.Connection = cn
            ' Each branch of the union groups per approval ID, so a vendor qualifies through any
            ' single approval whose unpaid detail amounts do not sum to zero. The second branch
            ' adds the condition of a nonzero, unused prepayment. DISTINCT on the outer select
            ' collapses vendors found through several approvals or both branches into one row. The
            ' category column is carried in Z only for the filter below.
            cmd.CommandText = "SELECT DISTINCT Z.strVendName, Z.strVendDesc " _
                & "FROM (SELECT tblVendPayApproval.strVendName, tblVendors.strVendDesc, tblVendors.strVendCategory " _
                & "FROM tblVendPayApproval INNER JOIN tblVendors ON tblVendPayApproval.strVendName = tblVendors.strVendName " _
                & "INNER JOIN tblVendPayApprovalDT ON tblVendPayApprovalDT.lngVendPayApprovalID = tblVendPayApproval.lngVendPayApprovalID " _
                & "AND tblVendPayApprovalDT.bitPaid = 0 " _
                & "GROUP BY tblVendPayApproval.strVendName, tblVendors.strVendDesc, tblVendPayApproval.lngVendPayApprovalID, tblVendors.strVendCategory " _
                & "HAVING SUM(decOrgAmount) <> 0 " _
                & "UNION ALL " _
                & "SELECT tblVendPayApproval.strVendName, tblVendors.strVendDesc, tblVendors.strVendCategory " _
                & "FROM tblVendPayApproval INNER JOIN tblVendors ON tblVendPayApproval.strVendName = tblVendors.strVendName " _
                & "LEFT JOIN tblVendPayApprovalDT ON tblVendPayApprovalDT.lngVendPayApprovalID = tblVendPayApproval.lngVendPayApprovalID " _
                & "AND tblVendPayApprovalDT.bitPaid = 0 WHERE decPrepayment <> 0 AND bitPrepaymentUsed = 0 " _
                & "GROUP BY tblVendPayApproval.strVendName, tblVendors.strVendDesc, tblVendPayApproval.lngVendPayApprovalID, tblVendors.strVendCategory " _
                & "HAVING SUM(decOrgAmount) <> 0) Z"
            'if vendor category, restrict to only user's selection, else bp user, can see all
            If MainForm.blnBPToolsMode = False Then
                ' A category with no security rows is visible to everyone. A category that has
                ' security rows is visible only when one of them names the current user. The user
                ' name is passed as a parameter rather than pasted into the SQL.
                cmd.CommandText &= " WHERE strVendCategory IN (SELECT tblVendorCat.strVendCategory FROM tblVendorCat LEFT JOIN tblVendorCatSec ON tblVendorCat.strVendCategory = tblVendorCatSec.strVendCategory WHERE ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec WHERE tblVendorCatSec.strVendCategory = tblVendorCat.strVendCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec WHERE tblVendorCatSec.strVendCategory = tblVendorCat.strVendCategory), 0) > 0 AND tblVendorCatSec.strUserName = @SQUserName))"
                cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            End If

            Using rs As SqlDataReader = cmd.ExecuteReader
                While rs.Read
                    lvwNames.Items.Add(CStr(rs.Item(0))).SubItems.Add(CStr(rs.Item(1)))
                End While

                rs.Close()
            End Using

            ' The list was just cleared, so nothing is selected and this disables OK until the
            ' user picks a vendor.
            Call GoodToGo()

            Exit Sub

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            ' Finally runs even after the Exit Sub in Try or Catch, so BeginUpdate is always
            ' paired and the connection is closed. Errors while closing are swallowed so they
            ' cannot hide the original outcome.
            lvwNames.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking the list confirms the current selection just as the OK button does.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click, lvwNames.DoubleClick
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region "Check Box Functionality"
    Private Sub chkInactive_CheckedChanged(sender As Object, e As EventArgs)
        Call RefreshForm()
    End Sub
#End Region

#Region "Select All/Remove all vendors from Account Picker"
    ''' <summary>
    ''' Toggles between all and none. With 3 items and 3 selected, every item is deselected. With 2
    ''' of 3 selected, all three become selected.
    ''' </summary>
    Private Sub cmdSelectAll_Click(sender As System.Object, e As System.EventArgs) Handles cmdSelectAll.Click

        If lvwNames.Items.Count = 0 Then Exit Sub

        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each entry As ListViewItem In lvwNames.Items
                entry.Selected = False
            Next
        Else
            For Each entry As ListViewItem In lvwNames.Items
                entry.Selected = True
            Next
            lvwNames.Focus()
        End If

        Call GoodToGo()

    End Sub

#End Region

#Region "Button availability"
    Private Sub lvwAccounts_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        Call GoodToGo()
    End Sub

    Private Sub GoodToGo()
        If lvwNames.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub
#End Region

End Class
End Namespace
