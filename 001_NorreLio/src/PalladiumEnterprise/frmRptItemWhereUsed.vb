' Shows a where-used report: for each chosen component item, it lists the parent items whose bill
' of materials uses it, with location and quantities. On load, RefreshForm finds no accepted
' setup, so it clicks Redo, which opens the setup dialog; on OK, Redo stores the dialog and calls
' RefreshForm again. RefreshForm builds one of six SQL queries from the dialog's choices and reads
' the rows into a typed dataset. From that data it fills both the on-screen report and a second
' copy that is run off-screen. The email and export menu items send PDF and Word from the viewer's
' document, and Excel from that second copy.
Imports NorreLio.Obberen

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptItemWhereUsed
    ''' <summary>
    ''' The setup dialog from the last OK. It stays Nothing until the first OK, and RefreshForm
    ''' checks that to decide whether to prompt first. The same instance is reopened by Redo, so
    ''' earlier choices are shown again.
    ''' </summary>
    Private OptionsForm As frmRptItemWhereUsedSetup
    ''' <summary>
    ''' Rebuilt on every RefreshForm and loaded into the viewer.
    ''' </summary>
    Private aReport As arItemWhereUsed
    ''' <summary>
    ''' Counts PageStart events while the export copy runs. LoadReportToExport resets it, so each
    ''' new export report starts counting from page one.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' A second instance of the same report, built from the same dataset with wrapping turned off.
    ''' The Excel menu items export it.
    ''' </summary>
    Public aReportExport As arItemWhereUsed

    Public Sub New()
        InitializeComponent()
        Me.CenterToScreen()
    End Sub

#Region " Form Events "

    ''' <summary>
    ''' Drops the report reference, disposes the viewer and forces a collection. Any error is
    ''' swallowed so that closing the form is never blocked.
    ''' </summary>
    Private Sub frmRptItemWhereUsed_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            'Close the winform
            If aReport IsNot Nothing Then aReport = Nothing
            Me.Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Brings the main application window forward and restores it if minimized; this form stays
    ''' open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, _
                  ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then _
           mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Opens the setup dialog, creating it only the first time so that later runs start from the
    ''' previous selections.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim fSetup As frmRptItemWhereUsedSetup

        If OptionsForm Is Nothing Then
            fSetup = New frmRptItemWhereUsedSetup
        Else
            fSetup = OptionsForm
        End If

        If fSetup.ShowDialog(Me) <> DialogResult.OK Then
            ' On cancel, the form closes if no setup was ever accepted or the viewer has no pages.
            ' Otherwise the report already shown is kept unchanged.
            If OptionsForm Is Nothing Or Me.Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Exit Sub
            End If
        Else
            Try
                'Reset the winform
                If aReport IsNot Nothing Then aReport = Nothing
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try

            ' Stored only after OK, so that RefreshForm always reads options the user confirmed.
            OptionsForm = fSetup
            Call RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Tints any tool strips inside the viewer, then builds the report. On first load that opens
    ''' the setup dialog through Redo.
    ''' </summary>
    Private Sub frmRptItemWhereUsed_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set tool strip colour
        Try
            Dim c As Control
            For Each c In Me.Viewer1.Controls
                If TypeOf (c) Is ToolStrip Then
                    c.BackColor = Color.FromArgb(CType(207, Byte), CType(219, Byte), CType(224, Byte))
                End If
            Next
        Catch
        End Try
        Call RefreshForm()
    End Sub
#End Region

#Region " Copy Existing Report Methods "

    ''' <summary>
    ''' With no accepted setup it clicks Redo and exits; Redo calls back in here on OK. Otherwise it
    ''' opens the shared connection if needed, queries, fills a new report and loads the viewer. The
    ''' connection is closed in Finally whatever happens.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then Me.btnRedo.PerformClick() : Exit Sub
        Dim oDS As dsItemWhereUsed
        Dim oCmd As SqlClient.SqlCommand
        Dim strSQLStatement As String

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Set up for creating new report
            Me.aReport = New arItemWhereUsed
            oDS = New dsItemWhereUsed
            oCmd = New SqlClient.SqlCommand
            oCmd.CommandTimeout = PL_ReportTimeout
            oCmd.Connection = cn
            strSQLStatement = String.Empty
            Dim oFormOptions = Me.OptionsForm

            ' Exactly one filter option is expected to be checked. Each branch chooses a SELECT
            ' whose eighth column differs: account set, asset GL number with description,
            ' component category, or an empty string. The account-set and asset branches join
            ' fnTblInvForLocJoin on both part and location, while the others join tblInv on part
            ' number only.
            If oFormOptions.optAcctSets.Checked Then
                strSQLStatement &= "SELECT INV2.strPartNumber, INV2.strDesc, INV.strPartNumber, " & _
                 "INV.strDesc, BOM.strLocName, INV.intBOMQty, BOM.intQtyToUse, INV.strAcctSet " & _
                          "FROM tblInvBOM BOM " & _
                          "INNER JOIN dbo.fnTblInvForLocJoin() INV ON BOM.strPartNumber = INV.strPartNumber " & _
                              "AND BOM.strLocName = INV.strLocName " & _
                           "INNER JOIN tblInv INV2 on BOM.strPartItemNumber = INV2.strPartNumber WHERE "

                ' The selected list items are sent as one comma-joined parameter, which
                ' fnSplitStringAsTable splits on the server. For example, selecting A1 and B2
                ' sends "A1,B2", so no selected value becomes part of the SQL text.
                strSQLStatement &= " (INV.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet, ',')))"

                Dim strValues As New List(Of String)
                For Each li As ListViewItem In oFormOptions.lvwItems.SelectedItems
                    strValues.Add(li.Text)
                Next
                oCmd.Parameters.AddWithValue("@SQAcctSet", String.Join(",", strValues.ToArray()))
            ElseIf oFormOptions.optAssets.Checked Then
                strSQLStatement &= "SELECT INV2.strPartNumber, INV2.strDesc, INV.strPartNumber, " & _
                           "INV.strDesc, BOM.strLocName, INV.intBOMQty, BOM.intQtyToUse, " & _
                            "(CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc) " & _
                           "FROM tblInvBOM BOM INNER JOIN dbo.fnTblInvForLocJoin() INV ON " & _
                           "BOM.strPartNumber = INV.strPartNumber AND BOM.strLocName = INV.strLocName " & _
                           "INNER JOIN tblInv INV2 on BOM.strPartItemNumber = INV2.strPartNumber " & _
                           " INNER JOIN tblAccountSets ON INV.strAcctSet = tblAccountSets.strAcctSet " & _
                           "INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber " & _
                           "WHERE "

                ' Filters on the GL account reached through the parent item's account set and its
                ' intGLAsset.
                strSQLStatement &= " (tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber, ',')))"

                Dim strValues As New List(Of String)
                For Each li As ListViewItem In oFormOptions.lvwItems.SelectedItems
                    strValues.Add(li.Text)
                Next
                oCmd.Parameters.AddWithValue("@SQGLNumber", String.Join(",", strValues.ToArray()))
            ElseIf oFormOptions.optCategory.Checked Then
                strSQLStatement &= "SELECT INV2.strPartNumber, INV2.strDesc, INV.strPartNumber, " & _
                           "INV.strDesc, BOM.strLocName, INV.intBOMQty, BOM.intQtyToUse, INV2.strCategory " & _
                           "FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartNumber = INV.strPartNumber " & _
                           "INNER JOIN tblInv INV2 on BOM.strPartItemNumber = INV2.strPartNumber WHERE"

                strSQLStatement &= " (INV2.strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQCategory, ',')))"

                Dim strValues As New List(Of String)
                For Each li As ListViewItem In oFormOptions.lvwItems.SelectedItems
                    strValues.Add(li.Text)
                Next
                oCmd.Parameters.AddWithValue("@SQCategory", String.Join(",", strValues.ToArray()))
            ElseIf oFormOptions.optItem.Checked Then
                strSQLStatement &= "SELECT INV2.strPartNumber, INV2.strDesc, INV.strPartNumber, " & _
                    "INV.strDesc, BOM.strLocName, INV.intBOMQty, BOM.intQtyToUse, '' " & _
                    "FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartNumber = INV.strPartNumber " & _
                        "INNER JOIN tblInv INV2 on BOM.strPartItemNumber = INV2.strPartNumber "
                ' The item, service and all branches build identical SQL and parameters; each
                ' filters on the component part number.
                strSQLStatement &= " WHERE (BOM.strPartItemNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"

                Dim strValues As New List(Of String)
                For Each li As ListViewItem In oFormOptions.lvwItems.SelectedItems
                    strValues.Add(li.Text)
                Next
                oCmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", strValues.ToArray()))
            ElseIf oFormOptions.optService.Checked Then
                strSQLStatement &= "SELECT INV2.strPartNumber, INV2.strDesc, INV.strPartNumber, " & _
                         "INV.strDesc, BOM.strLocName, INV.intBOMQty, BOM.intQtyToUse, '' " & _
                         "FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartNumber = INV.strPartNumber " & _
                         "INNER JOIN tblInv INV2 on BOM.strPartItemNumber = INV2.strPartNumber "
                strSQLStatement &= " WHERE (BOM.strPartItemNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"

                Dim strValues As New List(Of String)
                For Each li As ListViewItem In oFormOptions.lvwItems.SelectedItems
                    strValues.Add(li.Text)
                Next
                oCmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", strValues.ToArray()))
            ElseIf oFormOptions.optAll.Checked Then
                strSQLStatement &= "SELECT INV2.strPartNumber, INV2.strDesc, INV.strPartNumber, " & _
                "INV.strDesc, BOM.strLocName, INV.intBOMQty, BOM.intQtyToUse, '' " & _
                "FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartNumber = INV.strPartNumber " & _
                        "INNER JOIN tblInv INV2 on BOM.strPartItemNumber = INV2.strPartNumber "
                strSQLStatement &= "WHERE (BOM.strPartItemNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"

                Dim strValues As New List(Of String)
                For Each li As ListViewItem In oFormOptions.lvwItems.SelectedItems
                    strValues.Add(li.Text)
                Next
                oCmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", strValues.ToArray()))
            End If

            ' Appended straight after the WHERE clause. When neither option is checked, both
            ' active and inactive components are kept.
            If oFormOptions.optActiveItems.Checked = True Then
                strSQLStatement &= "AND INV2.bitInactive = 0 "
            ElseIf oFormOptions.optInactiveItems.Checked = True Then
                strSQLStatement &= "AND INV2.bitInactive = 1 "
            End If
            oFormOptions = Nothing

            ' Rows come back grouped by component and then by parent, which is the order the
            ' report receives them in.
            strSQLStatement &= " ORDER BY INV2.strPartNumber, INV.strPartNumber"
            oCmd.CommandText = strSQLStatement
            Using oData As SqlClient.SqlDataReader = oCmd.ExecuteReader
                Do While oData.Read
                    ' Columns are copied by position: 0 to 4 and 7 as text, 5 as an integer and 6
                    ' as a decimal. A NULL in any column makes the conversion throw, which lands
                    ' in the Catch below.
                    Dim oRow As DataRow = oDS.tblItemWhereUsed.NewRow
                    oRow(0) = CStr(oData(0))
                    oRow(1) = CStr(oData(1))
                    oRow(2) = CStr(oData(2))
                    oRow(3) = CStr(oData(3))
                    oRow(4) = CStr(oData(4))
                    oRow(5) = CInt(oData(5))
                    oRow(6) = CDec(oData(6))
                    oRow(7) = CStr(oData(7))
                    oDS.tblItemWhereUsed.Rows.Add(oRow)
                Loop

                oData.Close()
            End Using
            ' An empty result is raised as an exception so that the Catch shows the message and
            ' reopens setup, instead of loading a blank report.
            If oDS.Tables(0).Rows.Count = 0 Then Throw New Global.NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

            'For report export ability (email and export buttons)
            LoadReportToExport(oDS)

            ' The on-screen report and the export copy are both filled from the same oDS, so their
            ' data match.
            Me.aReport.DsItemWhereUsed1.Merge(oDS)
            aReport.CoName.Value = Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            Me.aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            Me.Viewer1.LoadDocument(Me.aReport)

        Catch ex As Exception
            ' Every failure, including no data, is reported here and then the setup dialog
            ' reopens. Cancelling it with no pages in the viewer closes the form.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)

            Me.btnRedo.PerformClick()

        Finally
            Try
                ' Runs after success or failure; an error while closing is ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

#End Region

#Region " Report Export and Email Functions "

    ''' <summary>
    ''' The third argument is True in the email handlers and False in the export ones. PDF and Word
    ''' use the viewer's document, while Excel uses aReportExport.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), _
                                             Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Uses aReportExport, which is filled by RefreshForm, so it holds data only after a report has
    ''' loaded successfully.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), _
                                               aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), _
                                              Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), _
                                             Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), _
                                               aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), _
                                              Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Builds the export copy from the dataset and turns off wrapping on every TextBox and Label in
    ''' every section. It attaches the page handler and then runs the report so that its document is
    ''' ready for Excel export.
    ''' </summary>
    Sub LoadReportToExport(ByVal dataSet As DataSet)
        reportPageCount = 0
        aReportExport = New arItemWhereUsed
        aReportExport.DsItemWhereUsed1.Merge(dataSet)

        aReportExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
        aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

        Dim txtBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim lblLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

        For i = 0 To aReportExport.Sections.Count - 1
            For j = 0 To aReportExport.Sections(i).Controls.Count - 1
                'For excel export to work with wrap mode
                If aReportExport.Sections(i).Controls(j).GetType.Name = "TextBox" Then
                    ' Controls are matched by their exact runtime type name, so only controls
                    ' whose type is named exactly TextBox or Label are changed.
                    CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If aReportExport.Sections(i).Controls(j).GetType.Name = "Label" Then
                    CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next

        'Because this is not based on a report that I modified to include the page templates, we need to get control over the page move over processing sucessfully.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        ' The handler must be attached before Run, because PageStart fires while the report runs.
        ' Each call attaches it to a fresh instance.
        aReportExport.Run()
    End Sub

    ''' <summary>
    ''' Runs once per page of the export copy. Section2 stays visible only on page one, for example
    ''' on page 3 the count is 3 and Section2 is hidden. Section5 and the ReportInfo1 control in
    ''' Section2 are hidden on every page.
    ''' </summary>
    Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount += 1

        If reportPageCount > 1 Then
            ' Hidden only from the second page on, so the header appears once at the top of the
            ' export.
            TryCast(sender, arItemWhereUsed).Sections("Section2").Visible = False
        End If

        'Hide the page footer information as we already added that in this report rather than in the page template.
        TryCast(sender, arItemWhereUsed).Sections("Section5").Visible = False

        'Hide the date and page number as this is already hidden in the report template
        TryCast(sender, arItemWhereUsed).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

#End Region

End Class
End Namespace
