' Builds a bill-of-materials report for the items picked in a setup dialog and shows it in the
' viewer, with e-mail and file export. RefreshForm reads the dialog's selected-items table, where
' column 0 is a part number and column 1 a build quantity. It either lists each item's direct
' components or, when exploding, walks down through sub-assemblies with the recursive
' GetComponents; both paths fill one BOM dataset. SetSummaryOfComponents then totals those rows
' per component and warehouse, joined with stock figures, into a summary dataset. Both datasets
' feed the on-screen report and a second report copy that LoadReportToExport runs for Excel
' output; btnRedo and RefreshForm call each other so a refresh without options first opens the
' dialog.
Imports System.Data.SqlClient
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraRichEdit
Imports GrapeCity.ActiveReports.Export.Excel.Section
Imports GrapeCity.ActiveReports.Extensibility.Rendering.SectionDocument
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports NorreLio.PalladiumEnterprise.clExportReports

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptBillOfMaterials

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Centering runs after InitializeComponent so it uses the form size set by the designer.
        Me.CenterToScreen()
    End Sub

#End Region

#Region " Class Form Variables "

    ''' <summary>
    ''' Stays Nothing until the setup dialog has been accepted once; RefreshForm and btnRedo test it
    ''' to decide whether to prompt and whether a cancel should close the form.
    ''' </summary>
    Private OptionsForm As frmRptBillOfMaterialsSetup
    Private aReport As arBillOfMaterials
    Private tblManufacturedItems As DataTable

    Private myDataSet As dsBillOfMaterials
    Private mySubDataSet As dsBillOfMaterialsSummary
#End Region

