' Builds a report of stock by location and bin. Window_Loaded lists the locations the current user
' may see, and fillGridData fills the grid for the chosen location, search text and mode. Changes
' to any of these refill the grid. The OK button runs RefreshForm, which turns the selected grid
' rows into a typed dataset and can add serial and lot rows. It then builds an export copy through
' LoadReportToExport and shows the report in a viewer while this window hides. Every method shares
' the connection cn, which is opened on demand and closed after each RefreshForm run.
Imports System.Windows
Imports System.Windows.Controls
Imports Palladium.DAL
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports DevExpress.XtraRichEdit
Imports DevExpress.Xpf.Grid
Imports DevExpress.Pdf

Namespace NorreLio.PalladiumEnterprise
Public Class winRptInvSynBin
    Dim blnActiveflg As Boolean = False

    ''' <summary>
    ''' Report shown in the viewer; RefreshForm creates a new one on every run.
    ''' </summary>
    Public aReport As arInvSynBinSum
    Private parentForm As Form = Nothing
    ''' <summary>
    ''' When True, RefreshForm reuses the viewer from an earlier run instead of creating one, so it
    ''' must only be set after rptReportViewer has been assigned.
    ''' </summary>
    Public IsRedo As Boolean = False
    Private rptReportViewer As RptReportViewer
    ''' <summary>
    ''' Counts PageStart events of the export report; RemovePageHeader uses it to tell the first
    ''' page from later ones.
    ''' </summary>
    Private reportPageCount As Integer = 0

    Sub New()
        InitializeComponent()
    End Sub

    Public Sub atu()

        dtpStart.DateTime = Date.Now
    End Sub

    ''' <summary>
    ''' Sets the default options and loads the location list before the first grid fill, because
    ''' fillGridData reads the selected location.
    ''' </summary>
    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)

        Try
            dtpStart.DateTime = Date.Now

            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If

            ' For each location, returns the total number of security rows and the current user's
            ' own row (empty when the user has none), through the LEFT JOIN on @SQUserName.
            Dim cmd As New SqlClient.SqlCommand("SELECT tblInvLoc.strLocName, ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), ISNULL(tblInvLocSec.strUserName,'') FROM tblInvLoc LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName ORDER BY tblInvLoc.strLocName", cn)
            cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)

            Using myReader As SqlClient.SqlDataReader = cmd.ExecuteReader
                While myReader.Read
                    ' A location is listed when it has no security rows at all, or when one of its
                    ' rows belongs to this user. Example: a location with 2 rows for other users
                    ' has count 2 and user '' and is skipped.
                    If CInt(myReader.Item(1)) = 0 Or (CInt(myReader.Item(1)) > 0 And CStr(myReader.Item(2)) <> "") Then
                        optLocations.Items.Add(CStr(myReader.Item(0)))
                    End If
                End While
                myReader.Close()
            End Using

            optLocations.Text = PL_oCurrentUser.DefaultInvLocation

            optCurrent.IsChecked = True
            optItem.IsChecked = True

            fillGridData()
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
        
    End Sub
    ''' <summary>
    ''' Asks the data layer for the rows of the selected location, filtered by the search text and
    ''' the item/bin mode, and binds the list to the grid. Each call replaces the previous
    ''' ItemsSource, so earlier selections are lost.
    ''' </summary>
    Function fillGridData()
        If (cn.State <> ConnectionState.Open) Then
            cn.Open()
        End If
        Dim _DAL As Global.Palladium.DAL.DAL
        If _DAL Is Nothing Then
            _DAL = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
        End If
        Dim itemList As New List(Of InvBinExt)

        itemList = _DAL.RptListItemBin(optLocations.SelectedItem, txtSearch.Text, 0, optItem.IsChecked)

        lvwItems.ItemsSource = itemList
    End Function
    Private Sub btnOk_Click(sender As Object, e As RoutedEventArgs) Handles OK_Button.Click
        Try
            Dim dsQuantities As New dsInvSynSumBin

            RefreshForm()
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
        
    End Sub

    ''' <summary>
    ''' Collects the selected grid keys and fetches the summary rows. It copies them into the typed
    ''' dataset, optionally adds serial/lot rows, then hands the data to both the export copy and
    ''' the viewer report.
    ''' </summary>
    Sub RefreshForm()
        If (cn.State <> ConnectionState.Open) Then
            cn.Open()
        End If
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = cn
        Dim strSQL As String = ""
        Dim dsRptInvSynSumBin = New dsInvSynSumBin
        Dim dt As System.Data.DataTable

        Try
            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If

            dt = New System.Data.DataTable
            Dim _DAL As Global.Palladium.DAL.DAL = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            aReport = New arInvSynBinSum
            Dim TimeStamp As Date
            Dim lstselecteditem As New List(Of String)
            ' The key differs by mode: strBinCode in item mode, lngBinId otherwise (converted to
            ' text). Three selections become "A,B,C"; with none selected an empty string is
            ' passed.
            For Each item As InvBinExt In lvwItems.SelectedItems
                If optItem.IsChecked Then
                    lstselecteditem.Add(item.strBinCode)
                Else
                    lstselecteditem.Add(item.lngBinId)
                End If
            Next

            ' "Current" uses the session date; the other option uses the picker date together with
            ' the optPreviousYear flag.
            If optCurrent.IsChecked = True Then
                TimeStamp = mSysVariables.dteSessionDate
            Else
                TimeStamp = dtpStart.DateTime
            End If

            dt = _DAL.RptItemBinListingSummary(optLocations.Text, TimeStamp, optPreviousYear.IsChecked, String.Join(",", lstselecteditem), optItem.IsChecked)
            For iCount As Integer = 0 To dt.Rows.Count - 1
                Dim dr As DataRow = dt.Rows(iCount)
                Dim drRptInvSynSumBin As DataRow = dsRptInvSynSumBin.tblInvSynBin.Rows.Add()
                ' The source columns swap between modes. In item mode, target columns 0, 10, 1 and
                ' 11 take source columns 1, 3, 2 and 5; in bin mode they take 3, 1, 5 and 2.
                ' Column 8 always copies the same source as column 10.
                If optItem.IsChecked Then
                    drRptInvSynSumBin.Item(0) = IIf(IsDBNull(dr.Item(1)), "", dr.Item(1))
                    drRptInvSynSumBin.Item(10) = IIf(IsDBNull(dr.Item(3)), "", dr.Item(3))
                    drRptInvSynSumBin.Item(1) = IIf(IsDBNull(dr.Item(2)), "", dr.Item(2))
                    drRptInvSynSumBin.Item(11) = IIf(IsDBNull(dr.Item(5)), "", dr.Item(5))
                Else
                    drRptInvSynSumBin.Item(0) = CStr(dr.Item(3))
                    drRptInvSynSumBin.Item(10) = IIf(IsDBNull(dr.Item(1)), "", dr.Item(1))
                    drRptInvSynSumBin.Item(1) = IIf(IsDBNull(dr.Item(5)), "", dr.Item(5))
                    drRptInvSynSumBin.Item(11) = IIf(IsDBNull(dr.Item(2)), "", dr.Item(2))
                End If
                ' Column 4 is the only numeric value taken from the source; columns 2, 3, 5 and 6
                ' are zeroed, 7 holds the location, and 9 is set to 1.
                drRptInvSynSumBin.Item(4) = CDec(dr.Item(4))
                drRptInvSynSumBin.Item(2) = 0D
                drRptInvSynSumBin.Item(3) = 0D
                drRptInvSynSumBin.Item(5) = 0D
                drRptInvSynSumBin.Item(6) = 0D
                drRptInvSynSumBin.Item(7) = optLocations.Text
                If optItem.IsChecked Then
                    drRptInvSynSumBin.Item(8) = IIf(IsDBNull(dr.Item(3)), "", dr.Item(3))
                Else
                    drRptInvSynSumBin.Item(8) = IIf(IsDBNull(dr.Item(1)), "", dr.Item(1))
                End If
                drRptInvSynSumBin.Item(9) = 1

            Next
            ' Serial and lot detail is queried only when the option is ticked. The table it fills
            ' is otherwise left empty.
            If chkShowSerial.IsChecked Then
                Dim cmdPartSerialLot = New SqlClient.SqlCommand
                cmdPartSerialLot.CommandTimeout = mSystemVariables.PL_ReportTimeout
                cmdPartSerialLot.Connection = cn

                strSQL = ""
                ' The default text serves bin mode. A serial SELECT and a lot SELECT are joined by
                ' UNION ALL, each limited to parts whose serial type matches @SQTypeSN or
                ' @SQTypeLot. Rows need a quantity above 0 and location @SQLocName, and the bin
                ' (IE.lngId) must be in the comma list split by fnSplitStringAsTable. Serial rows
                ' report GETDATE() as expiry; lot rows report 0 and '' for the dimension fields.
                Dim partSQL = "SELECT ISE.strPartNumber AS PartNumber, ISE.strSerialNumber AS SerialNumber, ISE.strLocName AS LocName, ISE.decQty, GETDATE() AS ExpiryDate, ISE.bitDimensionExist AS DimensionExist, ISE.strDimension AS Dimension,strBinCode " &
                "FROM tblInvSerialExt ISE INNER JOIN " &
                    "(SELECT INV.strPartNumber, IE.strLocName "
                Dim partSQLSNFrom = " FROM tblInv INV INNER JOIN tblInvSerialTypes IST ON INV.strInvSerialType = IST.strInvSerialType " &
                "INNER JOIN tblInvExt IE ON INV.strPartNumber = IE.strPartNumber"
                Dim partQLSNWhere = " WHERE (INV.bitInvSerialType = 1) AND (IST.intType = @SQTypeSN)"
                Dim partSQLSNGroupBy = " ) Z ON ISE.strPartNumber = Z.strPartNumber  AND ISE.strLocName = Z.strLocName " _
                & "INNER JOIN tblInvLocBin IE ON ISE.lngBinId = IE.lngId And z.strLocName=Ie.strLocName"
                Dim partQLSNNBinWhere = " WHERE (ISE.decQty > 0) AND (IE.lngId IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber,','))) AND ISE.strLocName=@SQLocName"
                Dim partSQLLot = " UNION ALL " &
                "SELECT ILE.strPartNumber AS PartNumber, ILE.strLotNumber AS SerialNumber, ILE.strLocName AS LocName, ILE.decQty, " &
                "ILE.dteExpiryDate AS ExpiryDate, 0 AS DimensionExist, '' AS Dimension,strBinCode " &
                "FROM tblInvLotExt ILE INNER JOIN " &
                "(SELECT INV.strPartNumber, IE.strLocName"
                Dim partSQLLotFrom = " FROM tblInv INV INNER JOIN tblInvSerialTypes IST ON INV.strInvSerialType = IST.strInvSerialType " &
                "INNER JOIN tblInvExt IE ON INV.strPartNumber = IE.strPartNumber"
                Dim partSQLLotWhere = " WHERE (INV.bitInvSerialType = 1) AND (IST.intType = @SQTypeLot)"
                Dim partQLLotNNBinWhere = " ) Z ON ILE.strPartNumber = Z.strPartNumber " _
                & "AND ILE.strLocName = Z.strLocName INNER JOIN tblInvLocBin IE ON ILE.lngBinId = IE.lngId And z.strLocName=Ie.strLocName"
                Dim partQLLotNNBinWRPWhere = " WHERE (ILE.decQty > 0) AND (IE.lngId IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber,','))) AND ILE.strLocName=@SQLocName"

                ' Item mode filters on part number instead of bin id and swaps the outputs. The
                ' PartNumber column carries the bin code and strBinCode carries the part number,
                ' matching the column swap made in the summary rows.
                If optItem.IsChecked Then
                    partSQL = "SELECT IE.strBinCode AS PartNumber, ISE.strSerialNumber AS SerialNumber, ISE.strLocName AS LocName, ISE.decQty, GETDATE() AS ExpiryDate, ISE.bitDimensionExist AS DimensionExist, ISE.strDimension AS Dimension,strBinCode =z.strPartNumber " &
                    "FROM tblInvSerialExt ISE INNER JOIN " &
                        "(SELECT INV.strPartNumber, IE.strLocName "
                    partSQLSNFrom = " FROM tblInv INV INNER JOIN tblInvSerialTypes IST ON INV.strInvSerialType = IST.strInvSerialType " &
                    "INNER JOIN tblInvExt IE ON INV.strPartNumber = IE.strPartNumber"
                    partQLSNWhere = " WHERE (INV.bitInvSerialType = 1) AND (IST.intType = @SQTypeSN)"
                    partSQLSNGroupBy = " ) Z ON ISE.strPartNumber = Z.strPartNumber  AND ISE.strLocName = Z.strLocName " _
                    & "INNER JOIN tblInvLocBin IE ON ISE.lngBinId = IE.lngId And z.strLocName=Ie.strLocName"
                    partQLSNNBinWhere = " WHERE (ISE.decQty > 0) AND (ISE.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber,','))) AND ISE.strLocName=@SQLocName"
                    partSQLLot = " UNION ALL " &
                    "SELECT IE.strBinCode AS PartNumber, ILE.strLotNumber AS SerialNumber, ILE.strLocName AS LocName, ILE.decQty, " &
                    "ILE.dteExpiryDate AS ExpiryDate, 0 AS DimensionExist, '' AS Dimension,strBinCode =z.strPartNumber " &
                    "FROM tblInvLotExt ILE INNER JOIN " &
                    "(SELECT INV.strPartNumber, IE.strLocName"
                    partSQLLotFrom = " FROM tblInv INV INNER JOIN tblInvSerialTypes IST ON INV.strInvSerialType = IST.strInvSerialType " &
                    "INNER JOIN tblInvExt IE ON INV.strPartNumber = IE.strPartNumber"
                    partSQLLotWhere = " WHERE (INV.bitInvSerialType = 1) AND (IST.intType = @SQTypeLot)"
                    partQLLotNNBinWhere = " ) Z ON ILE.strPartNumber = Z.strPartNumber " _
                    & "AND ILE.strLocName = Z.strLocName INNER JOIN tblInvLocBin IE ON ILE.lngBinId = IE.lngId And z.strLocName=Ie.strLocName"
                    partQLLotNNBinWRPWhere = " WHERE (ILE.decQty > 0) AND (ILE.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber,','))) AND ILE.strLocName=@SQLocName"
                End If

                ' The order of the pieces matters: each fragment closes the parentheses and
                ' subquery opened by the one before it.
                strSQL = partSQL
                strSQL &= partSQLSNFrom
                strSQL &= partQLSNWhere
                strSQL &= partSQLSNGroupBy
                strSQL &= partQLSNNBinWhere
                strSQL &= partSQLLot
                strSQL &= partSQLLotFrom
                strSQL &= partSQLLotWhere
                strSQL &= partQLLotNNBinWhere
                strSQL &= partQLLotNNBinWRPWhere

                ' Rebuilds the same key list as lstselecteditem; @SQPartNumber holds bin ids in
                ' bin mode despite its name.
                Dim lstSelectedParts As New List(Of String)
                For Each item As InvBinExt In lvwItems.SelectedItems
                    If optItem.IsChecked Then
                        lstSelectedParts.Add(item.strBinCode)
                    Else
                        lstSelectedParts.Add(item.lngBinId)
                    End If
                Next


                cmdPartSerialLot.Parameters.AddWithValue("@SQPartNumber", String.Join(",", lstSelectedParts.ToArray))
                cmdPartSerialLot.Parameters.AddWithValue("@SQLocName", optLocations.Text)
                cmdPartSerialLot.Parameters.AddWithValue("@SQTypeLot", PL_SerialLotType.mLot)
                cmdPartSerialLot.Parameters.AddWithValue("@SQTypeSN", PL_SerialLotType.mSerial)

                cmdPartSerialLot.CommandText = strSQL

                Dim adpPartSerialLot As New SqlClient.SqlDataAdapter(cmdPartSerialLot)
                ' Fill matches result columns by name into the dataset's serial-number table.
                adpPartSerialLot.Fill(dsRptInvSynSumBin, "tblInvSynSerialNumbers")
            End If

            ' Only the first table is checked, so serial/lot rows alone do not count as data. The
            ' exception goes to the Catch below, which shows it and keeps this window open.
            If dsRptInvSynSumBin.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The export copy is built and run from the same dataset before the viewer report gets
            ' it.
            LoadReportToExport(dsRptInvSynSumBin)
            aReport.DsInvSynSumBin1.Merge(dsRptInvSynSumBin)

            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.ReportPara.Value = "Inventory by Bin: (" & IIf(optCurrent.IsChecked, "Current", "As At: " & dtpStart.DateTime) & ")"
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            aReport.ShowSerialLot.Value = chkShowSerial.IsChecked

            ' The viewer and its Closed handler are created once, so the handler is not attached
            ' again on redo runs.
            If IsRedo = False Then
                rptReportViewer = New RptReportViewer(Nothing)
                rptReportViewer.objUserControl = Me
                rptReportViewer.strReportFilterName = Report_Filters.Common.strInvSynBin
                rptReportViewer.btnRedo.Visibility = System.Windows.Visibility.Visible
                rptReportViewer.Title = "Inventory by Bin: (" & IIf(optCurrent.IsChecked, "Current", "As At: " & dtpStart.DateTime) & ")"
                AddHandler rptReportViewer.Closed, AddressOf RptReportViewerClosed
            End If
            rptReportViewer.vvReport.LoadDocument(aReport)
            rptReportViewer.Show()
            ' Hides rather than closes: the viewer keeps a reference to this window in
            ' objUserControl, and closing the viewer closes it through RptReportViewerClosed.
            Me.Hide()
        Catch ex As Exception
            Dim childErrorDialog As New DXChildErrorDialog
            childErrorDialog.Show(ex, False)
            childErrorDialog.ShowDialog()
        Finally
            ' The connection is closed after every run, success or failure, and any error from
            ' closing is ignored.
            Try
                If (cn.State) Then
                    cn.Close()
                End If
            Catch
            End Try

        End Try
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs) Handles Cancel_Button.Click

        Me.Close()

    End Sub

    Private Sub optLocations_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles optLocations.SelectionChanged

        fillGridData()

    End Sub

    Private Sub optItem_Checked(sender As Object, e As RoutedEventArgs)
        fillGridData()
    End Sub

    Private Sub optBin_Checked(sender As Object, e As RoutedEventArgs)
        fillGridData()
    End Sub

    ''' <summary>
    ''' Only the as-at option uses the picker date, so it is disabled for "Current" and enabled
    ''' again in optPreviousYear_Checked.
    ''' </summary>
    Private Sub optCurrent_Checked(sender As Object, e As RoutedEventArgs)
        dtpStart.IsEnabled = False
    End Sub

    Private Sub optPreviousYear_Checked(sender As Object, e As RoutedEventArgs)
        dtpStart.IsEnabled = True
    End Sub

    ''' <summary>
    ''' Acts as a toggle: if the selection count equals the count of the bound list, everything is
    ''' unselected; otherwise all rows are selected. An empty grid is left as is.
    ''' </summary>
    Private Sub SelectAll_Click(sender As Object, e As RoutedEventArgs) Handles SelectAll.Click

        If lvwItems.VisibleRowCount <> 0 Then
            If lvwItems.SelectedItems.Count = TryCast(lvwItems.ItemsSource, List(Of InvBinExt)).Count Then
                lvwItems.UnselectAll()
                lvwItems.Focus()
            Else
                lvwItems.SelectAll()
                Me.lvwItems.Focus()
                lvwItems.UpdateLayout()
            End If
        End If
    End Sub
    Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As TextChangedEventArgs)
        fillGridData()
    End Sub

    Public aReportExport As arInvSynBinSum
    ''' <summary>
    ''' Builds a second report from the same data and parameters as the viewer report. It sets every
    ''' TextBox and Label to word wrap, hooks PageStart and runs it. reportPageCount is reset first
    ''' so each run counts its pages from 1.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)
        reportPageCount = 0

        aReportExport = New arInvSynBinSum

        aReportExport.DsInvSynSumBin1.Merge(dataSet)

        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        aReportExport.ReportPara.Value = "Inventory by Bin: (" & IIf(optCurrent.IsChecked, "Current", "As At: " & dtpStart.DateTime) & ")"
        aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
        aReportExport.ShowSerialLot.Value = chkShowSerial.IsChecked

        Dim textBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim labelBox As New GrapeCity.ActiveReports.SectionReportModel.Label
        ' Controls are matched by runtime type name, so only controls whose type is named exactly
        ' "TextBox" or "Label" are changed.
        For iNum As Integer = 0 To aReportExport.Sections.Count - 1
            For iNum2 As Integer = 0 To aReportExport.Sections(iNum).Controls.Count - 1
                If (CType(aReportExport.Sections(iNum).Controls(iNum2), Object)).GetType().Name = "TextBox" Then
                    CType(aReportExport.Sections(iNum).Controls(iNum2), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If
                If (CType(aReportExport.Sections(iNum).Controls(iNum2), Object)).GetType().Name = "Label" Then
                    CType(aReportExport.Sections(iNum).Controls(iNum2), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If
            Next
        Next

        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader

        aReportExport.Run()
    End Sub

    ''' <summary>
    ''' Runs once per rendered page of the export report. Example: with 3 pages the counter goes 1,
    ''' 2, 3, and Section2 stays visible only on page 1, without its ReportInfo1 control. Section5
    ''' is hidden on every page.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount = reportPageCount + 1

        If reportPageCount > 1 Then
            TryCast(sender, arInvSynBinSum).Sections("Section2").Visible = False
        End If

        TryCast(sender, arInvSynBinSum).Sections("Section5").Visible = False

        TryCast(sender, arInvSynBinSum).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub
End Class
End Namespace
