' Builds a report from tblDBHist rows (user name, three dates, machine name) for the users and
' date range picked in a setup dialog, and shows it in the viewer. Loading the form clicks Redo,
' which shows the dialog. On OK, the dialog is kept in OptionsForm and RefreshForm queries the
' database, fills a dataset, hands it to a new report and loads the report into the viewer. A
' failed or empty query shows an error and reopens the dialog. The Email and Export menu items
' pass the viewer's current document to shared export routines, titled "company - form caption".
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.ExportReports
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCoHist
  Private OptionsForm As frmRptCoHistSetup
  Private aReport As arCoHist

  ''' <summary>
  ''' Errors are swallowed so that closing the form always goes ahead.
  ''' </summary>
  Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    Try
      Me.Viewer1.Dispose()
      GC.WaitForPendingFinalizers()
      GC.Collect()
    Catch
      'do nothing
    End Try
  End Sub

  Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
    If MainForm.WindowState = FormWindowState.Minimized Then
      MainForm.WindowState = FormWindowState.Normal
    End If
    MainForm.BringToFront()
  End Sub

  ''' <summary>
  ''' The dialog from the last accepted run is reused, so earlier selections come back. A new dialog
  ''' is made only when none has been accepted yet.
  ''' </summary>
  Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
    Dim TmpForm As frmRptCoHistSetup
    If OptionsForm Is Nothing Then
      TmpForm = New frmRptCoHistSetup
    Else
      TmpForm = OptionsForm
    End If
    Dim CanContinue As DialogResult = TmpForm.ShowDialog(Me)

    If CanContinue <> Windows.Forms.DialogResult.OK Then
      ' On cancel, the form closes if no settings were ever accepted or the viewer has no pages.
      ' Otherwise the report already shown stays.
      If OptionsForm Is Nothing Or Me.Viewer1.Document.Pages.Count = 0 Then
        Me.Close()
        Exit Sub
      End If
    Else
      Try
        GC.WaitForPendingFinalizers()
        GC.Collect()
      Catch
        'do nothing
      End Try
      ' OptionsForm is set only after OK, so RefreshForm always reads accepted settings.
      OptionsForm = TmpForm
      RefreshForm()
    End If

  End Sub

  Private Sub frmRptCoHist_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.btnRedo.PerformClick()
  End Sub

  ''' <summary>
  ''' With no settings yet, this goes through Redo, which calls back here once the dialog returns
  ''' OK.
  ''' </summary>
  Public Sub RefreshForm()
    If OptionsForm Is Nothing Then
      Me.btnRedo.PerformClick()
    Else
      Try
        If cn.State <> ConnectionState.Open Then cn.Open()
        aReport = New arCoHist              'call a new instance of the report
        Dim ds1 As New dsCoHist
        Dim sqCmd As New SqlCommand
        sqCmd.CommandTimeout = PL_ReportTimeout
        sqCmd.Connection = cn
        Dim sqstr As String = "SELECT strUserName, dteLocal, dteServer, dteSession, strMachineName" & _
          " FROM tblDBHist" & _
          " WHERE (dteLocal BETWEEN @SQStart AND @SQEnd) AND"

        With OptionsForm
          sqstr &= " ("
          ' Each selected name gets its own parameter, named by its list index. For example, items
          ' 0 and 3 add "strUserName = @SQRef0 OR strUserName = @SQRef3 OR ", and the Mid call
          ' below cuts off the last four characters, the trailing "OR " and its leading space.
          For Each itm As ListViewItem In .lvwNames.SelectedItems
            sqstr &= "strUserName = @SQRef" & itm.Index & " OR "
            sqCmd.Parameters.AddWithValue("@SQRef" & itm.Index, itm.Text)
          Next
          sqstr = Mid(sqstr, 1, Len(sqstr) - 4)
          sqstr &= ")"
        End With

        sqstr &= " ORDER BY strUserName, dteLocal DESC"

        sqCmd.CommandText = sqstr
        sqCmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
        ' The finish date is moved to the last second of that day so BETWEEN covers the whole day.
        ' For example, 5 Mar 00:00 becomes 6 Mar 00:00, then 5 Mar 23:59:59.
        Dim TmpDate As Date = OptionsForm.dtpFinish.Value
        TmpDate = DateAdd(DateInterval.Day, 1, TmpDate)
        TmpDate = DateAdd(DateInterval.Second, -1, TmpDate)
        sqCmd.Parameters.AddWithValue("@SQEnd", TmpDate)
        Using dr As SqlDataReader = sqCmd.ExecuteReader
          While dr.Read
            ' Values are copied by position, so the column order of tblCoHist must match the
            ' SELECT list.
            Dim dr1 As DataRow = ds1.tblCoHist.Rows.Add()
            dr1(0) = CStr(dr(0))
            dr1(1) = CDate(dr(1))
            dr1(2) = CDate(dr(2))
            dr1(3) = CDate(dr(3))
            dr1(4) = CStr(dr(4))
          End While

          dr.Close()
        End Using

        ' An empty result is raised as an exception, so the Catch below shows the message and
        ' reopens the dialog.
        If ds1.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

        aReport.DsCoHist1.Merge(ds1)
        aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName    'assign memos
        aReport.ReportFooter.Value = PL_ReportFooter

        aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
        aReport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)

        Me.Viewer1.LoadDocument(aReport)         'load report into the viewer
      Catch ex As Exception
        ErrorDialog.Show(ex, Me, False)
        ' Cancelling the reopened dialog closes the form when the viewer holds no pages.
        btnRedo.PerformClick()
      Finally
        Try
          ' The state is tested as a number, so any state other than Closed (zero) leads to Close.
          If cn.State Then cn.Close()
        Catch
          'do nothing
        End Try
      End Try
    End If

  End Sub

  ''' <summary>
  ''' The Email handlers differ from the Export handlers only in passing True rather than False as
  ''' the third argument.
  ''' </summary>
  Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
    clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
  End Sub

  Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
    clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
  End Sub

  Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
    clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
  End Sub

  Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
    clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
  End Sub

  Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
    clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
  End Sub

  Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
    clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
  End Sub
End Class
End Namespace