#Region " Form Code Area "
    ''' <summary>
    ''' Drops the report reference and disposes the viewer, then forces a collection; any error is
    ''' swallowed so cleanup can never stop the form from closing.
    ''' </summary>
    Private Sub frmRptBillOfMaterials_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If aReport IsNot Nothing Then
                aReport = Nothing
            End If
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try

    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Reuses the last accepted dialog so its earlier selections are shown again; a new one is made
    ''' only on the first run.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim tmpForm As frmRptBillOfMaterialsSetup
        If OptionsForm Is Nothing Then
            tmpForm = New frmRptBillOfMaterialsSetup
        Else
            tmpForm = OptionsForm
        End If
        If tmpForm.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
            ' On cancel, the form closes if no options were ever accepted or the viewer holds no
            ' pages; otherwise the report already shown stays. Both sides of Or are evaluated.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
            Exit Sub
        Else
            Try
                If aReport IsNot Nothing Then
                    aReport = Nothing
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' The dialog is stored only after OK, so a cancelled first dialog leaves OptionsForm
            ' as Nothing.
            OptionsForm = tmpForm
            Call RefreshForm()
        End If

    End Sub

    Private Sub frmRptBillOfMaterials_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            For Each c As Control In Viewer1.Controls
                If TypeOf c Is ToolStrip Then c.BackColor = Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(224, Byte), Integer))
            Next c
        Catch
        End Try
        ' On load there are no options yet, so this call goes on to open the setup dialog.
        Call RefreshForm()
    End Sub

    Public Sub RefreshForm()

        ' The click opens the dialog, and an OK there calls RefreshForm again with options set;
        ' Exit Sub keeps this call from building the report a second time.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try

            ' New report and dataset objects on every refresh, so rows from an earlier run are not
            ' carried into this one.
            aReport = New arBillOfMaterials
            myDataSet = New dsBillOfMaterials
            mySubDataSet = New dsBillOfMaterialsSummary

            ' Non-exploded path: one query per selected item, returning only its direct
            ' components, one report row per component.
            If (OptionsForm.chkExplode.Checked = False) Then
                For Each dr As DataRow In OptionsForm.dtSelectedItems.Rows

                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim SQLcmd As New SqlCommand
                    SQLcmd.CommandTimeout = PL_ReportTimeout
                    SQLcmd.Connection = cn
                    Dim SQLtext As String
                    SQLtext = "SELECT" & vbTab
                    ' Cost is the component's last purchase price per unit times the quantity
                    ' used; the moving average cost comes from a server function per component and
                    ' location.
                    SQLtext += "BOM.strPartNumber, INV.strDesc, BOM.strPartItemNumber, INV2.strDesc, BOM.strLocName, INV2.strSellUnit, INV.intBOMQty, BOM.intQtyToUse, (INV2.decLastPPUnit * BOM.intQtyToUse) AS Cost, (dbo.fn_MovingAverageCost(BOM.strPartItemNumber, BOM.strLocName)) As decMovAveCost "
                    SQLtext += "FROM tblInvBOM BOM "
                    SQLtext += "INNER JOIN tblInv INV ON INV.strPartNumber = BOM.strPartNumber "
                    SQLtext += "INNER JOIN tblInv INV2 ON INV2.strPartNumber = BOM.strPartItemNumber "

                    With OptionsForm
                        SQLtext += "WHERE ("

                        SQLtext += "BOM.strPartNumber = @SQPartNumber"

                        SQLtext += ") "
                        If PL_InvSortDescription = False Then
                            SQLtext += " ORDER BY INV.strPartNumber, INV2.strPartNumber"
                        Else
                            SQLtext += " ORDER BY INV.strDesc, INV.strPartNumber, INV2.strDesc, INV2.strPartNumber"
                        End If
                    End With

                    SQLcmd.CommandText = SQLtext
                    ' Column 0 of the selected-items row is the parent part number bound to the
                    ' query parameter.
                    SQLcmd.Parameters.AddWithValue("@SQPartNumber", CStr(dr(0)))

                    Using dr2 As SqlDataReader = SQLcmd.ExecuteReader
                        While dr2.Read()
                            Dim SQLrow As DataRow

                            SQLrow = myDataSet.tblBillOfMaterials.NewRow
                            SQLrow(0) = CStr(dr2(0)) 'Part Number
                            SQLrow(1) = CStr(dr2(1)) 'Primary Description
                            SQLrow(2) = CStr(dr2(2)) 'Component Number
                            SQLrow(3) = CStr(dr2(3)) 'component Description
                            SQLrow(4) = CStr(dr2(4)) 'Stock Location
                            SQLrow(5) = CStr(dr2(5)).ToUpper() 'Full units of measure
                            If IsDBNull(dr2(6)) Then
                                SQLrow(6) = 0
                            Else
                                SQLrow(6) = CInt(dr2(6)) 'Base BOM qty
                            End If
                            If IsDBNull(dr2(7)) Then
                                SQLrow(7) = 0D
                            Else
                                SQLrow(7) = CDec(dr2(7)) 'Qty to use
                            End If
                            If IsDBNull(dr2(8)) Then
                                SQLrow(8) = 0D
                            Else
                                SQLrow(8) = CDec(dr2(8)) 'price to use
                            End If
                            ' Column 1 of the selected-items row is the quantity the user wants to
                            ' build, repeated on every component row of that parent.
                            SQLrow(9) = CInt(dr(1)) 'Desired Build Qty of Parent component
                            If IsDBNull(dr2(7)) Or IsDBNull(dr2(6)) Then 'Adjusted Qty to use
                                SQLrow(10) = 0D
                            Else
                                ' Scales the per-BOM quantity to the build quantity: 6 used per
                                ' BOM quantity 2, building 10, gives 6 / 2 * 10 = 30.
                                SQLrow(10) = CDec((CType(dr2(7), Decimal) / CType(dr2(6), Integer)) * CType(dr(1), Integer))
                            End If
                            If IsDBNull(dr2(8)) Or IsDBNull(dr2(6)) Then 'Adjusted price to use
                                SQLrow(11) = 0D
                            Else
                                ' Same scaling on the cost: a cost of 12 per BOM quantity 2 for a
                                ' build of 10 gives 12 / 2 * 10 = 60.
                                SQLrow(11) = CDec((CType(dr2(8), Decimal) / CType(dr2(6), Integer)) * CType(dr(1), Integer))
                            End If
                            If IsDBNull(dr2(9)) Then 'moving average cost
                                SQLrow(12) = 0D
                            Else
                                SQLrow(12) = CDec(dr2(9))
                            End If
                            myDataSet.tblBillOfMaterials.Rows.Add(SQLrow)
                        End While
                        dr2.Close()
                    End Using
                Next dr
            Else
                ' Exploded path: first reads the selected part's own description and BOM quantity,
                ' then hands that row to GetComponents, which recurses down to leaf components.
                For Each dr As DataRow In OptionsForm.dtSelectedItems.Rows
                    Dim SQLcmd As New SqlCommand
                    SQLcmd.CommandTimeout = PL_ReportTimeout
                    SQLcmd.Connection = cn

                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim SQLtext As String
                    SQLtext = "SELECT" & vbTab
                    SQLtext += "INV.strPartNumber, INV.strDesc, INV.intBOMQty "
                    SQLtext += "FROM tblInv INV "

                    With OptionsForm
                        SQLtext += "WHERE ("
                        SQLtext += "INV.strPartNumber = @SQPartNumber"
                        SQLtext += ") "
                    End With

                    SQLcmd.CommandText = SQLtext
                    SQLcmd.Parameters.AddWithValue("@SQPartNumber", CStr(dr(0)))

                    Dim dtr As DataTable = New DataTable()

                    dtr.Columns.Add("strPartNumber", Type.GetType("System.String"))
                    dtr.Columns.Add("strDesc", Type.GetType("System.String"))
                    dtr.Columns.Add("intBOMQty", Type.GetType("System.Int32"))


                    Using dr2 As SqlDataReader = SQLcmd.ExecuteReader
                        While dr2.Read()

                            Dim SQLrow As DataRow
                            SQLrow = dtr.NewRow()

                            SQLrow(0) = CStr(dr2(0))
                            SQLrow(1) = CStr(dr2(1))
                            SQLrow(2) = CInt(dr2(2))

                            dtr.Rows.Add(SQLrow)

                        End While
                        dr2.Close()
                    End Using

                    For Each r As DataRow In dtr.Rows
                        ' Starts the recursion with the part's BOM quantity as the economic amount
                        ' and the build quantity twice: once to be scaled at each level and once
                        ' kept as is for column 9.
                        GetComponents(r, Nothing, CDec(r(2)), CInt(dr(1)), CInt(dr(1)))
                    Next
                Next

            End If

            ' An empty BOM table raises NoDataFoundException, which the handler below turns into
            ' an error dialog and a reopened setup dialog.
            If myDataSet.Tables(0).Rows.Count = 0 Then

                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            Else

                ' The summary is filled before LoadReportToExport so the export copy gets the
                ' finished summary dataset too.
                SetSummaryOfComponents(CType(myDataSet.tblBillOfMaterials, DataTable))
                LoadReportToExport(myDataSet, mySubDataSet)

                aReport.DsBillOfMaterials1.Merge(myDataSet)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.ReportFooter.Value = PL_ReportFooter
                aReport.DecimalPlaces.Value = PL_CurrencyDecimal

                aReport.srBOMSummary = New arBillOfMaterialsSR
                ' The summary subreport gets its own dataset, merged from the totals built in
                ' SetSummaryOfComponents.
                aReport.srBOMSummary.DsBillOfMaterialsSummary1.Merge(mySubDataSet)

                Viewer1.LoadDocument(aReport)

            End If

        Catch exp As Exception
            ' Any failure, including an empty report, shows the error and reopens setup; a cancel
            ' there may close the form.
            Call ErrorDialog.Show(exp, Me, False)
            Me.btnRedo.PerformClick()
        Finally
            Try
                ' The connection is closed at the end whether the build succeeded or not.
                If cn.State Then cn.Close()
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Totals the BOM rows on the server: the DataTable's columns must carry the names used in the
    ''' bulk-copy mappings, since rows are matched to the work table by name.
    ''' </summary>
    Private Sub SetSummaryOfComponents(ByVal dt As DataTable)

        Dim trans As SqlTransaction = Nothing

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Creating, filling, querying and dropping the work table all run in one transaction,
            ' so a rollback also removes the table after a failure.
            trans = cn.BeginTransaction()
            'Create temporary tables
            Dim SQLcmd As New SqlCommand("CREATE TABLE tblTempBOM (strPartNumber nvarchar(50) COLLATE SQL_Latin1_General_CP1_CI_AS NOT NULL, strCompDesc nvarchar(500) COLLATE SQL_Latin1_General_CP1_CI_AS NOT NULL, strCompNumber nvarchar(50) COLLATE SQL_Latin1_General_CP1_CI_AS NOT NULL, strWareHouse nvarchar(50) COLLATE SQL_Latin1_General_CP1_CI_AS NOT NULL, strUnit nvarchar(50) COLLATE SQL_Latin1_General_CP1_CI_AS NOT NULL, intEconAmount Integer NOT NULL, decEconQty Decimal(18,4) NOT NULL, intReqAmount Integer NOT NULL, decMovAveCost Decimal(18,4) NOT NULL)", cn, trans)
            SQLcmd.ExecuteNonQuery()

            Using sqlBC As New SqlBulkCopy(cn, SqlBulkCopyOptions.Default & SqlBulkCopyOptions.FireTriggers, trans)
                'tblTempBOM hasn't got an identity column

                sqlBC.DestinationTableName = "tblTempBOM"

                sqlBC.ColumnMappings.Add("strPartNumber", "strPartNumber")
                sqlBC.ColumnMappings.Add("strCompNumber", "strCompNumber")
                sqlBC.ColumnMappings.Add("strCompDesc", "strCompDesc")
                sqlBC.ColumnMappings.Add("strWareHouse", "strWareHouse")
                sqlBC.ColumnMappings.Add("strUnit", "strUnit")
                sqlBC.ColumnMappings.Add("intEconAmount", "intEconAmount")
                sqlBC.ColumnMappings.Add("decEconQty", "decEconQty")
                sqlBC.ColumnMappings.Add("intReqAmount", "intReqAmount")
                sqlBC.ColumnMappings.Add("decMovAveCost", "decMovAveCost")

                ' The bulk copy may run for up to 900 seconds before timing out.
                sqlBC.BulkCopyTimeout = 900
                sqlBC.WriteToServer(dt)
            End Using
            SQLcmd = New SqlCommand("", cn, trans)

            ' decCompQty sums decEconQty / intEconAmount * intReqAmount per component and
            ' warehouse, using 0 where intEconAmount is 0: rows (6, 2, 10) and (3, 1, 4) give 30 +
            ' 12 = 42. decCompCost weights each term by decMovAveCost. decToOrder takes available
            ' = on hand - allocated - in manufacture + on order - required. Below the reorder
            ' point it is max(0, max level - available), else 0. With 50, 10, 0, 5 and 42
            ' required, available is 3; reorder point 20 and max 100 give 97.
            SQLcmd.CommandText = "SELECT t1.strCompNumber, t1.strCompDesc, t1.strWareHouse, t1.strUnit, SUM(CASE WHEN t1.intEconAmount = 0 THEN 0 ELSE t1.decEconQty/t1.intEconAmount * t1.intReqAmount END) As decCompQty, SUM(CASE WHEN t1.intEconAmount = 0 THEN 0 ELSE t1.decEconQty/t1.intEconAmount * t1.intReqAmount * t1.decMovAveCost END) As decCompCost, " _
               & "t2.decOnHand As decOnHand, " _
               & "t2.decOnOrder As [decPurchaseOrder], " _
               & "t2.decAlloc As decSalesOrder, " _
               & "t2.intReorderPoint As decReorder, " _
               & "CASE WHEN ((t2.decOnHand - t2.decAlloc - t2.decManuf + t2.decOnOrder) - ISNULL(SUM(CASE WHEN t1.intEconAmount = 0 THEN 0 ELSE (t1.decEconQty / t1.intEconAmount) * t1.intReqAmount END),0)) < t2.intReorderPoint THEN CASE WHEN t2.decMaxLevel - ((t2.decOnHand - t2.decAlloc - t2.decManuf + t2.decOnOrder) - ISNULL(SUM(CASE WHEN t1.intEconAmount = 0 THEN 0 ELSE (t1.decEconQty / t1.intEconAmount) * t1.intReqAmount END),0)) < 0 THEN 0 ELSE t2.decMaxLevel - ((t2.decOnHand - t2.decAlloc - t2.decManuf + t2.decOnOrder) - ISNULL(SUM(CASE WHEN t1.intEconAmount = 0 THEN 0 ELSE (t1.decEconQty / t1.intEconAmount) * t1.intReqAmount END),0)) END ELSE 0 END AS decToOrder, " _
               & "t2.decManuf As decManufacture " _
               & "FROM tbltempbom t1 LEFT JOiN tblinvext t2 ON t1.strCompNumber = t2.strpartnumber And t1.strWareHouse = t2.strLocName " _
               & "GROUP BY strCompDesc, strCompNumber, strWareHouse, strUnit, t2.decOnHand, t2.decOnOrder, t2.decAlloc, t2.intReorderPoint, t2.decMaxLevel, t2.decManuf "


            If PL_InvSortDescription = False Then
                SQLcmd.CommandText += "ORDER BY strCompNumber, strCompDesc"
            Else
                SQLcmd.CommandText += "ORDER BY strCompDesc, strCompNumber"
            End If

            Using dr As SqlDataReader = SQLcmd.ExecuteReader
                Dim Row As DataRow

                While dr.Read()

                    ' Stock figures in columns 6 to 9 are stored as text, while the quantity,
                    ' cost, to-order and manufacture columns stay decimal.
                    Row = mySubDataSet.tblSummaryOfComponents.NewRow

                    Row(0) = CStr(dr(0)) 'strCompNumber
                    Row(1) = CStr(dr(1)) 'strCompDesc
                    Row(2) = CStr(dr(2)) 'strwarehouse
                    Row(3) = CStr(dr(3)).ToUpper() 'struofM
                    Row(4) = CDec(dr(4)) 'decCompQty
                    Row(5) = CDec(dr(5)) 'decCompCost
                    Row(6) = CStr(dr(6)) 'decOnHand
                    Row(7) = CStr(dr(7)) 'decPurchaseOrder
                    Row(8) = CStr(dr(8)) 'decSalesOrder
                    Row(9) = CStr(dr(9)) 'decReorder
                    Row(10) = CDec(dr(10)) 'decToOrder
                    Row(11) = CDec(dr(11)) 'decManufacture

                    mySubDataSet.tblSummaryOfComponents.Rows.Add(Row)
                End While

                dr.Close()

            End Using

            'DROP TempBOM TABLE
            SQLcmd = New SqlCommand("DROP table tblTempBOM", cn, trans)
            SQLcmd.ExecuteNonQuery()

            ' Commit comes only after the drop, so the work table never outlives a successful run.
            trans.Commit()

        Catch ex1 As Exception

            Try
                If trans IsNot Nothing Then
                    trans.Rollback()
                End If
            Catch
            End Try

            ' After the rollback attempt the original exception is rethrown to RefreshForm's
            ' handler.
            Throw ex1
        Finally
            Try
                If cn.State Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' The e-mail handlers differ from the export handlers below only in passing True instead of
    ''' False as the third argument. PDF and Word use the viewer's document; Excel uses the
    ''' separately run export copy.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Recursive explosion step: explodedRow, when given, is the sub-assembly being expanded, else
    ''' originalRow. originalRow is always the top-level selected item, so each leaf row is credited
    ''' to it.
    ''' </summary>
    Private Sub GetComponents(originalRow As DataRow, Optional explodedRow As DataRow = Nothing, Optional decEcon As Decimal = 0, Optional decReq As Decimal = 0, Optional origReq As Decimal = 0)
        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim BOMRow As DataRow = IIf(IsNothing(explodedRow), originalRow, explodedRow)

            Dim tmpTbl As New DataTable

            Dim NewSQL As New SqlCommand("SELECT BOM.strPartNumber, INV.strDesc, BOM.strPartItemNumber, INV2.strDesc, BOM.strLocName, INV2.strSellUnit, INV.intBOMQty, BOM.intQtyToUse, INV2.decLastPPUnit, (dbo.fn_MovingAverageCost(BOM.strPartItemNumber, BOM.strLocName)) As decMovAveCost " _
                    & "FROM tblInvBOM BOM " _
                    & "INNER JOIN tblInv INV ON INV.strPartNumber = BOM.strPartNumber " _
                    & "INNER JOIN tblInv INV2 ON INV2.strPartNumber = BOM.strPartItemNumber " _
                    & "WHERE BOM.strPartNumber = @SQstrPartNumber", cn)

            ' Column 0 of the current level's row is the part whose BOM lines are read.
            NewSQL.Parameters.AddWithValue("@SQstrPartNumber", BOMRow(0))

            Dim NewAdapter As New SqlDataAdapter(NewSQL)
            NewAdapter.Fill(tmpTbl)

            For Each newRow As DataRow In tmpTbl.Rows

                Dim NewBOMtable As New DataTable

                'Sets columns for temporary table saving BOM
                NewBOMtable.Columns.Add("strPartNumber", Type.GetType("System.String"))
                NewBOMtable.Columns.Add("strDesc", Type.GetType("System.String"))
                NewBOMtable.Columns.Add("intBOMQty", Type.GetType("System.Int32"))


                ' Scales by quantity used over the parent's BOM quantity at this level. With
                ' starting BOM quantity 2, 6 used per 2, and build 10: econ = 2 * 6 / 2 = 6 and
                ' req = 10 * 6 / 2 = 30. A sub-assembly using 4 per 1 then gives 24 and 120.
                Dim NewDecEcon As Decimal = decEcon * (newRow(7) / newRow(6))
                Dim NewDecReq As Decimal = decReq * (newRow(7) / newRow(6))

                ' Each recursive call closes the connection in its Finally block, so it must be
                ' reopened before every query in this loop.
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' Asks whether the component is itself a BOM parent; no rows means it is a leaf.
                Dim NewBOMCMD As New SqlCommand("SELECT DISTINCT BOM.strPartNumber, INV.strDesc, INV.intBOMQty FROM tblInvBOM BOM INNER JOIN tblInv INV ON INV.strPartNumber = BOM.strPartNumber WHERE BOM.strPartNumber = @SQstrPartNumber", cn)
                NewBOMCMD.Parameters.AddWithValue("@SQstrPartNumber", newRow(2))

                Using NewBOMReader As SqlDataReader = NewBOMCMD.ExecuteReader()

                    ' Only leaves get a report row; sub-assemblies are expanded instead and never
                    ' appear themselves.
                    If NewBOMReader.HasRows = False Then

                        Dim NewSQLblankrow As DataRow
                        NewSQLblankrow = myDataSet.tblBillOfMaterials.NewRow

                        ' Part number, description and column 6 come from the top-level item, and
                        ' column 9 is the unscaled build quantity, so exploded rows match the
                        ' non-exploded layout.
                        NewSQLblankrow(0) = originalRow(0)
                        NewSQLblankrow(1) = originalRow(1)
                        NewSQLblankrow(2) = newRow(2)
                        NewSQLblankrow(3) = newRow(3)
                        NewSQLblankrow(4) = newRow(4)
                        NewSQLblankrow(5) = CStr(newRow(5)).ToUpper()
                        NewSQLblankrow(6) = originalRow(2)
                        NewSQLblankrow(7) = NewDecEcon
                        ' Cost columns multiply the scaled quantities by the component's last
                        ' purchase price per unit.
                        NewSQLblankrow(8) = NewDecEcon * newRow(8)
                        NewSQLblankrow(9) = origReq
                        NewSQLblankrow(10) = NewDecReq
                        NewSQLblankrow(11) = NewDecReq * newRow(8)
                        NewSQLblankrow(12) = newRow(9)
                        If IsDBNull(originalRow(2)) Then
                            NewSQLblankrow(6) = 0
                        Else
                            NewSQLblankrow(6) = originalRow(2)
                        End If
                        If IsDBNull(NewDecEcon) Then
                            NewSQLblankrow(7) = 0D
                        Else
                            NewSQLblankrow(7) = NewDecEcon
                        End If
                        If IsDBNull(NewSQLblankrow(8)) Then
                            NewSQLblankrow(8) = 0D
                        Else
                            NewSQLblankrow(8) = NewDecEcon * newRow(8)
                        End If
                        NewSQLblankrow(9) = origReq
                        If IsDBNull(NewDecReq) Then
                            NewSQLblankrow(10) = 0D
                        Else
                            NewSQLblankrow(10) = NewDecReq
                        End If
                        If IsDBNull(newRow(8)) Then
                            NewSQLblankrow(11) = 0D
                        Else
                            NewSQLblankrow(11) = NewDecReq * newRow(8)
                        End If
                        If IsDBNull(newRow(9)) Then
                            NewSQLblankrow(12) = 0D
                        Else
                            NewSQLblankrow(12) = CDec(newRow(9))
                        End If

                        myDataSet.tblBillOfMaterials.Rows.Add(NewSQLblankrow)

                        NewBOMReader.Close()
                        ' After writing a leaf row the loop jumps past the recursion to the next
                        ' component.
                        GoTo SkipRows
                    End If

                    While NewBOMReader.Read()
                        Dim NewBOMrow As DataRow
                        NewBOMrow = NewBOMtable.NewRow()
                        NewBOMrow(0) = CStr(NewBOMReader(0))
                        NewBOMrow(1) = CStr(NewBOMReader(1))
                        NewBOMrow(2) = CInt(NewBOMReader(2))
                        NewBOMtable.Rows.Add(NewBOMrow)
                    End While
                    NewBOMReader.Close()

                End Using

