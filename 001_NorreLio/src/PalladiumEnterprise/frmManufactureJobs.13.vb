' Builds the data for reports on one manufacturing job, keyed by the document number in
' txtDocNumber. uFillData runs parameterised queries on the form's connection cn and fills named
' tables of dsManufactureJob: the job header, by-products with closed quantities, operations,
' inventory, labour, machinery and overhead components with summed WIP postings, the customer,
' inventory with location stock, and printable by-product serials. It then turns HTML extended
' descriptions into plain text. uFillDataStockList fills dsInvAssblyStockPick with the job header,
' its inventory component lines and their inventory rows. It then allocates lot or serial stock at
' each line's location into tblInvAsmDocDTSerial rows, opening cn itself and closing it when done.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every query here reads txtDocNumber.Text, and the customer query reads txtCustNameMain.Text,
    ''' so both boxes must hold the job being reported before the call. Only adapters are used, and
    ''' SqlDataAdapter.Fill opens a closed connection and closes it again, so cn may be open or
    ''' closed on entry.
    ''' </summary>
    Private Function uFillData() As dsManufactureJob
        Try
            Dim dsReportData As New dsManufactureJob

            ' The column aliased strWCCode holds the work centre's description, not its code, and
            ' ISNULL makes it an empty string when no work centre matches.
            Dim cmd As New SqlCommand("SELECT strJBDocID, dteSystemDate, dteJournalDate, dteRequired, strUserName, strReference, strCustName, intType, ISNULL((SELECT WC.strDesc FROM tblManWorkCentre WC WHERE WC.strWCCode = tblManJob.strWCCode),'') AS strWCCode, tblManJob.dteRowUpdated FROM tblManJob WHERE strJBDocID = @SQJBDocID", cn)
            cmd.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)

            ' The LEFT JOIN to tblManJobClose plus GROUP BY sums closed quantities per by-product
            ' part. The sum is shown only when the job's intType equals the Closed or PartClosed
            ' value, otherwise 0. For example, a part-closed job with close rows of 3 and 2 for a
            ' part gives 5, while an open job gives 0 even if close rows exist. The INNER JOIN to
            ' tblInv drops by-products whose part is not in tblInv.
            Dim cmd1 As New SqlCommand("SELECT tblManJobByProd.strJBDocID, tblManJobByProd.strPartNumber, tblManJobByProd.strDesc, tblManJobByProd.strLocation, tblManJobByProd.decQty, tblManJobByProd.decManQty, tblInv.strStockUnit AS strUnit, tblManJobByProd.dteRevDate, tblManJobByProd.strOrdDocID, CASE WHEN tblManJob.intType = @SQJobClosed OR tblManJob.intType = @SQJobPartClosed THEN ISNULL(SUM(tblManJobClose.decManQtyClosed), 0) ELSE 0 END AS decManQtyClosed FROM tblManJob INNER JOIN tblManJobByProd ON tblManJob.strJBDocID = tblManJobByProd.strJBDocID LEFT JOIN tblManJobClose ON tblManJobByProd.strJBDocID = tblManJobClose.strJBDocID AND tblManJobByProd.strPartNumber = tblManJobClose.strPartNumber INNER JOIN tblInv ON tblManJobByProd.strPartNumber = tblInv.strPartNumber WHERE tblManJobByProd.strJBDocID = @SQJBDocID GROUP BY tblManJobByProd.strJBDocID, tblManJobByProd.strPartNumber, tblManJobByProd.strDesc, tblManJobByProd.strLocation, tblManJobByProd.decQty, tblManJobByProd.decManQty, tblInv.strStockUnit, tblManJobByProd.dteRevDate, tblManJobByProd.strOrdDocID, tblManJob.intType ORDER BY tblManJobByProd.strPartNumber", cn)
            cmd1.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)
            ' The enum values are passed as parameters so the CASE in the SQL compares
            ' tblManJob.intType against the same values the application uses.
            cmd1.Parameters.AddWithValue("@SQJobClosed", Palladium.Common.Settings.mEntEnums.PL_JobCloseType.Closed)
            cmd1.Parameters.AddWithValue("@SQJobPartClosed", Palladium.Common.Settings.mEntEnums.PL_JobCloseType.PartClosed)

            ' The INNER JOIN drops operations whose work centre code has no tblManWorkCentre row,
            ' and lngID ordering keeps operations in their stored sequence.
            Dim cmd2 As New SqlCommand("SELECT tblManJobOp.strJBDocID, tblManJobOp.strWCCode, tblManWorkCentre.strDesc, tblManJobOp.strNotes, tblManJobOp.lngID FROM tblManJobOp INNER JOIN tblManWorkCentre ON tblManJobOp.strWCCode = tblManWorkCentre.strWCCode WHERE tblManJobOp.strJBDocID = @SQJBDocID ORDER BY tblManJobOp.lngID", cn)
            cmd2.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)

            Dim cmd3 As New SqlCommand("SELECT tblManJobCompInv.strJBDocID, tblManJobCompInv.strWCCode, tblManJobCompInv.intLineNo, tblManJobCompInv.strPartNumber, tblManJobCompInv.strDesc, tblManJobCompInv.strLocation, tblManJobCompInv.decQty, tblManJobCompInv.decManQty, tblManJobCompInv.decPPUnit, tblManJobCompInv.decManAmount, ISNULL(SUM(tblManWIPCompInv.decPostQty),0) AS decPostedQty, ISNULL(SUM(tblManWIPCompInv.decPostAmount),0) AS decPostedAmount, tblInv.strStockUnit AS strUnit, tblManJobCompInv.strBOMNumber FROM tblManJobCompInv INNER JOIN tblInv ON tblManJobCompInv.strPartNumber = tblInv.strPartNumber LEFT JOIN tblManWIP ON tblManJobCompInv.strJBDocID = tblManWIP.strJBDocID LEFT JOIN tblManWIPCompInv ON tblManWIP.strWIPDocID = tblManWIPCompInv.strWIPDocID AND tblManJobCompInv.intLineNo = tblManWIPCompInv.intLineNo WHERE tblManJobCompInv.strJBDocID = @SQJBDocID GROUP BY tblManJobCompInv.strJBDocID, tblManJobCompInv.strWCCode, tblManJobCompInv.intLineNo, tblManJobCompInv.strPartNumber, tblManJobCompInv.strDesc, tblManJobCompInv.strLocation, tblManJobCompInv.decQty, tblManJobCompInv.decManQty, tblManJobCompInv.decPPUnit, tblManJobCompInv.decManAmount, tblInv.strStockUnit, tblManJobCompInv.strBOMNumber ORDER BY tblManJobCompInv.strJBDocID, tblManJobCompInv.intLineNo", cn)
            cmd3.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)

            ' Uses the same posting pattern as the inventory components, with variable, setup and
            ' breakdown hours summed separately. The INNER JOIN to tblManLabour drops lines whose
            ' labour code is missing there.
            Dim cmd4 As New SqlCommand("SELECT tblManJobCompLab.strJBDocID, tblManJobCompLab.strWCCode, tblManJobCompLab.intLineNo, tblManJobCompLab.strLabCode, tblManLabour.strDesc, tblManJobCompLab.decVariableHours, tblManJobCompLab.decManVariableHours, tblManJobCompLab.decVariableRate, tblManJobCompLab.decSetupHours, tblManJobCompLab.decSetupRate, tblManJobCompLab.decBreakdownHours, tblManJobCompLab.decBreakdownRate, tblManJobCompLab.decManAmount, ISNULL(SUM(tblManWIPCompLab.decPostVariableHours),0) AS decPostedVariableHours, ISNULL(SUM(tblManWIPCompLab.decPostSetupHours),0) AS decPostedSetupHours, ISNULL(SUM(tblManWIPCompLab.decPostBreakdownHours),0) AS decPostedBreakdownHours, ISNULL(SUM(tblManWIPCompLab.decPostAmount),0) AS decPostedAmount, tblManJobCompLab.strBOMNumber FROM tblManJobCompLab INNER JOIN tblManLabour ON tblManJobCompLab.strLabCode = tblManLabour.strLabCode LEFT JOIN tblManWIP ON tblManJobCompLab.strJBDocID = tblManWIP.strJBDocID LEFT JOIN tblManWIPCompLab ON tblManWIP.strWIPDocID = tblManWIPCompLab.strWIPDocID AND tblManJobCompLab.intLineNo = tblManWIPCompLab.intLineNo WHERE tblManJobCompLab.strJBDocID = @SQJBDocID GROUP BY tblManJobCompLab.strJBDocID, tblManJobCompLab.strWCCode, tblManJobCompLab.intLineNo, tblManJobCompLab.strLabCode, tblManLabour.strDesc, tblManJobCompLab.decVariableHours, tblManJobCompLab.decManVariableHours, tblManJobCompLab.decVariableRate, tblManJobCompLab.decSetupHours, tblManJobCompLab.decSetupRate, tblManJobCompLab.decBreakdownHours, tblManJobCompLab.decBreakdownRate, tblManJobCompLab.decManAmount, tblManJobCompLab.strBOMNumber ORDER BY tblManJobCompLab.strJBDocID, tblManJobCompLab.intLineNo", cn)
            cmd4.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)

            ' Same shape as the labour query, but over machinery lines, with descriptions from
            ' tblManMachinery.
            Dim cmd5 As New SqlCommand("SELECT tblManJobCompMach.strJBDocID, tblManJobCompMach.strWCCode, tblManJobCompMach.intLineNo, tblManJobCompMach.strMachCode, tblManMachinery.strDesc, tblManJobCompMach.decVariableHours, tblManJobCompMach.decManVariableHours, tblManJobCompMach.decVariableRate, tblManJobCompMach.decSetupHours, tblManJobCompMach.decSetupRate, tblManJobCompMach.decBreakdownHours, tblManJobCompMach.decBreakdownRate, tblManJobCompMach.decManAmount, ISNULL(SUM(tblManWIPCompMach.decPostVariableHours),0) AS decPostedVariableHours, ISNULL(SUM(tblManWIPCompMach.decPostSetupHours),0) AS decPostedSetupHours, ISNULL(SUM(tblManWIPCompMach.decPostBreakdownHours),0) AS decPostedBreakdownHours, ISNULL(SUM(tblManWIPCompMach.decPostAmount),0) AS decPostedAmount, tblManJobCompMach.strBOMNumber FROM tblManJobCompMach INNER JOIN tblManMachinery ON tblManJobCompMach.strMachCode = tblManMachinery.strMachCode LEFT JOIN tblManWIP ON tblManJobCompMach.strJBDocID = tblManWIP.strJBDocID LEFT JOIN tblManWIPCompMach ON tblManWIP.strWIPDocID = tblManWIPCompMach.strWIPDocID AND tblManJobCompMach.intLineNo = tblManWIPCompMach.intLineNo WHERE tblManJobCompMach.strJBDocID = @SQJBDocID GROUP BY tblManJobCompMach.strJBDocID, tblManJobCompMach.strWCCode, tblManJobCompMach.intLineNo, tblManJobCompMach.strMachCode, tblManMachinery.strDesc, tblManJobCompMach.decVariableHours, tblManJobCompMach.decManVariableHours, tblManJobCompMach.decVariableRate, tblManJobCompMach.decSetupHours, tblManJobCompMach.decSetupRate, tblManJobCompMach.decBreakdownHours, tblManJobCompMach.decBreakdownRate, tblManJobCompMach.decManAmount, tblManJobCompMach.strBOMNumber ORDER BY tblManJobCompMach.strJBDocID, tblManJobCompMach.intLineNo", cn)
            cmd5.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)

            ' The center path joins strLvl1 to strLvl5 with a backslash and stops at the first
            ' empty level. Lvl1 'A', Lvl2 'B' and an empty Lvl3 give 'A\B' even if Lvl4 is set,
            ' and an empty Lvl1 gives ''. SQL Server requires the non-aggregated select
            ' expressions to appear in GROUP BY, so the CASE and ISNULL expressions are repeated
            ' there verbatim.
            Dim cmd6 As New SqlCommand("SELECT tblManJobCompOverhead.strJBDocID, tblManJobCompOverhead.strWCCode, tblManJobCompOverhead.intLineNo, tblManJobCompOverhead.intGLNumber, tblAccounts.strDesc AS strAccDesc, ISNULL(tblManJobCompOverhead.intDept,0) AS intDept, ISNULL(tblDepartments.strDesc,'') AS strDeptDesc, tblManJobCompOverhead.uidCenterID, CASE WHEN ISNULL(tblCenters.strLvl1,'') <> '' THEN tblCenters.strLvl1 + CASE WHEN ISNULL(tblCenters.strLvl2,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl2,'') + CASE WHEN ISNULL(tblCenters.strLvl3,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl3,'') + CASE WHEN ISNULL(tblCenters.strLvl4,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl4,'') + CASE WHEN ISNULL(tblCenters.strLvl5,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl5,'') END END END END ELSE '' END AS strCenter, tblManJobCompOverhead.decAmount, tblManJobCompOverhead.decManAmount, ISNULL(SUM(tblManWIPCompOverhead.decPostAmount),0) AS decPostedAmount, tblManJobCompOverhead.strBOMNumber FROM tblManJobCompOverhead INNER JOIN tblAccounts ON tblManJobCompOverhead.intGLNumber = tblAccounts.intGLNumber LEFT JOIN tblDepartments ON tblManJobCompOverhead.intDept = tblDepartments.intDept LEFT JOIN tblCenters ON tblManJobCompOverhead.uidCenterID = tblCenters.uidCenterID LEFT JOIN tblManWIP ON tblManJobCompOverhead.strJBDocID = tblManWIP.strJBDocID LEFT JOIN tblManWIPCompOverhead ON tblManWIP.strWIPDocID = tblManWIPCompOverhead.strWIPDocID AND tblManJobCompOverhead.intLineNo = tblManWIPCompOverhead.intLineNo WHERE tblManJobCompOverhead.strJBDocID = @SQJBDocID GROUP BY tblManJobCompOverhead.strJBDocID, tblManJobCompOverhead.strWCCode, tblManJobCompOverhead.intLineNo, tblManJobCompOverhead.intGLNumber, tblAccounts.strDesc, ISNULL(tblManJobCompOverhead.intDept,0), ISNULL(tblDepartments.strDesc,''), tblManJobCompOverhead.uidCenterID, CASE WHEN ISNULL(tblCenters.strLvl1,'') <> '' THEN tblCenters.strLvl1 + CASE WHEN ISNULL(tblCenters.strLvl2,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl2,'') + CASE WHEN ISNULL(tblCenters.strLvl3,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl3,'') + CASE WHEN ISNULL(tblCenters.strLvl4,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl4,'') + CASE WHEN ISNULL(tblCenters.strLvl5,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl5,'') END END END END ELSE '' END, tblManJobCompOverhead.decAmount, tblManJobCompOverhead.decManAmount, tblManJobCompOverhead.strBOMNumber ORDER BY tblManJobCompOverhead.strJBDocID, tblManJobCompOverhead.intLineNo", cn)
            cmd6.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)

            ' The customer is looked up by name, so every customer row sharing that name is
            ' loaded.
            Dim cmd7 As New SqlCommand("SELECT * FROM tblCustomers WHERE strCustName = @SQCustName", cn)
            cmd7.Parameters.AddWithValue("@SQCustName", txtCustNameMain.Text)

            ' Inventory rows come from fnTblInvLocations and cover parts used as by-products or as
            ' inventory components of this job. UNION ALL may list a part twice, but IN matches
            ' each tblInv row once regardless.
            Dim cmd8 As New SqlCommand("SELECT * FROM dbo.fnTblInvLocations(@SQLocationCriteria) tblInv WHERE strPartNumber IN (SELECT DISTINCT strPartNumber FROM tblManJobByProd WHERE strJBDocID = @SQJBDocID UNION ALL SELECT DISTINCT strPartNumber FROM tblManJobCompInv WHERE strJBDocID = @SQJBDocID)", cn)
            cmd8.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)
            cmd8.Parameters.AddWithValue("@SQLocationCriteria", clCommonFunctions.GetLocationCriteria("tblManJobByProd", "strJBDocID", txtDocNumber.Text, "strLocation", cn))

            ' Only by-product serials whose part has a serial type with bitPrintInv = 1 are
            ' loaded. A part without a serial type fails that WHERE test even though the join is
            ' LEFT. Missing dimension data becomes 0 and an empty string.
            Dim cmd9 As New SQLCommand("SELECT tblManJobByProdSerial.*, ISNULL(tblInvSerialExt.bitDimensionExist,0) AS bitDimensionExist, ISNULL(tblInvSerialExt.strDimension,'') AS strDimension FROM tblManJobByProdSerial INNER JOIN tblManJobByProd ON tblManJobByProdSerial.strJBDocID = tblManJobByProd.strJBDocID AND tblManJobByProdSerial.strPartNumber = tblManJobByProd.strPartNumber LEFT JOIN tblInvSerialExt ON tblManJobByProd.strPartNumber = tblInvSerialExt.strPartNumber AND tblManJobByProdSerial.strSerialNumber = tblInvSerialExt.strSerialNumber INNER JOIN tblInv ON tblManJobByProd.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblManJobByProdSerial.strJBDocID = @SQJBDocID AND tblInvSerialTypes.bitPrintInv = 1 ORDER BY tblManJobByProdSerial.lngID", cn)
            cmd9.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)

            Dim dataadapter As New SqlDataAdapter(cmd)
            Dim dataadapter1 As New SqlDataAdapter(cmd1)
            Dim dataadapter2 As New SqlDataAdapter(cmd2)
            Dim dataadapter3 As New SqlDataAdapter(cmd3)
            Dim dataadapter4 As New SqlDataAdapter(cmd4)
            Dim dataadapter5 As New SqlDataAdapter(cmd5)
            Dim dataadapter6 As New SqlDataAdapter(cmd6)
            Dim dataadapter7 As New SqlDataAdapter(cmd7)
            Dim dataadapter8 As New SqlDataAdapter(cmd8)
            Dim dataadapter9 As New SqlDataAdapter(cmd9)

            ' Each Fill writes into the dataset table of the given name, one round trip per query.
            dataadapter7.Fill(dsReportData, "tblCustomers")
            dataadapter.Fill(dsReportData, "tblManJob")
            dataadapter1.Fill(dsReportData, "tblManJobByProd")
            dataadapter2.Fill(dsReportData, "tblManJobOp")
            dataadapter3.Fill(dsReportData, "tblManJobCompInv")
            dataadapter4.Fill(dsReportData, "tblManJobCompLab")
            dataadapter5.Fill(dsReportData, "tblManJobCompMach")
            dataadapter6.Fill(dsReportData, "tblManJobCompOverhead")
            dataadapter8.Fill(dsReportData, "tblInv")
            dataadapter9.Fill(dsReportData, "tblManJobByProdSerial")

            ' strExtendedDesc is stored as HTML. A RichEditControl is created per non-null row to
            ' convert it to plain text, then disposed at once, so no control outlives the loop.
            For Each rowInv As dsManufactureJob.tblInvRow In dsReportData.tblInv
                If IsDBNull(rowInv("strExtendedDesc")) = False Then
                    Dim rich As New DevExpress.XtraRichEdit.RichEditControl
                    rich.HtmlText = rowInv("strExtendedDesc")
                    rowInv("strExtendedDesc") = rich.Text
                    rich.Dispose()
                End If
            Next

            Return dsReportData
        Catch ex As Exception
            ' The method handles no errors itself, so any query or conversion failure reaches the
            ' caller.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Unlike Fill, ExecuteScalar and ExecuteReader in the allocation loop need an open connection.
    ''' For that reason the connection is opened here and closed in Finally, whatever its state was
    ''' on entry.
    ''' </summary>
    Private Function uFillDataStockList() As dsInvAssblyStockPick
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim dsReportData As New dsInvAssblyStockPick

            ' When blnScaleActivated is set, the barcode is the document ID with every 'JB-'
            ' removed, cast to nvarchar(9), so 'JB-000123' becomes '000123' and longer results are
            ' cut to nine characters. Otherwise the barcode is NULL.
            Dim cmdAssembly As New SqlCommand("SELECT strJBDocID AS strAsmDocID, dteJournalDate, CASE WHEN @SQScaleActivated = 1 THEN CAST(REPLACE(strJBDocID, 'JB-','') AS nVarchar(9)) ELSE NULL END AS strJobBarCode FROM tblManJob WHERE strJBDocID = @SQDocNumber", cn)
            cmdAssembly.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            cmdAssembly.Parameters.AddWithValue("@SQScaleActivated", blnScaleActivated)
            ' The allocation loop below reads this result by position: 0 document, 1 line number,
            ' 2 part, 4 quantity (decManQty), 5 sell unit, 6 location, 7 work centre code.
            ' Reordering these columns changes what the loop reads. The line barcode appends the
            ' work centre code to the job barcode.
            Dim cmdAssemblyDT As New SqlCommand("SELECT tblManJobCompInv.strJBDocID AS strAsmDocID, tblManJobCompInv.intLineNo, tblManJobCompInv.strPartNumber, tblManJobCompInv.strDesc, tblManJobCompInv.decManQty AS decQty, tblInv.strSellUnit, tblManJobCompInv.strLocation AS strLocName, tblManJobCompInv.strWCCode, tblManWorkCentre.strDesc AS strWCDesc, CASE WHEN @SQScaleActivated = 1 THEN CAST(REPLACE(tblManJobCompInv.strJBDocID, 'JB-','') AS nVarchar(9)) + CAST(tblManJobCompInv.strWCCode AS nVarchar(50)) ELSE NULL END AS strJobBarCode FROM tblManJobCompInv INNER JOIN tblManWorkCentre ON tblManJobCompInv.strWCCode = tblManWorkCentre.strWCCode INNER JOIN tblInv ON tblManJobCompInv.strPartNumber = tblInv.strPartNumber WHERE tblManJobCompInv.strJBDocID = @SQDocNumber ORDER BY tblManJobCompInv.intLineNo", cn)
            cmdAssemblyDT.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            cmdAssemblyDT.Parameters.AddWithValue("@SQScaleActivated", blnScaleActivated)

            ' Unlike uFillData, only inventory component parts are included, because by-products
            ' are not picked.
            Dim cmdInventory As New SqlCommand("SELECT * FROM dbo.fnTblInvLocations(@SQLocationCriteria) tblInv WHERE strPartNumber IN (SELECT DISTINCT strPartNumber FROM tblManJobCompInv WHERE strJBDocID = @SQDocNumber)", cn)
            cmdInventory.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            cmdInventory.Parameters.AddWithValue("@SQLocationCriteria", clCommonFunctions.GetLocationCriteria("tblManJobCompInv", "strJBDocID", txtDocNumber.Text, "strLocation", cn))

            Dim dataAdapterAsm As New SqlDataAdapter(cmdAssembly)
            Dim dataAdapterAsmDT As New SqlDataAdapter(cmdAssemblyDT)
            Dim dataAdapterInv As New SqlDataAdapter(cmdInventory)

            dataAdapterAsm.Fill(dsReportData, "tblAssembly")
            dataAdapterAsmDT.Fill(dsReportData, "tblAssemblyDT")
            dataAdapterInv.Fill(dsReportData, "tblInv")

            Dim dataAdapterAsmDTSerial As New SqlDataAdapter()

            ' Each component line is allocated separately: lngIndex restarts at 1, and the balance
            ' starts at the line's required quantity.
            For Each drAsmDT As DataRow In dsReportData.Tables("tblAssemblyDT").Rows
                Dim lngIndex As Integer = 1
                ' A zero or negative required quantity still gets one allocation row. The lot
                ' branch writes quantity 0, and the serial branch writes the stock row's full
                ' quantity, before the balance check ends the loop.
                Dim decTempQtyBalance As Decimal = drAsmDT.Item(4)
                Dim intInvSerialType As Integer = 0

                ' If the part has no serial type row, ExecuteScalar returns Nothing, which
                ' converts to 0, so the part takes the serial branch below.
                Dim cmdInvType As New SqlCommand("SELECT TYP.intType FROM tblInv INV (NOLOCK) INNER JOIN tblInvSerialTypes TYP (NOLOCK) ON INV.strInvSerialType = TYP.strInvSerialType WHERE INV.strPartNumber = @SQPartNumber", cn)
                cmdInvType.Parameters.AddWithValue("@SQPartNumber", CStr(drAsmDT.Item(2)))
                intInvSerialType = cmdInvType.ExecuteScalar

                Dim cmdInvSerial As New SqlCommand("", cn)
                ' Only stock at the line's own location with quantity above 0 is read. Lots come
                ' out by earliest expiry date, then lot number, so the soonest-expiring lots are
                ' used first.
                If intInvSerialType = 1 Then
                    '<IntType>1-Lot/Batch, 2-Serial, 3-None</IntType>
                    cmdInvSerial.CommandText = "SELECT strLotNumber, decQty, bitExpiryDate, dteExpiryDate FROM tblInvLotExt (NOLOCK) WHERE strPartNumber = @SQPartNumber AND strLocName = @SQLocation AND decQty > 0 ORDER BY dteExpiryDate, strLotNumber"
                Else
                    ' Both queries return the same four positions (identifier, quantity, flag,
                    ' date or dimension text), so the reader code below uses indexes 0 to 3 for
                    ' either branch.
                    cmdInvSerial.CommandText = "SELECT strSerialNumber, decQty, ISNULL(bitDimensionExist,0), ISNULL(strDimension,'') FROM tblInvSerialExt (NOLOCK) WHERE strPartNumber = @SQPartNumber AND strLocName = @SQLocation AND decQty > 0 ORDER BY dteUpdatedDate, strSerialNumber"
                End If
                cmdInvSerial.Parameters.AddWithValue("@SQPartNumber", CStr(drAsmDT.Item(2)))
                cmdInvSerial.Parameters.AddWithValue("@SQLocation", CStr(drAsmDT.Item(6)))
                ' The reader must be closed before the next line's ExecuteScalar runs on the same
                ' connection. The Using block ensures that, even on error.
                Using drInvSerial As SqlDataReader = cmdInvSerial.ExecuteReader
                    While drInvSerial.Read
                        Dim decInvQty As Decimal = 0
                        ' Lots take only what is still needed, so a need of 10 against lots of 6
                        ' and 8 gives rows of 6 and 4. Serial rows always take their full
                        ' quantity, so a need of 1 against a serial row of 2 writes 2 and leaves
                        ' the balance at -1.
                        If intInvSerialType = 1 Then
                            '<IntType>1-Lot/Batch, 2-Serial, 3-None</IntType>
                            If decTempQtyBalance <= CDec(drInvSerial.Item(1)) Then
                                decInvQty = decTempQtyBalance
                                decTempQtyBalance = 0
                            Else 'decTempQtyBalance > drInvSerial.Item(1)
                                decInvQty = drInvSerial.Item(1)
                                decTempQtyBalance -= CDec(drInvSerial.Item(1))
                            End If
                        Else
                            decInvQty = drInvSerial.Item(1)
                            decTempQtyBalance -= CDec(drInvSerial.Item(1))
                        End If

                        ' Columns are set by position and must match the order of
                        ' tblInvAsmDocDTSerial: 0 document, 1 line, 2 lot or serial, 3 quantity, 4
                        ' unit, 5 index, 6 expiry flag, 7 expiry date, 8 work centre, 9 serial
                        ' type, 10 dimension flag, 11 dimension text.
                        Dim drAsmDTSerial As DataRow = dsReportData.Tables("tblInvAsmDocDTSerial").NewRow
                        drAsmDTSerial.Item(0) = CStr(drAsmDT.Item(0))
                        drAsmDTSerial.Item(1) = CStr(drAsmDT.Item(1))
                        drAsmDTSerial.Item(2) = CStr(drInvSerial.Item(0))
                        drAsmDTSerial.Item(3) = decInvQty
                        drAsmDTSerial.Item(4) = CStr(drAsmDT.Item(5))
                        drAsmDTSerial.Item(5) = lngIndex
                        ' Lot rows carry the expiry flag and date with no dimension, and serial
                        ' rows carry the dimension with no expiry.
                        If intInvSerialType = 1 Then
                            '<IntType>1-Lot/Batch, 2-Serial, 3-None</IntType>
                            drAsmDTSerial.Item(6) = CBool(drInvSerial.Item(2))
                            drAsmDTSerial.Item(7) = drInvSerial.Item(3) 'dtExpiryDate
                            drAsmDTSerial.Item(10) = False
                            drAsmDTSerial.Item(11) = ""
                        Else
                            drAsmDTSerial.Item(6) = False
                            drAsmDTSerial.Item(7) = System.DBNull.Value
                            drAsmDTSerial.Item(10) = CBool(drInvSerial.Item(2))
                            drAsmDTSerial.Item(11) = CStr(drInvSerial.Item(3))
                        End If
                        drAsmDTSerial.Item(8) = CStr(drAsmDT.Item(7))
                        drAsmDTSerial.Item(9) = intInvSerialType
                        dsReportData.Tables("tblInvAsmDocDTSerial").Rows.Add(drAsmDTSerial)
                        lngIndex += 1
                        ' The loop stops once the balance reaches zero or below. Otherwise it runs
                        ' until the stock rows end, and any shortfall gets no row.
                        If decTempQtyBalance <= 0 Then Exit While
                    End While
                    drInvSerial.Close()
                End Using
            Next

            ' The dataset is returned only after every component line has been allocated.
            Return dsReportData
        Catch ex As Exception
            Throw ex
        Finally
            ' Errors while closing are swallowed, so a failing Close neither replaces an exception
            ' already being thrown nor stops the return of a filled dataset.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Function

End Class
End Namespace
