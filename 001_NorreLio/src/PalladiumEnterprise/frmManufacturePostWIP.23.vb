' Loads one job's components for one work centre into the inventory, machinery, labour and
' overhead grids of the WIP posting form, then enables the editing controls and moves focus to the
' machinery grid. Inventory, labour and overhead rows come from inline queries that total earlier
' WIP postings per job line. Machinery rows come from a stored procedure that is given the
' imported XML. The machinery load sets the BOM number and by-product flag that choose the labour
' query, so machinery must load before labour. Each routine that queries opens the shared
' connection cn and closes it in its Finally block.
Imports System.Xml

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufacturePostWIP
    Inherits System.Windows.Forms.Form


    Friend WithEvents tpgMachinery As TabPage

#Region "Subs/Functions"

    ''' <summary>
    ''' The order of steps matters: strBOMNumber and blnByProduct are only known after the machinery
    ''' rows are read, and the labour query depends on both. Any failure clears the form, so a
    ''' partial load is never left on screen.
    ''' </summary>
    Private Sub LoadJobComponentsOnImportOP(
        ByVal DocNumber As String, ByVal XMLData As String, Optional ByVal WorkCentre As String = "")
        ' Both values are overwritten by every machinery row, so the labour step sees only the
        ' last row's values. If the procedure returns no rows they stay "" and False, and the
        ' grouped labour query runs.
        Dim strBOMNumber As String = "", blnByProduct As Boolean = False
        Try
            ' Stays True while the grids are refilled. It is set back to False both after the
            ' controls are enabled and in the Catch block.
            blnLoadComponent = True

            If cn.State <> ConnectionState.Open Then cn.Open()

            'load partnumber
            If blnScaleRead Then
                'clear grid
                flxPartNum.Rows.Count = 1
                flxPartNum.Redraw = False

                Dim sqCmdPart As New SqlClient.SqlCommand("SELECT strPartNumber " &
                    "FROM tblManJobByProd WHERE strJBDocID = @SQJBDocID", cn)
                sqCmdPart.Parameters.AddWithValue("@SQJBDocID", txtJobNumber.Text)

                Using srdPart As SqlClient.SqlDataReader = sqCmdPart.ExecuteReader
                    While srdPart.Read
                        flxPartNum.Rows.Add().Item(0) = CStr(srdPart(0))
                    End While
                    srdPart.Close()
                End Using
            End If

            'clear grid
            flxInventory.Rows.Count = 1
            flxInventory.Redraw = False
            ' The counter restarts with each load, so the ids written to column 17 run 1, 2, 3 and
            ' so on in line order.
            intRowId = 0

            Dim invRow As C1.Win.C1FlexGrid.Row

            ' The LEFT JOINs keep job lines that were never posted; ISNULL turns their totals into
            ' zero. WIP lines are matched by intLineNo within WIP documents of the same job and
            ' work centre. Grouping gives one row per job line, with posted quantity net of
            ' returns. For example, postings of 10 and 4 with a return of 3 give 11.
            Dim SqCmdCompInv As New SqlClient.SqlCommand("SELECT " &
                "tblManJobCompInv.intLineNo, tblManJobCompInv.strPartNumber, tblManJobCompInv.strDesc, " &
                "tblManJobCompInv.strLocation, tblManJobCompInv.decManQty, ISNULL(SUM(tblManWIPCompInv.decPostQty),0) - " &
                "ISNULL(SUM(tblManWIPCompInv.decReturnQty),0) AS decPostQty, " &
                "tblManJobCompInv.decManAmount, ISNULL(SUM(tblManWIPCompInv.decPostAmount),0) AS decPostAmount, " &
                "tblInv.bitInvSerialType, tblInv.strStockUnit, tblManJobCompInv.strBOMNumber, ISNULL(tblInvSerialTypes.bitMethod,0), " &
                "ISNULL(tblInvSerialTypes.bitDimensionExist,0) " &
                "FROM tblManJobCompInv INNER JOIN tblInv ON tblManJobCompInv.strPartNumber = tblInv.strPartNumber " &
                "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " &
                "LEFT JOIN tblManWIP ON tblManJobCompInv.strJBDocID = tblManWIP.strJBDocID " &
                "AND tblManJobCompInv.strWCCode = tblManWIP.strWCCode LEFT JOIN tblManWIPCompInv ON tblManWIP.strWIPDocID = " &
                "tblManWIPCompInv.strWIPDocID AND tblManJobCompInv.intLineNo = tblManWIPCompInv.intLineNo WHERE " &
                "tblManJobCompInv.strJBDocID = @SQJBDocID AND tblManJobCompInv.strWCCode = @SQWCCode GROUP BY " &
                "tblManJobCompInv.intLineNo, tblManJobCompInv.strPartNumber, tblManJobCompInv.strDesc, tblManJobCompInv.strLocation, " &
                "tblManJobCompInv.decManQty, tblManJobCompInv.decManAmount, tblInv.bitInvSerialType, tblInv.strStockUnit, " &
                "tblManJobCompInv.strBOMNumber, tblInvSerialTypes.bitMethod, tblInvSerialTypes.bitDimensionExist " &
                "ORDER BY tblManJobCompInv.intLineNo", cn)
            SqCmdCompInv.Parameters.AddWithValue("@SQJBDocID", DocNumber)
            SqCmdCompInv.Parameters.AddWithValue("@SQWCCode", WorkCentre)

            Using sdrData As SqlClient.SqlDataReader = SqCmdCompInv.ExecuteReader()
                While sdrData.Read
                    ' Column 17 holds the running row id that getAllBinItems and
                    ' CheckQuantityAvailable use as a key. The other columns are: 1 BOM number, 2
                    ' part, 3 description, 4 and 20 location, 5 stock unit, 6 planned quantity, 7
                    ' net posted quantity, 10 planned amount, 11 posted amount. Columns 8, 9, 12
                    ' and 19 start at zero for this posting.
                    invRow = flxInventory.Rows.Add()
                    intRowId += 1
                    invRow.Item(17) = intRowId
                    invRow.Item(0) = CInt(sdrData.Item(0))
                    invRow.Item(1) = CStr(sdrData.Item(10))
                    invRow.Item(2) = CStr(sdrData.Item(1))
                    invRow.Item(3) = CStr(sdrData.Item(2))
                    invRow.Item(4) = CStr(sdrData.Item(3))
                    invRow.Item(20) = CStr(sdrData.Item(3))
                    invRow.Item(5) = CStr(sdrData.Item(9))
                    invRow.Item(6) = CDec(sdrData.Item(4))
                    invRow.Item(7) = CDec(sdrData.Item(5))
                    invRow.Item(8) = Decimal.Zero
                    invRow.Item(9) = Decimal.Zero
                    invRow.Item(19) = Decimal.Zero
                    invRow.Item(10) = CDec(sdrData.Item(6))
                    invRow.Item(11) = CDec(sdrData.Item(7))
                    invRow.Item(12) = Decimal.Zero
                    ' A serial-tracked part gets "Unassigned" in column 14 and True in column 15.
                    ' Other parts get False, and column 14 is left empty. Column 16 is False when
                    ' the part has no serial type, because of the ISNULL in the query.
                    If CBool(sdrData.Item(8)) Then
                        invRow.Item(14) = "Unassigned"
                        invRow.Item(15) = CBool(sdrData.Item(8))
                    Else
                        invRow.Item(15) = False
                    End If
                    invRow.Item(16) = CBool(sdrData.Item(12))
                End While
                sdrData.Close()
            End Using

            'default inv method if set
            For intRowCount As Integer = 1 To flxInventory.Rows.Count - 1
                getAllBinItems(CStr(flxInventory.Item(intRowCount, 2)), CStr(flxInventory.Item(intRowCount, 4)),
                    CInt(flxInventory.Item(intRowCount, 17)), "")
                CheckQuantityAvailable(CInt(flxInventory.Item(intRowCount, 17)))
            Next

            ' load machinery
            flxMachinery.Rows.Count = 1
            flxMachinery.Redraw = False

            Dim machRow As C1.Win.C1FlexGrid.Row

            ' The XML string is parsed as a whole document by XmlTextReader, wrapped in SqlXml and
            ' sent as an Xml input parameter, together with the job id. The result is buffered in
            ' a DataSet instead of being read through a data reader.
            Dim SqCmdComp3 As New SqlClient.SqlCommand("ReadOP_XML", cn)
            SqCmdComp3.CommandType = CommandType.StoredProcedure
            SqCmdComp3.Parameters.Add(New SqlClient.SqlParameter(
                                     "@MyXML", SqlDbType.Xml, 0, ParameterDirection.Input, True, 0, 0, Nothing,
                                     DataRowVersion.Current, New SqlTypes.SqlXml(New XmlTextReader(XMLData,
                                                                XmlNodeType.Document, Nothing))))
            SqCmdComp3.Parameters.Add(New SqlClient.SqlParameter("@SQJBDocID", DocNumber))
            'create dataset to read records from
            Dim daData3 As New SqlClient.SqlDataAdapter(SqCmdComp3)
            Dim dsData3 As New DataSet

            daData3.Fill(dsData3)

            ' dsData3 is created above, so it is never Nothing here. The table-count test covers a
            ' procedure that returns no result set, and only the first table is read.
            If dsData3 IsNot Nothing And dsData3.Tables.Count > 0 Then
                For Each drData As DataRow In dsData3.Tables(0).Rows
                    machRow = flxMachinery.Rows.Add()
                    ' Result column 1 fills grid columns 0 and 2. Result column 18 fills column 1
                    ' and strBOMNumber. The remaining decimal columns are copied one to one in the
                    ' order shown.
                    machRow.Item(0) = CInt(drData.Item(1))
                    machRow.Item(1) = CStr(drData.Item(18))
                    strBOMNumber = CStr(drData.Item(18))
                    machRow.Item(2) = CStr(drData.Item(1))
                    machRow.Item(3) = CStr(drData.Item(20))
                    machRow.Item(4) = CDec(drData.Item(3))
                    machRow.Item(5) = CDec(drData.Item(4))
                    machRow.Item(6) = CDec(drData.Item(5))
                    machRow.Item(7) = CDec(drData.Item(6))
                    machRow.Item(8) = CDec(drData.Item(7))
                    machRow.Item(9) = CDec(drData.Item(8))
                    machRow.Item(10) = CDec(drData.Item(10))
                    machRow.Item(11) = CDec(drData.Item(11))
                    machRow.Item(12) = CDec(drData.Item(12))
                    machRow.Item(13) = CDec(drData.Item(14))
                    machRow.Item(14) = CDec(drData.Item(15))
                    machRow.Item(15) = CDec(drData.Item(16))
                    machRow.Item(16) = CDec(drData.Item(9))
                    machRow.Item(17) = CDec(drData.Item(13))
                    machRow.Item(18) = CDec(drData.Item(17))
                    machRow.Item(19) = CDec(drData.Item(21))
                    machRow.Item(20) = CDec(drData.Item(22))
                    machRow.Item(21) = CDec(drData.Item(23))

                    ' Only the last row's flag survives the loop, and it decides which labour
                    ' query runs.
                    blnByProduct = CBool(drData.Item(19))
                Next
            End If

            'load labour
            flxLabour.Rows.Count = 1
            flxLabour.Redraw = False

            Dim labRow As C1.Win.C1FlexGrid.Row

            Dim SqCmdLabour As New SqlClient.SqlCommand
            SqCmdLabour.Connection = cn

            ' By-product branch: the query is limited to strBOMNumber and is not grouped. Posted
            ' totals come from correlated subqueries that sum WIP labour lines matching job, work
            ' centre, labour code and BOM, without subtracting returns. The planned hours and
            ' amount are repeated as the post columns, and the return columns are added at the
            ' end.
            If blnByProduct Then
                SqCmdLabour.CommandText = "SELECT intLineNo, LAB.strLabCode, ML.strDesc, decManVariableHours AS decVariableHours, " &
                    "decVariableRate, decSetupHours, " &
                    "decSetupRate, decBreakdownHours, decBreakdownRate, decManAmount AS decAmount, " &
                    "ISNULL((SELECT SUM(WIP_LAB.decPostVariableHours) " &
                    "FROM tblManWIP WIP INNER JOIN tblManWIPCompLab WIP_LAB ON WIP.strWIPDocID = WIP_LAB.strWIPDocID " &
                    "WHERE WIP.strJBDocID = LAB.strJBDocID AND WIP.strWCCode = LAB.strWCCode AND WIP_LAB.strLabCode = LAB.strLabCode " &
                    "AND WIP_LAB.strBOMNumber = LAB.strBOMNumber), 0) AS decPostedVariableHours, " &
                    "ISNULL((SELECT SUM(WIP_LAB.decPostSetupHours) FROM tblManWIP WIP " &
                    "INNER JOIN tblManWIPCompLab WIP_LAB ON WIP.strWIPDocID = WIP_LAB.strWIPDocID WHERE WIP.strJBDocID = LAB.strJBDocID " &
                    "AND WIP.strWCCode = LAB.strWCCode AND WIP_LAB.strLabCode = LAB.strLabCode " &
                    "AND WIP_LAB.strBOMNumber = LAB.strBOMNumber),0) AS decPostedSetupHours, " &
                    "ISNULL((SELECT SUM(WIP_LAB.decPostBreakdownHours) " &
                    "FROM tblManWIP WIP INNER JOIN tblManWIPCompLab WIP_LAB ON WIP.strWIPDocID = WIP_LAB.strWIPDocID " &
                    "WHERE WIP.strJBDocID = LAB.strJBDocID AND WIP.strWCCode = LAB.strWCCode " &
                    "AND WIP_LAB.strLabCode = LAB.strLabCode AND WIP_LAB.strBOMNumber = LAB.strBOMNumber), 0) AS decPostedBreakdownHours, " &
                    "ISNULL((SELECT SUM(WIP_LAB.decPostAmount) FROM tblManWIP WIP " &
                    "INNER JOIN tblManWIPCompLab WIP_LAB ON WIP.strWIPDocID = WIP_LAB.strWIPDocID " &
                    "WHERE WIP.strJBDocID = LAB.strJBDocID AND WIP.strWCCode = LAB.strWCCode " &
                    "AND WIP_LAB.strLabCode = LAB.strLabCode AND WIP_LAB.strBOMNumber = LAB.strBOMNumber), 0) AS decPostedAmount, " &
                    "decManVariableHours AS decPostVariableHours, " &
                    "decSetupHours AS decPostSetupHours, decBreakdownHours AS decPostBreakdownHours, " &
                    "decManAmount AS decPostAmount, decReturnVariableHours, " &
                    "decReturnSetupHours, decReturnBreakdownHours " &
                    "FROM tblManJobCompLab LAB INNER JOIN tblManLabour ML ON LAB.strLabCode = ML.strLabCode " &
                    "WHERE strJBDocID = @SQJBDocID AND strWCCode = @SQWCCode " &
                    "AND strBOMNumber = @SQBOMNumber ORDER BY intLineNo"
                SqCmdLabour.Parameters.AddWithValue("@SQBOMNumber", strBOMNumber)
            Else
                ' Grouped branch: as in the inventory query, posted hours are netted against
                ' returns per line, but the amount is not. For example, posted setup hours of 5
                ' with 2 returned show 3. The BOM number comes back last, at index 14.
                SqCmdLabour.CommandText = "SELECT " &
                    "tblManJobCompLab.intLineNo, tblManJobCompLab.strLabCode, tblManLabour.strDesc, " &
                    "tblManJobCompLab.decManVariableHours, tblManJobCompLab.decVariableRate, tblManJobCompLab.decSetupHours, " &
                    "tblManJobCompLab.decSetupRate, tblManJobCompLab.decBreakdownHours, tblManJobCompLab.decBreakdownRate, " &
                    "tblManJobCompLab.decManAmount, ISNULL(SUM(tblManWIPCompLab.decPostVariableHours),0) - " &
                    "ISNULL(SUM(tblManWIPCompLab.decReturnVariableHours),0) AS decPostVariableHours, " &
                    "ISNULL(SUM(tblManWIPCompLab.decPostSetupHours),0) - " &
                    "ISNULL(SUM(tblManWIPCompLab.decReturnSetupHours),0) AS decPostSetupHours, " &
                    "ISNULL(SUM(tblManWIPCompLab.decPostBreakdownHours),0) - " &
                    "ISNULL(SUM(tblManWIPCompLab.decReturnBreakdownHours),0) AS decPostBreakdownHours, " &
                    "ISNULL(SUM(tblManWIPCompLab.decPostAmount),0), tblManJobCompLab.strBOMNumber " &
                    "FROM tblManJobCompLab INNER JOIN tblManLabour " &
                    "ON tblManJobCompLab.strLabCode = tblManLabour.strLabCode LEFT JOIN tblManWIP " &
                    "ON tblManJobCompLab.strJBDocID = tblManWIP.strJBDocID " &
                    "And tblManJobCompLab.strWCCode = tblManWIP.strWCCode LEFT JOIN tblManWIPCompLab ON " &
                    "tblManWIP.strWIPDocID = tblManWIPCompLab.strWIPDocID " &
                    "And tblManJobCompLab.intLineNo = tblManWIPCompLab.intLineNo " &
                    "WHERE tblManJobCompLab.strJBDocID = @SQJBDocID " &
                    "And tblManJobCompLab.strWCCode = @SQWCCode " &
                    "GROUP BY tblManJobCompLab.intLineNo, tblManJobCompLab.strLabCode, tblManLabour.strDesc, " &
                    "tblManJobCompLab.decManVariableHours, tblManJobCompLab.decVariableRate, tblManJobCompLab.decSetupHours, " &
                    "tblManJobCompLab.decSetupRate, tblManJobCompLab.decBreakdownHours, tblManJobCompLab.decBreakdownRate, " &
                    "tblManJobCompLab.decManAmount, tblManJobCompLab.strBOMNumber " &
                    "ORDER BY tblManJobCompLab.intLineNo"
            End If

            ' Both query texts use these two parameters, so they are added after the branch. Only
            ' the by-product text also needs @SQBOMNumber.
            SqCmdLabour.Parameters.AddWithValue("@SQJBDocID", DocNumber)
            SqCmdLabour.Parameters.AddWithValue("@SQWCCode", WorkCentre)

            Using sdrData As SqlClient.SqlDataReader = SqCmdLabour.ExecuteReader()
                While sdrData.Read
                    labRow = flxLabour.Rows.Add()
                    ' Indexes 0 to 12 mean the same thing in both queries. Index 9, the planned
                    ' amount, goes to column 16. Index 13, the posted amount, goes to column 17.
                    labRow.Item(0) = CInt(sdrData.Item(0))
                    labRow.Item(2) = CStr(sdrData.Item(1))
                    labRow.Item(3) = CStr(sdrData.Item(2))
                    labRow.Item(4) = CDec(sdrData.Item(3))
                    labRow.Item(5) = CDec(sdrData.Item(4))
                    labRow.Item(6) = CDec(sdrData.Item(5))
                    labRow.Item(7) = CDec(sdrData.Item(6))
                    labRow.Item(8) = CDec(sdrData.Item(7))
                    labRow.Item(9) = CDec(sdrData.Item(8))
                    labRow.Item(10) = CDec(sdrData.Item(10))
                    labRow.Item(11) = CDec(sdrData.Item(11))
                    labRow.Item(12) = CDec(sdrData.Item(12))
                    labRow.Item(16) = CDec(sdrData.Item(9))
                    labRow.Item(17) = CDec(sdrData.Item(13))
                    ' Columns 13 to 15 and 18 to 21 take the post and return values only for
                    ' by-product jobs and are zero otherwise. Column 1 takes the BOM number either
                    ' from the machinery step or from reader index 14.
                    If blnByProduct Then
                        labRow.Item(1) = strBOMNumber
                        labRow.Item(13) = CDec(sdrData.Item(14))
                        labRow.Item(14) = CDec(sdrData.Item(15))
                        labRow.Item(15) = CDec(sdrData.Item(16))
                        labRow.Item(18) = CDec(sdrData.Item(17))
                        labRow.Item(19) = CDec(sdrData.Item(18))
                        labRow.Item(20) = CDec(sdrData.Item(19))
                        labRow.Item(21) = CDec(sdrData.Item(20))
                    Else
                        labRow.Item(1) = sdrData.Item(14)
                        labRow.Item(13) = Decimal.Zero
                        labRow.Item(14) = Decimal.Zero
                        labRow.Item(15) = Decimal.Zero
                        labRow.Item(18) = Decimal.Zero
                        labRow.Item(19) = Decimal.Zero
                        labRow.Item(20) = Decimal.Zero
                        labRow.Item(21) = Decimal.Zero
                    End If
                End While
                sdrData.Close()
            End Using

            'load overhead
            flxOverheads.Rows.Count = 1
            flxOverheads.Redraw = False
            Dim ovrRow As C1.Win.C1FlexGrid.Row

            ' The posted overhead amount is summed without any return adjustment. tblCenters is
            ' LEFT JOINed, so the centre id and all five level columns may be null.
            Dim sqCmdMain As New SqlClient.SqlCommand("SELECT tblManJobCompOverhead.intLineNo, " &
                "tblManJobCompOverhead.intGLNumber, tblAccounts.strDesc," &
                "tblManJobCompOverhead.intDept, tblManJobCompOverhead.uidCenterID, tblManJobCompOverhead.decManAmount, " &
                "tblCenters.strLvl1, " &
                "tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5, ISNULL(SUM(tblManWIPCompOverhead.decPostAmount),0) AS " &
                "decPostAmount, tblManJobCompOverhead.strBOMNumber " &
                "FROM tblManJobCompOverhead INNER JOIN tblAccounts " &
                "ON tblManJobCompOverhead.intGLNumber = tblAccounts.intGLNumber LEFT JOIN tblManWIP ON " &
                "tblManJobCompOverhead.strJBDocID = tblManWIP.strJBDocID  And tblManJobCompOverhead.strWCCode = " &
                "tblManWIP.strWCCode LEFT JOIN tblCenters ON tblManJobCompOverhead.uidCenterID = tblCenters.uidCenterID LEFT JOIN tblManWIPCompOverhead ON tblManWIP.strWIPDocID = tblManWIPCompOverhead.strWIPDocID " &
                "And tblManJobCompOverhead.intLineNo = tblManWIPCompOverhead.intLineNo " &
                "WHERE tblManJobCompOverhead.strJBDocID = @SQJBDocID And tblManJobCompOverhead.strWCCode = @SQWCCode GROUP BY " &
                "tblManJobCompOverhead.intLineNo, tblManJobCompOverhead.intGLNumber,  tblAccounts.strDesc, tblManJobCompOverhead.intDept, " &
                "tblManJobCompOverhead.uidCenterID, " &
                "tblManJobCompOverhead.decManAmount, tblCenters.strLvl1, tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5, " &
                "tblManJobCompOverhead.strBOMNumber " &
                "ORDER BY tblManJobCompOverhead.intLineNo", cn)
            sqCmdMain.Parameters.AddWithValue("@SQJBDocID", DocNumber)
            sqCmdMain.Parameters.AddWithValue("@SQWCCode", WorkCentre)

            Using sdrData As SqlClient.SqlDataReader = sqCmdMain.ExecuteReader()
                While sdrData.Read
                    ovrRow = flxOverheads.Rows.Add()
                    ovrRow.Item(0) = CInt(sdrData.Item(0))
                    ovrRow.Item(1) = CStr(sdrData.Item(12))
                    ' Without a department (index 3) the raw GL number is shown. With one,
                    ' GetAccountNumberForDisplay formats the GL number with the department.
                    If (sdrData.IsDBNull(3)) Then
                        ovrRow.Item(2) = CStr(sdrData.Item(1))
                    Else
                        ovrRow.Item(2) = NorreLio.Palladium.Common.Settings.mSysFunctions.
                             GetAccountNumberForDisplay(CStr(sdrData.Item(1)), CInt(sdrData.Item(3)))
                    End If
                    ovrRow.Item(3) = CStr(sdrData.Item(2))
                    ovrRow.Item(5) = CDec(sdrData.Item(5))
                    ovrRow.Item(7) = CDec(sdrData.Item(11))
                    ovrRow.Item(8) = Decimal.Zero
                    ovrRow.Item(9) = Decimal.Zero
                    ovrRow.Item(10) = Decimal.Zero

                    ' The cost code is built only when a centre id exists. It starts from level 1
                    ' and appends each non-null level 2 to 5 after a backslash. For example,
                    ' levels "A", "B", null, "D", null give "A\B\D". Without a centre the code
                    ' stays "" and column 6 is left unset.
                    Dim strCostCode As String = ""
                    If Not sdrData.IsDBNull(4) Then
                        ovrRow.Item(6) = sdrData.Item(4)
                        strCostCode = CStr(sdrData.Item(6))

                        For intCount As Integer = 7 To 10
                            If Not sdrData.IsDBNull(intCount) Then
                                strCostCode &= "\" & CStr(sdrData.Item(intCount))
                            End If
                        Next intCount
                    End If

                    ovrRow.Item(4) = strCostCode
                End While
                sdrData.Close()
            End Using

            ' This point is reached only when all grids have loaded. On failure the Catch block
            ' clears the form instead, so these controls are not enabled.
            btnInvAdd.Enabled = True
            btnInvDelete.Enabled = True
            btnAutoFillInv.Enabled = True
            btnAutoFillAllInv.Enabled = True
            btnViewImages.Enabled = True
            tsLabour.Enabled = True
            tsMachinery.Enabled = True
            tsOverhead.Enabled = True
            blnLoadComponent = False

            btnImportScale.Enabled = True

            ' Shows the machinery tab and selects the first visible machinery row.
            tcJobComp.SelectedTab = tpgMachinery
            SetFocusOnGrids(flxMachinery, True)
        Catch ex As Exception
            ' Resets the loading flag before ClearForm(True), so the form is not left marked as
            ' loading after a failed load.
            ErrorDialog.Show(ex, Me, True)
            blnLoadComponent = False
            ClearForm(True)
        Finally
            ' Runs on both success and failure. It restores Redraw on all five grids, including
            ' grids not reached before an error. A second close of cn is attempted, and any
            ' exception from it is swallowed so it cannot replace the original error.
            mSystemVariables.cn.Close()
            flxPartNum.Redraw = True
            flxInventory.Redraw = True
            flxLabour.Redraw = True
            flxMachinery.Redraw = True
            flxOverheads.Redraw = True

            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when at least one image row exists for the part. Any exception, including a
    ''' failure to open the connection, gives False.
    ''' </summary>
    Private Function ImageButtonEnabled(ByVal strPartNumber As String) As Boolean
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdImgCount As New SqlClient.SqlCommand(
                "SELECT ISNULL(COUNT(*), 0) FROM tblInvImg WHERE strPartNumber = @SQPartNumber", cn)

            cmdImgCount.Parameters.AddWithValue("@SQPartNumber", strPartNumber)

            If CInt(cmdImgCount.ExecuteScalar()) > 0 Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Loads every stored image of the part into the navigator of a frmInvImages dialog, with
    ''' default images first because of the descending sort. It hides the default-image checkbox and
    ''' the operation controls, then shows the dialog modally. The Using block disposes the dialog
    ''' after it closes.
    ''' </summary>
    Private Sub ImageDisplay(ByVal strPart As String)
        Try

            Using ImageViewer As New frmInvImages
                ImageViewer.imgNavigator.MultipleImageValue.Clear()
                Dim imgData As ImageDataDetail

                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim cmdParent As New SqlClient.SqlCommand(
                    "SELECT * FROM tblInvImg WHERE strPartNumber = @SQPart ORDER BY bitDefaultImage DESC", cn)
                cmdParent.Parameters.AddWithValue("@SQPart", strPart)

                Using drdData As SqlClient.SqlDataReader = cmdParent.ExecuteReader
                    While drdData.Read
                        imgData = New ImageDataDetail()
                        imgData.ImageID = CInt(drdData(0)) ' ImageID
                        ' The first GetBytes call, with no buffer, returns the full length of the
                        ' image column at index 2, and the array is declared with that length
                        ' minus one as its upper bound. For example, 2048 bytes give Byte(2047),
                        ' and 0 bytes give an empty array. The second call copies the whole value.
                        Dim image(CInt(drdData.GetBytes(2, 0, Nothing, 0, Integer.MaxValue)) - 1) As Byte
                        drdData.GetBytes(2, 0, image, 0, image.Length)

                        imgData.ImageByte = image 'ImageField
                        imgData.IsDefaultImage = CBool(drdData(3))
                        ' The image id is copied into TempImageID, so both ids match for each
                        ' loaded image.
                        imgData.TempImageID = imgData.ImageID

                        ImageViewer.imgNavigator.MultipleImageValue.Add(imgData)
                    End While
                    drdData.Close()
                End Using
                ImageViewer.imgNavigator.IsShowDefaultImageCBox = False
                ImageViewer.imgNavigator.IsShowOperation = False
                ImageViewer.imgNavigator.SetImages()
                ImageViewer.ShowDialog()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    'Sets the focus to the first visible row on the grid
    Private Sub SetFocusOnGrids(ByVal flxGrid As C1.Win.C1FlexGrid.C1FlexGrid, Optional ByVal blnSwitchCol As Boolean = False)
        'Set focus on the first visible line number cell
        Try
            Dim intRow As Integer = 0
            ' Starts at row 1 to skip the header. If no data row is visible, intRow stays 0 and
            ' the grid only receives focus.
            For intCount As Integer = 1 To flxGrid.Rows.Count - 1
                If flxGrid.Rows(intCount).Visible Then
                    intRow = intCount
                    Exit For
                End If
            Next
            flxGrid.Focus()
            If intRow > 0 Then
                ' When blnSwitchCol is set, column 2 is selected first. The final selection is
                ' always column 1 of the first visible row.
                If blnSwitchCol Then
                    flxGrid.Select(intRow, 2, True)
                End If
                flxGrid.Select(intRow, 1, True)
            End If
        Catch
            ' If selecting fails, the grid still receives focus.
            flxGrid.Focus()
        End Try
    End Sub

#End Region

End Class
End Namespace
