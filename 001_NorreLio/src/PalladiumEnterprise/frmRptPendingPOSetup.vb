' Lets the user pick one or more vendors that have uncleared rows of document type 1 in
' tblOrderDocP, and choose Detail or Summary. On load it sets the default option, fills the vendor
' list from the shared connection, and may resize fonts for the screen DPI. List refreshes,
' selection changes and Select All all call GoodToGo, so OK is enabled only while at least one
' vendor is selected. OK or a double-click closes with DialogResult OK.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPendingPOSetup

#Region "  Form Events  "

	Private Sub frmRptPendingPOSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		' Defaults to Summary only when the caller set neither option. The vendor list is filled
		' either way.
		If optDetail.Checked = False And optSummary.Checked = False Then
			optSummary.Checked = True
		End If
		RefreshForm()

		Dim intDPI_X As Integer
		Dim intDPI_Y As Integer

		Using oGraphics As Graphics = Me.CreateGraphics
			intDPI_X = CInt(oGraphics.DpiX)
			intDPI_Y = CInt(oGraphics.DpiY)
		End Using

		' Resizes only when horizontal DPI is strictly between 100 and 125: 120 resizes, while 96
		' or 144 leave the form unchanged.
		If intDPI_X > 100 And intDPI_X < 125 Then
			Dim oExceptionList As New List(Of String)
			Dim FR As New FontResize
			FontResize.ChangeFontSize(Me, oExceptionList)
		End If
	End Sub

#End Region

#Region "  Functions  "

	Private Sub RefreshForm()
		Try
			' The shared connection is opened only if needed and is closed again in Finally.
			If cn.State <> ConnectionState.Open Then cn.Open()
			lvwNames.BeginUpdate()
			lvwNames.Items.Clear()
			Dim cmd As New SqlCommand
			cmd.Connection = cn
			cmd.CommandText = "SELECT DISTINCT tblOrderDocP.strVendName, strVendDesc FROM tblOrderDocP " _
			  & "INNER JOIN tblVendors ON tblVendors.strVendName = tblOrderDocP.strVendName " _
			  & "WHERE (intDocType = 1) AND (bitCleared = 0)"

			' Outside BPTools mode, a vendor is listed only if its category has no security rows,
			' or has a row for the current user.
			If Not MainForm.blnBPToolsMode Then
				cmd.CommandText &= " AND strVendCategory IN (SELECT tblVendorCat.strVendCategory FROM tblVendorCat " _
				& "LEFT JOIN tblVendorCatSec ON tblVendorCat.strVendCategory = tblVendorCatSec.strVendCategory " _
				& "WHERE ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec " _
				& "WHERE tblVendorCatSec.strVendCategory = tblVendorCat.strVendCategory), 0) = 0 " _
				& "OR (ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec " _
				& "WHERE tblVendorCatSec.strVendCategory = tblVendorCat.strVendCategory), 0) > 0 " _
				& "AND tblVendorCatSec.strUserName = @SQUserName))"
				cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
			End If
			cmd.CommandText &= " ORDER BY tblOrderDocP.strVendName"
			Using dr As SqlDataReader = cmd.ExecuteReader
				While dr.Read
					lvwNames.Items.Add(CStr(dr(0))).SubItems.Add(CStr(dr(1)))
				End While
				dr.Close()
			End Using
			' The list was just cleared, so this leaves OK disabled until the user selects a
			' vendor.
			GoodToGo()
		Catch ex As Exception
			ErrorDialog.Show(ex, Me, False)
		Finally
			' EndUpdate is in Finally so the list repaints even when the query fails.
			lvwNames.EndUpdate()
			Try
				' State is converted to Boolean, so any state other than Closed (0) closes the
				' connection, and errors on close are ignored.
				If cn.State Then cn.Close()
			Catch
			End Try
		End Try
	End Sub

	Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click, lvwNames.DoubleClick
		Me.DialogResult = CType(MsgBoxResult.Ok, System.Windows.Forms.DialogResult)
		Me.Close()
	End Sub

	Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
		Me.DialogResult = CType(MsgBoxResult.Cancel, System.Windows.Forms.DialogResult)
		Me.Close()
	End Sub

	Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		RefreshForm()
	End Sub

	Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
		Dim lviBook As ListViewItem
		If lvwNames.Items.Count = 0 Then Exit Sub
		' Works as a toggle: if all items are selected they are cleared, otherwise all are
		' selected, so 3 of 5 selected becomes 5.
		If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
			For Each lviBook In lvwNames.Items
				lviBook.Selected = False
			Next
		Else
			For Each lviBook In lvwNames.Items
				lviBook.Selected = True
			Next
			lvwNames.Focus()
		End If
		GoodToGo()
	End Sub

	Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
		GoodToGo()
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
