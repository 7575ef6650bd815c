' Lets the user pick which PO approval groups a pending-approvals report covers, and returns the
' choice through PL_PO_ReportString. On load, "All" is checked by default and RefreshForm fills
' lvwNames with group names from the database, keeping a copy in lstGroupData. The search box then
' filters lvwNames against that copy without going back to the database. Each option or selection
' change calls GoodToGo, which keeps OK_Button enabled only when the current choice can produce a
' report string.
Imports Palladium.ViewModels
Imports NorreLio.PalladiumEnterprise.ClPOApprovers
Imports C1.Win.C1List
Imports C1.Win.C1Command

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPendingPOApprovalsSetup

    ''' <summary>
    ''' Full list of group names from the last RefreshForm, used to rebuild lvwNames when the search
    ''' text changes.
    ''' </summary>
    Private lstGroupData As New List(Of String)

    Private Sub frmRptPendingPOSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Runs only when no option is checked yet, so "All" becomes the default before the list is
        ' loaded.
        If Me.optSelection.Checked = False And Me.optAll.Checked = False And Me.optSearch.Checked = False Then
            optAll.Checked = True
            OK_Button.Enabled = True
            RefreshForm()
        End If


        'Check if the computer is running at DPI higher than 100%
        Dim intDPI As Integer
        Using g As Graphics = Me.CreateGraphics()
            intDPI = g.DpiX
            Dim intDPI_Y As Integer = g.DpiY
        End Using

        'If the resolution is more than 100%DPI, scale all the Font sizes
        If (100 < intDPI) And (125 > intDPI) Then
            Dim lstExceptions As List(Of String) = New List(Of String)
            Dim ObjResizeFont As FontResize = New FontResize
            FontResize.ChangeFontSize(Me, lstExceptions)
        End If

    End Sub


    Private Sub RefreshForm()
        Try

            ' The shared connection is opened only if needed. The Finally block closes it again.
            If cn.State <> ConnectionState.Open Then cn.Open()

            lvwNames.BeginUpdate()

            lvwNames.Items.Clear()
            lstGroupData.Clear()

            Dim strSql As String
            Dim clInfo As New ClPOApprovers
            Dim rst As New DataTable

            ' Loads the distinct groups that have approval rows linked to orders whose bitCleared
            ' is 0, so only groups with pending orders are offered.
            rst = clInfo.GetDBRecordsasDataset("SELECT DISTINCT strGroupName FROM tblPQApprovalsGroup " &
                                               "INNER JOIN tblOrdersDocP_POApprovals ON tblOrdersDocP_POApprovals.intGroupId = tblPQApprovalsGroup.ID " &
                                               "INNER JOIN tblOrderDocP ON tblOrdersDocP_POApprovals.strOrdPDocID = tblOrderDocP.strOrdPDocID " &
                                               "WHERE tblOrderDocP.bitCleared = 0")

            Dim i As Integer
            i = 0

            For i = 0 To rst.Rows.Count - 1

                Me.lvwNames.Items.Add(rst.Rows(i).Item("strGroupName"))

                lstGroupData.Add(CStr(rst.Rows(i).Item("strGroupName")))

            Next i

            lvwNames.Scrollable = True
            ' The list starts disabled because "All" is the default option.
            ' optSelection_CheckedChanged or a search enables it.
            lvwNames.Enabled = False
            GoodToGo()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Paired with BeginUpdate so the list redraws even when the query fails.
            lvwNames.EndUpdate()

            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try


        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        Dim itm As ListViewItem

        If lvwNames.Items.Count <> 0 Then

            ' Acts as a toggle: when every item is already selected, the button clears the
            ' selection instead.
            If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then


                ' Deselect All item if All items are selected
                For Each itm In lvwNames.Items
                    itm.Selected = False
                Next
            Else
                ' Select all Items
                For Each itm In lvwNames.Items
                    itm.Selected = True
                Next
                lvwNames.Focus()
            End If


            GoodToGo()
        End If
    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' With "All" checked, OK needs at least one listed group. Otherwise it needs at least one
    ''' selected item.
    ''' </summary>
    Private Sub GoodToGo()
        If optAll.Checked = True Then
            If lvwNames.Items.Count > 0 Then
                OK_Button.Enabled = True
            Else
                OK_Button.Enabled = False

            End If
        Else
            If lvwNames.SelectedItems.Count = 0 Then

                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True

            End If
        End If
    End Sub

    Private Sub optSelection_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelection.CheckedChanged

        If optSelection.Checked = True Then
            lvwNames.Enabled = True

        Else
            lvwNames.Enabled = False
            GoodToGo()
        End If


        ' Clearing the text raises txtSearch_TextChanged, so RefreshData("") restores the full
        ' group list.
        txtSearch.Enabled = False
        txtSearch.Text = String.Empty


    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        GoodToGo()
        txtSearch.Enabled = False
        txtSearch.Text = String.Empty
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim lvwItem As ListViewItem
        Dim iLen As Integer

        If optAll.Checked = True Then
            ' "All" is written as a keyword rather than a list of group names.
            PL_PO_ReportString = "All"
        Else

            PL_PO_ReportString = ""
            For Each lvwItem In Me.lvwNames.SelectedItems


                ' Each name is wrapped in single quotes with embedded quotes doubled. For example,
                ' O'Brien becomes 'O''Brien'.
                PL_PO_ReportString = PL_PO_ReportString & "'" & Replace(lvwItem.Text, "'", "''") & "' , "

            Next
            ' Removes the trailing ", " added after the last name. For example, "'A' , 'B' , "
            ' becomes "'A' , 'B' " with one space left at the end. GoodToGo keeps OK disabled
            ' unless at least one item is selected, so the string is never empty here.
            iLen = PL_PO_ReportString.Length - 2

            'An extra comma is trimmed at the end of the string
            PL_PO_ReportString = Mid(PL_PO_ReportString, 1, iLen)

        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub optSearch_CheckedChanged(sender As Object, e As EventArgs) Handles optSearch.CheckedChanged
        ' Only enables the box. Filtering happens in RefreshData as the text changes.
        txtSearch.Enabled = True
    End Sub


    ''' <summary>
    ''' Rebuilds lvwNames from lstGroupData, so any earlier selection is lost on each keystroke.
    ''' </summary>
    Private Sub RefreshData(ByVal strSearchGroup As String)

        Dim lstGroup = lstGroupData

        If Not String.IsNullOrWhiteSpace(strSearchGroup) Then

            strSearchGroup = strSearchGroup.ToLower().Trim()

            lvwNames.Enabled = True

            'Get the List Count

            Dim iCount As Integer

            lvwNames.Items.Clear()

            For iCount = 0 To lstGroupData.Count - 1
                Dim strGroupName As String = lstGroupData(iCount)
                ' Matching is a case-insensitive substring test on trimmed text. For example, "ad"
                ' matches "Admin Group".
                If strGroupName.ToLower().Trim().Contains(strSearchGroup) Then

                    Dim lvwItem1 As ListViewItem
                    lvwItem1 = lvwNames.Items.Add(lstGroupData(iCount))

                End If
            Next

        Else

            ' With empty search text, the list's enabled state follows the option buttons again.
            If optAll.Checked Then
                lvwNames.Enabled = False
            Else
                lvwNames.Enabled = True
            End If

            lvwNames.Items.Clear()

            Dim iCount As Integer
            For iCount = 0 To lstGroupData.Count - 1

                Dim lvwItem1 As ListViewItem
                lvwItem1 = lvwNames.Items.Add(lstGroupData(iCount))
            Next

        End If


    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        RefreshData(txtSearch.Text)
    End Sub

    Private Sub Grid_Doubleclick(sender As Object, e As EventArgs) Handles lvwNames.DoubleClick
        ' A double-click runs the same path as OK, but only when GoodToGo has enabled OK_Button.
        If OK_Button.Enabled Then
            OK_Button_Click(sender, e)
        End If
    End Sub
End Class
End Namespace
