' Reloads the projects list view from the database and keeps the user's place in it. It remembers
' the selected row, opens the shared connection if needed and runs one of two queries depending on
' the inactive toggle. It adds one row per project showing number, name, customer with
' description, begin and completion dates, and status text with an icon, then reselects the old
' position. Failures go to the shared error dialog, and the list view's update batch and the
' connection are closed at the end either way.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmProjects

    ''' <summary>
    ''' The selection is restored by position rather than by project number, so rows added or
    ''' removed ahead of it can move the highlight to a neighbouring project.
    ''' </summary>
    Sub RefreshForm()
        Dim iIndex As Integer = -1
        If lvwProjects.SelectedItems.Count > 0 Then
            iIndex = lvwProjects.SelectedItems(0).Index
        End If
        Try
            ' The Finally block closes the connection whatever its state on entry, so a caller
            ' that had it open will find it closed afterwards.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Start Updating the listview
            lvwProjects.BeginUpdate()
            ' Clearing inside BeginUpdate avoids a repaint per added item, and the EndUpdate in
            ' Finally turns drawing back on even when the query throws.
            lvwProjects.Items.Clear()

            ' Create Command Object
            Dim cmSelect As New SqlCommand
            ' Create the Command Objects SQL String
            cmSelect.Connection = cn
            ' Unchecked lists only rows with intStatus below 20; checked drops the filter and
            ' lists every project.
            If btnInactive.Checked = False Then
                ' Each project's customer must match at most one customer row;
                ' otherwise the read fails and the error dialog shows only the rows read so far.
                cmSelect.CommandText = "SELECT strProjNumber, strProjName,strCustName,(SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblProjects.strCustName),dteBegins, dteActComplete, intStatus FROM tblProjects WHERE intStatus < 20 ORDER BY strProjNumber"
            Else
                cmSelect.CommandText = "SELECT strProjNumber, strProjName,strCustName,(SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblProjects.strCustName),dteBegins, dteActComplete, intStatus FROM tblProjects ORDER BY strProjNumber"
            End If
            ' Create the data Object and analyse the data
            Using dr As SqlDataReader = cmSelect.ExecuteReader
                While dr.Read
                    Dim itmX As ListViewItem
                    ' For Every Record read
                    ' Create New ListItem with the first element of the record
                    itmX = lvwProjects.Items.Add(CStr(dr(0)))
                    ' Add the second element to the listview
                    itmX.SubItems.Add(CStr(dr(1)))
                    ' Fix the custname to be actaul customer...
                    itmX.SubItems.Add(CStr(dr(2)) & " " & If(dr.IsDBNull(3), "", CStr(dr(3))))
                    ' A missing begin or completion date becomes a " --- " placeholder, so every
                    ' row keeps the same column count; present dates use the system short date
                    ' format.
                    If dr.IsDBNull(4) = False Then
                        itmX.SubItems.Add(Format(CDate(dr(4)), "SHORT DATE"))
                    Else
                        itmX.SubItems.Add(" --- ")
                    End If
                    If dr.IsDBNull(5) = False Then
                        itmX.SubItems.Add(Format(CDate(dr(5)), "SHORT DATE"))
                    Else
                        itmX.SubItems.Add(" --- ")
                    End If
                    ' Evaluate The Proper Status...
                    Select Case CType(CInt(dr(6)), mEntEnums.PL_ProjectStatus)
                        ' Image 0 marks the open statuses and image 1 marks Closed, Completed, Not
                        ' Accepted and Terminated; unrecognised values show "UNKNOWN" and keep the
                        ' item's default image.
                        Case mEntEnums.PL_ProjectStatus.BidSubmitted
                            itmX.SubItems.Add("Bid Submitted")
                            itmX.ImageIndex = 0
                        Case mEntEnums.PL_ProjectStatus.Accepted
                            itmX.SubItems.Add("Accepted")
                            itmX.ImageIndex = 0
                        Case mEntEnums.PL_ProjectStatus.InProgress
                            itmX.SubItems.Add("In Progress")
                            itmX.ImageIndex = 0
                        Case mEntEnums.PL_ProjectStatus.Delayed
                            itmX.SubItems.Add("Delayed")
                            itmX.ImageIndex = 0
                        Case mEntEnums.PL_ProjectStatus.Waiting
                            itmX.SubItems.Add("Waiting")
                            itmX.ImageIndex = 0
                        Case mEntEnums.PL_ProjectStatus.Retainage
                            itmX.SubItems.Add("Retainage")
                            itmX.ImageIndex = 0
                        Case mEntEnums.PL_ProjectStatus.Closed
                            itmX.SubItems.Add("Closed")
                            itmX.ImageIndex = 1
                        Case mEntEnums.PL_ProjectStatus.CompletedNotClosed
                            itmX.SubItems.Add("Completed")
                            itmX.ImageIndex = 1
                        Case mEntEnums.PL_ProjectStatus.NotAccepted
                            itmX.SubItems.Add("Not Accepted")
                            itmX.ImageIndex = 1
                        Case mEntEnums.PL_ProjectStatus.Terminated
                            itmX.SubItems.Add("Terminated")
                            itmX.ImageIndex = 1
                        Case Else
                            itmX.SubItems.Add("UNKNOWN")
                    End Select
                End While
                ' close the reader
                dr.Close()
            End Using
            ' Problems while restoring the selection are swallowed here, so they never reach the
            ' error dialog.
            Try
                ' If it cannot find index value it throws exception
                If iIndex <> -1 Then
                    ' Resolve if the list is less than the index
                    If lvwProjects.Items.Count <> 0 Then
                        ' Clamp to the last row when the list has shrunk, for example an old index
                        ' of 7 with only 5 rows now selects index 4.
                        If iIndex > lvwProjects.Items.Count - 1 Then
                            iIndex = lvwProjects.Items.Count - 1
                        End If
                        lvwProjects.Items.Item(iIndex).Selected = True
                        ' Scrolling to the bottom first and then back to the selected row leaves
                        ' that row near the top of the view rather than at its bottom edge.
                        lvwProjects.EnsureVisible(lvwProjects.Items.Count - 1)
                        lvwProjects.EnsureVisible(iIndex)
                    End If
                End If
            Catch
            End Try
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwProjects.EndUpdate()
            ' Errors raised while closing are swallowed so that cleanup never throws out of
            ' RefreshForm.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

End Class
End Namespace
