' Implements the toolbar, menu and grid handlers of the sales delivery advice form. These cover
' attachment picking, recorded-user and journal lookups, copy-count entry, project allocation,
' revision viewing, the item weight summary, and editing of the flxSales item grid. Many handlers
' share the connection in mSystemVariables.cn: each opens it when needed and closes it in Finally.
' The revision handler closes it only if it opened it. Whether the document is recorded is read
' from blnPosted or from btnRecord being enabled. Grid handlers call CalcTotals,
' AllowSerialLotRowChange and the serial and bin helpers, keyed by fixed column indexes.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.ViewModels
Imports NorreLio.Palladium.Controls.clCommon
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports NorreLio.Palladium.BusinessService
Imports Palladium.Entities
Imports NorreLio.Palladium.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesDeliveryAdvice
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Finds stored documents by the current document number and writes each one into the internet
	''' cache folder so its shell icon can be extracted. It then lists them in an attachment picker
	''' dialog. List items are added in the same order as lstDocuments, so oItem.Index selects the
	''' matching document. The result is empty when the dialog is not confirmed or nothing is
	''' selected.
	''' </summary>
	Private Function GetAttachedFiles() As List(Of String)
		Dim arrFiles As New List(Of String)
		Dim objFile As New Global.Palladium.Controls.FileIcons(Settings.mSysVariables.PL_CurrentConnectionString, txtDocNumber.Text, mSystemVariables.PL_oCurrentUser.UserName, "")
		Dim lstSearchCriteria As New Global.Palladium.Controls.Document()
		lstSearchCriteria.strDocumentNumber = txtDocNumber.Text
		Dim lstDocuments As List(Of Global.Palladium.Controls.Document) = objFile.Documents_Search(lstSearchCriteria)

		Dim frm As New frmEmailDocumentAttachments
		frm.lvwAttachments.Items.Clear()

		For Each oDocument As Global.Palladium.Controls.Document In lstDocuments
			Dim oListItem As ListViewItem = New ListViewItem(System.IO.Path.GetFileName(oDocument.strFileName))
			Dim strPath As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & System.IO.Path.GetFileName(oDocument.strFileName)
			System.IO.File.WriteAllBytes(strPath, oDocument.varFile)
			Dim myIcon As Icon = Icon.ExtractAssociatedIcon(strPath)
			frm.ImageList1.Images.Add(System.IO.Path.GetFileName(oDocument.strFileName), myIcon)
			oListItem.ImageKey = System.IO.Path.GetFileName(oDocument.strFileName)
			' From here strFileName holds the cache path rather than the stored name, so the later
			' write and the returned entries use that path.
			oDocument.strFileName = strPath
			frm.lvwAttachments.Items.Add(oListItem)
		Next

		If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
			For Each oItem As ListViewItem In frm.lvwAttachments.Items
				If oItem.Selected Then
					' Writes the stored bytes to the cache path again before returning it, so the
					' returned file holds the document contents.
					System.IO.File.WriteAllBytes(lstDocuments(oItem.Index).strFileName, lstDocuments(oItem.Index).varFile)
					arrFiles.Add(lstDocuments(oItem.Index).strFileName)
				End If
			Next
		End If

		Return arrFiles
	End Function

	Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click, mnuNavHome.Click
		clCommon.BackToHome(Me)
	End Sub

	Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
		mnuFileOpen.PerformClick()
	End Sub

	''' <summary>
	''' An enabled Record button means the document is not yet recorded. Project allocation and grid
	''' column 5 are available only after recording. The paperclip images for ordinary files and POD
	''' files are refreshed on every change of state.
	''' </summary>
	Private Sub btnRecord_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.EnabledChanged
		mnuFileRecord.Enabled = btnRecord.Enabled
		btnProject.Enabled = Not btnRecord.Enabled
		mnuReceivingProjects.Enabled = Not btnRecord.Enabled
        flxSales.Cols(5).Visible = Not btnRecord.Enabled

		Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap(), My.Resources.PaperclipHot.ToBitmap())
		Global.Palladium.Controls.General.SetExistingPODFiles(strPODGuid, Settings.mSysVariables.PL_CurrentConnectionString, btnPOD, My.Resources.Paperclip.ToBitmap(), My.Resources.PaperclipHot.ToBitmap())

	End Sub

	Private Sub btnAdjust_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjust.EnabledChanged
		mnuEditAdjust.Enabled = btnAdjust.Enabled
		' Set to True on any enabled-state change, whether Adjust became enabled or disabled.
		blnRevAdjust = True
	End Sub

	Private Sub btnConvert_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConvert.EnabledChanged
		mnuFileConvert.Enabled = btnConvert.Enabled
	End Sub

	''' <summary>
	''' Throwing and catching at once routes the message through the shared ErrorDialog and leaves
	''' before any database work.
	''' </summary>
	Private Sub btnUserEntered_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserEntered.Click, mnuReportUserEntered.Click
		If Not blnPosted Then
			Try
				Throw New Settings.InvalidUserOperationException("Document must be recorded to read user information.")
			Catch ex As Exception
				mSystemVariables.ErrorDialog.Show(ex, Me, False)
				Exit Sub
			End Try
		End If

		Dim strSQLCommand As String

		Dim frmUSER As frmUserEntered

		Try
			If mSystemVariables.cn.State <> ConnectionState.Open Then
				mSystemVariables.cn.Open()
			End If

			strSQLCommand = "SELECT dteSystemDate,strUserName FROM tblOrderDocDA WHERE strOrdDADocID = @SQDocID"
			Dim sqlcmd As New SqlClient.SqlCommand
			sqlcmd.Connection = mSystemVariables.cn
			sqlcmd.CommandText = strSQLCommand

			sqlcmd.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)

			Using RS As SqlClient.SqlDataReader = sqlcmd.ExecuteReader

				' With no matching row, the exception is caught below, shown, and the handler
				' exits before showing any form.
				If Not RS.HasRows Then
					Throw New Settings.NoDataFoundException("User / Document not found.")
				End If

				RS.Read()

				' Column 1 (user name) and column 0 (system date) are passed to frmUserEntered in
				' that order.
				frmUSER = New frmUserEntered(RS(1), RS(0))

				RS.Close()
			End Using

		Catch ex As Exception
			mSystemVariables.ErrorDialog.Show(ex, Me, False)
			Exit Sub
		Finally
			Try
				' Closes the shared connection whether it was opened here or was already open.
				If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
			Catch
			End Try
		End Try
		frmUSER.ShowDialog(Me)
	End Sub

	Private Sub btnJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJournal.Click, mnuReportJournalEntry.Click
		' Uses btnRecord.Enabled as the not-recorded signal, where the user-entered handler uses
		' blnPosted.
		If btnRecord.Enabled Then
			Try
				Throw New Settings.InvalidUserOperationException("Document must be recorded to view journal information.")
			Catch ex As Exception
				mSystemVariables.ErrorDialog.Show(ex, Me, False)
				Exit Sub
			End Try
		End If

		Dim lngJourID As Long

		Try
			If mSystemVariables.cn.State <> ConnectionState.Open Then
				mSystemVariables.cn.Open()
			End If

			' ISNULL makes a document without a journal produce 0 instead of a null value.
			Dim CMD As New SqlClient.SqlCommand("SELECT ISNULL(lngJourID,0) FROM tblOrderDocDA WHERE strOrdDADocID = @SQDocID", mSystemVariables.cn)
			CMD.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)

			lngJourID = CMD.ExecuteScalar()
			' Builds the journal report with the journal id, document date and document number.
			Dim frmFAS As New clFormJEReport(lngJourID, dtpDocDate.Value, Me, txtDocNumber.Text, False, False)
		Catch ex As Exception
			mSystemVariables.ErrorDialog.Show(ex, Me, False)
		Finally
			Try
				If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
			Catch
			End Try
		End Try

	End Sub

	Private Sub btnOptional_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptional.Click, mnuOptional.Click
		OptionalFields(False)
	End Sub

	Private Sub txtNoCopies_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNoCopies.Leave
		' Normalises the copy count. An empty, zero, negative or unparseable value becomes "1";
		' for example "0" fails the check and becomes "1". The result is then stored as the user's
		' default number of sales copies.
		If Len(txtNoCopies.Text) = 0 Then
			txtNoCopies.Text = "1"
		End If
		Try
			If Int(txtNoCopies.Text) <= 0 Then txtNoCopies.Text = "1"
		Catch
			txtNoCopies.Text = "1"
		End Try
		Settings.mSysVariables.PL_UserSettings.NoSalesCopies = txtNoCopies.Text
	End Sub

	Private Sub txtNoCopies_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNoCopies.KeyPress
		' Lets only digits and backspace (Chr(8)) through. Pasted text bypasses KeyPress, and that
		' case is handled when the field loses focus.
		If Char.IsNumber(e.KeyChar) = False AndAlso Not (e.KeyChar = Chr(8)) Then
			e.Handled = True
		End If
	End Sub

	Private Sub btnProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProject.Click, mnuReceivingProjects.Click
		' Project allocation opens only for posted documents; unposted clicks do nothing.
		If blnPosted Then
			Try
				Dim frmProjects As New frmProjectsAllocations(txtDocNumber.Text, frmProjectsAllocations.ProjAllocationType.DeliveryAdvice)
				frmProjects.ShowDialog(Me)
			Catch ex As Exception
				mSystemVariables.ErrorDialog.Show(ex, Me, False)
			Finally
				Try
					If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
				Catch
				End Try
			End Try
		End If
	End Sub

	Private Sub btnRevisionNumberDetails_Click(sender As Object, e As EventArgs) Handles btnRevisionNumberDetails.Click
		Dim _frmRptOrigInv As New frmRptOrigInv("frmSales", txtDocNumber.Text, "DeliveryAdvice")
		_frmRptOrigInv.ShowDialog()
	End Sub

	Private Sub cboRevisionNumbers_DrawItem(sender As Object, e As DrawItemEventArgs) Handles cboRevisionNumbers.DrawItem
		' Index -1 is raised when there is no item to draw.
		If e.Index = -1 Then Exit Sub
		' Places the tooltip below the combo, 105 pixels down plus 10 per item. For example, item
		' 2 appears at the combo top plus its height plus 125.
		Dim itemPoint As New Point(Me.cboRevisionNumbers.Location.X + 30, Me.cboRevisionNumbers.Location.Y + Me.cboRevisionNumbers.Height + (105 + e.Index * 10))
		If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
			' Revision "1" is labelled as the original document; other revisions show their own
			' number.
			If Me.cboRevisionNumbers.Items(e.Index).ToString = "1" Then
				ToolTip.Show("Original Document", Me, itemPoint)
			Else
				ToolTip.Show(Me.cboRevisionNumbers.Items(e.Index).ToString, Me, itemPoint)
			End If
		Else
			ToolTip.Hide(Me.cboRevisionNumbers)
		End If
		e.DrawBackground()
		e.Graphics.DrawString(Me.cboRevisionNumbers.Items(e.Index).ToString, e.Font, System.Drawing.Brushes.Black, New Point(e.Bounds.X, e.Bounds.Y))
	End Sub

	Private Sub cboRevisionNumbers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboRevisionNumbers.SelectedIndexChanged
		If cboRevisionNumbers.SelectedItem Is Nothing Then
			Exit Sub
		End If

		Dim lstRevisions As New List(Of String)
		Dim blnExport As Boolean = False
		Dim intRevision As Integer
		' The last entry in the list never opens the view. Every other selection opens the
		' read-only revision view.
		If cboRevisionNumbers.SelectedIndex <> cboRevisionNumbers.Items.Count - 1 Then
			blnExport = True
		End If
		' Revisions are read from tblInvoiceDocREV filtered by module 10.
		intModule = 10
		' Records whether this handler opened the connection. GetRevisionDetails selects a revision
		' while a load still reads on the open connection, which must then stay open.
		Dim blnOpen As Boolean = False
		Try
		If mSystemVariables.cn.State <> ConnectionState.Open Then
			mSystemVariables.cn.Open()
			blnOpen = True
		End If
		Dim CMD As New SqlClient.SqlCommand("SELECT intRevisionNumber FROM tblInvoiceDocREV WHERE strInvDocID = @SQDocID AND intModule = @intModule", mSystemVariables.cn)
		CMD.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
		CMD.Parameters.AddWithValue("@intModule", intModule)
		Using RS As SqlClient.SqlDataReader = CMD.ExecuteReader

			While RS.Read
				lstRevisions.Add(CInt(RS(0)))
			End While

			RS.Close()
		End Using
		Catch ex As Exception
			mSystemVariables.ErrorDialog.Show(ex, Me, False)
			Exit Sub
		Finally
			Try
				' Closes the connection only if this handler opened it, so a load that is still
				' reading keeps its connection.
				If blnOpen AndAlso mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
			Catch
			End Try
		End Try

		Dim eCanRevise As Boolean
		' The revision view may revise only while the delivery method combo is enabled.
		If cboDelMethods.Enabled = True Then
			eCanRevise = True
		Else
			eCanRevise = False
		End If
		If blnExport Then
			intRevision = CInt(cboRevisionNumbers.SelectedItem.ToString)
			Dim _frmDelAdviceView As New frmDeliveryAdviceView(txtDocNumber.Text, intRevision, "Delivery Advice", txtCustNumber.Text, eCanRevise)
			_frmDelAdviceView.ShowDialog()
		End If
	End Sub

	Private Sub DeleteRowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteRowToolStripMenuItem.Click
		' Row 0 is the header, so a row number of 1 or more means a real item row is selected.
		If flxSales.AllowEditing AndAlso flxSales.Row >= 1 Then
			'****ADJUST QTY ON DELETE SERIAL NUMBER
			AdjustQtyOnRowDelete(flxSales.Row)
			If AllowSerialLotRowChange(flxSales.Row) Then
                flxSales.Rows.Remove(flxSales.Row)

                ' Totals are recalculated only when the row was actually removed.
                CalcTotals()
			End If
		End If
	End Sub

	''' <summary>
	''' Builds one weight entry per grid row that has a part number. Weight and volume are column 46
	''' and column 47 times the absolute quantity, rounded to 3 places. For example, 0.25 with
	''' quantity -4 gives 1.000. Column 48 is the unit. Any error shows a generic warning.
	''' </summary>
	Private Sub btnItemsWeight_Click(sender As Object, e As EventArgs) Handles btnItemsWeight.Click
		Dim mQty As Decimal = 0.0
		Try
			If flxSales.Rows.Count > 1 Then
				' lstPartNumbers is a form field, so it is cleared to avoid carrying entries over
				' from earlier clicks.
				If lstPartNumbers.Count > 0 Then lstPartNumbers.Clear()
				For i As Integer = 1 To flxSales.Rows.Count - 1

					Dim items As New frmItemWeightList()
					If flxSales(i, 1) <> "" Then
						items.partNumber = flxSales(i, 1)
						items.partDescription = flxSales(i, 2)
                        mQty = flxSales(i, 4)
						If mQty < 0 Then mQty = mQty * -1
                        items.Weight = Math.Round(CDec(flxSales(i, 46) * mQty), 3)
                        items.Volumetric = Math.Round(CDec(flxSales(i, 47) * mQty), 3)
                        items.Unit = flxSales(i, 48)
						lstPartNumbers.Add(items)
					End If
				Next
				' No dialog is shown when every row lacked a part number.
				If lstPartNumbers.Count = 0 Then Exit Sub
				Dim frmItemsWgts As New frmItemWeight(lstPartNumbers)
				frmItemsWgts.StartPosition = FormStartPosition.CenterScreen
				frmItemsWgts.ShowDialog(Me)
			End If
		Catch ex As Exception
			MessageBox.Show("There was an error in showing the Individual Weight Information.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
		End Try
	End Sub

#Region "Flex Grid"

	Private Sub flxSales_AfterDeleteRow(sender As Object, e As RowColEventArgs) Handles flxSales.AfterDeleteRow
		CalcTotals()
	End Sub

	Private Sub flxSales_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.AfterEdit

		FlxAfterEdit(e.Col, e.Row, False, False)
		'***SERIAL NUMBERS -->
		_lastKeys = Keys.Tab
	End Sub

	Private Sub flxSales_BeforeDeleteRow(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.BeforeDeleteRow
        ' Deleting a row is blocked when its serial/lot assignment may not change.
        If Not AllowSerialLotRowChange(e.Row) Then e.Cancel = True
    End Sub

	Private Sub flxSales_BeforeEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxSales.BeforeEdit
		If e.Row = 0 Then Exit Sub
		' Editing is refused until a customer number is entered.
		If Len(txtCustNumber.Text) = 0 Then
			e.Cancel = True
			Exit Sub
		End If

		' The bin column (6) is editable only when bins are allowed and column 19 equals 1.
		If e.Col = 6 Then
			If mSystemVariables.PL_BinAllow = False Then
				e.Cancel = True
                Exit Sub
            ElseIf CInt(flxSales(e.Row, 19)) <> 1 Then
                e.Cancel = True
            End If
        End If

	End Sub

	Private Sub flxSales_CellButtonClick(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.CellButtonClick
        ' Buttons do nothing on rows with no part number or a zero quantity.
        If Len(CStr(flxSales(e.Row, 1))) = 0 OrElse CDec(flxSales(e.Row, 4)) = 0 Then Exit Sub

		Try
            ' In the location column, the picked location is written to column 3. Bin items are
            ' reloaded unless column 19 equals 5. For serial-tracked rows (column 40), the serial
            ' entries in the row's UserData are then either restored or cleared.
            If e.Col = 3 Then
                If Not AllowSerialLotRowChange(e.Row) Then Exit Sub
                Dim frm As New frmInvLocationPicker(flxSales(e.Row, 1), True, flxSales(e.Row, 19), False)
                If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                flxSales(e.Row, 3) = frm.lvwInventory.SelectedItems(0).Text
                '***BIN CONTROL
                If CInt(flxSales(e.Row, 19)) <> 5 Then
                    getAllBinItems(flxSales(e.Row, 1), flxSales(e.Row, 3), flxSales(e.Row, 60), txtDocNumber.Text)
					CheckQtyAvailableInBin(e.Row)
                End If
                If flxSales(e.Row, 40) Then
					Dim Serials As clSerialNumbers
					Serials = flxSales.Rows(e.Row).UserData
					If Not Serials Is Nothing Then
						' A non-empty old location on the first serial means the serials were
						' cleared by an earlier location change. Picking that same location back
						' restores them.
						If Serials(0).OldLocation.Length > 0 Then
                            ' Compared case-insensitively; a different location exits and leaves
                            ' the serials cleared.
                            If StrComp(Serials(0).OldLocation, flxSales(e.Row, 3), CompareMethod.Text) <> 0 Then Exit Sub
                            flxSales(e.Row, 39) = "Assigned"

							Dim deci_TotalQty As Decimal = 0
							Dim i As Integer
							Dim intSerials As Integer
							intSerials = Serials.Count

							For i = 1 To intSerials
								'****STORE OLD VALUES FROM INVENTORY TABLE INTO STRUCTURE
								'****NEED THIS FOR THE MOVEMENT
								Serials(i - 1).SerialNumber = Serials(i - 1).OldSerialNumber
								Serials(i - 1).Location = Serials(i - 1).OldLocation
								Serials(i - 1).Quantity = Serials(i - 1).OldQuantity
								Serials(i - 1).ExpiryDate = Serials(i - 1).OldExpiryDate
								Serials(i - 1).LastDoc = Serials(i - 1).OldLastDoc
								Serials(i - 1).LastStatus = Serials(i - 1).OldLastStatus
								Serials(i - 1).SerialLotType = Serials(i - 1).OldSerialLotType
								Serials(i - 1).LineNumber = Serials(i - 1).OldLineNumber
								'****CLEAR OLD SERIAL VALUES IN STRUCTURE
								Serials(i - 1).OldSerialNumber = ""
								Serials(i - 1).OldLocation = ""
								Serials(i - 1).OldQuantity = 1
								Serials(i - 1).OldExpiryDate = Date.Now
								Serials(i - 1).OldLastDoc = ""
								Serials(i - 1).OldLastStatus = 0
								Serials(i - 1).OldSerialLotType = 0
								Serials(i - 1).OldLineNumber = 0
								' Quantity now holds the restored value, so the line quantity is
								' the sum of the restored quantities.
								deci_TotalQty += Serials(i - 1).Quantity
							Next
                            ' The line quantity follows the restored serials. For example,
                            ' restored quantities 2 and 3 replace column 4 with 5.
                            If deci_TotalQty <> CDec(flxSales(e.Row, 4)) Then
                                flxSales(e.Row, 4) = deci_TotalQty
                            End If
						Else
							' A new location clears the assignment: the current serial values are
							' stashed in the Old fields, then reset according to the part's serial
							' type.
							blnSerialNumberAssigned = False
	                        flxSales(e.Row, 39) = "Unassigned"
							Dim intType As Integer = 1
							Try
								If mSystemVariables.cn.State <> ConnectionState.Open Then
									mSystemVariables.cn.Open()
								End If
								' Reads the part's serial type. If the query fails, intType keeps
								' its default of 1. A part with no matching row gives 0.
								Dim CMD As New SqlClient.SqlCommand("SELECT ISNULL(tblInvSerialTypes.intType,0) FROM tblInv INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPart", mSystemVariables.cn)
	                            CMD.Parameters.AddWithValue("@SQPart", flxSales(e.Row, 1))
								intType = CMD.ExecuteScalar
							Catch ex As Exception
								mSystemVariables.ErrorDialog.Show(ex, Me, False)
							Finally
								Try
									If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
								Catch

								End Try
							End Try

							'****STORE OLD VALUES FROM INVENTORY TABLE INTO STRUCTURE
							'****NEED THIS FOR THE MOVEMENT
							Dim i As Integer
							Dim intSerials As Integer
							intSerials = Serials.Count
							For i = 1 To intSerials
								Serials(i - 1).OldSerialNumber = Serials(i - 1).SerialNumber
								Serials(i - 1).OldLocation = Serials(i - 1).Location
								Serials(i - 1).OldQuantity = Serials(i - 1).Quantity
								Serials(i - 1).OldExpiryDate = Serials(i - 1).ExpiryDate
								Serials(i - 1).OldLastDoc = Serials(i - 1).LastDoc
								Serials(i - 1).OldLastStatus = Serials(i - 1).LastStatus
								Serials(i - 1).OldSerialLotType = Serials(i - 1).SerialLotType
								Serials(i - 1).OldLineNumber = Serials(i - 1).LineNumber
								'****CLEAR OLD SERIAL VALUES IN STRUCTURE
								Serials(i - 1).SerialNumber = ""
								Serials(i - 1).Location = ""
	                            ' Type 1 entries start with quantity 0; every other type starts
	                            ' with 1.
	                            If intType = 1 Then Serials(i - 1).Quantity = 0 Else Serials(i - 1).Quantity = 1
								Serials(i - 1).ExpiryDate = Date.Now
								Serials(i - 1).LastDoc = ""
								Serials(i - 1).LastStatus = 0
								Serials(i - 1).SerialLotType = intType
								Serials(i - 1).LineNumber = 0
							Next
	                        ' Redraws the row's serial information after the values are cleared.
	                        RefreshSerialNumbers(e.Row)
						End If
					End If
				End If
			ElseIf e.Col = 6 Then
				blnSerialNumberAssigned = False
                openBinPicker(e.Row)
            ElseIf e.Col = 2 Then
                Dim trad As New frmExtendedDescription()
                trad.txtExtendedDesc.HtmlText = flxSales(e.Row, 57)
                If trad.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                flxSales(e.Row, 57) = trad.txtExtendedDesc.HtmlText
            ElseIf e.Col = 4 Then
                LoadDimensions(e.Row)
            ElseIf e.Col = 39 Then
                RefreshSerialNumbers(e.Row)
            End If
		Catch ex As Exception
			mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' On any error, the row's contents are cleared and column 1 is selected so the item
            ' can be entered again.
            flxSales.Rows(e.Row).Clear(ClearFlags.Content)
            flxSales.Select(e.Row, 1, True)

        End Try
	End Sub

#End Region

End Class
End Namespace
