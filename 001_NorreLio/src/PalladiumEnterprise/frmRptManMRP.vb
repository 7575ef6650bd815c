' Builds a material requirements report for manufactured assemblies picked on a setup dialog,
' shows it in a Crystal Reports viewer, and exports or emails it as PDF, Excel or Word from
' whichever tab is selected. RefreshForm reads each selected bill of materials header and then
' calls GetComponents, which walks the bill recursively. At each level it either adds inventory,
' labour, machinery and overhead rows to the dataset or, with the explode option off, rolls
' sub-assembly costs into running totals held in form fields. SetSummaryOfComponents then
' aggregates those rows on the server into a component summary with stock levels and suggested
' order quantities, and the dataset is bound to the report. The shared connection cn is opened on
' demand and closed on exit by each method, and errors while building the report return the user
' to the setup dialog through btnRedo.
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptManMRP

    ''' <summary>
    ''' The setup dialog last accepted with OK, or Nothing until the first accepted run; RefreshForm
    ''' and btnRedo_Click use this to tell a first run from a rerun. RefreshForm and GetComponents
    ''' read its grid and check boxes directly on each refresh.
    ''' </summary>
    Private OptionsForm As frmRptManMRPSetup
    Private cReport As crManMRP
    Private myDataSet As dsManMRP
    ''' <summary>
    ''' Counts the top-level components of the current assembly. RefreshForm zeroes it for each
    ''' selected assembly, and GetComponents increments it only at the top level, so every row
    ''' beneath one top-level component shares its number in column 22.
    ''' </summary>
    Private lngMainLineNo As Long = 0
    ''' <summary>
    ''' Copied from the setup's explode check box at the start of each refresh. When False, costs
    ''' below the first level are summed into the decimal fields below instead of being written as
    ''' separate rows.
    ''' </summary>
    Private blnExploded As Boolean = False

    ''' <summary>
    ''' Running cost totals for the current top-level component, shared by every recursive
    ''' GetComponents call. They are reset for each selected assembly and each top-level component,
    ''' and are written into the sub-assembly's row only after its recursion returns.
    ''' </summary>
    Private decLRCAmount As Decimal = 0
    Private decMACAmount As Decimal = 0
    Private decMACAmountReq As Decimal = 0
    ''' <summary>
    ''' The required quantity from the current grid row. At every level GetComponents multiplies
    ''' decMACAmountReq and the column 25 amounts by this field, not by its decReq argument.
    ''' </summary>
    Private decReqQty As Decimal = 0

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()

    End Sub

    ''' <summary>
    ''' Releases the report document and viewer when the form closes, then forces a garbage
    ''' collection so their resources are freed promptly; any failure here is ignored.
    ''' </summary>
    Private Sub frmRptManMRP_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Try

            'Close the report
            If Not cReport Is Nothing Then
                cReport.Close()
            End If

            'Dispose of the report viewer
            CrystalReportViewer1.Dispose()

            'Do some garbage collection
            GC.WaitForPendingFinalizers()
            GC.Collect()

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Styles the viewer, removes the first tab page in demo mode, then builds the report. The
    ''' styling has its own Try, so a failure there still lets RefreshForm run.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            'Turn off the Crystal Report Logo
            CrystalReportViewer1.ShowLogo = False

            'Change the highlight color of the Crystal Viewer
            For Each ctl As Control In CrystalReportViewer1.Controls
                If TypeOf (ctl) Is ToolStrip Then
                    ' Gives every tool strip inside the viewer the same fixed RGB background.
                    ctl.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(224, Byte), Integer))
                End If
            Next

            If mSystemVariables.PL_IsDemoMode Then
                'Remove the Old Reports Tab from Demo
                TabControl1.TabPages.Remove(TabControl1.TabPages(0))
            End If

        Catch
        End Try

        ' On the first load OptionsForm is Nothing, so this call opens the setup dialog through
        ' btnRedo instead of querying anything.
        RefreshForm()

    End Sub

    ''' <summary>
    ''' Brings the application's main form forward, restoring it first if it is minimized, and
    ''' leaves this report open.
    ''' </summary>
    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click

        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If

        mSystemVariables.MainForm.BringToFront()

    End Sub

    ''' <summary>
    ''' Shows the setup dialog and rebuilds the report with the accepted options. RefreshForm also
    ''' uses this handler to ask for options on the first run and after any error.
    ''' </summary>
    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click

        Dim SetupForm As frmRptManMRPSetup

        ' Reusing the existing dialog instance keeps the user's previous grid entries and check
        ' box choices when the report is rerun.
        If OptionsForm Is Nothing Then
            SetupForm = New frmRptManMRPSetup
        Else
            SetupForm = OptionsForm
        End If

        ' On cancel the form closes only when there is nothing to show, because no options were
        ' ever accepted or no report is loaded; otherwise the current report stays on screen
        ' unchanged.
        If SetupForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
            End If
            Return
        End If

        ' The viewer is detached and the old report closed before a new one is built, so the
        ' viewer never points at a closed document. Errors here are ignored and the rebuild goes
        ' ahead.
        Try
            'Close the report to refresh
            CrystalReportViewer1.ReportSource = Nothing
            If Not cReport Is Nothing Then
                cReport.Close()
            End If

            'Do some garbage collection
            GC.WaitForPendingFinalizers()
            GC.Collect()

        Catch

        End Try

        'Reassign the latest options
        OptionsForm = SetupForm

        'Refresh the report
        RefreshForm()

    End Sub

    ''' <summary>
    ''' All six email and export handlers follow one pattern. The file name is the current company
    ''' name and the form caption joined by " - ", and the third argument is True for the email
    ''' items and False for the export items.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click

        Dim strFileName As String = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)

        ' Tab 0 is checked for the Crystal viewer, whose report source is exported; any other tab
        ' exports Viewer1's document through the arSection methods.
        If TabControl1.SelectedIndex = 0 Then
            clExportReports.ExportToPDF(strFileName, CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else
            Call clExportReports.arSectionExportToPDF(strFileName, Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        End If

    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click

        Dim strFileName As String = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)

        If TabControl1.SelectedIndex = 0 Then
            clExportReports.ExportToExcel(strFileName, CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else
            ' The arSection Excel export takes one more argument than the other arSection exports;
            ' it is passed here as False between the two empty strings.
            Call clExportReports.arSectionExportToExcel(strFileName, Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If

    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click

        Dim strFileName As String = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)

        If TabControl1.SelectedIndex = 0 Then
            clExportReports.ExportToWord(strFileName, CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else
            Call clExportReports.arSectionExportToWord(strFileName, Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        End If

    End Sub

    ''' <summary>
    ''' Same as the email handler above, but False as the third argument exports the file instead of
    ''' emailing it.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click

        Dim strFileName As String = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)

        If TabControl1.SelectedIndex = 0 Then
            clExportReports.ExportToPDF(strFileName, CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else
            Call clExportReports.arSectionExportToPDF(strFileName, Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        End If

    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click

        Dim strFileName As String = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)

        If TabControl1.SelectedIndex = 0 Then
            clExportReports.ExportToExcel(strFileName, CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else
            Call clExportReports.arSectionExportToExcel(strFileName, Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If

    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click

        Dim strFileName As String = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)

        If TabControl1.SelectedIndex = 0 Then
            clExportReports.ExportToWord(strFileName, CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else
            Call clExportReports.arSectionExportToWord(strFileName, Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the whole report from OptionsForm. For each grid row with a positive quantity it
    ''' loads the assembly header into tblManBOM and expands its bill through GetComponents. It then
    ''' builds the component summary, binds the dataset, sets the company name parameter and assigns
    ''' the viewer. Errors are shown and the setup dialog is reopened.
    ''' </summary>
    Sub RefreshForm()

        ' With no options there is nothing to query. btnRedo shows the dialog and, if it is
        ' accepted, calls back into this method with OptionsForm set.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If


        Dim lngNextPartID As Long = 0
        Dim pValues As CrystalDecisions.Shared.ParameterValues

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()
            ' A fresh report and dataset are created on each call, so rows from a previous run
            ' never carry over.
            cReport = New crManMRP
            myDataSet = New dsManMRP
            Dim ReportRow As Integer = 0

            With OptionsForm

                ' Read once per refresh; GetComponents uses this field rather than the check box.
                blnExploded = OptionsForm.chkExplode.Checked

                ' Starts at grid row 1, so row 0 is never read. Column 5 holds the required
                ' quantity and column 6 the bill of materials ID; rows with a quantity of zero or
                ' less are skipped.
                For i As Integer = 1 To .flxItems.Rows.Count - 1
                    If CDec(.flxItems(i, 5)) > 0 Then

                        ' The totals start at zero for each selected assembly, so nothing leaks
                        ' from the previous one.
                        decLRCAmount = 0
                        decMACAmount = 0
                        decMACAmountReq = 0

                        decReqQty = CDec(.flxItems(i, 5))

                        ' GetComponents closes cn in its Finally, so after the first selected
                        ' assembly the connection must be reopened here before the next queries.
                        If cn.State <> ConnectionState.Open Then cn.Open()

                        lngNextPartID = CLng(.flxItems(i, 6))
                        ' Line numbering restarts for each selected assembly.
                        lngMainLineNo = 0

                        ' Reads the assembly header joined to its inventory record. An assembly
                        ' with no matching tblInv row produces no header row.
                        Dim sqlComm As New SqlClient.SqlCommand("SELECT tblManBOM.lngManBOMID, tblManBOM.strPartNumber, tblManBOM.strDesc, tblManBOM.strLocation, tblManBOM.dteRevDate, tblManBOM.decQty, tblManBOM.bitInactive, tblInv.strStockUnit, tblInv.decStandardCost FROM tblManBOM INNER JOIN tblInv ON tblManBOM.strPartNumber = tblInv.strPartNumber WHERE tblManBOM.lngManBOMID = @SQManBOMID", cn)
                        sqlComm.Parameters.AddWithValue("@SQManBOMID", lngNextPartID)
                        sqlComm.CommandTimeout = PL_ReportTimeout

                        Using reader As SqlClient.SqlDataReader = sqlComm.ExecuteReader
                            While reader.Read()
                                Dim dRow As DataRow = myDataSet.tblManBOM.NewRow
                                dRow(0) = lngNextPartID
                                dRow(1) = CStr(reader(1))
                                dRow(2) = CStr(reader(2))
                                dRow(3) = CStr(reader(3))
                                dRow(4) = CDate(reader(4))
                                dRow(5) = CDec(reader(5))
                                dRow(6) = CBool(reader(6))
                                dRow(7) = CStr(reader(7))
                                dRow(8) = CDec(reader(8))
                                ' Column 9 of the header row stores the required quantity from the
                                ' grid, which the header query does not return.
                                dRow(9) = decReqQty
                                myDataSet.tblManBOM.Rows.Add(dRow)
                            End While
                            reader.Close()
                        End Using

                        ' Reads the same header again into paramTable. This gives GetComponents a
                        ' row with the batch quantity in column 2 and the BOM ID in column 3, the
                        ' positions its recursive calls also use.
                        Dim sqlComm1 As New SqlClient.SqlCommand("SELECT strPartNumber, strDesc, decQty, strLocation FROM tblManBOM WHERE lngManBOMID = @SQManBOMID", cn)
                        sqlComm1.Parameters.AddWithValue("@SQManBOMID", lngNextPartID)
                        sqlComm1.CommandTimeout = PL_ReportTimeout

                        Dim paramTable As New DataTable
                        paramTable.Columns.Add("strPartNumber", Type.GetType("System.String"))
                        paramTable.Columns.Add("strDesc", Type.GetType("System.String"))
                        paramTable.Columns.Add("decManQty", Type.GetType("System.Decimal"))
                        paramTable.Columns.Add("lngManBOMID", Type.GetType("System.Int32"))
                        paramTable.Columns.Add("strLocation", Type.GetType("System.String"))

                        Using reader1 As SqlClient.SqlDataReader = sqlComm1.ExecuteReader
                            While reader1.Read()
                                Dim dRow1 As DataRow = paramTable.NewRow
                                dRow1(0) = CStr(reader1(0)) ' Main Part Number/Assembly 
                                dRow1(1) = CStr(reader1(1)) ' Main Part Number Description
                                dRow1(2) = CDec(reader1(2))  ' Main Part Number Quantity
                                dRow1(3) = lngNextPartID
                                dRow1(4) = CStr(reader1(3)) ' Main Part Number Location
                                paramTable.Rows.Add(dRow1)
                            End While
                            reader1.Close()
                        End Using

                        For Each ssRow As DataRow In paramTable.Rows
                            ' Top-level call. decEcon is the batch quantity, so the ratio decEcon
                            ' / originalRow(2) starts at 1, and decReq and origReq are both the
                            ' grid quantity. ReportRow stays 0, so top-level rows are written at
                            ' level 0 with blnMainComp True.
                            Call GetComponents(ssRow, , CDec(ssRow(2)), decReqQty, decReqQty, lngNextPartID, ReportRow, True)
                        Next

                    End If
                Next

            End With

            ' Tables(1) is the dataset's second table. If it has no rows, the run is abandoned
            ' with a NoDataFoundException, which the Catch below shows before reopening the setup.
            If myDataSet.Tables(1).Rows.Count = 0 Then Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' Must run after all GetComponents calls because it aggregates every component row
            ' collected in tblManBOMComp; it also closes cn when it finishes.
            Call SetSummaryOfComponents(myDataSet.tblManBOMComp)
            cReport.SetDataSource(myDataSet)

            'Assign the company name parameter
            pValues = New CrystalDecisions.Shared.ParameterValues
            pValues.AddValue(Settings.mSysVariables.PL_CurrentCompanyName)
            ' The report's CoName parameter receives the current company name.
            cReport.ParameterFields("CoName").CurrentValues = pValues

            'Assign the report source to the viewer
            CrystalReportViewer1.ReportSource = cReport


        Catch ex As Exception

            'Show the error message
            ErrorDialog.Show(ex, Me, False)
            ' Reopening the setup after an error lets the user change the options; cancelling
            ' there closes the form only if no report is loaded.
            btnRedo.PerformClick()

        Finally

            Try
                ' The connection is closed whether the build succeeded or failed, and a failure
                ' while closing is ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Aggregates the collected component rows on the server. The rows are bulk copied into a work
    ''' table created inside a transaction and summarised with current stock figures into
    ''' tblSummaryOfComponents; the work table is then dropped and the transaction committed. On
    ''' failure the transaction is rolled back, which also undoes the CREATE TABLE, and the error is
    ''' rethrown to RefreshForm.
    ''' </summary>
    Private Sub SetSummaryOfComponents(ByVal dt As DataTable)

        Dim tnt As SqlClient.SqlTransaction = Nothing

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The create, copy, select and drop all pass tnt, because a SqlClient command on this
            ' connection must carry the pending transaction while it is open.
            tnt = cn.BeginTransaction
            ' The work table's columns match the mappings below. All of them are NOT NULL, so a
            ' null in any mapped source column fails the bulk copy and the transaction rolls back.
            Dim cmd2 As New SqlClient.SqlCommand("CREATE TABLE tblTempManBOM (strPartNumber nvarchar(50) COLLATE SQL_Latin1_General_CP1_CI_AS NOT NULL, strCompDesc nvarchar(500) COLLATE SQL_Latin1_General_CP1_CI_AS NOT NULL, strCompNumber nvarchar(50) COLLATE SQL_Latin1_General_CP1_CI_AS NOT NULL, intType Integer NOT NULL, strWCCode nvarchar(50) COLLATE SQL_Latin1_General_CP1_CI_AS NOT NULL, strWareHouse nvarchar(50) COLLATE SQL_Latin1_General_CP1_CI_AS NOT NULL, decEconAmount Decimal(18,4) NOT NULL, decEconQty Decimal(18,4) NOT NULL, decReqAmount Decimal(18,4) NOT NULL, decMovAveCost Decimal(18,4) NOT NULL)", cn, tnt)
            cmd2.ExecuteNonQuery()

            ' TableLock takes a bulk update lock on the work table during the copy; the 900 second
            ' timeout applies only to this copy.
            Using bulkCopy As New SqlClient.SqlBulkCopy(cn, SqlClient.SqlBulkCopyOptions.TableLock, tnt)
                bulkCopy.DestinationTableName = "tblTempManBOM"
                bulkCopy.ColumnMappings.Add("strPartNumber", "strPartNumber")
                bulkCopy.ColumnMappings.Add("strCompNumber", "strCompNumber")
                bulkCopy.ColumnMappings.Add("strCompDesc", "strCompDesc")
                bulkCopy.ColumnMappings.Add("intType", "intType")
                bulkCopy.ColumnMappings.Add("strWCCode", "strWCCode")
                bulkCopy.ColumnMappings.Add("strLocation", "strWareHouse")
                ' The source names are tblManBOMComp columns. The summary's cost comes from
                ' decMACAmountReq and its quantity from decReqQty, stored under the work table's
                ' decEcon names, and strLocation becomes strWareHouse.
                bulkCopy.ColumnMappings.Add("decMACAmountReq", "decEconAmount")
                bulkCopy.ColumnMappings.Add("decReqQty", "decEconQty")
                bulkCopy.ColumnMappings.Add("decReqAmount", "decReqAmount")
                bulkCopy.ColumnMappings.Add("decMovAveCost", "decMovAveCost")
                bulkCopy.BulkCopyTimeout = 900
                bulkCopy.WriteToServer(dt)
            End Using

            'Retrieve the summary of all components with their stock levels
            Dim sqlCommC As New SqlClient.SqlCommand("", cn, tnt)
            ' The inner query groups work rows by type, component, description, work centre and
            ' warehouse, sums quantity and cost, and adds tblInv stock figures (zero when missing)
            ' plus tblInvExt on-hand for that warehouse. decToOrder applies only to type 0 rows:
            ' available is on hand − allocated − in manufacture + on order − required, and if it
            ' falls below the minimum the order tops it up to the maximum, never below 0. Example:
            ' 50 − 10 − 5 + 20 − 40 = 15; with minimum 20 and maximum 100 the order is 85, and
            ' with maximum 10 the result is 0.
            sqlCommC.CommandText = "SELECT Z.intType, Z.strCompNumber, Z.strCompDesc, Z.strWCCode, Z.strWareHouse, Z.decCompQty, " &
                              "Z.decCompCost, Z.decOnHand, Z.decPurchaseOrder, Z.decSalesOrder, Z.decMaxLevel, " &
                              "CASE WHEN Z.intType = 0 THEN CASE WHEN ((Z.decOnHand - Z.decSalesOrder - Z.decManufacture + Z.decPurchaseOrder) - Z.decCompQty) < Z.decMinLevel THEN CASE WHEN Z.decMaxLevel - ((Z.decOnHand - Z.decSalesOrder - Z.decManufacture + Z.decPurchaseOrder) - Z.decCompQty) < 0 THEN 0 ELSE Z.decMaxLevel - ((Z.decOnHand - Z.decSalesOrder - Z.decManufacture + Z.decPurchaseOrder) - Z.decCompQty) END ELSE 0 END ELSE 0 END AS decToOrder, " &
                              "Z.decMinLevel, Z.decWarehouseOnHand, Z.decManufacture " &
                              "FROM (" &
                              "SELECT T1.intType, T1.strCompNumber, T1.strCompDesc, T1.strWCCode, T1.strWareHouse, " &
                              "SUM(ISNULL(T1.decEconQty,0)) AS decCompQty, SUM(ISNULL(T1.decEconAmount,0)) AS decCompCost, " &
                              "ISNULL(T2.decSumOnHand,0) AS decOnHand, ISNULL(T2.decSumOnOrder,0) AS decPurchaseOrder, " &
                              "ISNULL(T2.decSumAlloc,0) AS decSalesOrder, " &
                              "ISNULL(T2.intReorderQty,0) AS decMaxLevel, " &
                              "ISNULL(T2.decMinimumLevel,0) AS decMinLevel, " &
                              "ISNULL((SELECT IE.decOnHand FROM tblInvExt IE WHERE IE.strPartNumber = T1.strCompNumber AND IE.strLocName = T1.strWareHouse),0) AS decWarehouseOnHand, " &
                              "ISNULL(T2.decSumManuf,0) AS decManufacture " &
                              "FROM tblTempManBOM T1 LEFT JOIN tblInv T2 ON T1.strCompNumber = T2.strPartNumber " &
                              "GROUP BY T1.intType, T1.strCompNumber, T1.strCompDesc, T1.strWCCode, T1.strWareHouse, " &
                              "T2.decSumOnHand, T2.decSumOnOrder, T2.decSumAlloc, " &
                              "T2.intReorderQty, T2.decMinimumLevel, T2.decSumManuf) Z "
            ' The sort follows the system-wide inventory sort setting: part number then
            ' description, or description then part number.
            If Not PL_InvSortDescription Then
                sqlCommC.CommandText &= "ORDER BY Z.strCompNumber, Z.strCompDesc"
            Else
                sqlCommC.CommandText &= "ORDER BY Z.strCompDesc, Z.strCompNumber"
            End If
            Using reader1 As SqlClient.SqlDataReader = sqlCommC.ExecuteReader
                While reader1.Read()
                    Dim dRow As DataRow = myDataSet.tblSummaryOfComponents.NewRow
                    ' Column 0 is always 0, and columns 1 to 15 take the query's fifteen columns
                    ' in order, so decToOrder lands in column 12.
                    dRow(0) = 0
                    dRow(1) = CInt(reader1(0))
                    dRow(2) = CStr(reader1(1))
                    dRow(3) = CStr(reader1(2))
                    dRow(4) = CStr(reader1(3))
                    dRow(5) = CStr(reader1(4))
                    dRow(6) = CDec(reader1(5))
                    dRow(7) = CDec(reader1(6))
                    dRow(8) = CDec(reader1(7))
                    dRow(9) = CDec(reader1(8))
                    dRow(10) = CDec(reader1(9))
                    dRow(11) = CDec(reader1(10))
                    dRow(12) = CDec(reader1(11))
                    dRow(13) = CDec(reader1(12))
                    dRow(14) = CDec(reader1(13))
                    dRow(15) = CDec(reader1(14))
                    myDataSet.tblSummaryOfComponents.Rows.Add(dRow)
                End While
                reader1.Close()
            End Using

            ' The work table is dropped before the commit, so a successful run leaves no table
            ' behind.
            Dim cmd3 As New SqlClient.SqlCommand("DROP table tblTempManBOM", cn, tnt)
            cmd3.ExecuteNonQuery()

            tnt.Commit()

        Catch ex As Exception
            Try
                ' Rollback is attempted only if the transaction was started, and a failure of the
                ' rollback itself is swallowed so the original exception is the one rethrown.
                If tnt IsNot Nothing Then tnt.Rollback()
            Catch
            End Try
            Throw ex
        Finally

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

    End Sub

    'This is basically a recursive procedure calling itself - for each component it explodes, the detailed BOM, if found, is passed back to this procedure
    Private Sub GetComponents(ByVal originalRow As DataRow, _
                              Optional ByVal explodedRow As DataRow = Nothing, _
                              Optional ByVal decEcon As Decimal = 0, _
                              Optional ByVal decReq As Decimal = 0, _
                              Optional ByVal origReq As Decimal = 0, _
                              Optional ByVal lngManBOMID As Long = 0, _
                              Optional ByVal intLevel As Integer = 0, _
                              Optional ByVal blnMainComp As Boolean = False, _
                              Optional ByVal lngLineNo As Long = 0)

        ' originalRow is the top-level assembly row, passed unchanged through every level, so
        ' originalRow(2) is always its batch quantity. explodedRow is the sub-assembly being
        ' expanded and is Nothing at the top. decEcon and decReq are the current assembly's
        ' batch-based and required quantities, and origReq is the grid quantity. lngManBOMID is
        ' the top-level BOM ID written to column 0, intLevel is the depth, and lngLineNo is the
        ' top-level line shared by every row beneath it.
        Try

            'Passed row (originalRow) returns the next component to look for
            'Each recursion, which is a component that may be a manufactured item, the exploded rows in turn are passed back here (explodedRow)
            'If explodedRow is empty, the originalRow data is used - initial run. While recursing, explodedRow is used.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim workingRow As DataRow
            ' Both row shapes keep the BOM ID in column 3, so workingRow(3) is the key for every
            ' query below.
            If IsNothing(explodedRow) Then
                workingRow = originalRow
            Else
                workingRow = explodedRow
            End If

            Dim ssDataTable1 As New DataTable
            ' Inventory components of the current bill, ordered by component part number. Columns
            ' 1–2 are the assembly part and description; 3–7 are the component part, description,
            ' work centre, location and sell unit; 8 is the batch quantity and 9 the component
            ' quantity per batch; 10 is decLastPPUnit and 11 the fn_MovingAverageCost result. Only
            ' components with a tblInvExt row at their location are returned.
            Dim sqlCommInv As New SqlClient.SqlCommand("SELECT BOM.lngManBOMID, MAN.strPartNumber, INV.strDesc, " &
                 "BOM.strPartNumber, BOM.strDesc, BOM.strWCCode, BOM.strLocation, INV2.strSellUnit, MAN.decQty, " &
                 "BOM.decQty, INV2.decLastPPUnit, ISNULL((dbo.fn_MovingAverageCost(BOM.strPartNumber, BOM.strLocation)),0) AS decMovAveCost " &
                 "FROM tblManBOMCompInv BOM " &
                 "INNER JOIN tblManBOM MAN ON BOM.lngManBOMID = MAN.lngManBOMID " &
                 "INNER JOIN tblInv INV ON INV.strPartNumber = MAN.strPartNumber " &
                 "INNER JOIN tblInv INV2 ON INV2.strPartNumber = BOM.strPartNumber " &
                 "INNER JOIN tblInvExt IE ON BOM.strPartNumber = IE.strPartNumber AND BOM.strLocation = IE.strLocName " &
                 "WHERE BOM.lngManBOMID = @SQlngManBOMID " &
                 "ORDER BY BOM.strPartNumber", cn)
            sqlCommInv.Parameters.AddWithValue("@SQlngManBOMID", workingRow(3))
            Dim da As New SqlClient.SqlDataAdapter(sqlCommInv)

            ' The component list is loaded fully into memory, so the loop at the end can run
            ' further queries and recurse while it iterates.
            da.Fill(ssDataTable1)

            '********************************************************************************************************
            'Select Labour items***********************************************************************************
            '********************************************************************************************************
            If OptionsForm.chkLabour.Checked Or Not blnMainComp Then

                'Retrieve all instances of component part in assembly BOMs where the component part is present
                Dim sqlComm1 As New SqlClient.SqlCommand("SELECT BOM.lngManBOMID, MAN.strPartNumber, INV.strDesc, " &
                         "BOM.strLabCode, LAB.strDesc, BOM.strWCCode, MAN.decQty, " &
                         "(BOM.decVariableHours * BOM.decVariableRate) + (BOM.decSetupHours * BOM.decSetupRate) + (BOM.decBreakdownHours * BOM.decBreakdownRate), " &
                         "(((BOM.decVariableHours / MAN.decQty) * BOM.decVariableRate) + (BOM.decSetupHours * BOM.decSetupRate) + (BOM.decBreakdownHours * BOM.decBreakdownRate)), " &
                         "((BOM.decVariableHours / MAN.decQty) * BOM.decVariableRate), " &
                         "(BOM.decVariableHours * BOM.decVariableRate), " &
                         "(BOM.decSetupHours * BOM.decSetupRate), " &
                         "(BOM.decBreakdownHours * BOM.decBreakdownRate) " &
                         "FROM tblManBOMCompLab BOM " &
                         "INNER JOIN tblManBOM MAN ON BOM.lngManBOMID = MAN.lngManBOMID " &
                         "INNER JOIN tblInv INV ON INV.strPartNumber = MAN.strPartNumber " &
                         "INNER JOIN tblManLabour LAB ON BOM.strLabCode = LAB.strLabCode " &
                         "WHERE BOM.lngManBOMID = @SQManBOMID " &
                         "ORDER BY BOM.strLabCode", cn)
                ' This section runs when Labour is ticked or at any level below the top. Query
                ' columns 7 to 12 are: total cost; the same with variable hours divided by the
                ' batch quantity; per-unit variable cost; total variable cost; setup cost; and
                ' breakdown cost.
                sqlComm1.Parameters.AddWithValue("@SQManBOMID", workingRow(3))
                sqlComm1.CommandTimeout = PL_ReportTimeout

                Using reader1 As SqlClient.SqlDataReader = sqlComm1.ExecuteReader()
                    Do While reader1.Read
                        ' Below the top level with explode off, labour cost is only added to the
                        ' running totals, even when Labour is unticked. Otherwise a type 1 detail
                        ' row is written, but only when Labour is ticked.
                        If Not blnExploded And Not blnMainComp Then
                            ' Setup and breakdown are added once, while the variable cost scales
                            ' by decEcon / originalRow(2). Example: decEcon 20 against a batch of
                            ' 10, per-unit variable 2.50, setup 20 and breakdown 5 gives 2 × 2.50
                            ' + 25 = 30.00. The required total scales only the variable part by
                            ' decReqQty, so with 4 it is 2 × 2.50 × 4 + 25 = 45.00.
                            decLRCAmount += Math.Round(IIf(IsDBNull(decEcon), 0, decEcon) / IIf(IsDBNull(originalRow(2)), 0, CDec(originalRow(2))) * CDec(reader1(9)) + CDec(reader1(11)) + CDec(reader1(12)), 2)
                            decMACAmount += Math.Round(IIf(IsDBNull(decEcon), 0, decEcon) / IIf(IsDBNull(originalRow(2)), 0, CDec(originalRow(2))) * CDec(reader1(9)) + CDec(reader1(11)) + CDec(reader1(12)), 2)
                            decMACAmountReq += Math.Round(IIf(IsDBNull(decEcon), 0, decEcon) / IIf(IsDBNull(originalRow(2)), 0, CDec(originalRow(2))) * CDec(reader1(9)) * decReqQty + CDec(reader1(11)) + CDec(reader1(12)), 2)
                        ElseIf OptionsForm.chkLabour.Checked Then
                            Dim dRow As DataRow = myDataSet.tblManBOMComp.NewRow
                            dRow(0) = lngManBOMID
                            dRow(1) = intLevel
                            dRow(2) = CStr(reader1(1))
                            dRow(3) = CStr(reader1(2))
                            dRow(4) = CStr(reader1(3))
                            dRow(5) = CStr(reader1(4))
                            dRow(6) = CStr(reader1(5))
                            ' Column 7 is the row type: 0 for inventory, 1 for labour, 2 for
                            ' machinery and 3 for overhead rows written by this method.
                            dRow(7) = 1
                            dRow(8) = ""
                            dRow(9) = ""
                            If IsDBNull(originalRow(2)) Then
                                dRow(10) = 0
                            Else
                                dRow(10) = CDec(originalRow(2))
                            End If
                            If IsDBNull(decEcon) Then
                                dRow(11) = 0
                            Else
                                dRow(11) = decEcon
                            End If
                            If IsDBNull(CDec(reader1(7))) Then
                                dRow(12) = 0
                            Else
                                ' Column 12 is the total variable cost (query column 10) times
                                ' decEcon, plus setup and breakdown; column 15 does the same with
                                ' decReq.
                                dRow(12) = decEcon * CDec(reader1(10)) + CDec(reader1(11)) + CDec(reader1(12))
                            End If
                            dRow(13) = origReq
                            If IsDBNull(decReq) Then
                                dRow(14) = 0
                            Else
                                dRow(14) = decReq
                            End If
                            If IsDBNull(CDec(reader1(7))) Then
                                dRow(15) = 0
                            Else
                                dRow(15) = decReq * CDec(reader1(10)) + CDec(reader1(11)) + CDec(reader1(12))
                            End If
                            If IsDBNull(CDec(reader1(8))) Then
                                dRow(16) = 0
                            Else
                                dRow(16) = CDec(reader1(8))
                            End If
                            dRow(17) = CDec(reader1(9))
                            dRow(18) = CDec(reader1(11))
                            dRow(19) = CDec(reader1(12))
                            dRow(20) = 0
                            dRow(21) = ""
                            dRow(22) = lngLineNo
                            ' Columns 23 to 25 are derived from values already stored in the row.
                            ' With econ quantity 10, batch 10, per-unit variable 2.50, setup 20
                            ' and breakdown 5, columns 23 and 24 are 27.50, and column 25 with
                            ' decReqQty 4 is 35.00. A zero batch quantity in column 10 raises a
                            ' divide-by-zero error that ends the run through RefreshForm's Catch.
                            dRow(23) = Math.Round(dRow(11) / dRow(10) * dRow(17) + dRow(18) + dRow(19), 2) 'LRC Amount
                            dRow(24) = Math.Round(dRow(11) / dRow(10) * dRow(17) + dRow(18) + dRow(19), 2) 'Moving Average Amount
                            dRow(25) = Math.Round(dRow(11) / dRow(10) * dRow(17) * decReqQty + dRow(18) + dRow(19), 2) 'Moving Average Amount for Required Quantity
                            myDataSet.tblManBOMComp.Rows.Add(dRow)
                        End If
                    Loop
                    reader1.Close()
                End Using
            End If

            '********************************************************************************************************
            'Select Machinery items*******************************************************************************
            '********************************************************************************************************
            If OptionsForm.chkMachinery.Checked Or Not blnMainComp Then

                'Retrieve all instances of component part in assembly BOMs where the component part is present
                Dim sqlComm2 As New SqlClient.SqlCommand("SELECT BOM.lngManBOMID, MAN.strPartNumber, INV.strDesc, " &
                         "BOM.strMachCode, MACH.strDesc, BOM.strWCCode, MAN.decQty, " &
                         "(BOM.decVariableHours * BOM.decVariableRate) + (BOM.decSetupHours * BOM.decSetupRate) + (BOM.decBreakdownHours * BOM.decBreakdownRate), " &
                         "(((BOM.decVariableHours / MAN.decQty) * BOM.decVariableRate) + (BOM.decSetupHours * BOM.decSetupRate) + (BOM.decBreakdownHours * BOM.decBreakdownRate)), " &
                         "((BOM.decVariableHours / MAN.decQty) * BOM.decVariableRate), " &
                         "(BOM.decVariableHours * BOM.decVariableRate), " &
                         "(BOM.decSetupHours * BOM.decSetupRate), " &
                         "(BOM.decBreakdownHours * BOM.decBreakdownRate) " &
                         "FROM tblManBOMCompMach BOM " &
                         "INNER JOIN tblManBOM MAN ON BOM.lngManBOMID = MAN.lngManBOMID " &
                         "INNER JOIN tblInv INV ON INV.strPartNumber = MAN.strPartNumber " &
                         "INNER JOIN tblManMachinery MACH ON BOM.strMachCode = MACH.strMachCode " &
                         "WHERE BOM.lngManBOMID = @SQManBOMID " &
                         "ORDER BY BOM.strMachCode", cn)
                sqlComm2.Parameters.AddWithValue("@SQManBOMID", workingRow(3))
                sqlComm2.CommandTimeout = PL_ReportTimeout

                Using reader2 As SqlClient.SqlDataReader = sqlComm2.ExecuteReader()
                    Do While reader2.Read
                        ' Machinery mirrors the labour section: type 2 rows gated by the Machinery
                        ' check box, with the same column layout read from tblManBOMCompMach
                        ' joined to tblManMachinery.
                        If Not blnExploded And Not blnMainComp Then
                            decLRCAmount += Math.Round(IIf(IsDBNull(decEcon), 0, decEcon) / IIf(IsDBNull(originalRow(2)), 0, CDec(originalRow(2))) * CDec(reader2(9)) + CDec(reader2(11)) + CDec(reader2(12)), 2)
                            decMACAmount += Math.Round(IIf(IsDBNull(decEcon), 0, decEcon) / IIf(IsDBNull(originalRow(2)), 0, CDec(originalRow(2))) * CDec(reader2(9)) + CDec(reader2(11)) + CDec(reader2(12)), 2)
                            decMACAmountReq += Math.Round(IIf(IsDBNull(decEcon), 0, decEcon) / IIf(IsDBNull(originalRow(2)), 0, CDec(originalRow(2))) * CDec(reader2(9)) * decReqQty + CDec(reader2(11)) + CDec(reader2(12)), 2)
                        ElseIf OptionsForm.chkMachinery.Checked Then
                            Dim dRow As DataRow = myDataSet.tblManBOMComp.NewRow
                            dRow(0) = lngManBOMID
                            dRow(1) = intLevel
                            dRow(2) = CStr(reader2(1))
                            dRow(3) = CStr(reader2(2))
                            dRow(4) = CStr(reader2(3))
                            dRow(5) = CStr(reader2(4))
                            dRow(6) = CStr(reader2(5))
                            dRow(7) = 2
                            dRow(8) = ""
                            dRow(9) = ""
                            If IsDBNull(originalRow(2)) Then
                                dRow(10) = 0
                            Else
                                dRow(10) = CDec(originalRow(2))
                            End If
                            If IsDBNull(decEcon) Then
                                dRow(11) = 0
                            Else
                                dRow(11) = decEcon
                            End If
                            If IsDBNull(CDec(reader2(7))) Then
                                dRow(12) = 0
                            Else
                                dRow(12) = decEcon * CDec(reader2(10)) + CDec(reader2(11)) + CDec(reader2(12))
                            End If
                            dRow(13) = origReq
                            If IsDBNull(decReq) Then
                                dRow(14) = 0
                            Else
                                dRow(14) = decReq
                            End If
                            If IsDBNull(CDec(reader2(7))) Then
                                dRow(15) = 0
                            Else
                                dRow(15) = decReq * CDec(reader2(10)) + CDec(reader2(11)) + CDec(reader2(12))
                            End If
                            If IsDBNull(CDec(reader2(8))) Then
                                dRow(16) = 0
                            Else
                                dRow(16) = CDec(reader2(8))
                            End If
                            dRow(17) = CDec(reader2(9))
                            dRow(18) = CDec(reader2(11))
                            dRow(19) = CDec(reader2(12))
                            dRow(20) = 0
                            dRow(21) = ""
                            dRow(22) = lngLineNo
                            ' Same derivation as the labour rows: per-unit variable cost scaled by
                            ' econ quantity over batch, plus setup and breakdown, rounded to two
                            ' places.
                            dRow(23) = Math.Round(dRow(11) / dRow(10) * dRow(17) + dRow(18) + dRow(19), 2) 'LRC Amount
                            dRow(24) = Math.Round(dRow(11) / dRow(10) * dRow(17) + dRow(18) + dRow(19), 2) 'Moving Average Amount
                            dRow(25) = Math.Round(dRow(11) / dRow(10) * dRow(17) * decReqQty + dRow(18) + dRow(19), 2) 'Moving Average Amount for Required Quantity
                            myDataSet.tblManBOMComp.Rows.Add(dRow)
                        End If
                    Loop
                    reader2.Close()
                End Using
            End If

            '********************************************************************************************************
            'Select Overhead Costing and Recovery items***********************************************************
            '********************************************************************************************************
            If OptionsForm.chkRecoveryCosts.Checked Or Not blnMainComp Then

                'Retrieve all instances of component part in assembly BOMs where the component part is present
                Dim sqlComm3 As New SqlClient.SqlCommand("SELECT BOM.lngManBOMID, MAN.strPartNumber, INV.strDesc, " &
                         "BOM.intGLNumber, ACC.strDesc, " &
                         "BOM.strWCCode, MAN.decQty, BOM.decAmount, BOM.decAmount / MAN.decQty, ISNULL(BOM.intDept,0), " &
                         "CASE " &
                         "WHEN ISNULL(CNT.strLvl1,'') <> '' THEN " &
                         "CNT.strLvl1 + CASE " &
                         "WHEN ISNULL(CNT.strLvl2,'') = '' THEN '' ELSE " &
                         "'\' + ISNULL(CNT.strLvl2,'') + CASE " &
                         "WHEN ISNULL(CNT.strLvl3,'') = '' THEN '' ELSE " &
                         "'\' + ISNULL(CNT.strLvl3,'') + CASE " &
                         "WHEN ISNULL(CNT.strLvl4,'') = '' THEN '' ELSE " &
                         "'\' + ISNULL(CNT.strLvl4,'') + CASE " &
                         "WHEN ISNULL(CNT.strLvl5,'') = '' THEN '' ELSE " &
                         "'\' + ISNULL(CNT.strLvl5,'') " &
                         "END " &
                         "END " &
                         "END " &
                         "END ELSE '' " &
                         "END strCenter " &
                         "FROM tblManBOMCompOverhead BOM " &
                         "INNER JOIN tblManBOM MAN ON BOM.lngManBOMID = MAN.lngManBOMID " &
                         "INNER JOIN tblInv INV ON INV.strPartNumber = MAN.strPartNumber " &
                         "INNER JOIN tblAccounts ACC ON BOM.intGLNumber = ACC.intGLNumber " &
                         "LEFT JOIN tblCenters CNT ON BOM.uidCenterID = CNT.uidCenterID " &
                         "WHERE BOM.lngManBOMID = @SQManBOMID " &
                         "ORDER BY BOM.intGLNumber", cn)
                ' Query columns: 7 is the overhead amount per batch, 8 that amount divided by the
                ' batch quantity, and 9 the department or 0. Column 10 is the centre path of up to
                ' five levels joined with a backslash, stopping at the first empty level, so
                ' levels A, B and an empty third give A\B; a missing centre gives an empty string.
                sqlComm3.Parameters.AddWithValue("@SQManBOMID", workingRow(3))
                sqlComm3.CommandTimeout = PL_ReportTimeout

                Using reader3 As SqlClient.SqlDataReader = sqlComm3.ExecuteReader()
                    Do While reader3.Read
                        ' Overheads have no setup or breakdown part, so the totals add only
                        ' decEcon / originalRow(2) times the per-unit amount. For example, 20 / 10
                        ' × 3.00 = 6.00, and the required total with decReqQty 4 is 24.00.
                        If Not blnExploded And Not blnMainComp Then
                            decLRCAmount += Math.Round(IIf(IsDBNull(decEcon), 0, decEcon) / IIf(IsDBNull(originalRow(2)), 0, CDec(originalRow(2))) * IIf(IsDBNull(CDec(reader3(8))), 0, CDec(reader3(8))), 2)
                            decMACAmount += Math.Round(IIf(IsDBNull(decEcon), 0, decEcon) / IIf(IsDBNull(originalRow(2)), 0, CDec(originalRow(2))) * IIf(IsDBNull(CDec(reader3(8))), 0, CDec(reader3(8))), 2)
                            decMACAmountReq += Math.Round(IIf(IsDBNull(decEcon), 0, decEcon) / IIf(IsDBNull(originalRow(2)), 0, CDec(originalRow(2))) * IIf(IsDBNull(CDec(reader3(8))), 0, CDec(reader3(8))) * decReqQty, 2)
                        ElseIf OptionsForm.chkRecoveryCosts.Checked Then
                            Dim dRow As DataRow = myDataSet.tblManBOMComp.NewRow
                            dRow(0) = lngManBOMID
                            dRow(1) = intLevel
                            dRow(2) = CStr(reader3(1))
                            dRow(3) = CStr(reader3(2))
                            dRow(4) = CStr(reader3(3))
                            dRow(5) = CStr(reader3(4))
                            dRow(6) = CStr(reader3(5))
                            dRow(7) = 3 'Indicates to recovery to allow for center to display
                            dRow(8) = ""
                            dRow(9) = ""
                            If IsDBNull(originalRow(2)) Then
                                dRow(10) = 0
                            Else
                                dRow(10) = CDec(originalRow(2))
                            End If
                            If IsDBNull(decEcon) Then
                                dRow(11) = 0
                            Else
                                dRow(11) = decEcon
                            End If
                            If IsDBNull(CDec(reader3(7))) Then
                                dRow(12) = 0
                            Else
                                ' Columns 12 and 15 use the whole batch amount times decEcon or
                                ' decReq. Columns 17 to 19 are 0, and columns 20 and 21 carry the
                                ' department and centre path.
                                dRow(12) = decEcon * CDec(reader3(7))
                            End If
                            dRow(13) = origReq
                            If IsDBNull(decReq) Then
                                dRow(14) = 0
                            Else
                                dRow(14) = decReq
                            End If
                            If IsDBNull(CDec(reader3(7))) Then
                                dRow(15) = 0
                            Else
                                dRow(15) = CDec(decReq) * CDec(reader3(7))
                            End If
                            If IsDBNull(CDec(reader3(8))) Then
                                dRow(16) = 0
                            Else
                                dRow(16) = CDec(reader3(8))
                            End If
                            dRow(17) = 0
                            dRow(18) = 0
                            dRow(19) = 0
                            dRow(20) = CInt(reader3(9))
                            dRow(21) = CStr(reader3(10))
                            dRow(22) = lngLineNo
                            ' The derived amounts scale the per-unit overhead in column 16 by econ
                            ' quantity over batch quantity.
                            dRow(23) = Math.Round(dRow(11) / dRow(10) * dRow(16), 2) 'LRC Amount
                            dRow(24) = Math.Round(dRow(11) / dRow(10) * dRow(16), 2) 'Moving Average Amount
                            dRow(25) = Math.Round(dRow(11) / dRow(10) * dRow(16) * decReqQty, 2) 'Moving Average Amount for Required Quantity
                            myDataSet.tblManBOMComp.Rows.Add(dRow)
                        End If
                    Loop
                    reader3.Close()
                End Using
            End If

            '********************************************************************************************************
            'Select Inventory items********************************************************************************
            '********************************************************************************************************
            For Each drv As DataRow In ssDataTable1.Rows
                ' At the top level only, each inventory component starts a new line number and
                ' clears the running totals that its own sub-assembly expansion, if any, will
                ' fill.
                If blnMainComp Then
                    lngMainLineNo += 1
                    lngLineNo = lngMainLineNo 'First item is going to be the main item - used to keep track of the main item row to sum all the material amounts for each part
                    decLRCAmount = 0
                    decMACAmount = 0
                    decMACAmountReq = 0
                End If

                Dim paramTable As New DataTable
                paramTable.Columns.Add("strPartNumber", Type.GetType("System.String"))
                paramTable.Columns.Add("strDesc", Type.GetType("System.String"))
                paramTable.Columns.Add("decManQty", Type.GetType("System.Decimal"))
                paramTable.Columns.Add("lngManBOMID", Type.GetType("System.Int32"))

                ' Quantities flow down the tree by the ratio of component quantity to batch
                ' quantity. Example: decEcon 20 with 3 per batch of 5 gives dReq 12, and decReq 4
                ' gives a required quantity of 2.4.
                Dim dReq As Decimal = CDec(decEcon * (drv(9) / drv(8))) 'calculate the econ qty for each comp needed
                Dim dReqRequired As Decimal = CDec(decReq * (drv(9) / drv(8))) 'calculate the qty for each comp needed

                If cn.State <> ConnectionState.Open Then cn.Open()
                ' Checks whether the component is itself an active manufactured item at the same
                ' location. If it is, it is expanded recursively; otherwise it is handled as a
                ' non-manufactured item.
                Dim sqlComm As New SqlClient.SqlCommand("SELECT DISTINCT MAN.strPartNumber, INV.strDesc, MAN.decQty, MAN.lngManBOMID " &
                            "FROM tblManBOM MAN " &
                            "INNER JOIN tblInv INV ON MAN.strPartNumber = INV.strPartNumber " &
                            "WHERE (MAN.strPartNumber = @SQstrPartNumber) AND (MAN.strLocation = @SQstrLocation) AND (MAN.bitInactive = 0)", cn)
                sqlComm.Parameters.AddWithValue("@SQstrPartNumber", drv(3))
                sqlComm.Parameters.AddWithValue("@SQstrLocation", drv(6))

                Using reader As SqlClient.SqlDataReader = sqlComm.ExecuteReader
                    ' HasRows decides the branch. Each matching bill is copied into paramTable and
                    ' the reader is closed before recursing, because the recursive calls run their
                    ' own queries on cn.
                    If reader.HasRows Then
                        Do While reader.Read
                            'Found component is also a manufactured item
                            Dim dRow As DataRow = paramTable.NewRow
                            dRow(0) = CStr(reader(0))
                            dRow(1) = CStr(reader(1))
                            dRow(2) = CDec(reader(2)) 'How many to manufacture for this purchased component
                            dRow(3) = CLng(reader(3))
                            paramTable.Rows.Add(dRow)
                        Loop
                        reader.Close()

10:                     For Each ssRow As DataRow In paramTable.Rows
                            ' The child call receives the top-level row unchanged, the
                            ' sub-assembly row as explodedRow, the scaled quantities, a level one
                            ' deeper, and lngMainLineNo so its rows share the current line. Its
                            ' Finally closes cn, which is why the loop reopens cn for the next
                            ' component.
                            Call GetComponents(originalRow, ssRow, CDec(dReq), CDec(dReqRequired), CDec(origReq), lngManBOMID, intLevel + 1, False, lngMainLineNo)
                        Next

                        ' With Inventory ticked, at the top level and with explode off, the
                        ' sub-assembly gets one inventory row whose columns 23 to 25 hold the
                        ' totals its recursion just accumulated. With explode on, no row is
                        ' written for it here, only its children's rows.
                        If OptionsForm.chkInventory.Checked And (blnMainComp And Not blnExploded) Then
                            Dim dRow As DataRow = myDataSet.tblManBOMComp.NewRow
                            dRow(0) = lngManBOMID
                            dRow(1) = intLevel
                            dRow(2) = drv(1)
                            dRow(3) = drv(2)
                            dRow(4) = drv(3)
                            dRow(5) = drv(4)
                            dRow(6) = drv(5)
                            dRow(7) = 0
                            dRow(8) = drv(6)
                            dRow(9) = drv(7)
                            If IsDBNull(originalRow(2)) Then
                                dRow(10) = 0
                            Else
                                dRow(10) = CDec(originalRow(2))
                            End If
                            If IsDBNull(dReq) Then
                                dRow(11) = 0
                            Else
                                dRow(11) = dReq
                            End If
                            If IsDBNull(drv(10)) Then
                                dRow(12) = 0
                            Else
                                dRow(12) = CDec(dReq * drv(10))
                            End If
                            dRow(13) = origReq
                            If IsDBNull(dReqRequired) Then
                                dRow(14) = 0
                            Else
                                dRow(14) = dReqRequired
                            End If
                            If IsDBNull(drv(10)) Then
                                dRow(15) = 0
                            Else
                                dRow(15) = CDec(dReqRequired * drv(10))
                            End If
                            If IsDBNull(drv(11)) Then
                                dRow(16) = 0
                            Else
                                dRow(16) = CDec(drv(11))
                            End If
                            dRow(17) = 0
                            dRow(18) = 0
                            dRow(19) = 0
                            dRow(20) = 0
                            dRow(21) = ""
                            dRow(22) = lngLineNo
                            ' These totals belong to this top-level component because they were
                            ' cleared at the start of its loop pass and only sub-level calls add
                            ' to them.
                            dRow(23) = decLRCAmount
                            dRow(24) = decMACAmount
                            dRow(25) = decMACAmountReq
                            myDataSet.tblManBOMComp.Rows.Add(dRow)
                        End If
                    Else
                        'It's just a non-manufactured item
                        If OptionsForm.chkInventory.Checked Then
                            ' Below the top level with explode off, a non-manufactured item only
                            ' adds to the running totals. At the top level, or with explode on, it
                            ' becomes a type 0 detail row. Nothing is recorded for it when
                            ' Inventory is unticked.
                            If Not blnExploded And Not blnMainComp Then
                                ' decLRCAmount uses decLastPPUnit: 12 units at 2.00 over a batch
                                ' of 10 adds 2.40. The two moving-average totals use column 11 the
                                ' same way, and the required total is also multiplied by
                                ' decReqQty.
                                decLRCAmount += Math.Round(If(IsDBNull(drv(10)), 0D, CDec(dReq * drv(10))) / IIf(IsDBNull(originalRow(2)), 0, CDec(originalRow(2))), 2)
                                decMACAmount += Math.Round(IIf(IsDBNull(dReq), 0, dReq) / IIf(IsDBNull(originalRow(2)), 0, CDec(originalRow(2))) * IIf(IsDBNull(drv(11)), 0, CDec(drv(11))), 2)
                                decMACAmountReq += Math.Round(IIf(IsDBNull(dReq), 0, dReq) / IIf(IsDBNull(originalRow(2)), 0, CDec(originalRow(2))) * IIf(IsDBNull(drv(11)), 0, CDec(drv(11))) * decReqQty, 2)
                            Else
                                Dim dRow1 As DataRow = myDataSet.tblManBOMComp.NewRow
                                dRow1(0) = lngManBOMID
                                dRow1(1) = intLevel
                                dRow1(2) = drv(1)
                                dRow1(3) = drv(2)
                                dRow1(4) = drv(3)
                                dRow1(5) = drv(4)
                                dRow1(6) = drv(5)
                                dRow1(7) = 0
                                dRow1(8) = drv(6)
                                dRow1(9) = drv(7)
                                If IsDBNull(originalRow(2)) Then
                                    dRow1(10) = 0
                                Else
                                    dRow1(10) = CDec(originalRow(2))
                                End If
                                If IsDBNull(dReq) Then
                                    dRow1(11) = 0
                                Else
                                    dRow1(11) = dReq
                                End If
                                If IsDBNull(drv(10)) Then
                                    dRow1(12) = 0
                                Else
                                    dRow1(12) = CDec(dReq * drv(10))
                                End If
                                dRow1(13) = origReq
                                If IsDBNull(dReqRequired) Then
                                    dRow1(14) = 0
                                Else
                                    dRow1(14) = dReqRequired
                                End If
                                If IsDBNull(drv(10)) Then
                                    dRow1(15) = 0
                                Else
                                    dRow1(15) = CDec(dReqRequired * drv(10))
                                End If
                                If IsDBNull(drv(11)) Then
                                    dRow1(16) = 0
                                Else
                                    dRow1(16) = CDec(drv(11))
                                End If
                                dRow1(17) = 0
                                dRow1(18) = 0
                                dRow1(19) = 0
                                dRow1(20) = 0
                                dRow1(21) = ""
                                dRow1(22) = lngLineNo
                                ' Column 23 divides the stored decLastPPUnit amount by the batch
                                ' quantity. Columns 24 and 25 scale the moving average cost by
                                ' econ quantity over batch, and column 25 also by decReqQty.
                                dRow1(23) = Math.Round(dRow1(12) / dRow1(10), 2)
                                dRow1(24) = Math.Round(dRow1(11) / dRow1(10) * dRow1(16), 2)
                                dRow1(25) = Math.Round(dRow1(11) / dRow1(10) * dRow1(16) * decReqQty, 2)
                                myDataSet.tblManBOMComp.Rows.Add(dRow1)
                            End If
                        End If
                        ' Closes the reader in the non-manufactured branch; the manufactured
                        ' branch closed it before recursing.
                        reader.Close()
                    End If
                End Using
20:
            Next

        Catch ex As Exception
            ' The error goes back to RefreshForm, whose Catch shows it and reopens the setup.
            Throw

        Finally
            ' cn is closed here on every exit, including after each recursive call, so callers
            ' must reopen it before their next query, as RefreshForm and the component loop do.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try


        End Try

    End Sub

End Class
End Namespace
