' Handles the work order form's window events, toolbar and menu commands, navigation between
' stored work orders and attached files. Attachments are keyed by strTempGuid, which the
' Activated, Open, Previous and Next handlers use to refresh the paperclip button and which the
' file browser and drag-drop handlers pass on. Navigation asks tblInvWorkOrder for the
' neighbouring uncleared document number, then calls ClearForm(False) and LoadDocument with it.
' Adjust unlocks a loaded document and sets blnAdjust, which FormClosing reads to decide whether
' attachments stored under the temporary key are deleted.
Imports Palladium.Controls
Imports Palladium.Controls.Manufacturing
Imports Palladium.Controls.Sales
Imports Palladium.DAL
Imports Palladium.Entities
Imports Palladium.ViewModels
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.BusinessService.Inventory
Imports NorreLio.Palladium.BusinessService.SalesAndDistribution

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvWorkOrders
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refreshes the paperclip image on btnFiles for the strTempGuid key whenever the form is
    ''' activated; failures are only logged.
    ''' </summary>
    Private Sub frmInvWorkOrders_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        Try
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Resources.Paperclip.ToBitmap, My.Resources.Resources.PaperclipHot.ToBitmap)
        Catch ex As Exception
            InteropHelper.LogError(ex)
        End Try
    End Sub

    Private Sub frmManufactureBOM_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim strMsg As String
        Dim lngMaxRows As Integer
        Dim lngLoop As Integer

        Try


            ' An enabled Record button means the form holds an unrecorded transaction. Row 0 is
            ' skipped as the header, and the first row with text in column 1 triggers one prompt:
            ' No cancels the close, Yes stops the scan.
            If btnRecord.Enabled Then
                lngMaxRows = flxWO.Rows.Count - 1
                For lngLoop = 1 To lngMaxRows
                    If Len(CStr(flxWO.Item(lngLoop, 1))) > 0 Then
                        strMsg = "Are you sure you want to discard this transaction?"
                        If MessageBox.Show(strMsg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                            e.Cancel = True
                            Exit Sub
                        Else
                            Exit For
                        End If
                    End If
                Next
            End If
            ' Files attached to a new, unrecorded transaction are stored with strTempGuid as their
            ' document number, so they are deleted when it is discarded. During an adjustment they
            ' are left in place.
            If btnRecord.Enabled And Not blnAdjust Then
                Dim dataAccess As New DAL(mSysVariables.PL_CurrentConnectionString)
                Dim d As New Global.Palladium.DAL.Document
                d.strDocumentNumber = strTempGuid
                Dim lstDocs As List(Of Global.Palladium.DAL.Document) = dataAccess.Documents_Search(d)
                For Each d In lstDocs
                    dataAccess.Documents_Delete(d.lngDocumentID)
                Next
            End If


        Catch

        End Try
    End Sub

    ''' <summary>
    ''' The form is built first so that the font resize below covers every control it created.
    ''' </summary>
    Private Sub frmInvWorkOrders_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.LoadTheForm()
        Dim dpi As Integer
        Dim dpiy As Integer
        Using g As Graphics = Me.CreateGraphics
            dpi = CType(g.DpiX, Integer)
            dpiy = CType(g.DpiY, Integer)
        End Using
        ' Fonts are changed only for a horizontal DPI from 101 to 124. Both 96 and 125 or more
        ' leave them untouched.
        If dpi > 100 And dpi < 125 Then
            Dim ExceptionList As New List(Of String)
            Dim fr As New FontResize
            FontResize.ChangeFontSize(Me, ExceptionList)
        End If

    End Sub

    Private Sub frmInvWorkOrders_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        Try
            ' Puts the bottom splitter at two thirds of the panel height, e.g. 300 gives 200.
            Me.scBottom.SplitterDistance = Me.scBottom.Height / 3 * 2
            Dim ctr As Integer = 0
            ' Splits the work order grid width, less 15, into twelve units. The first ten columns
            ' get one unit each, except columns 4 and 6, which get two (8 + 2×2 = 12). For a width
            ' of 615, wd is 50 and columns 4 and 6 are 100.
            Dim wd As Integer = (Me.flxWO.Width - 15) / 12

            For Each col As C1.Win.C1FlexGrid.Column In Me.flxWO.Cols
                If ctr = 10 Then Exit For
                If ctr = 4 Or ctr = 6 Then
                    col.Width = wd * 2
                Else
                    col.Width = wd
                End If

                ctr += 1
            Next

            ctr = 0
            ' Six units for the component grid, with column 2 given a double share. Any layout
            ' error in this handler is ignored.
            wd = (Me.flxComponent.Width - 15) / 6
            For Each col As C1.Win.C1FlexGrid.Column In Me.flxComponent.Cols
                If ctr = 2 Then
                    col.Width = wd * 2
                Else
                    col.Width = wd
                End If
                ctr += 1
            Next

        Catch
        End Try

    End Sub

    Private Sub mnuFileClose_Click(sender As Object, e As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    Private Sub btnHome_Click(sender As Object, e As System.EventArgs) Handles mnuNavHome.Click, btnHome.Click
        clCommon.BackToHome(Me)
    End Sub

    Private Sub btnNew_Click(sender As Object, e As System.EventArgs) Handles mnuFileNew.Click, btnNew.Click
        ClearForm(False)
    End Sub

    Private Sub btnOpen_Click(sender As Object, e As System.EventArgs) Handles mnuFileOpen.Click, btnOpen.Click
        ' The picker opens only when ClearForm reports that the form was cleared.
        If ClearForm(False) Then
            Dim pick As New frmInvWorkOrdersPicker(frmInvWorkOrdersPicker.TypeToFind.WorkOrder, dtePickerStartDate, dtePickerEndDate, False)
            If pick.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                ' The picker's date range is kept whether or not a document is chosen, so the next
                ' Open starts from the same range.
                dtePickerStartDate = pick.dtpStart.Value
                dtePickerEndDate = pick.dtpEnd.Value
                LoadDocument(pick.strPickedDocNumber)
                'check for files
                Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Resources.Paperclip.ToBitmap, My.Resources.Resources.PaperclipHot.ToBitmap)

            Else
                dtePickerStartDate = pick.dtpStart.Value
                dtePickerEndDate = pick.dtpEnd.Value
            End If

        End If
    End Sub

    Private Sub btnPrev_Click(sender As Object, e As System.EventArgs) Handles mnuNavPreviousNumber.Click, btnPrev.Click

        Dim cm As SqlClient.SqlCommand
        Dim strNewID As String

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Takes the highest uncleared document number below the current one, compared as
            ' strings. If none exists, ExecuteScalar returns DBNull and the assignment to a String
            ' throws, so the Catch shows the message. Any other failure ends up in that Catch as
            ' well.
            cm = New SqlClient.SqlCommand("SELECT MAX(strInvWODocID) FROM tblInvWorkOrder WHERE strInvWODocID < @SQDocNumber AND bitCleared = 0", cn)
            cm.Parameters.AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)
            strNewID = cm.ExecuteScalar
            ' The form is cleared only after the lookup succeeds, so a failed lookup leaves the
            ' current document on screen.
            If Not Me.ClearForm(False) Then Exit Sub
            LoadDocument(strNewID)
            'check for files
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Resources.Paperclip.ToBitmap, My.Resources.Resources.PaperclipHot.ToBitmap)
        Catch
            MessageBox.Show("No further " & Me.Text & " documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub btnNext_Click(sender As Object, e As System.EventArgs) Handles mnuNavNextNumber.Click, btnNext.Click

        Dim cm As SqlClient.SqlCommand
        Dim strNewID As String

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Mirrors btnPrev_Click, taking the lowest uncleared document number above the current
            ' one.
            cm = New SqlClient.SqlCommand("SELECT MIN(strInvWODocID) FROM tblInvWorkOrder WHERE strInvWODocID > @SQDocNumber AND bitCleared = 0", cn)
            cm.Parameters.AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)
            strNewID = cm.ExecuteScalar
            If Not Me.ClearForm(False) Then Exit Sub
            LoadDocument(strNewID)
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Resources.Paperclip.ToBitmap, My.Resources.Resources.PaperclipHot.ToBitmap)

        Catch
            MessageBox.Show("No further " & Me.Text & " documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub btnAdjust_Click(sender As Object, e As System.EventArgs) Handles btnAdjust.Click, mnuEditAdjust.Click

        Try


            ' Redraw is switched off while fields are unlocked and is restored in Finally even if
            ' an error occurs.
            Me.flxWO.Redraw = False
            Me.flxComponent.Redraw = False
            ' The document date can now be set anywhere within the system's allowed range.
            Me.dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
            Me.dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed
            Me.txtReference.ReadOnly = False
            Me.dtpDocDate.Enabled = True
            Me.dtpStartDate.Enabled = True
            Me.dtpDueDate.Enabled = True
            Me.txtNotes.ReadOnly = False
            Me.chkClosed.Enabled = True
            Me.btnAdjust.Enabled = False
            Me.tsBottom.Enabled = True
            Me.btnRecord.Enabled = True

            flxWO.AllowEditing = True
            flxComponent.AllowEditing = True
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' On failure the form is cleared. blnAdjust stays False and cell notes are not loaded,
            ' because of the Exit Sub.
            ClearForm(True)
            Exit Sub

        Finally
            Me.flxWO.Redraw = True
            Me.flxComponent.Redraw = True
        End Try

        ' From here FormClosing treats the form as an adjustment and keeps its attachments.
        blnAdjust = True
        LoadCellNotes()
    End Sub

    Private Sub btnAdjust_EnabledChanged(sender As Object, e As System.EventArgs) Handles btnAdjust.EnabledChanged
        mnuEditAdjust.Enabled = Me.btnAdjust.Enabled
    End Sub

    Private Sub btnFiles_Click(sender As Object, e As System.EventArgs) Handles btnFiles.Click
        Try
            ' The browser works on the same strTempGuid key that the paperclip refresh and
            ' drag-drop use.
            Dim f As New frmFileBrowser With {.TransactionType = frmFileBrowser.eTransactionTypes.InvWorkOrder, .TransactionID = strTempGuid}
            f.ShowDialog(Me)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    Private Sub Panel_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnlTop.DragDrop

        clCommonFunctions.FileDragDrop(sender, e, strTempGuid, btnFiles)

    End Sub

    Private Sub Panel_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnlTop.DragEnter

        clCommonFunctions.FileDragEnter(sender, e)

    End Sub

    Private Sub btnRecord_Click(sender As Object, e As System.EventArgs) Handles mnuFileRecord.Click, btnRecord.Click
        ' Guard against re-entry. Both the flag and the button Tag must be clear, so a second
        ' click from the menu or the button while FileRecord runs is ignored.
        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Exit Sub
        Try
            blnRecordInProgress = True
            btnRecord.Tag = "Record"
            Me.Cursor = Cursors.WaitCursor
            ' Exceptions from FileRecord are swallowed here. Finally always restores the cursor
            ' and clears both guards.
            FileRecord()
        Catch
        Finally
            Me.Cursor = Cursors.Default
            blnRecordInProgress = False
            btnRecord.Tag = ""
        End Try

    End Sub

    Private Sub btnRecord_EnabledChanged(sender As Object, e As System.EventArgs) Handles btnRecord.EnabledChanged
        mnuFileRecord.Enabled = Me.btnRecord.Enabled
    End Sub

    Private Sub btnUserEntered_Click(sender As Object, e As System.EventArgs) Handles btnUserEntered.Click, mnuReportUserEntered.Click
        Dim frmUE As frmUserEntered

        ' User details exist only for recorded documents. The throw-and-catch sends the message
        ' through the standard error dialog.
        If btnRecord.Enabled = True Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to read user information.")
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Exit Sub
            End Try
        End If

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cm As New SqlClient.SqlCommand
            cm.Connection = cn
            ' Reads the entry date and user name; dr(1), the user name, and dr(0), the date, are
            ' passed to frmUserEntered in that order.
            cm.CommandText = "SELECT dteSystemDate, strUserName FROM tblInvWorkOrder WHERE strInvWODocID = @SQstrInvWODocID"
            cm.Parameters.AddWithValue("@SQstrInvWODocID", Me.txtDocNumber.Text)
            Using dr As SqlClient.SqlDataReader = cm.ExecuteReader
                If dr.HasRows = False Then
                    Throw New NoDataFoundException("User / Document not found.")
                End If
                dr.Read()
                frmUE = New frmUserEntered(dr(1), dr(0))
                dr.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' Reached only after a successful read, once the connection has been closed.
        frmUE.ShowDialog(Me)

    End Sub

End Class
End Namespace
