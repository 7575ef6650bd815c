Option Compare Text

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmProjects
    Inherits System.Windows.Forms.Form

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        'Remove the selected Item
        If lvwProjects.SelectedItems.Count = 0 Then Exit Sub

        ' Any answer but Yes leaves the project untouched.
        If MessageBox.Show("Are you sure you wish to remove this Project?" & vbNewLine & "Please be advised that all Project Allocations to Documents will also be Removed." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        ' Store the Text
        Dim SQProjID As String = lvwProjects.SelectedItems(0).Text

        Try
            ' Opens the shared connection only when needed; the Finally block closes it whether or
            ' not the delete worked.
            If Not cn.State = ConnectionState.Open Then cn.Open()
            'Removes the Selected Item from the Database
            Dim cm As New SqlClient.SqlCommand("DELETE FROM tblProjects WHERE strProjNumber = @SQProjID", cn)
            cm.Parameters.AddWithValue("@SQProjID", SQProjID)
            cm.ExecuteNonQuery()

            ' Refresh all forms 
            MainForm.RefreshAllForms()

            If NorreLio.Palladium.Common.Settings.mSysVariables.PL_VPNModeOn Then
                ' Refresh the Environment  
                RefreshForm()
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Errors while closing are swallowed so they never hide the error already shown.
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub
    Private Sub lvwProjects_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwProjects.ItemActivate
        ' Double-click or Enter on a row goes through the Edit button's handler.
        btnEdit.PerformClick()
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        clCommon.BackToHome(Me)
    End Sub

    Private Sub lvwProjects_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwProjects.KeyDown
        If e.KeyCode = Keys.Delete And btnDelete.Enabled Then
            If lvwProjects.SelectedItems.Count = 0 Then Exit Sub
            ' This prompt comes before the one in btnDelete_Click, so the Delete key asks twice.
            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            Else
                btnDelete.PerformClick()
            End If
        End If
    End Sub

    Private Sub btnInactive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInactive.Click
        RefreshForm()
    End Sub


#Region " Searching "
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Searches on every keystroke.
        DoSearch()
    End Sub
    ' Search for an entry in the lvwProjects control
    Private Sub DoSearch(Optional ByVal SearchText As String = "", Optional ByVal ExactMatch As Boolean = False)
        ' Case-insensitive match on the project number (first column) or name (second column); the
        ' first row that matches is selected and the loop stops. Errors, such as a row without a
        ' second column, are ignored.
        Dim ctr As Integer

        ' Do not search if there is no text
        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub

        ' *** Find out what we are searching for. If the user supplied a parameter then use
        ' That text to search on. If not then use the text from the search box.
        If Len(SearchText) > 0 Then
            SearchText = SearchText
        Else
            SearchText = txtSearch.Text
        End If
        ' ================================================

        ' *** Ok so now do the search ***
        Try
            With lvwProjects
                For ctr = 0 To .Items.Count - 1 Step 1
                    With .Items(ctr)
                        If ExactMatch Then
                            ' Match on the text in the search box entirely
                            If StrComp(SearchText, .Text, CompareMethod.Text) = 0 Then
                                ' Select the item we found
                                .Selected = True
                                ' Scrolling to the last row first makes the next EnsureVisible
                                ' scroll back up, so the match lands at the top of the view
                                ' instead of the bottom edge.
                                lvwProjects.EnsureVisible(lvwProjects.Items.Count - 1)
                                'Project Number Only
                                .EnsureVisible()
                                Exit For
                            End If
                            ' Also search on the second column
                            If StrComp(SearchText, .SubItems(1).Text, CompareMethod.Text) = 0 Then
                                ' Select the item we found
                                .Selected = True
                                lvwProjects.EnsureVisible(lvwProjects.Items.Count - 1)
                                .EnsureVisible()
                                Exit For
                            End If
                        Else
                            ' Match on the text in the search box. 
                            If StrComp(SearchText, Mid(.Text, 1, Len(SearchText)), CompareMethod.Text) = 0 Then
                                ' Select the item we found
                                .Selected = True
                                lvwProjects.EnsureVisible(lvwProjects.Items.Count - 1)
                                'Project Number Only
                                .EnsureVisible()
                                Exit For
                            End If
                            ' Also search on the second column which has Project Name
                            If StrComp(SearchText, Mid(.SubItems(1).Text, 1, Len(SearchText)), CompareMethod.Text) = 0 Then
                                ' Select the item we found
                                .Selected = True
                                lvwProjects.EnsureVisible(lvwProjects.Items.Count - 1)
                                .EnsureVisible()
                                Exit For
                            End If
                        End If

                    End With
                Next
            End With
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
End Namespace
