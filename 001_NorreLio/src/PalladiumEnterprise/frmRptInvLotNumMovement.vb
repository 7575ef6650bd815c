' Builds and shows an inventory lot-number movement report from a date range and lot number picked
' in a setup dialog. RefreshForm drives the work: it queries the tracked movements for the lot
' plus its current on-hand quantities into a typed dataset, then fills two report instances from
' that same data. aReport is loaded into the viewer and feeds the PDF and Word output.
' aReportExport has its controls set to word wrap and its page headers trimmed, and it feeds the
' Excel output. Until a dialog has been accepted, RefreshForm defers to btnRedo, which shows the
' dialog and calls RefreshForm again on OK.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvLotNumMovement

    ''' <summary>
    ''' Stays Nothing until the setup dialog is first accepted; RefreshForm and LoadReportToExport
    ''' read its dtpStart, dtpFinish and lvwLotNumbers values.
    ''' </summary>
    Private OptionsForm As frmRptInvLotNumMovementSetup
    Private aReport As arInvLotNumMovement
    ''' <summary>
    ''' Counts PageStart events of aReportExport so RemovePageHeader can tell the first page from
    ''' later ones; reset to zero on each export build.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Public and rebuilt on every refresh; the Excel handlers read its Document rather than the
    ''' viewer's.
    ''' </summary>
    Public aReportExport As arInvLotNumMovement

    Public Sub New()

        ' Initial call
        InitializeComponent()
        CenterToScreen()

    End Sub

    ''' <summary>
    ''' Recolouring failures are ignored so loading always reaches RefreshForm, which on first load
    ''' opens the setup dialog because OptionsForm is still Nothing.
    ''' </summary>
    Private Sub frmRptInvLotNumMovement_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            For Each vCtrl As Control In Viewer1.Controls
                If TypeOf vCtrl Is ToolStrip Then
                    vCtrl.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch ex As Exception
            'do nothing
        End Try

        RefreshForm()

    End Sub

    ''' <summary>
    ''' Drops the report reference and disposes the viewer before forcing a collection; any error is
    ''' swallowed so closing is never blocked.
    ''' </summary>
    Private Sub frmRptInvLotNumMovement_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            If aReport IsNot Nothing Then
                aReport = Nothing
            End If
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
            'hack rtn
        End Try

    End Sub

    ''' <summary>
    ''' Restores and raises the main window without closing this report.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click

        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()

    End Sub

    ''' <summary>
    ''' Reuses the previously accepted dialog so its date and lot selections carry over; a new
    ''' dialog is created only on first use.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim ofrm As frmRptInvLotNumMovementSetup
        If OptionsForm Is Nothing Then
            ofrm = New frmRptInvLotNumMovementSetup
        Else
            ofrm = OptionsForm
        End If
        If ofrm.ShowDialog(Me) = DialogResult.OK Then
            Try
                If Me.aReport IsNot Nothing Then
                    aReport = Nothing
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
                'hack rtn
            End Try

            ' Must be set before RefreshForm, which otherwise sees Nothing and reopens the dialog
            ' instead of running the query.
            OptionsForm = ofrm
            RefreshForm()
        Else
            ' On cancel, the form closes when no setup was ever accepted or the viewer holds no
            ' pages, as after a failed or blank run; otherwise the current report stays.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Email handlers pass True as the third argument and export handlers pass False; all title the
    ''' output as company name, a hyphen and the form caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click

        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Excel output comes from aReportExport, the word-wrapped copy with trimmed headers, not from
    ''' the viewer document.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click

        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click

        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click

        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click

        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click

        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Builds a second report from the same dataset as the on-screen report and runs it at once, so
    ''' its document is ready whenever an Excel action is chosen.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As System.Data.DataSet)
        reportPageCount = 0

        ' Create instance of Report
        aReportExport = New arInvLotNumMovement

        ' Populate the report
        aReportExport.DsInvLotMovement1.Merge(dataSet)

        aReportExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName

        aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

        aReportExport.StartDate.Value = CStr(Me.OptionsForm.dtpStart.Value)
        aReportExport.FinishDate.Value = CStr(Me.OptionsForm.dtpFinish.Value)
        ' SelectedItems(0) needs a selected lot; with none it throws, and RefreshForm's handler
        ' reports it and reopens the dialog.
        aReportExport.LotNumber.Value = Me.OptionsForm.lvwLotNumbers.SelectedItems(0).Text

        Dim vnewTEXTBOX As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim vnewLABEL As New GrapeCity.ActiveReports.SectionReportModel.Label

        ' Matches controls by runtime type name and switches every TextBox and Label in every
        ' section to word wrap.
        For i As Integer = 0 To aReportExport.Sections.Count() - 1
            For c As Integer = 0 To aReportExport.Sections(i).Controls.Count - 1
                If (aReportExport.Sections(i).Controls(c).[GetType]().Name = "TextBox") Then
                    Dim rTextBox As GrapeCity.ActiveReports.SectionReportModel.TextBox = DirectCast(aReportExport.Sections(i).Controls(c), GrapeCity.ActiveReports.SectionReportModel.TextBox)
                    rTextBox.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If
                If (aReportExport.Sections(i).Controls(c).[GetType]().Name = "Label") Then
                    Dim rLabel As GrapeCity.ActiveReports.SectionReportModel.Label = DirectCast(aReportExport.Sections(i).Controls(c), GrapeCity.ActiveReports.SectionReportModel.Label)
                    rLabel.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If
            Next
        Next

        ' Attached before Run so that every page the run produces is counted.
        AddHandler aReportExport.PageStart, AddressOf Me.RemovePageHeader

        ' Run the report to spool thru.
        aReportExport.Run()


    End Sub

    ''' <summary>
    ''' On each page start: the page header stays visible only on page 1, while the page footer and
    ''' the ReportInfo1 control are hidden every time. For three pages the count goes 1, 2, 3, and
    ''' pages 2 and 3 lose the header.
    ''' </summary>
    Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arInvLotNumMovement).Sections("PageHeader1").Visible = False
        End If
        TryCast(sender, arInvLotNumMovement).Sections("PageFooter1").Visible = False
        TryCast(sender, arInvLotNumMovement).Sections("PageHeader1").Controls("ReportInfo1").Visible = False

    End Sub

    Public Sub RefreshForm()


        ' First call: with no setup yet the dialog is shown, and on OK btnRedo calls back into
        ' this method.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try

            ' The shared connection is opened only if needed; the Finally block closes it whatever
            ' the outcome.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Create instance of Report
            aReport = New arInvLotNumMovement

            Dim aDataSet As New dsInvLotMovement

            Dim myCommand As New SqlClient.SqlCommand
            With myCommand
                .CommandTimeout = PL_ReportTimeout
                .Connection = cn

                ' Unions two sources: movement rows for the lot within the date range, and one
                ' synthetic ON HAND row per lot-extension record with nonzero quantity, carrying
                ' lngID -1, the current time, intType 99 and intGroupBy 6 so it sorts after every
                ' movement.
                Dim mySQL As String = "SELECT Z.lngID, Z.dteUpdatedDate, Z.strPartNumber, Z.strDesc, Z.decUnitWeight, Z.strLocation, Z.decQty, Z.decWeight, Z.strDocID, Z.intType, Z.intStatus, Z.intGroupBy, Z.dteExpiryDate,Z.bitExpiryDate"
                mySQL &= " FROM ("
                ' Out-of-stock rows have quantity negated and weight as unit mass times signed
                ' quantity rounded to 2 places; mass 2.5 with an outgoing 4 gives -4 and -10.00.
                ' Type 7 rows keep their document id only if exactly one tblInvAdjDoc row matches,
                ' else STOCK COUNT. Finance or FinanceCredit rows whose id contains IRP- get group
                ' 2; others map by type to 1, 3, 4 or 5, with 4 for unlisted types.
                mySQL &= " SELECT SNT.lngID, SNT.dteUpdatedDate, SNT.strPartNumber, INV.strDesc, INV.decMass AS decUnitWeight, SNT.strLocation, CASE WHEN SNT.intStatus = @SQStatusOut THEN SNT.decQty * -1 ELSE SNT.decQty END AS decQty, ROUND(INV.decMass * (CASE WHEN SNT.intStatus = @SQStatusOut THEN SNT.decQty * -1 ELSE SNT.decQty END),2) AS decWeight, CASE WHEN SNT.intType = 7 THEN(CASE WHEN (SELECT COUNT(strAdjDocID) FROM tblInvAdjDoc WHERE SNT.strDocID = tblInvAdjDoc.strAdjDocID) = 1 THEN SNT.strDocID ELSE 'STOCK COUNT' END) ELSE SNT.strDocID END AS strDocID, SNT.intType, SNT.intStatus, CASE WHEN (SNT.intType = @SQType5 OR SNT.intType = @SQType6) AND strDocID LIKE '%IRP-%' THEN 2 ELSE CASE SNT.intType WHEN @SQType0 THEN 1 WHEN @SQType1 THEN 1 WHEN @SQType2 THEN 5 WHEN @SQType3 THEN 1 WHEN @SQType4 THEN 4 WHEN @SQType5 THEN 3 WHEN @SQType6 THEN 3 WHEN @SQType7 THEN 4 WHEN @SQType8 THEN 4 WHEN @SQType9 THEN 4 WHEN @SQType10 THEN 5 WHEN @SQType11 THEN 3 WHEN @SQType12 THEN 3 ELSE 4 END END AS intGroupBy,SNT.dteExpiryDate,SNT.bitExpiryDate FROM tblSerialNumberTracking SNT INNER JOIN tblInv INV ON SNT.strPartNumber = INV.strPartNumber WHERE (SNT.strSerialNumber = @SQPartNumber) AND (SNT.dteUpdatedDate BETWEEN @SQStart AND @SQFinish)"
                mySQL &= " UNION ALL"
                mySQL &= " SELECT -1 AS lngID, GETDATE() AS dteUpdatedDate, ILE.strPartNumber, INV.strDesc, INV.decMass AS decUnitWeight, ILE.strLocName AS strLocation, ILE.decQty, ROUND(INV.decMass * ILE.decQty,2) AS decWeight, 'ON HAND' AS strDocID, 99 AS intType, @SQStatusIn AS intStatus, 6 AS intGroupBy,ILE.dteExpiryDate,ILE.bitExpiryDate FROM tblInvLotExt ILE INNER JOIN tblInv INV ON ILE.strPartNumber = INV.strPartNumber WHERE (ILE.decQty <> 0) AND (ILE.strLotNumber = @SQPartNumber)"
                mySQL &= " ) Z"
                ' Orders rows by their report group first, then by row id within each group.
                mySQL &= " ORDER BY Z.intGroupBy, Z.lngID"
                .CommandText = mySQL

                .Parameters.AddWithValue("@SQStart", Me.OptionsForm.dtpStart.Value)
                .Parameters.AddWithValue("@SQFinish", Me.OptionsForm.dtpFinish.Value)
                .Parameters.AddWithValue("@SQStatusIn", mEntEnums.PL_SerialNumberStatus.InStock)
                .Parameters.AddWithValue("@SQStatusOut", mEntEnums.PL_SerialNumberStatus.OutOfStock)
                ' One lot value is matched against strSerialNumber in tracking and strLotNumber in
                ' the lot extension table.
                .Parameters.AddWithValue("@SQPartNumber", Me.OptionsForm.lvwLotNumbers.SelectedItems(0).Text)
                .Parameters.AddWithValue("@SQType0", mEntEnums.PL_SerialNumberTypes.StockTake)
                .Parameters.AddWithValue("@SQType1", mEntEnums.PL_SerialNumberTypes.ASY)
                .Parameters.AddWithValue("@SQType2", mEntEnums.PL_SerialNumberTypes.Inventory)
                .Parameters.AddWithValue("@SQType3", mEntEnums.PL_SerialNumberTypes.PIC)
                .Parameters.AddWithValue("@SQType4", mEntEnums.PL_SerialNumberTypes.Purchasing)
                .Parameters.AddWithValue("@SQType5", mEntEnums.PL_SerialNumberTypes.Finance)
                .Parameters.AddWithValue("@SQType6", mEntEnums.PL_SerialNumberTypes.FinanceCredit)
                .Parameters.AddWithValue("@SQType7", mEntEnums.PL_SerialNumberTypes.StockAdjustment)
                .Parameters.AddWithValue("@SQType8", mEntEnums.PL_SerialNumberTypes.Sales)
                .Parameters.AddWithValue("@SQType9", mEntEnums.PL_SerialNumberTypes.Manufacturing)
                .Parameters.AddWithValue("@SQType10", mEntEnums.PL_SerialNumberTypes.InventoryTransfer)
                .Parameters.AddWithValue("@SQType11", mEntEnums.PL_SerialNumberTypes.FinanceReturn)
                .Parameters.AddWithValue("@SQType12", mEntEnums.PL_SerialNumberTypes.FinanceCreditReturn)

                Using oReader As SqlClient.SqlDataReader = .ExecuteReader

                    Do While oReader.Read()

                        ' Columns are filled by position, so 0 to 11 must follow the SELECT order;
                        ' column 12 gets derived expiry text instead of the raw date.
                        Dim newRow As DataRow = aDataSet.tblLotNumberTracking.Rows.Add()

                        newRow(0) = CInt(oReader.Item(0))
                        newRow(1) = CDate(oReader.Item(1))
                        newRow(2) = CStr(oReader.Item(2))
                        newRow(3) = CStr(oReader.Item(3))
                        newRow(4) = CDec(oReader.Item(4))
                        newRow(5) = CStr(oReader.Item(5))
                        newRow(6) = CDec(oReader.Item(6))
                        newRow(7) = CDec(oReader.Item(7))
                        newRow(8) = CStr(oReader.Item(8))
                        newRow(9) = CInt(oReader.Item(9))
                        newRow(10) = CInt(oReader.Item(10))
                        newRow(11) = CInt(oReader.Item(11))
                        ' Column 13 is the expiry flag; when set, the row shows Expiry Date
                        ' followed by the date, or empty text if the date is null; unflagged rows
                        ' get empty text.
                        If oReader.Item(13) = True Then
                            newRow(12) = CStr(IIf(IsDBNull(oReader.Item(12)), "", "Expiry Date: " & oReader.Item(12)))
                        Else
                            newRow(12) = ""
                        End If
                    Loop
                    oReader.Close()
                End Using
            End With

            ' Check for a blank report
            If aDataSet.Tables(0).Rows.Count = 0 Then
                ' Raised into the Catch below, which shows the message and reopens the dialog.
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The export copy is built from the dataset before the on-screen report is populated
            ' from it.
            LoadReportToExport(aDataSet)

            ' Populate the report
            aReport.DsInvLotMovement1.Merge(aDataSet)

            aReport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName

            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            aReport.StartDate.Value = CStr(Me.OptionsForm.dtpStart.Value)
            aReport.FinishDate.Value = CStr(Me.OptionsForm.dtpFinish.Value)
            aReport.LotNumber.Value = Me.OptionsForm.lvwLotNumbers.SelectedItems(0).Text

            Me.Viewer1.LoadDocument(aReport)

        Catch ex As Exception

            ' After the error is shown the dialog reopens so the criteria can be changed;
            ' cancelling there closes the form when the viewer has no pages.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)

            btnRedo.PerformClick()
        Finally
            Try
                ' Closed on every path, including errors; a failure to close is suppressed.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'hack rtn
            End Try
        End Try

    End Sub

End Class
End Namespace
