' Shows a fixed-asset register for a chosen period and depreciation method, and lets the user run
' it again or send it out as PDF, Excel or Word. A setup dialog supplies the start and finish
' dates, the method and whether inactive assets are included. The form keeps that dialog in a
' field and reuses it, so its choices carry over to each new run. RefreshForm opens the shared
' connection, builds one SQL query whose parameter selects one of five sets of depreciation
' columns, fills a typed dataset, merges it into a new report object and loads that into the
' viewer. If no setup has been confirmed yet, or a run fails, control goes back through the redo
' button to the dialog, and cancelling the first dialog closes this form.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports NorreLio.Palladium.Common
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise

Public Class frmRptAssetRegister

    ''' <summary>
    ''' Setup dialog whose controls give the dates, method and inactive flag; it stays Nothing until
    ''' the dialog is first confirmed with OK and is reused after that.
    ''' </summary>
    Private OptionsForm As frmRptAssetRegisterSetup

    ''' <summary>
    ''' Report built by the latest RefreshForm run; a new one replaces it at the start of every run.
    ''' </summary>
    Private aReport As arAssetRegister

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Called after InitializeComponent so centering uses the size set by the designer.
        Me.CenterToScreen()
    End Sub


    ''' <summary>
    ''' Runs the query for the options held on OptionsForm and loads the result into the viewer;
    ''' with no confirmed options it goes to the setup dialog instead.
    ''' </summary>
    Public Overloads Sub RefreshForm()

        If OptionsForm Is Nothing Then
            ' btnRedo's handler calls RefreshForm itself after an OK, so returning here keeps the
            ' query from running twice or running without options.
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try

            'ensure connection is open
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' Each run gets a new report object, so data merged on an earlier run is not added to
            ' this one.
            aReport = New arAssetRegister

            'create the dataset which will provide the data for the report
            Dim myReportDataSet As New dsAssetRegister

            'create the command object for the query. String is defined below
            Dim myCommand As New SqlCommand
            ' CommandTimeout is in seconds and comes from the shared setting.
            myCommand.CommandTimeout = mSystemVariables.PL_ReportTimeout
            ' Uses the shared connection opened just above, which the Finally block closes again.
            myCommand.Connection = mSystemVariables.cn

            'setup the SQL query
            Dim SQLString As String = "SELECT        tblAssets.strAssetCode AS Asset, tblAssets.strAssetTypeCode AS AssetType, " & _
               "ISNULL(OC.decPurchasePrice, 0) AS OpeningCost, ISNULL(A.decPurchasePrice, 0) AS Additions, " & _
               "ISNULL(D.decPurchasePrice, 0) AS Disposals, ISNULL(OAD.OpeningAccDepre, 0) AS OpeningAccumulatedDepreciation, " & _
               "ISNULL(Dep.Depreciation, 0) AS Depreciation, ISNULL(DOD.DepreOnDisposal, 0) " & _
               "AS DepreciationOnDisposals," & _
               "ISNULL(OC.decPurchasePrice -" & _
               " CASE WHEN ISNULL(ONBV2.intDeptCnt,0) <2 THEN " & _
               "CASE WHEN ( CASE WHEN @intMethodNo=1 THEN(Select Top 1 decOpeningAccumulatedDepreciation1 from tblAssets tsa1 Where tsa1.strAssetCode=tblAssets.strAssetCode) WHEN @intMethodNo=2 THEN (Select Top 1 decOpeningAccumulatedDepreciation2 from tblAssets tsa1 Where tsa1.strAssetCode=tblAssets.strAssetCode) WHEN @intMethodNo=3 THEN (Select Top 1 decOpeningAccumulatedDepreciation3 from tblAssets tsa1 Where tsa1.strAssetCode=tblAssets.strAssetCode) WHEN @intMethodNo=4 THEN (Select Top 1 decOpeningAccumulatedDepreciation4 from tblAssets tsa1 Where tsa1.strAssetCode=tblAssets.strAssetCode) WHEN @intMethodNo=5 THEN (Select Top 1 decOpeningAccumulatedDepreciation5 from tblAssets tsa1 Where tsa1.strAssetCode=tblAssets.strAssetCode) END ) > 0 THEN tblAssets.decResidualValue ELSE 0 END ELSE " & _
               "CASE WHEN ISNULL(OAD.OpeningAccDepre,0)>0 THEN tblAssets.decResidualValue ELSE 0  END " & _
               "END - OAD.OpeningAccDepre, 0) AS OpeningNBV, " & _
               "ISNULL(CNBV.ClosingNBV,0) AS ClosingNBV " & _
                "FROM            tblAssets LEFT OUTER JOIN " & _
                 "(SELECT        strAssetCode, (CASE WHEN (dtePurchaseDate < @startDate AND (dteDisposalDate IS NULL OR dteDisposalDate > @startDate)) " & _
                                                "THEN decPurchasePrice ELSE 0.0 END) AS decPurchasePrice " & _
                  "FROM            tblAssets) AS OC ON tblAssets.strAssetCode = OC.strAssetCode LEFT OUTER JOIN " & _
                    "(SELECT        strAssetCode, (CASE WHEN (dtePurchaseDate >= @startDate AND dtePurchaseDate <= @endDate) " & _
                                                   "THEN decPurchasePrice ELSE 0.0 END) AS decPurchasePrice  " & _
                      "FROM            tblAssets) AS A ON tblAssets.strAssetCode = A.strAssetCode LEFT OUTER JOIN " & _
                        "(SELECT        strAssetCode, (CASE WHEN (dteDisposalDate >= @startDate AND dteDisposalDate <= @endDate) " & _
                                                     "THEN decPurchasePrice ELSE 0.0 END) AS decPurchasePrice " & _
                          "FROM            tblAssets) AS D ON tblAssets.strAssetCode = D.strAssetCode LEFT OUTER JOIN " & _
                                          "(SELECT        ta.strAssetCode, ISNULL(CASE  " & _
                                            "WHEN @intMethodNo = 1 THEN (ta.decOpeningAccumulatedDepreciation1 + ISNULL((SELECT SUM(tdh.decOtherValue1)" & _
                            "FROM tblDepreciationHistory tdh WHERE tdh.strAssetCode = ta.strAssetCode AND tdh.dteDepreciationDate < @startDate), 0))  " & _
                                                            "WHEN @intMethodNo = 2 THEN (ta.decOpeningAccumulatedDepreciation2 + ISNULL((SELECT SUM(tdh.decOtherValue2)" & _
                            "FROM tblDepreciationHistory tdh WHERE tdh.strAssetCode = ta.strAssetCode AND tdh.dteDepreciationDate < @startDate), 0))  " & _
                                             " WHEN @intMethodNo = 3 THEN (ta.decOpeningAccumulatedDepreciation3 + ISNULL((SELECT SUM(tdh.decOtherValue3)" & _
                            "FROM tblDepreciationHistory tdh WHERE tdh.strAssetCode = ta.strAssetCode AND tdh.dteDepreciationDate < @startDate), 0))  " & _
                                                        "WHEN @intMethodNo = 4 THEN (ta.decOpeningAccumulatedDepreciation4 + ISNULL((SELECT SUM(tdh.decOtherValue4)" & _
                            "FROM tblDepreciationHistory tdh WHERE tdh.strAssetCode = ta.strAssetCode AND tdh.dteDepreciationDate < @startDate), 0))  " & _
                                             " WHEN @intMethodNo = 5 THEN (ta.decOpeningAccumulatedDepreciation5 + ISNULL((SELECT SUM(tdh.decOtherValue5)" & _
                            "FROM tblDepreciationHistory tdh WHERE tdh.strAssetCode = ta.strAssetCode AND tdh.dteDepreciationDate < @startDate), 0)) " & _
                                                "END,  " & _
                            "0) AS OpeningAccDepre  " & _
                                         " FROM            tblAssets ta " & _
                                        "WHERE        (ta.dtePurchaseDate  < @startDate) AND (ta.dteDisposalDate IS NULL  OR ta.dteDisposalDate > @startDate) " & _
                           " GROUP BY ta.strAssetCode, ta.decOpeningAccumulatedDepreciation1, ta.decOpeningAccumulatedDepreciation2, ta.decOpeningAccumulatedDepreciation3, ta.decOpeningAccumulatedDepreciation4, " & _
                                                 "ta.decOpeningAccumulatedDepreciation5) AS OAD ON tblAssets.strAssetCode = OAD.strAssetCode  " & _
                        " LEFT OUTER JOIN " & _
                            "(SELECT        tdh.strAssetCode, ISNULL(CASE  " & _
                                                "WHEN @intMethodNo = 1 THEN (ISNULL((Select decOpeningAccumulatedDepreciation1 from tblAssets where dtePurchaseDate between @startDate AND @endDate AND strAssetCode = tdh.strAssetCode),0)  +  SUM(tdh.decOtherValue1)) " & _
                                             " WHEN @intMethodNo = 2 THEN (ISNULL((Select decOpeningAccumulatedDepreciation2 from tblAssets where dtePurchaseDate between @startDate AND @endDate AND strAssetCode = tdh.strAssetCode),0)  + SUM(tdh.decOtherValue2))  " & _
                                              "WHEN @intMethodNo = 3 THEN (ISNULL((Select decOpeningAccumulatedDepreciation3 from tblAssets where dtePurchaseDate between @startDate AND @endDate AND strAssetCode = tdh.strAssetCode),0)  + SUM(tdh.decOtherValue3))" & _
                                                 " WHEN @intMethodNo = 4 THEN (ISNULL((Select decOpeningAccumulatedDepreciation4 from tblAssets where dtePurchaseDate between @startDate AND @endDate AND strAssetCode = tdh.strAssetCode),0)  + SUM(tdh.decOtherValue4))  " & _
                                                "WHEN @intMethodNo = 5 THEN (ISNULL((Select decOpeningAccumulatedDepreciation5 from tblAssets where dtePurchaseDate between @startDate AND @endDate AND strAssetCode = tdh.strAssetCode),0)  + SUM(tdh.decOtherValue5)) " & _
                                             "END,  " & _
                            "0) AS Depreciation " & _
                           " FROM      " & _
                                                 "tblDepreciationHistory AS tdh " & _
                          "WHERE        (tdh.dteDepreciationDate BETWEEN @startDate AND @endDate)  " & _
                        "GROUP BY tdh.strAssetCode) AS Dep ON tblAssets.strAssetCode = Dep.strAssetCode  " & _
                                        "LEFT OUTER JOIN " & _
                       " (SELECT        ta.strAssetCode, ISNULL(CASE WHEN @intMethodNo = 1 THEN (ta.decOpeningAccumulatedDepreciation1 + SUM(tdh.decOtherValue1)) " & _
                                     " WHEN @intMethodNo = 2 THEN (ta.decOpeningAccumulatedDepreciation2 + SUM(tdh.decOtherValue2))" & _
                        " WHEN @intMethodNo = 3 THEN (ta.decOpeningAccumulatedDepreciation3 + SUM(tdh.decOtherValue3))  " & _
                                  "  WHEN @intMethodNo = 4 THEN (ta.decOpeningAccumulatedDepreciation4 + SUM(tdh.decOtherValue4)) " & _
                                   " WHEN @intMethodNo = 5 THEN (ta.decOpeningAccumulatedDepreciation5 + SUM(tdh.decOtherValue5)) " & _
                     "       END, " & _
                       "         0) AS DepreOnDisposal " & _
              "      FROM            tblAssets AS ta LEFT OUTER JOIN  " & _
                         "               tblDepreciationHistory AS tdh ON ta.strAssetCode = tdh.strAssetCode " & _
            "        WHERE        (ta.dteDisposalDate BETWEEN @startDate AND @endDate) AND (ta.dteDisposalDate IS NOT NULL)   " & _
          "          GROUP BY ta.strAssetCode, ta.decOpeningAccumulatedDepreciation1, ta.decOpeningAccumulatedDepreciation2, ta.decOpeningAccumulatedDepreciation3, ta.decOpeningAccumulatedDepreciation4, " & _
                             "         ta.decOpeningAccumulatedDepreciation5) AS DOD ON tblAssets.strAssetCode = DOD.strAssetCode " & _
                                " LEFT OUTER JOIN " & _
                                " (SELECT ta.strAssetCode, ISNULL( " & _
                            " 	(SELECT CASE WHEN ta.bitIsRevaluationValueActive = 1 THEN ta.decRevaluationValue " & _
                                    "   ELSE ta.decPurchasePrice " & _
                                 "  END AS Expr1)  " & _
                                   "   -(CASE WHEN tdh.strAssetCode Is Not NULL And tdh.intDeptCnt >=1 Or CASE WHEN @intMethodNo = 1 THEN (SELECT ISNULL(decOpeningAccumulatedDepreciation1,0) FROM tblAssets tsa WHERE ta.strAssetCode= tsa.strAssetCode) " & _
                                "When @intMethodNo = 2 Then (Select ISNULL(decOpeningAccumulatedDepreciation2,0) FROM tblAssets tsa WHERE ta.strAssetCode=tsa.strAssetCode) " & _
                                "When @intMethodNo = 3 Then (Select ISNULL(decOpeningAccumulatedDepreciation3,0) FROM tblAssets tsa WHERE ta.strAssetCode=tsa.strAssetCode) " & _
                                "When @intMethodNo = 4 Then (Select ISNULL(decOpeningAccumulatedDepreciation4,0) FROM tblAssets tsa WHERE ta.strAssetCode=tsa.strAssetCode) " & _
                                "When @intMethodNo = 5 Then (Select ISNULL(decOpeningAccumulatedDepreciation5,0) FROM tblAssets tsa WHERE ta.strAssetCode=tsa.strAssetCode) " & _
                                         " End > 0 Then decResidualValue Else 0 End) " & _
                           " - (SELECT ISNULL(SUM(ISNULL(CASE  " & _
			            "		WHEN @intMethodNo = 1 THEN (tdh.decOtherValue1)  " & _
                        "   		WHEN @intMethodNo = 2 THEN (tdh.decOtherValue2)  " & _
                        "		WHEN @intMethodNo = 3 THEN (tdh.decOtherValue3)  " & _
                        "	    WHEN @intMethodNo = 4 THEN (tdh.decOtherValue4)  " & _
		                "	   WHEN @intMethodNo = 5 THEN (tdh.decOtherValue5) " & _
	                            "	END, 0)), 0) AS Expr1 " & _
                                 "  FROM tblDepreciationHistory AS tdh " & _
                                 "  WHERE (dteDepreciationDate <= @endDate) AND (tdh.strAssetCode = ta.strAssetCode))  " & _
                            "- ISNULL(CASE  " & _
                            "	WHEN @intMethodNo = 1 THEN (decOpeningAccumulatedDepreciation1)  " & _
                            "	WHEN @intMethodNo = 2 THEN (decOpeningAccumulatedDepreciation2)  " & _
                            "WHEN @intMethodNo = 3 THEN (decOpeningAccumulatedDepreciation3)  " & _
                            "WHEN @intMethodNo = 4 THEN (decOpeningAccumulatedDepreciation4)  " & _
                            "WHEN @intMethodNo = 5 THEN (decOpeningAccumulatedDepreciation5)  " & _
                            "END, 0), 0) AS ClosingNBV FROM tblAssets ta LEFT JOIN (" & _
                            "SELECT strAssetCode,CASE " & _
			                    "WHEN @intMethodNo=1  THEN ISNULL(COUNT(decOtherValue1),0) " & _
		                 "   WHEN @intMethodNo=2  THEN ISNULL(COUNT(decOtherValue2),0) " & _
		                  "  WHEN @intMethodNo=3  THEN ISNULL(COUNT(decOtherValue3),0) " & _
		                   " WHEN @intMethodNo=4  THEN ISNULL(COUNT(decOtherValue4),0) " & _
		                    "WHEN @intMethodNo=5  THEN ISNULL(COUNT(decOtherValue5),0) " & _
                            "END AS intDeptCnt " & _
                            "FROM tblDepreciationHistory " & _
                            "WHERE dteDepreciationDate<=@endDate and (CASE " & _
								                            "WHEN @intMethodNo=1 THEN decOtherValue1 " & _
								                            "WHEN @intMethodNo=2 THEN decOtherValue2 " & _
								                            "WHEN @intMethodNo=3 THEN decOtherValue3 " & _
								                            "WHEN @intMethodNo=4 THEN decOtherValue4 " & _
								                            "WHEN @intMethodNo=5 THEN decOtherValue5 " & _
		                                                "END )>0 " & _
                            " GROUP BY strAssetCode) AS tdh " & _
                            " ON ta.strAssetCode = tdh.strAssetCode) AS CNBV ON tblAssets.strAssetCode = CNBV.strAssetCode "
            ' ONBV2 counts, per asset, history rows up to the end date whose value for the chosen
            ' method is above 0. OpeningNBV uses that count to choose its residual test: below 2,
            ' the residual value is deducted when the asset's own opening accumulated depreciation
            ' is positive; at 2 or more, when OAD is positive. Worked case: OC 1000, OAD 300,
            ' residual 50 and a count of 3 give 1000 - 50 - 300 = 650. An asset with no OAD row
            ' makes the subtraction null, so ISNULL reports 0.
            SQLString += "LEFT JOIN (SELECT strAssetCode," & _
                               "CASE       " & _
                              "WHEN @intMethodNo = 1 THEN   ISNULL(COUNT(decOtherValue1), 0)    " & _
                               "WHEN @intMethodNo = 2 THEN   ISNULL(COUNT(decOtherValue2), 0)    " & _
                               "WHEN @intMethodNo = 3 THEN   ISNULL(COUNT(decOtherValue3), 0)    " & _
                              "WHEN @intMethodNo = 4 THEN   ISNULL(COUNT(decOtherValue4), 0)    " & _
                              "WHEN @intMethodNo = 5 THEN ISNULL(COUNT(decOtherValue5), 0)  END AS intDeptCnt    " & _
                         "FROM   tblDepreciationHistory   " & _
                         "WHERE dteDepreciationDate <= @endDate AND    ( CASE    " & _
                                      "   WHEN @intMethodNo = 1    " & _
                                      "THEN decOtherValue1    " & _
                                      "WHEN @intMethodNo = 2    THEN decOtherValue2    " & _
                                     " WHEN @intMethodNo = 3    THEN decOtherValue3    " & _
                                      "WHEN @intMethodNo = 4    THEN decOtherValue4    " & _
                                      "WHEN @intMethodNo = 5    THEN decOtherValue5  END  ) > 0  " & _
                         "GROUP BY strAssetCode) As ONBV2 ON tblAssets.strAssetCode=ONBV2.strAssetCode"

            ' Both branches keep assets bought on or before the end date that have no disposal
            ' date or were disposed on or after the start; leaving the box unchecked also drops
            ' any asset whose bitInactive is not 0.
            If OptionsForm.chkInactive.Checked = False Then

                SQLString &= " WHERE tblAssets.bitInactive = 0 " & _
                             " AND tblAssets.dtePurchaseDate <=@endDate " & _
                            " AND ((cast(tblAssets.dteDisposalDate as datetime) IS NULL) " & _
                             " OR (cast(tblAssets.dteDisposalDate as datetime)>=@startDate))"
            Else
                SQLString &= " WHERE tblAssets.dtePurchaseDate <=@endDate " & _
                            " AND ((cast(tblAssets.dteDisposalDate as datetime) IS NULL) " & _
                             " OR (cast(tblAssets.dteDisposalDate as datetime)>=@startDate))"
            End If
            ' Every joined value in the select list, plus decResidualValue read inside OpeningNBV,
            ' is listed here so the grouped query accepts them without aggregates.
            SQLString += " GROUP BY tblAssets.strAssetTypeCode, tblAssets.strAssetCode, OC.decPurchasePrice, A.decPurchasePrice, D.decPurchasePrice, OAD.OpeningAccDepre, Dep.Depreciation, DOD.DepreOnDisposal,CNBV.ClosingNBV,ONBV2.intDeptCnt,tblAssets.decResidualValue "
            ' ORDER BY may use the select-list aliases, so rows come back by asset type and then
            ' by asset code.
            SQLString &= " ORDER BY AssetType, Asset"

            'now set the command text to the query
            myCommand.CommandText = SQLString

            ' The date boundaries differ per column: OC needs a purchase before @startDate while A
            ' accepts one on it, so an asset whose purchase date equals @startDate shows as an
            ' addition with an opening cost of 0.
            myCommand.Parameters.AddWithValue("@startDate", OptionsForm.dtpStart.Value)
            ' Dep sums history dated from start to end inclusive and, for an asset bought inside
            ' that range, adds its opening accumulated depreciation for the method; opening 100
            ' with postings of 40 and 60 gives 200.
            myCommand.Parameters.AddWithValue("@endDate", OptionsForm.dtpFinish.Value)

            'add the method no
            Select Case OptionsForm.cboAssetRegister.SelectedIndex
                ' Combo index 0 to 4 maps to method 1 to 5; index 2, for example, sends 3, so the
                ' query reads decOtherValue3 and decOpeningAccumulatedDepreciation3.
                Case Is = 0
                    myCommand.Parameters.AddWithValue("@intMethodNo", 1)
                Case Is = 1
                    myCommand.Parameters.AddWithValue("@intMethodNo", 2)
                Case Is = 2
                    myCommand.Parameters.AddWithValue("@intMethodNo", 3)
                Case Is = 3
                    myCommand.Parameters.AddWithValue("@intMethodNo", 4)
                Case Is = 4
                    myCommand.Parameters.AddWithValue("@intMethodNo", 5)
            End Select

            ' Fill opens and closes the connection only when it finds it closed; it is already
            ' open here, so it stays open until the Finally block.
            Dim myDataAdapter As New SqlDataAdapter(myCommand)

            'and fill the dataset table
            myDataAdapter.Fill(myReportDataSet.tblAssetRegister)

            'The group by clause in the query throws off the No rows check.
            'Check the dataset table has data in it - if not then exit as otherwise we will get an error
            If myReportDataSet.tblAssetRegister.Rows.Count = 0 Then
                ' Thrown inside the Try, so the Catch below shows this message and reopens the
                ' setup dialog instead of loading an empty report.
                Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            'merge the data into the report's dataset
            aReport.DsAssetRegister1.Merge(myReportDataSet)

            ' Heading and footer come from shared settings; the start and finish values are the
            ' same ones the query just used.
            aReport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            aReport.StartDate.Value = OptionsForm.dtpStart.Value
            aReport.FinishDate.Value = OptionsForm.dtpFinish.Value

            'Set the values
            OptionsForm.StartDate = OptionsForm.dtpStart.Value
            ' Stores the dates behind this report on the setup form's own properties, which last
            ' beyond each run because that dialog is reused.
            OptionsForm.FinishDate = OptionsForm.dtpFinish.Value

            ' Reached only after a successful fill, so when a run fails the viewer keeps the
            ' document it already had.
            Me.Viewer1.LoadDocument(aReport)

        Catch myError As Exception
            ErrorDialog.Show(myError, Me, False)

            ' After the message the setup dialog reopens so the options can be changed; OK runs
            ' the report again, and cancel leaves this form open because OptionsForm is already
            ' set.
            btnRedo.PerformClick()

        Finally
            ' Runs after success and failure alike, so the shared connection is released; any
            ' error while closing it is ignored.
            Try
                'close the connection
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Close()

            Catch ex As Exception

            End Try
        End Try

    End Sub

    'fetch the report when the form is loaded
    Private Sub frmRptAssetRegister_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' On first load OptionsForm is still Nothing, so this leads to the setup dialog rather
        ' than to a query.
        RefreshForm()
    End Sub

    'release the report when leaving the form
    Private Sub frmRptAssetRegister_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            ' The viewer is disposed before the forced collection below runs.
            Me.Viewer1.Dispose()

            ' Pending finalizers are awaited first, then a full collection is forced.
            GC.WaitForPendingFinalizers()
            GC.Collect()

        Catch ex As Exception
            'There could be an exception thrown in the viewer report's dispose.
            'We will ignore this, as the report is closing so who cares whether 
            'it has been disposed or not!!
        End Try

    End Sub

    ''' <summary>
    ''' Brings the main window forward while this report form stays open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' A minimized main window is restored first so that BringToFront has a visible window to
        ' raise.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If

        mSystemVariables.MainForm.BringToFront()
    End Sub


    ''' <summary>
    ''' Shows the setup dialog and reruns the report on OK; it is reached both from the button and
    ''' from RefreshForm.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim myOptionsForm As frmRptAssetRegisterSetup
        ' Reusing the existing dialog shows the earlier dates and choices again; a new dialog is
        ' built only before the first confirmed run.
        If OptionsForm Is Nothing Then
            myOptionsForm = New frmRptAssetRegisterSetup
        Else
            myOptionsForm = OptionsForm
        End If

        ' Modal with this form as owner; execution waits here until the dialog closes.
        Dim result As DialogResult = myOptionsForm.ShowDialog(Me)

        If result <> DialogResult.OK Then

            ' After a cancel, a form that already has options keeps its current report as it is.
            If OptionsForm Is Nothing Then
                'Close this form if it was not created from the setup form
                Me.Close()
            End If

        Else
            Try
                ' Forces a collection before the new report is built; any error from it is
                ' ignored.
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch ex As Exception

            End Try
            ' Assigned only after OK, so RefreshForm finds it set and runs the query instead of
            ' calling this handler again.
            OptionsForm = myOptionsForm
            RefreshForm()
        End If

    End Sub


    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The title is the company name and this form's caption; the three email handlers pass
        ' True as the third argument and the export handlers pass False, with the other arguments
        ' the same for each format.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' Excel takes its own argument order, with an extra False between the two empty strings
        ' that the PDF and Word calls pass.
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        ' Same arguments as the PDF email call, sent to the Word exporter.
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Same call as the PDF email handler except that the third argument is False.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        ' Same call as the Excel email handler except that the third argument is False.
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        ' Same call as the Word email handler except that the third argument is False.
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub


End Class
End Namespace
