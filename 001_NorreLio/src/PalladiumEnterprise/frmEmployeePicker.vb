' Lets the user search for and pick one employee, returning the chosen name and number through the
' two Friend fields. RefreshForm loads rows from the SPGetEmployees stored procedure on a worker
' thread and busy-waits on the iWorking flag, then shows the rows in the picker control 12 at a
' time. The paging buttons and page box re-read the control's table and redraw one page. Typing
' restarts a two-tick timer so a search runs only after a pause, and a selection in the grid
' completes the pick through the OK button.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Entities
Imports System.Data.SqlClient


Namespace NorreLio.PalladiumEnterprise
Public Class frmEmployeePicker
	Friend strEmpNumberPicked As String
	Friend strEmpNamePicked As String

	''' <summary>
	''' Keeps RefreshForm from loading while this is True; Load clears it before any search text is
	''' applied.
	''' </summary>
	Dim blnFormLoading As Boolean = True
	Dim strOptionalSearch As String = ""
	Dim iPageNum As Int32 = 1
	''' <summary>
	''' Holds every loaded row; the picker control receives it and shows one page.
	''' </summary>
	Dim dt_Vendor As New DataTable

	WithEvents _pickercontrol As Global.Palladium.Controls.WinEmpPickerControl
	Dim dal As Global.Palladium.DAL.DAL
	Dim blnIsFirstRun As Boolean = True
	Friend blnCheckBoxSelect As Boolean = False			'allows us to determine if we hit enter or select a row with the mouse

	Sub New(Optional ByVal SearchString As String = "")
		Me.InitializeComponent()

		strOptionalSearch = SearchString
	End Sub
	Private Sub frmEmployeePicker_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
		If Not mSystemVariables.PL_oCurrentUser.InvEmployees Then btnNew.Enabled = False
		blnFormLoading = False

		If Len(strOptionalSearch) > 0 Then txtSearch.Text = strOptionalSearch		'used when we pass through a search string from our orders form

		txtSearch.TextBox.Select()'Focus Nothing because the KeyPreview was on frmMain, disabling focus on searchbox.

		Dim dpiX As Integer
		Using g As Graphics = Me.CreateGraphics()
			dpiX = CInt(g.DpiX)
			Dim dpiY As Integer = CInt(g.DpiY)
		End Using
		If 100 < dpiX And 125 > dpiX Then
			Dim excludedControls As New List(Of String)
			Dim resizer As New FontResize
			FontResize.ChangeFontSize(Me, excludedControls)
		End If
		RefreshForm()

	End Sub
	Private Sub frmEmployeePicker_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
	End Sub

	''' <summary>
	''' Returns the date's default value if the query fails, so callers never see the exception.
	''' </summary>
	Private Function GetMaxVendorUpdateDate() As Date
		If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
		Dim maxdate As Date
		Try
			maxdate = dal.GetMaxLastUpdatedDateOfVendors
		Catch
			maxdate = Nothing
		End Try
		Return maxdate
	End Function
	''' <summary>
	''' The result reaches the form through dt_Vendor, not the return value, which is always
	''' Nothing. Errors go to exWorker, and the Finally clears iWorking so the waiting UI thread
	''' always resumes.
	''' </summary>
	Private Function GetVendorsFromDatabase(strSearch As String) As DataTable

		Dim thislist As New List(Of SqlClient.SqlParameter)
		Dim dt As New DataTable
		dt.Clear()

		' Without this parameter a blank search sends no filter.
		If String.IsNullOrWhiteSpace(strSearch) = False Then thislist.Add(New SqlClient.SqlParameter("@SQstrSearchText", SqlDbType.NVarChar) With {.Value = strSearch})

		Try
			If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

			dt = dal.GetDataTableFromStoredProcedure("SPGetEmployees", thislist.ToArray)

			dt_Vendor = dt
		Catch ex As Exception
			exWorker = ex
		Finally
			iWorking = False
		End Try
		Return Nothing

	End Function

	Dim iWorking As Boolean = False
	Dim exWorker As Exception = Nothing

	Private Sub SetPaging()
		' Worked example: 30 rows give Ceiling(2.5) = 3 pages. On page 2 Next is enabled (24 <
		' 30); on page 3 it is not (36 >= 30).
		lblPage.Text = " of " & Math.Ceiling(dt_Vendor.Rows.Count / 12).ToString
		numPageNumber.Value = iPageNum
		numPageNumber.Maximum = Math.Ceiling(dt_Vendor.Rows.Count / 12)
		btnBack.Enabled = iPageNum > 1
		btnNext.Enabled = (iPageNum * 12) < dt_Vendor.Rows.Count
		btnLast.Enabled = iPageNum < Math.Ceiling(dt_Vendor.Rows.Count / 12)
		btnFirst.Enabled = iPageNum > 1
	End Sub
	Private Sub RefreshForm()

		' Runs only after Load, so setting txtSearch during construction does not query early.
		If Not blnFormLoading Then
			LoadPickerControl()

			'load the data from the database
			Try
				iWorking = True
				exWorker = Nothing
				Application.DoEvents()
				' Copies the text on the UI thread because the worker thread does not read
				' controls.
				Dim srchtext As String = txtSearch.Text

				Dim thread1 As Threading.Thread = New Threading.Thread(Sub() GetVendorsFromDatabase(srchtext))
				thread1.SetApartmentState(Threading.ApartmentState.STA)
				thread1.Start()

				' Blocks the UI thread, polling every 20 ms until the worker's Finally clears the
				' flag.
				Do While iWorking = True
					Threading.Thread.Sleep(20)
				Loop
				' Rethrows the worker's error here so the Catch below shows it with this form as
				' owner.
				If exWorker IsNot Nothing Then Throw exWorker

				' A new result set always starts on page 1.
				iPageNum = 1
				SetPickerControl()
				SetPaging()

			Catch ex As Exception
				mSystemVariables.ErrorDialog.Show(ex, Me, False)
			End Try

		End If
	End Sub
	Private Sub SetPickerControl()
		' Turns off automatic columns before the table is loaded, so the control defines its own
		' columns.
		_pickercontrol.thisView.OptionsBehavior.AutoPopulateColumns = False
		_pickercontrol.CustomLoadControl(dt_Vendor)
		_pickercontrol.CustomBindControl(dt_Vendor, txtSearch.Text, iPageNum)
		If _pickercontrol.thisView IsNot Nothing Then
			If _pickercontrol.thisView.RowCount > 0 Then _pickercontrol.thisView.SelectRow(0)
		End If
	End Sub
	Private Sub LoadPickerControl()
		If _pickercontrol Is Nothing Then _pickercontrol = New Global.Palladium.Controls.WinEmpPickerControl
		' Adds the control only once, because RefreshForm calls this on every search.
		If pnlGrid.Controls.Count <= 0 Then
			pnlGrid.Controls.Add(_pickercontrol)
			_pickercontrol.Dock = DockStyle.Fill
		End If
	End Sub
	'-----------------paging control------------------
	Private Sub btnNext_Click(sender As System.Object, e As System.EventArgs) Handles btnNext.Click
		' Takes the table back from the control before paging, so paging works on the rows the
		' control holds.
		dt_Vendor = _pickercontrol._dt
		Global.Palladium.Controls.InteropHelper.blCache = False
		If dt_Vendor.Rows.Count > 0 Then
			iPageNum = iPageNum + 1
			SetPaging()
			SetPickerControl()
		End If
	End Sub
	Private Sub btnBack_Click(sender As System.Object, e As System.EventArgs) Handles btnBack.Click
		dt_Vendor = _pickercontrol._dt
		Global.Palladium.Controls.InteropHelper.blCache = False
		If dt_Vendor.Rows.Count > 0 Then
			iPageNum = iPageNum - 1
			SetPaging()
			SetPickerControl()
		End If
	End Sub
	Private Sub numPageSize_ValueChanged(sender As System.Object, e As System.EventArgs)
		If _pickercontrol IsNot Nothing Then If _pickercontrol._dt IsNot Nothing Then dt_Vendor = _pickercontrol._dt
		iPageNum = 1
		If dt_Vendor.Rows.Count > 0 Then
			SetPaging()
			SetPickerControl()
		End If
	End Sub
	Private Sub numPageNumber_ValueChanged(sender As System.Object, e As System.EventArgs) Handles numPageNumber.ValueChanged
		If _pickercontrol IsNot Nothing Then If _pickercontrol._dt IsNot Nothing Then dt_Vendor = _pickercontrol._dt
		iPageNum = numPageNumber.Value
		If dt_Vendor.Rows.Count > 0 Then
			SetPaging()
			SetPickerControl()
		End If
	End Sub
	Private Sub btnLast_Click(sender As System.Object, e As System.EventArgs) Handles btnLast.Click
		dt_Vendor = _pickercontrol._dt
		' With zero rows this gives page 0, but the row check below stops any redraw.
		iPageNum = Math.Ceiling(dt_Vendor.Rows.Count / 12)
		If dt_Vendor.Rows.Count > 0 Then
			SetPaging()
			SetPickerControl()
		End If
	End Sub
	Private Sub btnFirst_Click(sender As System.Object, e As System.EventArgs) Handles btnFirst.Click
		dt_Vendor = _pickercontrol._dt
		iPageNum = 1
		If dt_Vendor.Rows.Count > 0 Then
			SetPaging()
			SetPickerControl()
		End If
	End Sub

	Private Function TableView_FocusedRowChanged(sender As Object, e As Object)
		SelectedPickerControlIndex()
	End Function
	''' <summary>
	''' A negative focused handle means no data row is focused, so the dialog is cancelled and the
	''' fields are left as they were. A focused row's "Employee Name" and "Employee Number" columns
	''' are read as strings.
	''' </summary>
	Public Sub SelectedPickerControlIndex()

		If _pickercontrol.thisView.FocusedRowHandle < 0 Then
			Me.DialogResult = DialogResult.Cancel
			Exit Sub
		End If
		If IsNothing(_pickercontrol.thisView.GetFocusedRow) Then
			strEmpNamePicked = ""
			strEmpNumberPicked = ""
			Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Else
			strEmpNamePicked = DirectCast(_pickercontrol.thisView.GetFocusedRow, System.Data.DataRowView).Row.Field(Of String)("Employee Name")
			strEmpNumberPicked = DirectCast(_pickercontrol.thisView.GetFocusedRow, System.Data.DataRowView).Row.Field(Of String)("Employee Number")
		End If

	End Sub
	Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
		SelectedPickerControlIndex()
	End Sub
	Private Sub cboSearchType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)
		RefreshForm()
	End Sub
	Private Sub btnAll_Click(sender As System.Object, e As System.EventArgs)
		RefreshForm()
	End Sub
	Private Sub btnOrders_Click(sender As System.Object, e As System.EventArgs)
		RefreshForm()
	End Sub
	Private Sub btnBalances_Click(sender As System.Object, e As System.EventArgs)
		RefreshForm()
	End Sub

	Private Sub btnNew_Click(sender As System.Object, e As System.EventArgs) Handles btnNew.Click
		' Drives the employee form hidden: clicking its New button runs that form's add step. The
		' refresh then loads the list again so a new employee can appear, and Finally closes the
		' helper form even on error.
		Dim newdialog As New frmEmployees
		Try
			newdialog.Hide()
			newdialog.btnNew.PerformClick()
			RefreshForm()
		Catch ex As Exception
			mSystemVariables.ErrorDialog.Show(ex, Me, False)
		Finally
			newdialog.Close()
		End Try
	End Sub
	Private Sub btnSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnSearch.Click
		DoSearch()
	End Sub
	' Start timer when text is entered in search textbox
	' This is so the user does not have to hit search after every character
	Private Sub txtSearch_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSearch.TextChanged
		tmrCapture.Stop()
		blnIsFirstRun = True
		' Restarting resets the interval, so each keystroke postpones the search.
		tmrCapture.Start()
	End Sub
	' When timer ticks, check to see if text was entered in search textbox.  If a character was 
	' entered in search textbox, do a search from database.  
	Private Sub tmrCapture_Tick(sender As System.Object, e As System.EventArgs) Handles tmrCapture.Tick
		' The first tick after typing only clears the flag, and the second tick searches. The
		' search therefore runs about two intervals after the last keystroke, unless more typing
		' restarts the timer.
		If blnIsFirstRun = False Then
			tmrCapture.Stop()
			DoSearch()
		Else
			blnIsFirstRun = False
		End If
	End Sub

	Private Sub _searchGrid2_SelectionChanged(sender As Object, e As EventArgs) Handles _pickercontrol.SelectionChanging
		' Marks the pick as made through the grid rather than the Enter key, then completes it
		' through the same OK path.
		blnCheckBoxSelect = False
		OK_Button.PerformClick()
	End Sub
	Private Sub DoSearch(Optional ByVal SearchText As String = "")
		' Setting the text also raises TextChanged, which starts the timer again.
		If SearchText <> "" Then txtSearch.Text = SearchText
		RefreshForm()
		' Applies the same text as a filter inside the control after the reload.
		_pickercontrol.grdControl_FilterChanged(txtSearch.Text)
	End Sub

End Class
End Namespace
