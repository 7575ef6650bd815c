' Moves manufacturing jobs from one work centre to another and logs each move. On load, both
' work-centre lists are filled with the codes of active centres and the first From entry is
' selected, which raises SelectedIndexChanged and fills the job list for that centre. Pressing
' Update validates the selections. It then, in one transaction, moves each checked job that has an
' operation at the target centre, writes a transfer record for it, commits, and reloads the job
' list. Each method opens cn only when it is not already open and closes it again in its Finally
' block.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmManufactureTransferJobs

    ''' <summary>
    ''' Fills the lists first, then rescales fonts only for a narrow band of horizontal DPI values.
    ''' </summary>
    Private Sub frmManufactureTransferJobs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Load the Form.
        LoadTheForm()

        ' Resize form depending on the monitor DPI resolution.
        Dim intDPI As Integer = 0
        Dim intDPIY As Integer
        Using g As Graphics = Me.CreateGraphics()
            intDPI = CInt(g.DpiX)
            intDPIY = CInt(g.DpiY)
        End Using

        ' Both bounds are exclusive, so a DpiX of 120 triggers the resize while 96 and 144 leave
        ' the form unchanged; the empty list means no control is exempt.
        If intDPI > 100 And intDPI < 125 Then
            Dim lstExemptions As New List(Of String)
            Dim objFontResize As New FontResize
            FontResize.ChangeFontSize(Me, lstExemptions)
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Close the Form.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any change of source centre rebuilds the job list, so checks made before the change are
    ''' lost.
    ''' </summary>
    Private Sub cboWorkCentreFrom_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboWorkCentreFrom.SelectedIndexChanged
        RefreshForm()
    End Sub

    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        UpdateWorkCentre()
    End Sub

    ''' <summary>
    ''' Loads the same active work-centre codes into both combo boxes in code order, so From and To
    ''' always offer the same choices.
    ''' </summary>
    Private Sub LoadTheForm()
        ' ***
        ' *** Load Form.
        ' ***

        Dim objCmd As SqlClient.SqlCommand
        Dim strSQLString As String
        Dim objException As Exception

        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            strSQLString = "SELECT strWCCode FROM tblManWorkCentre " & _
                                "WHERE bitInactive = 0 " & _
                                "ORDER BY strWCCode"
            objCmd = New SqlClient.SqlCommand(strSQLString, cn)
            Using objData As SqlClient.SqlDataReader = objCmd.ExecuteReader()
                While objData.Read
                    ' CStr fails on a NULL code, which would stop the load at that row and show
                    ' the error with the lists partly filled.
                    cboWorkCentreFrom.Items.Add(CStr(objData.Item(0)))
                    cboWorkCentreTo.Items.Add(CStr(objData.Item(0)))
                End While
                objData.Close()
            End Using

            ' Selecting index 0 raises SelectedIndexChanged, so RefreshForm runs here inside this
            ' Try and closes cn in its own Finally before this method's Finally runs.
            If cboWorkCentreFrom.Items.Count > 0 Then
                cboWorkCentreFrom.SelectedIndex = 0
            End If

        Catch ex As Exception
            objException = ex
            ErrorDialog.Show(objException, Me, False)
        Finally
            Try
                ' The state check matters because the nested RefreshForm may already have closed
                ' the connection.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
                ' ***
                ' *** Do Nothing.
                ' ***
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the job list from the jobs whose work-centre code equals the current From text,
    ''' with one row per job.
    ''' </summary>
    Private Sub RefreshForm()
        ' ***
        ' *** Refresh Form.
        ' ***

        Dim objItem As ListViewItem
        Dim objCmd As SqlClient.SqlCommand
        Dim strSQLString As String
        Dim objException As Exception

        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' BeginUpdate suspends redrawing while rows are added; EndUpdate in Finally restores
            ' it even when the query fails partway.
            lvwJobs.BeginUpdate()
            lvwJobs.Items.Clear()

            strSQLString = "SELECT strJBDocID, dteJournalDate, strReference, strWCCode, intType " & _
                            "FROM tblManJob " & _
                            "WHERE strWCCode = @SQWCCode"
            objCmd = New SqlClient.SqlCommand(strSQLString, cn)
            ' The parameter carries the combo text rather than an index, so the list always
            ' matches the visible code.
            objCmd.Parameters.AddWithValue("@SQWCCode", cboWorkCentreFrom.Text)
            Using objData As SqlClient.SqlDataReader = objCmd.ExecuteReader()
                While objData.Read
                    objItem = lvwJobs.Items.Add(CStr(objData.Item(0)))
                    objItem.SubItems.Add(Format(CDate(objData.Item(1)), "SHORT DATE"))
                    objItem.SubItems.Add(CStr(objData.Item(2)))
                    objItem.SubItems.Add(CStr(objData.Item(3)))
                    ' Maps the stored job type to a status column; a value outside 0 to 3 adds no
                    ' status sub-item, leaving that row's column blank.
                    Select Case CInt(objData.Item(4))
                        Case 1
                            objItem.SubItems.Add("Closed")
                        Case 2
                            objItem.SubItems.Add("Partially Closed")
                        Case 3
                            objItem.SubItems.Add("Work In Progress")
                        Case 0
                            objItem.SubItems.Add("Open")
                    End Select
                End While
                objData.Close()
            End Using

        Catch ex As Exception
            objException = ex
            ErrorDialog.Show(objException, Me, False)
        Finally
            lvwJobs.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
                ' ***
                ' *** Do Nothing.
                ' ***
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Runs in two phases: input checks that abort with a message, then the transactional move of
    ''' every checked job, followed by a list refresh only on success.
    ''' </summary>
    Private Sub UpdateWorkCentre()
        ' ***
        ' *** Update Work Centre.
        ' ***

        Dim objItem As ListViewItem
        Dim objTrans As SqlClient.SqlTransaction
        Dim objCmdCheck1 As SqlClient.SqlCommand
        Dim objCmdCheck2 As SqlClient.SqlCommand
        Dim objCmdUpdate As SqlClient.SqlCommand
        Dim objCmdInsert As SqlClient.SqlCommand
        Dim strSQLString As String
        Dim intType As Integer = 0
        Dim intNumUpdated As Long
        Dim objException As Exception

        ' ***
        ' *** Do Checks First.
        ' ***

        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Each check throws an InvalidUserOperationException so the Catch below shows the
            ' message; Exit Sub there stops the update, while Finally still closes cn.
            If cboWorkCentreFrom.SelectedIndex = -1 Then
                Throw New InvalidUserOperationException("No From Work Centre has been Selected.")
            End If

            If cboWorkCentreTo.SelectedIndex = -1 Then
                Throw New InvalidUserOperationException("No To Work Centre has been Selected.")
            End If

            ' The comparison ignores case, so "wc1" and "WC1" count as the same centre and are
            ' rejected.
            If StrComp(cboWorkCentreFrom.Text, cboWorkCentreTo.Text, CompareMethod.Text) = 0 Then
                Throw New InvalidUserOperationException("To Work Centre cannot be the same as From Work Centre.")
            End If

            If lvwJobs.CheckedItems.Count = 0 Then
                Throw New InvalidUserOperationException("No Job Numbers have been Selected.")
            End If

        Catch ex As Exception
            objException = ex
            ErrorDialog.Show(objException, Me, False)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
                ' ***
                ' *** Do Nothing.
                ' ***
            End Try
        End Try

        ' ***
        ' *** Make Updates.
        ' ***

        objTrans = Nothing

        ' All reads and writes share one transaction, so a failure on any job also undoes the jobs
        ' already moved in this run.
        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            objTrans = cn.BeginTransaction()
            intNumUpdated = 0

            strSQLString = "SELECT intType " & _
                            "FROM tblManJob " & _
                            "WHERE strJBDocID = @SQJBDocID"
            ' The four commands are built once, bound to the transaction, and reused; each loop
            ' pass clears and re-adds their parameters.
            objCmdCheck1 = New SqlClient.SqlCommand(strSQLString, cn, objTrans)

            strSQLString = "UPDATE tblManJob " & _
                            "SET strWCCode = @SQWCCode " & _
                            "WHERE strJBDocID = @SQJBDocID"
            objCmdUpdate = New SqlClient.SqlCommand(strSQLString, cn, objTrans)

            strSQLString = "INSERT INTO tblManJobTransfer " & _
                                "(strJBDocID, dteSystemDate, strUserName, strWCCodeFrom, strWCCodeTo, intType) " & _
                                "VALUES (@SQJBDocID, @SQSystemDate, @SQUserName, @SQWCCodeFrom, @SQWCCodeTo, @SQType)"
            objCmdInsert = New SqlClient.SqlCommand(strSQLString, cn, objTrans)

            strSQLString = "SELECT COUNT(lngID) FROM tblManJobOp " & _
                            "WHERE strJBDocID = @SQJBDocID AND strWCCode = @SQWCCodeTo"
            objCmdCheck2 = New SqlClient.SqlCommand(strSQLString, cn, objTrans)

            ' Example: with three checked jobs, one of them lacking an operation at the target
            ' centre, that job gets a message and is skipped, the other two are moved, and the
            ' summary shows Updated (2).
            For Each objItem In lvwJobs.CheckedItems
                ' ***
                ' *** Check Job is Valid for To Work Centre.
                ' ***

                objCmdCheck2.Parameters.Clear()
                objCmdCheck2.Parameters.AddWithValue("@SQJBDocID", objItem.Text)
                objCmdCheck2.Parameters.AddWithValue("@SQWCCodeTo", cboWorkCentreTo.Text)
                ' A job is eligible only if tblManJobOp has at least one row for it at the
                ' destination centre.
                If CInt(objCmdCheck2.ExecuteScalar()) = 0 Then
                    MessageBox.Show(String.Format("The To Work Centre ({0}) does not exist for Job Number ({1}), and will be excluded while Updating.", _
                                                  cboWorkCentreTo.Text, objItem.Text), _
                                    Application.ProductName, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Information)
                Else

                    ' ***
                    ' *** Retrieve Type.
                    ' ***

                    objCmdCheck1.Parameters.Clear()
                    objCmdCheck1.Parameters.AddWithValue("@SQJBDocID", objItem.Text)
                    ' The type is read inside the transaction so the transfer record stores the
                    ' job's type as it stood at the moment of the move.
                    intType = CInt(objCmdCheck1.ExecuteScalar())

                    ' ***
                    ' *** Update tblManJob Table.
                    ' ***

                    objCmdUpdate.Parameters.Clear()
                    objCmdUpdate.Parameters.AddWithValue("@SQJBDocID", objItem.Text)
                    objCmdUpdate.Parameters.AddWithValue("@SQWCCode", cboWorkCentreTo.Text)
                    objCmdUpdate.ExecuteNonQuery()

                    ' ***
                    ' *** Update tblManJobTransfer Table.
                    ' ***

                    objCmdInsert.Parameters.Clear()
                    objCmdInsert.Parameters.AddWithValue("@SQJBDocID", objItem.Text)
                    ' Date.Today carries no time part, so transfers on the same day share the same
                    ' system date.
                    objCmdInsert.Parameters.AddWithValue("@SQSystemDate", Date.Today)
                    objCmdInsert.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                    objCmdInsert.Parameters.AddWithValue("@SQWCCodeFrom", cboWorkCentreFrom.Text)
                    objCmdInsert.Parameters.AddWithValue("@SQWCCodeTo", cboWorkCentreTo.Text)
                    ' The From code comes from the combo, not the job row, which matches because
                    ' the list only holds jobs at that centre.
                    objCmdInsert.Parameters.AddWithValue("@SQType", intType)
                    objCmdInsert.ExecuteNonQuery()

                    ' ***
                    ' *** Increment Counter.
                    ' ***

                    intNumUpdated += CLng(1)
                End If
            Next objItem

            ' Commit happens once after the loop; nothing is visible to other connections until
            ' every checked job has been processed.
            objTrans.Commit()

            ' ***
            ' *** Inform User of what has been Completed.
            ' ***

            MessageBox.Show(String.Format("Completed Successfully: Updated ({0})", intNumUpdated), _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)

            ' Clearing the To selection makes the user choose a destination again before the next
            ' update.
            cboWorkCentreTo.SelectedIndex = -1

        Catch ex As Exception
            objException = ex
            Try
                ' Rollback is wrapped in its own Try so a rollback failure cannot replace the
                ' original error shown to the user.
                If objTrans IsNot Nothing Then
                    objTrans.Rollback()
                End If
            Catch
                ' ***
                ' *** Do Nothing.
                ' ***
            End Try
            ErrorDialog.Show(objException, Me, False)
            ' Leaving here skips the final RefreshForm, so after a failure the list and its checks
            ' stay as they were.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
                ' ***
                ' *** Do Nothing.
                ' ***
            End Try
        End Try

        ' ***
        ' *** Refresh Form.
        ' ***

        RefreshForm()

    End Sub

End Class
End Namespace
