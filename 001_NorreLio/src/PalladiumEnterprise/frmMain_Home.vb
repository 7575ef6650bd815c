' Serves the home form's quick-access menu and its Business Intelligence list of cubes, where each
' cube is a tblCubeViews row that links a display name to a database view whose name starts with
' "bi". LoadSQLViews fills the list and records where the custom cubes begin. The right-click menu
' uses that index and the user's rights to start an edit through MaintainViews or a delete. Each
' add, edit or delete runs in one transaction, and AmendCudeTracking writes a tracking row inside
' that same transaction. All queries share mSystemVariables.cn, which is opened on demand and
' closed again in each Finally block.
Imports System.Windows.Threading
Imports DevComponents.AdvTree
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmMain_Home
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index in lvwBusinessIntelligence.Items of the first custom cube, set by LoadSQLViews. When
    ''' there are no custom cubes it equals the item count, so no item counts as custom. The
    ''' right-click menu and the Previous button both read it.
    ''' </summary>
    Private customIndexStart As Integer
    Friend WithEvents dtpSessionDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lvwBusinessIntelligence As System.Windows.Forms.ListView
    ''' <summary>
    ''' Shown only from lvwBusinessIntelligence_MouseClick, after the edit and delete entries have
    ''' been enabled from the current user's rights.
    ''' </summary>
    Friend WithEvents mnuBI As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsBIUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsBIDelete As System.Windows.Forms.ToolStripMenuItem

#Region "Browse -> Quick Access"
    ''' <summary>
    ''' A quick-access item opens the processing form its Tag names without the "frm" prefix.
    ''' </summary>
    Private Sub lvwMenu_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMenu.ItemActivate
        ' Activation can fire with nothing selected, so the handler returns before reading
        ' SelectedItems(0).
        If Me.lvwMenu.SelectedItems.Count = 0 Then Exit Sub
        Try
            ' A terminated user gets no form.
            If Global.Palladium.ViewModels.HelperClasses.CommonFunction.UserIsTerminated() Then Exit Sub
            ' A Tag of "Sales" opens "frmSales".
            OpenModuleForm("frm" & CType(Me.lvwMenu.SelectedItems(0).Tag, String))
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub


#Region "Native SQL Views"

#Region "Business Intelligence - Reporting Dictionary"