10:
                ' Each sub-assembly found (the DISTINCT query gives one row per part) is expanded
                ' with the quantities already scaled at this level.
                For Each row As DataRow In NewBOMtable.Rows
                    GetComponents(originalRow, row, NewDecEcon, NewDecReq, origReq)
                Next

SkipRows:
20:
            Next

        Catch exp As Exception
            ' Errors are reported at the level where they occur and setup is reopened from there.
            Call ErrorDialog.Show(exp, Me, False)
            Me.btnRedo.PerformClick()
        Finally
            Try
                If cn.State Then cn.Close()
            Catch

            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Counts pages of the export run; reset by LoadReportToExport and incremented by
    ''' RemovePageHeader.
    ''' </summary>
    Dim reportPageCount As Integer = 0

    Public aReportExport As arBillOfMaterials

    ''' <summary>
    ''' Builds a second report from the same datasets, shaped for Excel export, and runs it at once
    ''' so its document is ready when an Excel handler reads aReportExport.Document.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As System.Data.DataSet, subDataSet As DataSet)
        reportPageCount = 0
        'Set activereports connector including datasource and page settings etc to new property aReportExport
        aReportExport = New arBillOfMaterials

        ' This is much better than merging table by table
        aReportExport.DsBillOfMaterials1.Merge(dataSet)
        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        aReportExport.ReportFooter.Value = PL_ReportFooter
        aReportExport.DecimalPlaces.Value = PL_CurrencyDecimal

        aReportExport.srBOMSummary = New arBillOfMaterialsSR
        aReportExport.srBOMSummary.DsBillOfMaterialsSummary1.Merge(subDataSet)

        Dim tb As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim lb As New GrapeCity.ActiveReports.SectionReportModel.Label

        ' Every control whose type name is TextBox or Label is switched to no wrapping; other
        ' control types are left unchanged.
        For s As Integer = 0 To aReportExport.Sections.Count - 1
            For c As Integer = 0 To aReportExport.Sections(s).Controls.Count - 1
                If aReportExport.Sections(s).Controls(c).GetType.Name = "TextBox" Then
                    CType(aReportExport.Sections(s).Controls(c), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If aReportExport.Sections(s).Controls(c).GetType.Name = "Label" Then
                    CType(aReportExport.Sections(s).Controls(c), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next
        ' The handler is attached before Run so it fires on every page as the report is generated.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()

    End Sub

#End Region

    ''' <summary>
    ''' Section5 is hidden on every page and ReportInfo1 inside Section2 on every page; from the
    ''' second page on, Section2 is hidden entirely, so only the first page keeps it.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arBillOfMaterials).Sections("Section2").Visible = False
        End If

        TryCast(sender, arBillOfMaterials).Sections("Section5").Visible = False
        TryCast(sender, arBillOfMaterials).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

End Class
End Namespace
