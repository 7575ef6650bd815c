Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHStockPick
    Inherits System.Windows.Forms.Form

    ' The Remove and print handlers use the form's own code (ProcessDocument's adjustment,
    ' uFillData, the SP form set) and do the same jobs as the stock pick view model's
    ' RemoveStockPick, PrintData, PreviewData and EmailData.

    ''' <summary>
    ''' Removes a recorded pick for a user with the stock-pick remove right, once confirmed: the pick
    ''' is recorded again with nothing picked on any line, so ProcessDocument's adjustment puts what
    ''' was picked back in the bins it came from and drops the pick's bins and serial numbers; the
    ''' ticket is then no longer picked (it can be converted again) and the form is cleared.
    ''' </summary>
    Private Sub mnuFileRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileRemove.Click
        If blnPosted = False Or Not mSystemVariables.PL_oCurrentUser.WHStockPickRemove Then Exit Sub
        If MessageBox.Show("Remove stock pick.", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        For R As Integer = 1 To flxSales.Rows.Count - 1
            flxSales(R, 6) = 0D
            flxSales(R, 12) = 0D
            flxSales.Rows(R).UserData = Nothing
        Next
        listInvBinExtRowId.Clear()
        blnAdjusting = True
        blnPosted = False
        ProcessDocument()
        If Not blnPosted Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("UPDATE tblPickTickets SET bitPicked = 0, dtePicked = NULL WHERE strPkTkDocID = @SQDocID", cn)
            cmd.Parameters.AddWithValue("@SQDocID", txtPTNumber.Text)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ClearForm(True)
    End Sub

    ''' <summary>An unrecorded pick is recorded first, once confirmed; False when it is not recorded.</summary>
    Private Function RecordBeforeOutput() As Boolean
        If blnPosted Then Return True
        If MessageBox.Show("Do you want to record this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Return False
        mnuFileRecord_Click(btnRecord, EventArgs.Empty)
        Return blnPosted
    End Function

    ''' <summary>The pick on the stock pick form set's report (SP), with its totals as the form set says and the company's details.</summary>
    Private Function StockPickReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim FormLookup As New clFormsSets
        If cn.State <> ConnectionState.Open Then cn.Open()
        Try
            Dim ds As dsPickTickets = uFillData(FormLookup.SPShowTotalsOnDoc)
            If ds.Tables("tblPickTicketsDT").Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            rpt.Load(FormLookup.SP, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)
            rpt.SetDataSource(ds)
            Using rstCoInfo As SqlDataReader = New SqlCommand("SELECT * FROM tblCompany", cn).ExecuteReader
                If rstCoInfo.HasRows = False Then Throw New NoDataFoundException("Company Info is Missing.")
                rstCoInfo.Read()
                ' The company's columns by position, as the pick tickets' print reads them.
                Dim strParams() As String = {"CoName", "CoAddress1", "CoAddress2", "CoCity", "CoProvince", "CoPostal", "CoPhone1", "CoFax", "CoEmail", "CoCK", "CoVAT"}
                Dim intCols() As Integer = {0, 1, 2, 3, 4, 5, 7, 9, 10, 11, 12}
                For i As Integer = 0 To strParams.Length - 1
                    Dim cValues As New CrystalDecisions.Shared.ParameterValues()
                    cValues.AddValue(If(rstCoInfo.IsDBNull(intCols(i)), "", CStr(rstCoInfo(intCols(i)))))
                    rpt.ParameterFields.Item(strParams(i)).CurrentValues = cValues
                Next
            End Using
            Return rpt
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Function

    Private Sub mnuFilePrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bmnuPrintMain.ButtonClick, bmnuPrint.Click, mnuFilePrint.Click
        If Not RecordBeforeOutput() Then Exit Sub
        Try
            Dim intCopies As Integer = 1
            If IsNumeric(txtNoCopies.Text) AndAlso CInt(txtNoCopies.Text) > 1 Then intCopies = CInt(txtNoCopies.Text)
            StockPickReport().PrintToPrinter(intCopies, True, 0, 0)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub mnuFilePreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bmnuPreview.Click, mnuFilePreview.Click
        If Not RecordBeforeOutput() Then Exit Sub
        Try
            Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument = StockPickReport()
            Dim frmR As New frmCrystalViewerCR(rpt, Nothing)
            frmR.Text = Me.Text
            frmR.cvrReportView.ReportSource = rpt
            frmR.ShowDialog(Me)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>The pick as a PDF e-mailed to the customer, with the stock pick's warehouse e-mail text.</summary>
    Private Sub mnuFileEmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bmnuEmail.Click, mnuFileEmail.Click
        If Not RecordBeforeOutput() Then Exit Sub
        Try
            Dim strPDFPath As String = IO.Path.Combine(IO.Path.GetTempPath(), txtPTNumber.Text & ".pdf")
            StockPickReport().ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, strPDFPath)
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT ISNULL(strEmail, '') FROM tblCustomers WHERE strCustName = @SQCustomer", cn)
            cmd.Parameters.AddWithValue("@SQCustomer", txtCustNumber.Text)
            Dim strEmail As String = CStr(cmd.ExecuteScalar())
            cn.Close()
            Call New clEmail().SendMail(strEmail, "Stock Pick " & txtPTNumber.Text & " from " & mSysVariables.PL_CurrentCompanyName, New clFormsSets().WarehouseEmailSP, strPDFPath, Nothing, Nothing, False)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Sub

End Class
End Namespace
