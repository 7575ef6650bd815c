' Produces stock count sheets for one location: an options dialog picks which items to include,
' the form queries SQL Server into a dsStockCount dataset, and that data feeds a count-sheet
' report shown in the viewer. Load calls RefreshForm, which opens the options dialog through
' btnRedo while no options have been confirmed. Confirming the dialog stores it in OptionsForm and
' calls RefreshForm again. chkShowQty decides which of the two report types is built, both for the
' viewer and for a second no-wrap copy that LoadReportToExport makes for Excel output. PDF and
' Word output take the viewer's document, and the shared connection cn is opened for each refresh
' and closed in its Finally block.
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvCount

    ''' <summary>
    ''' Holds the last confirmed options dialog; it stays Nothing until the user first presses OK,
    ''' and RefreshForm reads every choice from it.
    ''' </summary>
    Private OptionsForm As frmRptInvCountSetup

    ''' <summary>
    ''' Viewer report for the current run; RefreshForm creates only this one or aReportQty,
    ''' depending on chkShowQty.
    ''' </summary>
    Private aReport As arStockCountSheets
    Private aReportQty As arStockCountSheetsQty
    ''' <summary>
    ''' Pages seen by RemovePageHeader on the export copy; LoadReportToExport resets it before each
    ''' run.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Export copies built by LoadReportToExport; at most one is non-Nothing after a run, and the
    ''' Excel handlers test aReportQtyExport first.
    ''' </summary>
    Public aReportExport As arStockCountSheets
    Public aReportQtyExport As arStockCountSheetsQty

    ''' <summary>
    ''' Drops the report references, disposes the viewer and forces a collection so the report
    ''' objects can be freed when the form closes; any error here is ignored.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not aReport Is Nothing Then aReport = Nothing
            If Not aReportQty Is Nothing Then aReportQty = Nothing
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Brings the main window forward, restoring it if minimized, while this form stays open.
    ''' </summary>
    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub
    ''' <summary>
    ''' Shows the options dialog, reusing the confirmed one so earlier selections come back. On
    ''' cancel the form closes if no options were ever confirmed or the viewer has no pages;
    ''' otherwise the current report stays. On OK the old viewer reports are released, the dialog
    ''' becomes OptionsForm and RefreshForm runs. RefreshForm also calls this after an error, so a
    ''' failed run reopens the options.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim lfrmOptions As frmRptInvCountSetup
        If OptionsForm Is Nothing Then
            lfrmOptions = New frmRptInvCountSetup
        Else
            lfrmOptions = OptionsForm
        End If
        If lfrmOptions.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or Me.Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
            Exit Sub
        Else
            Try
                If Not aReport Is Nothing Then aReport = Nothing
                If Not aReportQty Is Nothing Then aReportQty = Nothing
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' Set only on OK, so cancelling never replaces the options behind the report already
            ' shown.
            OptionsForm = lfrmOptions
            RefreshForm()
        End If
    End Sub
    '-------------------------------------------------------------------------------------------------------------------
    Private Sub frmRptInvCount_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Recolours the viewer's own tool strips; a failure here is ignored and loading goes
            ' on.
            For Each tsBar As Control In Viewer1.Controls
                If TypeOf (tsBar) Is ToolStrip Then
                    tsBar.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch
        End Try
        ' On first load OptionsForm is Nothing, so this opens the options dialog rather than
        ' querying.
        Call RefreshForm()
    End Sub
    '-------------------------------------------------------------------------------------------------------------------
    Public Sub RefreshForm()
        ' Without options there is nothing to query; btnRedo shows the dialog and calls back here
        ' on OK.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Only the report matching chkShowQty is created; the later Merge and LoadDocument use
            ' the same test, so the two must stay in step.
            If OptionsForm.chkShowQty.Checked Then
                aReportQty = New arStockCountSheetsQty
            Else
                aReport = New arStockCountSheets
            End If
            Dim dsReportData As New dsStockCount
            Dim cmdSelect As New SqlClient.SqlCommand
            With cmdSelect
                .CommandTimeout = PL_ReportTimeout
                .Connection = cn
                Dim cmdText As String = ""
                With OptionsForm
                    ' Every branch selects the same nine columns in the same order, because the
                    ' reader loop below copies them by position. Each fragment ends with a space,
                    ' and the branch's WHERE clause is left open for the shared conditions added
                    ' after End If.
                    If .optAcctSets.Checked Then
                        cmdText &= "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.decAvail, tblInvExt.decOnHand, ('Account Set: ' + tblAccountSets.strDesc) AS [Group], "
                        cmdText &= "ISNULL((SELECT ST.intType FROM tblInvSerialTypes ST WHERE ST.strInvSerialType = tblInv.strInvSerialType),0), "
                        ' For items whose serial type has intType 1, LotCount counts serial
                        ' numbers at this location whose net quantity is above zero. Rows with
                        ' status @SQintStatus add decQty and all other rows subtract it; any other
                        ' type gets 0.
                        cmdText &= "CASE WHEN ISNULL((SELECT ST.intType FROM tblInvSerialTypes ST WHERE ST.strInvSerialType = tblInv.strInvSerialType),0) = 1 THEN ISNULL((SELECT COUNT(Y.strSerialNumber) "
                        cmdText &= "FROM (SELECT SNT.strSerialNumber FROM tblSerialNumberTracking SNT WHERE SNT.strLocation = tblInvExt.strLocName AND SNT.strPartNumber = tblInv.strPartNumber "
                        cmdText &= "GROUP BY SNT.strPartNumber, SNT.strSerialNumber HAVING SUM(CASE WHEN SNT.intStatus = @SQintStatus THEN SNT.decQty ELSE SNT.decQty * -1 END) > 0) Y),0) "
                        cmdText &= "ELSE 0 END AS LotCount, tblInvExt.strBinLoc, tblInv.strStockUnit "
                        ' The account set and asset branches read items through fnTblInvForLocJoin
                        ' and match on location as well as part number.
                        cmdText &= "FROM dbo.fnTblInvForLocJoin() tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber AND tblInv.strLocName = tblInvExt.strLocName AND (tblInv.intType = 1) "
                        cmdText &= "INNER JOIN tblAccountSets ON tblInvExt.strAcctSet = tblAccountSets.strAcctSet "
                        cmdText &= "WHERE (tblInvExt.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet, ','))) "
                        Dim lvwlist As New List(Of String)
                        ' The selected list entries are joined with commas into one parameter,
                        ' which the query splits back through fnSplitStringAsTable.
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            lvwlist.Add(itm.Text)
                        Next
                        cmdSelect.Parameters.AddWithValue("@SQAcctSet", String.Join(",", lvwlist.ToArray))
                    ElseIf .optAssets.Checked Then
                        cmdText &= "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.decAvail, tblInvExt.decOnHand, ('Asset: ' + CAST(tblAccounts.intGLNumber AS varchar(10)) + ' ' + tblAccounts.strDesc) AS [Group], "
                        cmdText &= "ISNULL((SELECT ST.intType FROM tblInvSerialTypes ST WHERE ST.strInvSerialType = tblInv.strInvSerialType),0), "
                        cmdText &= "CASE WHEN ISNULL((SELECT ST.intType FROM tblInvSerialTypes ST WHERE ST.strInvSerialType = tblInv.strInvSerialType),0) = 1 THEN ISNULL((SELECT COUNT(Y.strSerialNumber) "
                        cmdText &= "FROM (SELECT SNT.strSerialNumber FROM tblSerialNumberTracking SNT WHERE SNT.strLocation = tblInvExt.strLocName AND SNT.strPartNumber = tblInv.strPartNumber "
                        cmdText &= "GROUP BY SNT.strPartNumber, SNT.strSerialNumber HAVING SUM(CASE WHEN SNT.intStatus = @SQintStatus THEN SNT.decQty ELSE SNT.decQty * -1 END) > 0) Y),0) "
                        cmdText &= "ELSE 0 END AS LotCount, tblInvExt.strBinLoc, tblInv.strStockUnit "
                        cmdText &= "FROM dbo.fnTblInvForLocJoin() tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber AND tblInv.strLocName = tblInvExt.strLocName AND (tblInv.intType = 1) "
                        cmdText &= "INNER JOIN tblAccountSets ON tblInvExt.strAcctSet = tblAccountSets.strAcctSet "
                        ' Groups items by the asset GL account of each item's account set.
                        cmdText &= "INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber "
                        cmdText &= "WHERE (tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber, ','))) "
                        Dim lvwlist As New List(Of String)
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            lvwlist.Add(itm.Text)
                        Next
                        cmdSelect.Parameters.AddWithValue("@SQGLNumber", String.Join(",", lvwlist.ToArray))
                    ElseIf .optCategory.Checked Then
                        cmdText &= "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.decAvail, tblInvExt.decOnHand, ('Category: ' + tblInvCat.strDesc) AS [Group], "
                        cmdText &= "ISNULL((SELECT ST.intType FROM tblInvSerialTypes ST WHERE ST.strInvSerialType = tblInv.strInvSerialType),0), "
                        cmdText &= "CASE WHEN ISNULL((SELECT ST.intType FROM tblInvSerialTypes ST WHERE ST.strInvSerialType = tblInv.strInvSerialType),0) = 1 THEN ISNULL((SELECT COUNT(Y.strSerialNumber) "
                        cmdText &= "FROM (SELECT SNT.strSerialNumber FROM tblSerialNumberTracking SNT WHERE SNT.strLocation = tblInvExt.strLocName AND SNT.strPartNumber = tblInv.strPartNumber "
                        cmdText &= "GROUP BY SNT.strPartNumber, SNT.strSerialNumber HAVING SUM(CASE WHEN SNT.intStatus = @SQintStatus THEN SNT.decQty ELSE SNT.decQty * -1 END) > 0) Y),0) "
                        cmdText &= "ELSE 0 END AS LotCount, tblInvExt.strBinLoc, tblInv.strStockUnit "
                        ' The category and part branches join tblInv directly on part number only
                        ' and keep just rows with bitOtherCmp = 0; the shared clause below limits
                        ' the location.
                        cmdText &= "FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = "
                        cmdText &= "tblInvExt.strPartNumber INNER JOIN tblInvCat ON tblInv.strCategory = tblInvCat.strCategory "
                        cmdText &= "WHERE (tblInv.intType = 1) " & _
                                    " AND tblInv.bitOtherCmp = 0 AND "
                        cmdText &= "(tblInv.strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQCategory, ','))) "
                        Dim lvwlist As New List(Of String)
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            lvwlist.Add(itm.Text)
                        Next
                        cmdSelect.Parameters.AddWithValue("@SQCategory", String.Join(",", lvwlist.ToArray))
                    Else
                        cmdText &= "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.decAvail, tblInvExt.decOnHand, '' AS [Group], "
                        cmdText &= "ISNULL((SELECT ST.intType FROM tblInvSerialTypes ST WHERE ST.strInvSerialType = tblInv.strInvSerialType),0), "
                        cmdText &= "CASE WHEN ISNULL((SELECT ST.intType FROM tblInvSerialTypes ST WHERE ST.strInvSerialType = tblInv.strInvSerialType),0) = 1 THEN ISNULL((SELECT COUNT(Y.strSerialNumber) "
                        cmdText &= "FROM (SELECT SNT.strSerialNumber FROM tblSerialNumberTracking SNT WHERE SNT.strLocation = tblInvExt.strLocName AND SNT.strPartNumber = tblInv.strPartNumber "
                        cmdText &= "GROUP BY SNT.strPartNumber, SNT.strSerialNumber HAVING SUM(CASE WHEN SNT.intStatus = @SQintStatus THEN SNT.decQty ELSE SNT.decQty * -1 END) > 0) Y),0) "
                        cmdText &= "ELSE 0 END AS LotCount, tblInvExt.strBinLoc, tblInv.strStockUnit "
                        cmdText &= "FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber "
                        cmdText &= "WHERE (tblInv.intType = 1) " & _
                                    " AND tblInv.bitOtherCmp = 0 AND "
                        cmdText &= "(tblInv.strPartNumber IN (SELECT Replace(Value,'@;@',',') FROM fnSplitStringAsTable(@SQPartNumber, ','))) "
                        Dim lvwlist As New List(Of String)
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            ' Commas inside part numbers become '@;@' so they survive the comma
                            ' join, and the query's Replace turns them back. Example: items 'A,1'
                            ' and 'B' give 'A@;@1,B', which splits into 'A@;@1' and 'B', and
                            ' Replace yields 'A,1' and 'B'.
                            lvwlist.Add(itm.Text.Replace(",", "@;@"))
                        Next
                        Dim vCrit = String.Join(",", lvwlist.ToArray)
                        cmdSelect.Parameters.AddWithValue("@SQPartNumber", vCrit)
                    End If
                    ' Appended after every branch, closing its open WHERE with the location from
                    ' cboLocation and active stock records only.
                    cmdText &= "AND (tblInvExt.strLocName = @SQLoc) AND (tblInvExt.bitInactive = 0) "
                    cmdSelect.Parameters.AddWithValue("@SQLoc", .cboLocation.Text)
                    If Not .chkIncludeZeroQty.Checked Then
                        cmdText &= "AND (tblInvExt.decOnHand <> 0) "
                    End If
                    ' When neither item-status option is checked, no bitInactive filter on tblInv
                    ' is added, so active and inactive items are both listed.
                    If .optActiveItems.Checked Then
                        cmdText &= "AND tblInv.bitInactive = 0 "
                    ElseIf .optInactiveItems.Checked Then
                        cmdText &= "AND tblInv.bitInactive = 1 "
                    End If
                End With
                ' Rows sort by group, then bin, then part number or description according to
                ' PL_InvSortDescription, and the dataset is filled in that order.
                If PL_InvSortDescription = False Then
                    cmdText &= "ORDER BY [Group], tblInvExt.strBinLoc, tblInv.strPartNumber"
                Else
                    cmdText &= "ORDER BY [Group], tblInvExt.strBinLoc, tblInv.strDesc"
                End If
                ' Added once, after the branch choice, and shared by the LotCount subquery that
                ' every branch contains.
                .Parameters.AddWithValue("@SQintStatus", PL_SerialNumberStatus.Issued)
                .CommandText = cmdText
                ' Collects each part number read, comma-escaped, for the follow-up tblInv and
                ' serial queries.
                Dim strTempPartNumberCrit As String = ""
                Using rdr As SqlClient.SqlDataReader = cmdSelect.ExecuteReader
                    Do While rdr.Read

                        ' Reader columns go to fixed table positions; columns not set here keep
                        ' their defaults, and columns 0 and 5 are forced to zero. CStr and CDec
                        ' throw on a database null, which ends the run through the Catch.
                        With dsReportData.tblStockCount.Rows.Add
                            .Item(0) = 0
                            ' Parts 'P1' and 'X,2' build 'P1,X@;@2,'; the trailing comma is
                            ' trimmed below.
                            strTempPartNumberCrit &= CStr(rdr.Item(0)).Replace(",", "@;@") & ","

                            .Item(1) = CStr(rdr.Item(0))
                            .Item(2) = CStr(rdr.Item(1))
                            .Item(3) = CDec(rdr.Item(2))
                            .Item(4) = CDec(rdr.Item(3))
                            .Item(5) = 0D
                            .Item(12) = CStr(rdr.Item(4))
                            .Item(13) = CInt(rdr.Item(5))
                            .Item(14) = CInt(rdr.Item(6))
                            .Item(18) = CStr(rdr.Item(7))
                            .Item(19) = CStr(rdr.Item(8))
                        End With

                    Loop
                    rdr.Close()
                End Using

                ' Skipped when no rows were read; the no-data check further down then cancels the
                ' run.
                If strTempPartNumberCrit.Length > 0 Then
                    strTempPartNumberCrit = strTempPartNumberCrit.TrimEnd(",")
                    ' Fills the dataset's tblInv with rows from fnTblInvLocations for the found
                    ' parts, with DISTINCT removing repeated part numbers from the criteria.
                    Dim cmdInv = New SqlClient.SqlCommand("SELECT * FROM dbo.fnTblInvLocations(@SQLocationCriteria) tblInv WHERE strPartNumber IN (SELECT DISTINCT Replace(Value,'@;@',',') FROM dbo.fnSplitStringAsTable(@SQCriteria, ','))", cn)
                    cmdInv.Parameters.AddWithValue("@SQLocationCriteria", OptionsForm.cboLocation.Text)
                    cmdInv.Parameters.AddWithValue("@SQCriteria", strTempPartNumberCrit)
                    Dim daInv = New SqlClient.SqlDataAdapter(cmdInv)

                    daInv.Fill(dsReportData, "tblInv")
                End If

                If OptionsForm.chkInclSerialLotNum.Checked Then
                    ' Lists stock at the location with quantity above zero: serial-tracked parts
                    ' from tblInvSerialExt and lot-tracked parts from tblInvLotExt, in one result
                    ' ordered by number. Lot rows carry no dimension, and both kinds take the
                    ' part's buy unit as strUnit.
                    Dim cmdSerial = New SqlClient.SqlCommand("" _
                    & "SELECT ISE.strSerialNumber, ISE.decQty, Z.strUnit, ISE.strPartNumber, ISE.bitDimensionExist, ISE.strDimension FROM tblInvSerialExt ISE " _
                    & "INNER JOIN (SELECT strPartNumber, strBuyUnit AS strUnit FROM tblInv INV " _
                    & "INNER JOIN tblInvSerialTypes IST ON INV.strInvSerialType = IST.strInvSerialType " _
                    & "WHERE (INV.strPartNumber IN (SELECT DISTINCT Replace(Value,'@;@',',') FROM dbo.fnSplitStringAsTable(@SQCriteria, ','))) AND (INV.bitInvSerialType = 1) AND (IST.intType = @SQTypeSN)) Z " _
                    & "ON ISE.strPartNumber = Z.strPartNumber WHERE (ISE.strLocName = @SQLocName) AND (ISE.decQty > 0) " _
                    & "UNION ALL SELECT ILE.strLotNumber AS strSerialNumber, ILE.decQty, Z.strUnit, ILE.strPartNumber, 0 AS bitDimensionExist, '' AS strDimension FROM tblInvLotExt ILE " _
                    & "INNER JOIN (SELECT strPartNumber, strBuyUnit AS strUnit FROM tblInv INV " _
                    & "INNER JOIN tblInvSerialTypes IST ON INV.strInvSerialType = IST.strInvSerialType " _
                    & "WHERE (INV.strPartNumber IN (SELECT DISTINCT Replace(Value,'@;@',',') FROM dbo.fnSplitStringAsTable(@SQCriteria, ','))) AND (INV.bitInvSerialType = 1) AND (IST.intType = @SQTypeLot)) Z " _
                    & "ON ILE.strPartNumber = Z.strPartNumber WHERE (ILE.strLocName = @SQLocName) AND (ILE.decQty > 0) " _
                    & "ORDER BY strSerialNumber", cn)
                    cmdSerial.Parameters.AddWithValue("@SQLocName", OptionsForm.cboLocation.Text)
                    cmdSerial.Parameters.AddWithValue("@SQCriteria", strTempPartNumberCrit)
                    cmdSerial.Parameters.AddWithValue("@SQTypeLot", PL_SerialLotType.Lot)
                    cmdSerial.Parameters.AddWithValue("@SQTypeSN", PL_SerialLotType.Serial)
                    Dim daSerial = New SqlClient.SqlDataAdapter(cmdSerial)
                    daSerial.Fill(dsReportData, "tblStockCountSerial")
                End If

                ' An empty first table is thrown into this method's own Catch, which shows the
                ' message and reopens the options.
                If dsReportData.Tables(0).Rows.Count = 0 Then
                    Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' The export copy is built and run from the same dataset before the viewer report
                ' is loaded.
                LoadReportToExport(dsReportData)

                ' The quantity report gets no ReportFooter value; the plain report does.
                If OptionsForm.chkShowQty.Checked Then

                    aReportQty.DsStockCount1.Merge(dsReportData)

                    aReportQty.ShowQty.Value = OptionsForm.chkShowQty.Checked
                    aReportQty.Location.Value = OptionsForm.cboLocation.Text
                    aReportQty.ShowSerialLot.Value = OptionsForm.chkInclSerialLotNum.Checked
                    Viewer1.LoadDocument(aReportQty)
                Else

                    aReport.DsStockCount1.Merge(dsReportData)

                    aReport.ReportFooter.Value = PL_ReportFooter
                    aReport.ShowQty.Value = OptionsForm.chkShowQty.Checked
                    aReport.Location.Value = OptionsForm.cboLocation.Text
                    aReport.ShowSerialLot.Value = OptionsForm.chkInclSerialLotNum.Checked
                    Viewer1.LoadDocument(aReport)

                End If

            End With
        Catch ex As Exception
            ' After the error the options dialog reopens; cancelling it there closes the form only
            ' when the viewer has no pages.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' Closes the shared connection whether the run succeeded or not; a failure to
                ' close is ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
#Region "Emailing Reports"

    ''' <summary>
    ''' The email handlers differ from the export ones below only by passing True as the third
    ''' argument. PDF and Word take the viewer's document as shown on screen.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF( _
                        String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), _
                        Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        Dim strSubj = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)
        ' Excel uses the export copy, which has no wrapping and keeps the header on the first page
        ' only. Only the copy of the report type last run exists.
        If Me.aReportQtyExport IsNot Nothing Then
            clExportReports.arSectionExportToExcel(strSubj, Me.aReportQtyExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(strSubj, Me.aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

#End Region
#Region "Exporting Reports"

    ''' <summary>
    ''' These are the same calls as the email handlers, with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        Dim strSubj = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)
        ' Picks the export copy of whichever report type the last run built.
        If Me.aReportQtyExport IsNot Nothing Then
            clExportReports.arSectionExportToExcel(strSubj, Me.aReportQtyExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(strSubj, Me.aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub


#End Region
    ''' <summary>
    ''' Centres the form after the designer code has set its size.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()
    End Sub
    ''' <summary>
    ''' Builds a second report of the type chosen by chkShowQty from the given dataset, with the
    ''' same parameter values as the viewer copy. It turns off wrapping on every TextBox and Label
    ''' in every section and runs the report so its Document is ready for Excel output. Clearing
    ''' both export fields first leaves only the type just built, which the Excel handlers rely on.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        ' RemovePageHeader counts from this zero, so the first page of the run becomes page 1.
        reportPageCount = 0
        Me.aReportQtyExport = Nothing
        Me.aReportExport = Nothing
        If OptionsForm.chkShowQty.Checked Then
            Me.aReportQtyExport = New arStockCountSheetsQty()
            Me.aReportQtyExport.DsStockCount1.Merge(dataSet)
            Me.aReportQtyExport.ShowQty.Value = OptionsForm.chkShowQty.Checked
            Me.aReportQtyExport.Location.Value = OptionsForm.cboLocation.Text
            Me.aReportQtyExport.ShowSerialLot.Value = OptionsForm.chkInclSerialLotNum.Checked
            Dim controlAtTime As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim controlAtTime1 As New GrapeCity.ActiveReports.SectionReportModel.Label
            For i As Integer = 0 To Me.aReportQtyExport.Sections.Count - 1
                For j As Integer = 0 To Me.aReportQtyExport.Sections.Item(i).Controls.Count - 1
                    ' Controls are matched by type name, so any other control kind keeps its wrap
                    ' setting.
                    If Me.aReportQtyExport.Sections.Item(i).Controls.Item(j).GetType.Name = "TextBox" Then
                        CType(Me.aReportQtyExport.Sections.Item(i).Controls.Item(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If Me.aReportQtyExport.Sections.Item(i).Controls.Item(j).GetType.Name = "Label" Then
                        CType(Me.aReportQtyExport.Sections.Item(i).Controls.Item(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next
            ' The handler is attached before Run so it fires for each page of this copy; the
            ' viewer report never gets it.
            AddHandler Me.aReportQtyExport.PageStart, AddressOf RemovePageHeader
            Me.aReportQtyExport.Run()
        Else
            Me.aReportExport = New arStockCountSheets()
            Me.aReportExport.DsStockCount1.Merge(dataSet)
            Me.aReportExport.ReportFooter.Value = PL_ReportFooter
            Me.aReportExport.ShowQty.Value = OptionsForm.chkShowQty.Checked
            Me.aReportExport.Location.Value = OptionsForm.cboLocation.Text
            Me.aReportExport.ShowSerialLot.Value = OptionsForm.chkInclSerialLotNum.Checked
            Dim controlAtTime As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim controlAtTime1 As New GrapeCity.ActiveReports.SectionReportModel.Label
            For i As Integer = 0 To Me.aReportExport.Sections.Count - 1
                For j As Integer = 0 To Me.aReportExport.Sections.Item(i).Controls.Count - 1
                    If Me.aReportExport.Sections.Item(i).Controls.Item(j).GetType.Name = "TextBox" Then
                        CType(Me.aReportExport.Sections.Item(i).Controls.Item(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If Me.aReportExport.Sections.Item(i).Controls.Item(j).GetType.Name = "Label" Then
                        CType(Me.aReportExport.Sections.Item(i).Controls.Item(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next
            AddHandler Me.aReportExport.PageStart, AddressOf RemovePageHeader
            Me.aReportExport.Run()
        End If

    End Sub
    ''' <summary>
    ''' Counts pages of the export copy. Section5 and the ReportInfo1 control in Section2 are hidden
    ''' on every page, and Section2 itself from page 2 on. The chkShowQty branch must match the
    ''' report type LoadReportToExport built, since TryCast gives Nothing for the other type.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1
        If OptionsForm.chkShowQty.Checked Then
            If reportPageCount > 1 Then
                TryCast(sender, arStockCountSheetsQty).Sections("Section2").Visible = False
            End If
            TryCast(sender, arStockCountSheetsQty).Sections("Section5").Visible = False
            TryCast(sender, arStockCountSheetsQty).Sections("Section2").Controls("ReportInfo1").Visible = False
        Else
            If reportPageCount > 1 Then
                TryCast(sender, arStockCountSheets).Sections("Section2").Visible = False
            End If
            TryCast(sender, arStockCountSheets).Sections("Section5").Visible = False
            TryCast(sender, arStockCountSheets).Sections("Section2").Controls("ReportInfo1").Visible = False
        End If

    End Sub

End Class
End Namespace
