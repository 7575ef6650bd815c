' Lets the user pick one or more vendors that have uncleared documents of type 2, showing each
' vendor's name and description in lvwNames. Loading the form fills the list through RefreshForm,
' which queries the shared connection cn and ends by calling GoodToGo. The fill, selection changes
' and the select-all toggle all pass through GoodToGo, so OK is enabled only while at least one
' row is selected. OK, a double-click on the list and Cancel close the form with the matching
' DialogResult.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPendingPQSetup

    Private Sub frmRptPendingPQSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The colon makes both statements part of the If, so the list is filled on load only when
        ' neither report option was already checked.
        If optDetail.Checked = False And optSummary.Checked = False Then optSummary.Checked = True : RefreshForm()

        'Following Code For Scalling****
        Dim ScreenHorResolution As Integer
        Dim ScreenVertResolution As Integer
        Using g As Graphics = CreateGraphics()
            ScreenHorResolution = CInt(g.DpiX)
            ScreenVertResolution = CInt(g.DpiY)
        End Using

        ' Font resizing runs only for a horizontal DPI strictly between 100 and 125. For example,
        ' 120 (125% scaling) qualifies, while 96 and 125 do not.
        If ScreenHorResolution > 100 And ScreenHorResolution < 125 Then
            Dim ListWithSizes As New List(Of String)
            Dim mm As New FontResize
            FontResize.ChangeFontSize(Me, ListWithSizes)
        End If
    End Sub

    Private Sub RefreshForm()

        Try
            ' cn is shared, so it is opened here only when needed and closed again in Finally.
            If cn.State <> ConnectionState.Open Then cn.Open()

            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            Dim cmd As New SqlCommand

            cmd.Connection = cn

            cmd.CommandText = "SELECT DISTINCT tblOrderDocP.strVendName, strVendDesc FROM tblOrderDocP INNER JOIN tblVendors ON tblVendors.strVendName = tblOrderDocP.strVendName WHERE (intDocType = 2) AND (bitCleared = 0)"

            ' Outside BPToolsMode, a vendor is listed only if its category has no security rows,
            ' or has a row naming the current user. The user name is passed as a parameter rather
            ' than joined into the SQL text.
            If MainForm.blnBPToolsMode = False Then
                cmd.CommandText &= " AND strVendCategory IN (SELECT tblVendorCat.strVendCategory FROM tblVendorCat LEFT JOIN tblVendorCatSec ON tblVendorCat.strVendCategory = tblVendorCatSec.strVendCategory WHERE ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec WHERE tblVendorCatSec.strVendCategory = tblVendorCat.strVendCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec WHERE tblVendorCatSec.strVendCategory = tblVendorCat.strVendCategory), 0) > 0 AND tblVendorCatSec.strUserName = @SQUserName))"
                cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            End If

            ' ORDER BY has to be appended last, after the optional filter.
            cmd.CommandText &= " ORDER BY tblOrderDocP.strVendName"

            Using dr As SqlDataReader = cmd.ExecuteReader()

                While dr.Read

                    lvwNames.Items.Add(CStr(dr(0))).SubItems.Add(CStr(dr(1)))

                End While
                dr.Close()
            End Using

            GoodToGo()

        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)

        Finally
            ' EndUpdate runs whether or not the fill succeeded. A failure while closing is
            ' swallowed so it cannot replace the error already reported.
            lvwNames.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try

        End Try

    End Sub


    ''' <summary>
    ''' Double-clicking a row also accepts the dialog.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click, lvwNames.DoubleClick
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then Exit Sub
        ' This works as a toggle: when every row is already selected, all rows are cleared;
        ' otherwise all rows are selected.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each lvwList As ListViewItem In lvwNames.Items : lvwList.Selected = False : Next
        Else
            For Each lvwList As ListViewItem In lvwNames.Items : lvwList.Selected = True : Next
            lvwNames.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub


#Region "Validation Routines"

    Private Sub GoodToGo()
        'This routine checks to see if the user has
        'selected a row in the listview.  If a row
        'has been selected, the OK button is enabled.
        'otherwise, the OK button is disabled.
        If lvwNames.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If

        OK_Button.Enabled = True
    End Sub

#End Region

End Class
End Namespace