#Region "User Action Subs"

    ''' <summary>
    ''' Manages one dialog session for a cube. With "NEW" it inserts rows, and with any other action
    ''' it edits the cube named by viewName and can step through neighbouring list items. It ends by
    ''' reloading the list, except when the first view query fails, where it exits early.
    ''' </summary>
    Private Sub MaintainViews(ByVal action As String, ByVal viewName As String)
99:
        ' A new dialog is built on every pass, including after the GoTo 99 jump for "add another",
        ' so each added cube starts from an empty form.
        Dim frmViews As New frmBISQLViews
        Try
            ' The connection is opened here and closed in the Finally below, so later steps must
            ' reopen it themselves.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmd As New SqlClient.SqlCommand("SELECT name FROM sys.views WHERE NAME LIKE 'bi%' ORDER BY name", mSystemVariables.cn)
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    ' Entries show without the two-character "bi" prefix: "biSales" lists as
                    ' "Sales". Saving adds the prefix back.
                    frmViews.cboViewName.Items.Add(CStr(dr(0)).Substring(2))
                End While
                dr.Close()
            End Using

            ' Clears the choice so that no view is preselected.
            frmViews.cboViewName.SelectedIndex = -1
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' The dialog is disposed here because the Exit Sub skips the disposal at the end of
            ' the method. The Finally still closes the connection.
            frmViews.Dispose()
            Exit Sub
        Finally
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try

        If action = "NEW" Then
            Do
100:
                ' Add Another exists only in add mode. A Retry result from the dialog later saves
                ' the cube and restarts the whole add sequence.
                frmViews.cmdAddAnother.Visible = True
                Dim dlgResult As DialogResult = frmViews.ShowDialog(Me)
                Select Case dlgResult
                    ' Cancel leaves without saving anything on this pass. Cubes saved on earlier
                    ' Retry passes stay committed.
                    Case DialogResult.Cancel
                        mSystemVariables.MainForm.RefreshAllForms()
                        Exit Do
                    Case Else
                        Dim securityCMD As New SqlClient.SqlCommand("SELECT strUserName FROM tblUsers", mSystemVariables.cn)
                        Dim UserTable As New DataTable
                        Dim adpt As New SqlClient.SqlDataAdapter(securityCMD)
                        ' The connection is closed at this point. Fill opens it for the query and
                        ' closes it again.
                        adpt.Fill(UserTable)
                        adpt.Dispose()

                        Dim response As DialogResult
                        ' Picks how tblUsersCubes rows are written: Yes makes the cube active for
                        ' all users and No makes it active only for the current user. Ignore, used
                        ' when tblUsers is empty, writes no rows. Tools mode always chooses Yes
                        ' and asks nothing.
                        If (UserTable.Rows.Count > 0) Then
                            If (mSystemVariables.MainForm.blnBPToolsMode) Then
                                response = DialogResult.Yes
                            Else
                                ' MsgBoxResult and DialogResult share the numeric values for Yes
                                ' and No, so the cast keeps the answer.
                                response = CType(MsgBox("Would You Like This Cube To Be Available To All Users?" & vbNewLine & vbNewLine & _
                                                  "This Can Be Changed In The User Maintenance By The Administrator.", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Apply To All"), DialogResult)
                            End If
                        Else
                            response = DialogResult.Ignore
                        End If

                        ' The transaction starts as Nothing so the Catch can tell whether
                        ' BeginTransaction was reached before it rolls back.
                        Dim trans As SqlClient.SqlTransaction = Nothing
                        Try
                            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                            trans = mSystemVariables.cn.BeginTransaction
                            ' The VALUES list has no column names, so it depends on tblCubeViews
                            ' having exactly these four columns in this order.
                            Dim cmd2 As New SqlClient.SqlCommand("INSERT INTO tblCubeViews VALUES (@SQstrViewName, @SQstrSQLViewName, @SQstrDesc, @SQbitCustomView)", mSystemVariables.cn, trans)
                            With frmViews
                                ' viewName takes the proper-cased name so the tracking row matches
                                ' the stored name. For example, "sales by region" becomes "Sales
                                ' By Region".
                                viewName = StrConv(.txtName.Text, VbStrConv.ProperCase)
                                cmd2.Parameters.AddWithValue("@SQstrViewName", StrConv(.txtName.Text, VbStrConv.ProperCase))
                                cmd2.Parameters.AddWithValue("@SQstrSQLViewName", String.Format("bi{0}", .cboViewName.Text))
                                cmd2.Parameters.AddWithValue("@SQstrDesc", StrConv(.txtDescription.Text, VbStrConv.ProperCase))
                                cmd2.Parameters.AddWithValue("@SQbitCustomView", .rdbCustomView.Checked)
                            End With
                            cmd2.ExecuteNonQuery()
                            If Not response = DialogResult.Ignore Then
                                For Each x As DataRow In UserTable.Rows
                                    Dim cmdCube As New SqlClient.SqlCommand("INSERT INTO tblUsersCubes VALUES (@SQstrUserName, @SQstrCubeName, @SQblnIsActive)", mSystemVariables.cn, trans)
                                    With frmViews
                                        cmdCube.Parameters.AddWithValue("@SQstrUserName", CStr(x(0)))
                                        cmdCube.Parameters.AddWithValue("@SQstrCubeName", .txtName.Text)
                                        ' Example with users A and B and current user A: Yes marks
                                        ' both rows active, and No marks A true and B false.
                                        If response = DialogResult.Yes Then
                                            cmdCube.Parameters.AddWithValue("@SQblnIsActive", 1)
                                        Else
                                            cmdCube.Parameters.AddWithValue("@SQblnIsActive", CStr(x(0)) = mSystemVariables.PL_oCurrentUser.UserName)
                                        End If
                                    End With
                                    cmdCube.ExecuteNonQuery()
                                Next
                            End If
                            ' The tracking row is written inside the same transaction, so it
                            ' commits with the cube or rolls back with it.
                            AmendCudeTracking(trans, viewName, mEnums.PL_CubeType.Added)
                            trans.Commit()

                            ' Leaving through GoTo still runs the Finally, which closes the
                            ' connection. The jump then rebuilds the view list for the next cube.
                            If (dlgResult = DialogResult.Retry) Then
                                frmViews.Dispose()
                                GoTo 99
                            Else
                                mSystemVariables.MainForm.RefreshAllForms()
                                Exit Do
                            End If
                        Catch ex As Exception
                            Try
                                If Not trans Is Nothing Then
                                    trans.Rollback()
                                End If
                            Catch
                            End Try
                            mSystemVariables.ErrorDialog.Show(ex, Me, False)
                            ' The same dialog is shown again with its entries intact, so the user
                            ' can correct them and retry.
                            Continue Do
                        Finally
                            Try
                                If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                                    mSystemVariables.cn.Close()
                                End If
                            Catch
                            End Try
                        End Try
                End Select
            Loop
        Else
            Do
101:
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                    ' The record is looked up by its current stored name. If no row matches, the
                    ' form keeps whatever it showed before.
                    Dim cmd As New SqlClient.SqlCommand("SELECT strViewName, strSQLViewName, strDesc, bitCustomView FROM tblCubeViews WHERE strViewName = @SQstrName", mSystemVariables.cn)
                    cmd.Parameters.AddWithValue("@SQstrName", viewName)
                    Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                        While dr.Read
                            With frmViews
                                .txtName.Text = CStr(dr(0))
                                ' The stored view name loses its "bi" prefix again to match the
                                ' combo entries.
                                .cboViewName.Text = CStr(dr(1)).Substring(2)
                                .txtDescription.Text = CStr(dr(2))
                                If CBool(dr(3)) Then
                                    .rdbCustomView.Checked = True
                                Else
                                    .rdbStandardView.Checked = True
                                End If
                            End With
                        End While
                        dr.Close()
                    End Using
                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Finally
                    Try
                        If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                            mSystemVariables.cn.Close()
                        End If
                    Catch
                    End Try
                End Try

                ' Edit mode reads SelectedItems(0), so it needs a selected list item.
                ' tsBIUpdate_Click ensures that exactly one is selected.
                With frmViews
                    .cmdPrevious.Visible = True
                    .cmdNext.Visible = True
                    ' Previous is hidden on the first custom item or the first item, and Next on the
                    ' last item. This keeps the Index - 1 and Index + 1 lookups below inside the list.
                    If lvwBusinessIntelligence.SelectedItems(0).Index = customIndexStart OrElse lvwBusinessIntelligence.SelectedItems(0).Index = 0 Then .cmdPrevious.Visible = False
                    If lvwBusinessIntelligence.SelectedItems(0).Index + 1 = lvwBusinessIntelligence.Items.Count Then .cmdNext.Visible = False
                End With

                ' In edit mode, Yes means save and go to the next item, No means save and go to
                ' the previous item, and any other result apart from Cancel means save and finish.
                Dim dlgResult As DialogResult = frmViews.ShowDialog(Me)
                Select Case dlgResult
                    Case DialogResult.Cancel
                        mSystemVariables.MainForm.RefreshAllForms()
                        Exit Do
                    Case Else
                        Dim trans As SqlClient.SqlTransaction = Nothing
                        Try
                            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                            trans = mSystemVariables.cn.BeginTransaction
                            ' The WHERE clause uses the old name, so the name itself can change in
                            ' this update.
                            Dim cmd2 As New SqlClient.SqlCommand("UPDATE tblCubeViews SET strViewName = @SQstrViewName, strSQLViewName = @SQstrSQLViewName, strDesc = @SQstrDesc, bitCustomView = @SQbitCustomView WHERE strViewName = @SQstrOldName", mSystemVariables.cn, trans)
                            With frmViews
                                ' Edited values are stored as typed. The add path converts them to
                                ' proper case first.
                                cmd2.Parameters.AddWithValue("@SQstrViewName", .txtName.Text)
                                cmd2.Parameters.AddWithValue("@SQstrSQLViewName", String.Format("bi{0}", .cboViewName.Text))
                                cmd2.Parameters.AddWithValue("@SQstrDesc", .txtDescription.Text)
                                cmd2.Parameters.AddWithValue("@SQbitCustomView", .rdbCustomView.Checked)
                                cmd2.Parameters.AddWithValue("@SQstrOldName", viewName)
                            End With
                            cmd2.ExecuteNonQuery()
                            AmendCudeTracking(trans, frmViews.txtName.Text, mEnums.PL_CubeType.Edited)
                            trans.Commit()

                            ' Reassigned only after the commit, so a failed save keeps the stored
                            ' name. Tracking logs the new name.
                            viewName = frmViews.txtName.Text

                            ' Example: with item 3 selected, Yes takes item 4's text as the next
                            ' viewName and selects item 4. The loop then loads that record. The
                            ' list still shows any renamed text until LoadSQLViews runs at the
                            ' end.
                            If (dlgResult = DialogResult.Yes) Then
                                viewName = lvwBusinessIntelligence.Items(lvwBusinessIntelligence.SelectedItems(0).Index + 1).Text
                                lvwBusinessIntelligence.Items(lvwBusinessIntelligence.SelectedItems(0).Index + 1).Selected = True
                            ElseIf (dlgResult = DialogResult.No) Then
                                ' Index - 1 stays valid because Previous is hidden at index 0 and
                                ' at customIndexStart.
                                viewName = lvwBusinessIntelligence.Items(lvwBusinessIntelligence.SelectedItems(0).Index - 1).Text
                                lvwBusinessIntelligence.Items(lvwBusinessIntelligence.SelectedItems(0).Index - 1).Selected = True
                            Else
                                mSystemVariables.MainForm.RefreshAllForms()
                                Exit Do
                            End If
                        Catch ex As Exception
                            Try
                                If Not trans Is Nothing Then
                                    trans.Rollback()
                                End If
                            Catch
                            End Try

                            mSystemVariables.ErrorDialog.Show(ex, Me, False)
                            ' viewName still holds the stored name at this point, so the
                            ' reload looks up that name.
                            Continue Do
                        Finally
                            Try
                                If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                                    mSystemVariables.cn.Close()
                                End If
                            Catch
                            End Try
                        End Try
                End Select
            Loop
        End If

102:
        ' Reached whenever either loop exits, including the Cancel path, so the list always
        ' reflects what was saved.
        frmViews.Dispose()
        LoadSQLViews()
    End Sub

    Private Sub lvwBusinessIntelligence_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        ' Only a right click on a selected item can open the menu.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If lvwBusinessIntelligence.SelectedItems.Count = 0 Then Exit Sub
            Dim lvw As ListViewItem = lvwBusinessIntelligence.SelectedItems(0)
            ' Outside tools mode, only custom cubes (index at or above customIndexStart) get the
            ' menu.
            If Not (mSystemVariables.MainForm.blnBPToolsMode OrElse lvw.Index >= customIndexStart) Then Exit Sub

            ' Items tagged NEW or REFRESH, in any letter case, get no menu.
            If Not (CStr(lvw.Tag).ToUpper = "NEW" Or CStr(lvw.Tag).ToUpper = "REFRESH") Then
                tsBIUpdate.Enabled = mSystemVariables.PL_oCurrentUser.BICubeEdit
                tsBIDelete.Enabled = mSystemVariables.PL_oCurrentUser.BICubeDelete
                mnuBI.Show(lvwBusinessIntelligence, e.Location)
            End If
        End If
    End Sub

    Private Sub tsBIUpdate_Click(sender As System.Object, e As System.EventArgs)
        ' Exactly one selected item is required, because MaintainViews edits a single name.
        If lvwBusinessIntelligence.SelectedItems.Count <> 1 Then Exit Sub
        Dim lvw As ListViewItem = lvwBusinessIntelligence.SelectedItems(0)
        MaintainViews("EDIT", lvw.Text)
    End Sub

    Private Sub tsBIDelete_Click(sender As System.Object, e As System.EventArgs)
        If lvwBusinessIntelligence.SelectedItems.Count <> 1 Then Exit Sub
        Dim lvw As ListViewItem = lvwBusinessIntelligence.SelectedItems(0)

        ' Answering No cancels the delete before any database work is done.
        If MsgBox("Are You Sure You Want To Delete The Selected Cube?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, _
                    String.Format("Delete {0}", lvw.Text)) = MsgBoxResult.No Then Exit Sub

        Dim trans As SqlClient.SqlTransaction = Nothing
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            trans = mSystemVariables.cn.BeginTransaction
            Dim cmd2 As New SqlClient.SqlCommand("delete from tblCubeViews where strViewName = @SQstrViewName", mSystemVariables.cn, trans)
            cmd2.Parameters.AddWithValue("@SQstrViewName", lvw.Text)
            cmd2.ExecuteNonQuery()
            ' The delete is tracked under the same name, in the same transaction.
            AmendCudeTracking(trans, lvw.Text, mEnums.PL_CubeType.Deleted)
            trans.Commit()
        Catch ex As Exception
            Try
                If Not trans Is Nothing Then
                    trans.Rollback()
                End If
            Catch
            End Try
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try

        ' The list is reloaded whether the delete succeeded or was rolled back.
        LoadSQLViews()
    End Sub

    ''' <summary>
    ''' Lists the cubes of tblCubeViews under Standard Cubes and then Custom Cubes; the first custom
    ''' cube's index is customIndexStart. The other groups' items stay.
    ''' </summary>
    Private Sub LoadSQLViews()
        Try
            ' Walking backwards keeps RemoveAt from shifting the items that are still to be
            ' checked.
            For i As Integer = lvwBusinessIntelligence.Items.Count - 1 To 0 Step -1
                Dim grp As ListViewGroup = lvwBusinessIntelligence.Items(i).Group
                If grp IsNot Nothing AndAlso (grp.Name = "lvgStandardViews" OrElse grp.Name = "lvgCustomViews") Then lvwBusinessIntelligence.Items.RemoveAt(i)
            Next
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' Sorting on bitCustomView puts standard cubes (0) before custom ones (1). That makes
            ' custom items the last block in the collection. Example: with 2 kept items, 3
            ' standard cubes and 2 custom cubes, the custom cubes sit at indices 5 and 6, and
            ' customIndexStart is 5.
            Dim cmd As New SqlClient.SqlCommand("SELECT strViewName, strDesc, bitCustomView FROM tblCubeViews ORDER BY bitCustomView, strViewName", mSystemVariables.cn)
            ' -1 marks that no custom cube has been seen yet, so only the first custom cube sets
            ' the index.
            customIndexStart = -1
            Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    Dim blnCustom As Boolean = CBool(rdr("bitCustomView"))
                    Dim item As ListViewItem = lvwBusinessIntelligence.Items.Add(CStr(rdr("strViewName")))
                    ' A null description gives an empty tooltip instead of a cast error.
                    item.ToolTipText = If(IsDBNull(rdr("strDesc")), "", CStr(rdr("strDesc")))
                    item.Group = lvwBusinessIntelligence.Groups(If(blnCustom, "lvgCustomViews", "lvgStandardViews"))
                    If blnCustom AndAlso customIndexStart = -1 Then customIndexStart = item.Index
                End While
            End Using
            ' With no custom cubes, the index is set to the item count. Example: 5 items give 5,
            ' so no index reaches it.
            If customIndexStart = -1 Then customIndexStart = lvwBusinessIntelligence.Items.Count
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Inserts one tracking row for an add, edit or delete on the caller's open transaction. The
    ''' intType column stores the enum's underlying value.
    ''' </summary>
    Private Sub AmendCudeTracking(ByRef trans As SqlClient.SqlTransaction, ByVal name As String, ByVal type As mEnums.PL_CubeType)
        Try
            ' Tools mode writes no tracking at all.
            If mSystemVariables.MainForm.blnBPToolsMode Then Exit Sub

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmdTrans As New SqlClient.SqlCommand("INSERT INTO tblCubeTracking (strViewName, strCubeName, dteSystemDate, strUserName, intType) values " & _
                                                      "(@strViewName, @strCubeName, @dteSystemDate, @strUserName, @intType)", mSystemVariables.cn, trans)
            cmdTrans.Parameters.AddWithValue("@strViewName", name)
            ' Cube views have no cube name, so this column is stored as NULL.
            cmdTrans.Parameters.AddWithValue("@strCubeName", DBNull.Value)
            cmdTrans.Parameters.AddWithValue("@dteSystemDate", Now())
            cmdTrans.Parameters.AddWithValue("@strUserName", mSystemVariables.PL_oCurrentUser.UserName)
            cmdTrans.Parameters.AddWithValue("@intType", type)
            cmdTrans.ExecuteNonQuery()
        Catch ex As Exception
            ' Errors are shown and caught here and never reach the caller, so the caller goes on
            ' to its commit.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the latest selectable session date each time the picker gets focus, so a change to the
    ''' company option applies without reloading the form.
    ''' </summary>
    Private Sub dtpSessionDate_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim cmd As New SqlClient.SqlCommand("SELECT bitSessionFuture FROM tblCoOpts", mSystemVariables.cn)
            ' If tblCoOpts has no rows, ExecuteScalar returns Nothing and CBool gives False, so
            ' the restricted branch runs.
            If CBool(cmd.ExecuteScalar) = False Then
                ' The Session Future has been turned off therefore Make sure that the max date is less that todays date
                If Date.Today > mSysVariables.dteSessionDate Then
                    dtpSessionDate.MaxDate = Date.Today
                Else
                    dtpSessionDate.MaxDate = mSysVariables.dteSessionDate
                End If
            Else
                ' When future sessions are allowed, the limit becomes the end of the current year.
                dtpSessionDate.MaxDate = mSysVariables.dteCurrentYearEnds
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub
#End Region

#End Region

#End Region

End Class
End Namespace
