' Shows a Crystal report of manufacturing labour and machinery resources, built from rows that a
' SQL query returns for codes picked in a setup dialog. Load styles the viewer and calls
' RefreshForm. While no options exist yet, RefreshForm clicks btnRedo, which shows the setup
' dialog and, on OK, releases the old report, keeps the dialog as OptionsForm and calls
' RefreshForm again. RefreshForm fills a typed dataset, hands it to the report with the company
' name and shows it, and any error sends the user back to the dialog. The export menu items pass
' the viewer's current report to clExportReports.
Imports DevComponents.DotNetBar
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports C1.Win.C1Ribbon

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptManResources
	''' <summary>
	''' Stays Nothing until the setup dialog is first confirmed with OK, so Nothing here means no
	''' report has been run yet; RefreshForm reads every choice from it.
	''' </summary>
	Dim OptionsForm As frmRptManResourcesSetup
	''' <summary>
	''' The report last built, closed before a replacement is made and when the form closes.
	''' </summary>
	Dim cReport As crManResources

	Public Sub New()

		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
		Me.CenterToScreen()

	End Sub

	''' <summary>
	''' Closes the report and disposes the viewer, then waits for finalizers and collects so the
	''' report's resources are let go; any error is swallowed so closing is never blocked.
	''' </summary>
	Private Sub frmRptManResources_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Try
			'Release Report from MEMORY
			If cReport IsNot Nothing Then cReport.Close()
			Me.CrystalReportViewer1.Dispose()
			GC.WaitForPendingFinalizers()
			GC.Collect()
		Catch
		End Try
	End Sub
	Private Sub btnHome_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHome.Click
		'Bring Main MDI Window to Front
		If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
		MainForm.BringToFront()
	End Sub
	Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
		'The user wants to redo the report
		Dim f As frmRptManResourcesSetup
		' After the first OK the same dialog instance is reused, so the user's earlier choices
		' show again.
		If OptionsForm Is Nothing Then
			f = New frmRptManResourcesSetup
		Else
			f = OptionsForm
		End If

		If Not f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
			' On cancel, the form closes if no options were ever confirmed or nothing is shown;
			' otherwise the current report stays on screen.
			If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
				'If the options form is being closed before the report has been viewed then exit
				Me.Close()
				Exit Sub
			End If
		Else
			'Release Report from MEMORY
			Try
				'Release Report from MEMORY
				CrystalReportViewer1.ReportSource = Nothing
				If cReport IsNot Nothing Then cReport.Close()
				GC.WaitForPendingFinalizers()
				GC.Collect()
			Catch
			End Try
			OptionsForm = f
			Call RefreshForm()
		End If
	End Sub

	Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Try
			CrystalReportViewer1.ShowLogo = False

			' Only the viewer's own toolstrips are recoloured; other child controls keep their
			' colours.
			For Each ctrl As Control In CrystalReportViewer1.Controls
				If TypeOf ctrl Is ToolStrip Then
					ctrl.BackColor = Color.FromArgb(207, 219, 224)
				End If
			Next

			If PL_IsDemoMode Then TabControl1.TabPages.Remove(TabControl1.TabPages(0))
		Catch
		End Try
		'Do The Required Report
		Call RefreshForm()
	End Sub

	Public Sub RefreshForm()
		' Without options the click opens the dialog, and on OK btnRedo calls RefreshForm itself,
		' so returning here stops the query from running twice.
		If OptionsForm Is Nothing Then
			'Call current options
			Me.btnRedo.PerformClick()
			Exit Sub
		End If

		Dim ds As dsManResources
		Dim cmd As SqlCommand
		Try
			' The shared connection is opened only if needed, and the Finally block closes it on
			' both success and failure.
			If cn.State <> ConnectionState.Open Then cn.Open()
			cReport = New crManResources
			ds = New dsManResources
			cmd = New SqlCommand
			cmd.Connection = cn

			Dim strSQL As String = String.Empty

			With OptionsForm

				' intType is 0 for labour and 1 for machinery; the final ORDER BY uses it to keep
				' each kind together.
				If .optLabour.Checked Then
					strSQL += "SELECT 0 AS intType, tblManLabour.strLabCode AS strCode, tblManLabour.strDesc, tblManLabour.intGLNumber, tblAccounts.strDesc AS strAccDesc, " & _
					"tblManLabour.decVariableHourly, tblManLabour.decFixedSetup, tblManLabour.decFixedBreakdown, tblManLabour.bitInactive " & _
					"FROM tblManLabour INNER JOIN tblAccounts ON tblManLabour.intGLNumber = tblAccounts.intGLNumber"
					' The selected codes travel as one comma-joined parameter that
					' fnSplitStringAsTable splits on the server, so user text never enters the SQL
					' itself; picking A1 and B2 sends "A1,B2".
					strSQL += " WHERE (tblManLabour.strLabCode IN (SELECT * FROM fnSplitStringAsTable(@SQCode, ',')))"

					'If the user has selected certain ones then add them
					Dim arr As New List(Of String)
					' Subitem 1 of each list row holds the resource code.
					For Each lvi As ListViewItem In .lvwResources.SelectedItems
						arr.Add(lvi.SubItems(1).Text)
					Next
					cmd.Parameters.AddWithValue("@SQCode", String.Join(",", arr.ToArray))

				ElseIf .optMachinery.Checked Then
					strSQL += "SELECT 1 AS intType, tblManMachinery.strMachCode AS strCode, tblManMachinery.strDesc, tblManMachinery.intGLNumber, tblAccounts.strDesc AS strAccDesc, " & _
					"tblManMachinery.decVariableHourly, tblManMachinery.decFixedSetup, tblManMachinery.decFixedBreakdown, tblManMachinery.bitInactive " & _
					"FROM tblManMachinery INNER JOIN tblAccounts ON tblManMachinery.intGLNumber = tblAccounts.intGLNumber"
					strSQL += " WHERE (tblManMachinery.strMachCode IN (SELECT * FROM fnSplitStringAsTable(@SQCode, ',')))"

					'If the user has selected certain ones then add them
					Dim arr As New List(Of String)
					For Each lvi As ListViewItem In .lvwResources.SelectedItems
						arr.Add(lvi.SubItems(1).Text)
					Next
					cmd.Parameters.AddWithValue("@SQCode", String.Join(",", arr.ToArray))

				ElseIf .optAll.Checked Then
					Dim arrLab As New List(Of String)
					Dim arrMach As New List(Of String)
					' Under "All" the selection is split by the kind in subitem 0, compared
					' case-insensitively; a row whose kind is neither Labour nor Machinery is left
					' out.
					For Each lvi As ListViewItem In .lvwResources.SelectedItems
						If StrComp(lvi.SubItems(0).Text, "Labour", CompareMethod.Text) = 0 Then
							arrLab.Add(lvi.SubItems(1).Text)
						ElseIf StrComp(lvi.SubItems(0).Text, "Machinery", CompareMethod.Text) = 0 Then
							arrMach.Add(lvi.SubItems(1).Text)
						End If
					Next

					strSQL += "SELECT 0 AS intType, tblManLabour.strLabCode AS strCode, tblManLabour.strDesc, tblManLabour.intGLNumber, tblAccounts.strDesc AS strAccDesc, " & _
					"tblManLabour.decVariableHourly, tblManLabour.decFixedSetup, tblManLabour.decFixedBreakdown, tblManLabour.bitInactive " & _
					"FROM tblManLabour INNER JOIN tblAccounts ON tblManLabour.intGLNumber = tblAccounts.intGLNumber"
					strSQL += " WHERE (tblManLabour.strLabCode IN (SELECT * FROM fnSplitStringAsTable(@SQLabCode, ',')))"
					cmd.Parameters.AddWithValue("@SQLabCode", String.Join(",", arrLab.ToArray))

					' Both SELECT lists have the same columns in the same order, which the union
					' needs; UNION ALL keeps every row without removing duplicates.
					strSQL += " UNION ALL "

					strSQL += "SELECT 1 AS intType, tblManMachinery.strMachCode AS strCode, tblManMachinery.strDesc, tblManMachinery.intGLNumber, tblAccounts.strDesc AS strAccDesc, " & _
					"tblManMachinery.decVariableHourly, tblManMachinery.decFixedSetup, tblManMachinery.decFixedBreakdown, tblManMachinery.bitInactive " & _
					"FROM tblManMachinery INNER JOIN tblAccounts ON tblManMachinery.intGLNumber = tblAccounts.intGLNumber"
					strSQL += " WHERE (tblManMachinery.strMachCode IN (SELECT * FROM fnSplitStringAsTable(@SQMachCode, ',')))"
					cmd.Parameters.AddWithValue("@SQMachCode", String.Join(",", arrMach.ToArray))

				End If
			End With
			' Added after whichever branch ran, so it sorts the whole result: labour before
			' machinery, each by code.
			strSQL += " ORDER BY intType, strCode"

			cmd.CommandText = strSQL
			' Allows up to 900 seconds for the query.
			cmd.CommandTimeout = 900

			Using SQLReader As SqlDataReader = cmd.ExecuteReader()
				Do While SQLReader.Read
					Dim nr As DataRow
					nr = ds.tblManResource.NewRow
					' Columns are copied by position in SELECT-list order, with the GL number
					' stored as text; a NULL in any column makes the conversion throw, which lands
					' in the Catch.
					nr(0) = CInt(SQLReader.Item(0))
					nr(1) = CStr(SQLReader.Item(1))
					nr(2) = CStr(SQLReader.Item(2))
					nr(3) = CStr(SQLReader.Item(3))
					nr(4) = CStr(SQLReader.Item(4))
					nr(5) = CDec(SQLReader.Item(5))
					nr(6) = CDec(SQLReader.Item(6))
					nr(7) = CDec(SQLReader.Item(7))
					nr(8) = CBool(SQLReader.Item(8))
					ds.tblManResource.Rows.Add(nr)
				Loop
				SQLReader.Close()
			End Using
			'If no data was found then exit the routine
			If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

			' Reached only when at least one row was read; an empty result throws
			' NoDataFoundException just above, and the Catch turns that into an error dialog and a
			' return to the setup dialog.
			cReport.SetDataSource(ds)
			Dim CrParameterValues As New ParameterValues
			CrParameterValues.AddValue(PL_CurrentCompanyName)
			' The report's CoName parameter is filled from the current company name.
			cReport.ParameterFields("CoName").CurrentValues = CrParameterValues
			CrystalReportViewer1.ReportSource = cReport

		Catch ex As Exception
			' After the error is shown, the setup dialog reopens; cancelling it keeps any earlier
			' report or closes the form.
			ErrorDialog.Show(ex, Me, False)
			'If there was any error then change back to options form
			Me.btnRedo.PerformClick()
		Finally
			Try
				' The state enum is read as a Boolean, so any state other than Closed makes the
				' connection close.
				If cn.State Then cn.Close()
			Catch
			End Try
		End Try

	End Sub

	''' <summary>
	''' The email and export handlers differ only in the third argument, True for email and False
	''' for a plain export; each one titles the file with the company name and the form caption.
	''' </summary>
	Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
		clExportReports.ExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
	End Sub

	Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
		clExportReports.ExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
	End Sub

	Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
		clExportReports.ExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
	End Sub

	Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
		clExportReports.ExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
	End Sub

	Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
		clExportReports.ExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
	End Sub

	Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
		clExportReports.ExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
	End Sub
End Class
End Namespace
