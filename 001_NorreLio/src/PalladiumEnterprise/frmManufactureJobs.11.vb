' Loads one saved manufacturing job, identified by its document number, into the job form and its
' grids. The master row is read first because its status code decides which document-information
' query runs, which panels and buttons appear and whether bin details are shown. Closed
' quantities, by-products, work centres, inventory components, labour, machinery and overheads
' then come from separate queries on one shared connection. Each reader is closed before the next
' query runs. The loading flags stay raised for the whole fill and are cleared in the Finally
' block, after which CalcSummaryTotals recomputes totals from the filled grids.
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports System.Drawing
Imports NorreLio.PalladiumEnterprise
Imports NorreLio.Palladium.DAL
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.ViewModels
Imports NorreLio.Palladium.Views
Imports System.Linq

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs
    Inherits System.Windows.Forms.Form

#Region "Load Job Procedure"
    ''' <summary>
    ''' Fills the form from the database for DocNumber. Any exception goes to the error dialog and
    ''' the form is cleared. The Finally block still restores grid redraw, clears the loading flags
    ''' and closes the connection, and CalcSummaryTotals runs either way.
    ''' </summary>
    Sub LoadJob(ByVal DocNumber As String)
        Try
            ' Takes the job's work-centre code from the master row. It is later matched against
            ' the loaded work-centre codes to choose the selected entry.
            Dim strWC As String = ""

            'LOCK LOADING EVENTS 
            blnLoadBOM = True
            blnLoadByProducts = True
            blnLoadComponent = True

            ' The connection is opened only when it is not already open and is closed in the
            ' Finally block. The readers below run one after another on it, each closed before the
            ' next ExecuteReader.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The customer description comes from a left join wrapped in ISNULL. A job whose
            ' customer has no customer record still returns a row, with an empty description.
            Dim cmdMaster As New SqlCommand("SELECT tblManJob.strJBDocID, tblManJob.dteJournalDate, tblManJob.dteRequired, tblManJob.strReference, tblManJob.strCustName, tblManJob.intType, tblManJob.strWCCode, ISNULL(tblCustomers.strCustDesc,'') FROM tblManJob LEFT JOIN tblCustomers ON tblManJob.strCustName = tblCustomers.strCustName WHERE tblManJob.strJBDocID = @SQJBDocID", cn)
            ' Summary figures for the closed panel: the latest close date and the totals of closed
            ' quantity and value. Only close rows of the type passed in @SQType are counted.
            Dim cmdClosed As New SqlCommand("SELECT MAX(dteSystemDate), SUM(decManQtyClosed), SUM(decManAmount) FROM tblManJobClose WHERE intType = @SQType AND strJBDocID = @SQJBDocID", cn)
            ' Picks the single close row with the highest lngID for this job, giving the journal,
            ' document and date of the most recent close.
            Dim cmdInfo As New SqlCommand("SELECT lngJourID, strJBDocID, dteJournalDate FROM tblManJobClose WHERE lngID = (SELECT MAX(lngID) FROM tblManJobClose WHERE strJBDocID = @SQJBDocID)", cn)
            'Completed
            Dim cmdClosedDet As New SqlCommand("SELECT JC.strPartNumber, PROD.strDesc, JC.dteJournalDate, JC.lngJourID, PROD.strLocation, JC.decManQtyClosed, JC.decManUnitCost, JC.decManAmount, JC.intType FROM tblManJobClose JC INNER JOIN tblManJobByProd PROD ON JC.strJBDocID = PROD.strJBDocID AND JC.strPartNumber = PROD.strPartNumber WHERE JC.strJBDocID = @SQJBDocID ORDER BY JC.strPartNumber, JC.dteJournalDate, JC.lngID", cn)
            ' Reversal rows are matched on strJBDocIDRev, so this finds the reversal record that
            ' names the loaded job in that column. The close-detail query above joins close rows
            ' to by-product rows by job and part number, so each close carries its by-product's
            ' description and location.
            Dim cmdReversedInfo As New SqlCommand("SELECT lngJourID, strJBDocID, dteJournalDate FROM tblManJobReversed WHERE strJBDocIDRev = @SQJBDocID", cn)
            ' Most recent WIP document for the job, chosen by highest lngID.
            Dim cmdInfoWIP As New SqlCommand("SELECT strWIPDocID, dteJournalDate FROM tblManWIP WHERE lngID = (SELECT MAX(lngID) FROM tblManWIP WHERE strJBDocID = @SQJBDocID)", cn)
            ' One row per by-product. The inner query Z totals all close rows per part and keeps
            ' the latest close lngID; the outer query subtracts what a reversing document recorded
            ' for the same part. Column 12 is closed quantity minus reversed quantity. Column 13
            ' is closed value minus reversed quantity times the latest close unit cost, rounded to
            ' 2 places. Example: closed 10 for 250.00, last unit cost 25.00 and 4 reversed give 6
            ' and 150.00. The two STUFF ... FOR XML PATH expressions build comma-separated lists
            ' of bin codes and bin ids, with the leading comma removed.
            Dim cmdByProduct As New SqlCommand("SELECT Z.strPartNumber, Z.strInvDesc, Z.strLocation, Z.decQty, Z.decManQty, Z.strDesc, Z.dteRevDate, Z.strStockUnit, Z.decStandardCost, Z.lngManBOMID, Z.bitInvSerialType, Z.bitDimensionExist, Z.decManQtyClosed - ISNULL(SUM(tblManJobByProd.decManQty),0), Z.decManAmount - CASE WHEN ISNULL(JC.decManUnitCost,0) = 0 THEN 0 ELSE ROUND((JC.decManUnitCost * ISNULL(SUM(tblManJobByProd.decManQty),0)),2) END, Z.bitMethod, ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.strBinCode AS VARCHAR(MAX)) FROM tblInvLocBin WHERE tblInvLocBin.lngId IN (SELECT lngBinId FROM tblManJobCloseBin WHERE tblManJobCloseBin.strInvDocID = JC.strJBDocID) FOR XML PATH('')),1,1,''),'') AS strBinCode, ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.lngId AS VARCHAR(MAX)) FROM tblInvLocBin WHERE tblInvLocBin.lngId IN (SELECT lngBinId FROM tblManJobCloseBin WHERE tblManJobCloseBin.strInvDocID = JC.strJBDocID) FOR XML PATH('')),1,1,''),'') AS lngBinId, Z.strOrdDocID FROM (SELECT tblManJobByProd.strJBDocID, tblManJobByProd.strPartNumber, tblInv.strDesc AS strInvDesc, tblManJobByProd.strLocation, tblManJobByProd.decQty, tblManJobByProd.decManQty, tblManJobByProd.strDesc, tblManJobByProd.dteRevDate, tblInv.strStockUnit, tblInv.decStandardCost, ISNULL((SELECT COUNT(BOM.lngManBOMID) FROM tblManBOM BOM WHERE BOM.strPartNumber = tblManJobByProd.strPartNumber AND BOM.bitInactive = 0),0) AS lngManBOMID, tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitDimensionExist,0) AS bitDimensionExist, ISNULL(SUM(tblManJobClose.decManQtyClosed),0) AS decManQtyClosed, ISNULL(SUM(tblManJobClose.decManAmount),0) AS decManAmount, MAX(tblManJobClose.lngID) AS lngID, ISNULL(tblInvSerialTypes.bitMethod,0) AS bitMethod, tblManJobByProd.strOrdDocID FROM tblManJobByProd INNER JOIN tblInv ON tblManJobByProd.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType LEFT JOIN tblManJobClose ON tblManJobByProd.strJBDocID = tblManJobClose.strJBDocID AND tblManJobByProd.strPartNumber = tblManJobClose.strPartNumber WHERE tblManJobByProd.strJBDocID = @SQJBDocID GROUP BY tblManJobByProd.strJBDocID, tblManJobByProd.strPartNumber, tblInv.strDesc, tblManJobByProd.strLocation, tblManJobByProd.decQty, tblManJobByProd.decManQty, tblManJobByProd.strDesc, tblManJobByProd.dteRevDate, tblInv.strStockUnit, tblInv.decStandardCost, tblInv.bitInvSerialType, tblInvSerialTypes.bitDimensionExist, tblInvSerialTypes.bitMethod, tblManJobByProd.strOrdDocID) Z LEFT JOIN tblManJobClose JC ON Z.lngID = JC.lngID LEFT JOIN tblManJobReversed ON Z.strJBDocID = tblManJobReversed.strJBDocID LEFT JOIN tblManJobByProd ON tblManJobReversed.strJBDocIDRev = tblManJobByProd.strJBDocID AND Z.strPartNumber = tblManJobByProd.strPartNumber GROUP BY Z.strPartNumber, Z.strInvDesc, Z.strLocation, Z.decQty, Z.decManQty, Z.strDesc, Z.dteRevDate, Z.strStockUnit, Z.decStandardCost, Z.lngManBOMID, Z.bitInvSerialType, Z.bitDimensionExist, Z.decManQtyClosed, Z.decManAmount, JC.decManUnitCost, Z.bitMethod, JC.strJBDocID, Z.strOrdDocID ORDER BY Z.strPartNumber", cn)
            ' Lists the job's own operations first, in lngID order, then appends work centres that
            ' appear only on the job's WIP documents. Those extra rows get lngID 9999 and empty
            ' notes, so they sort after operations with a lower lngID.
            Dim cmdWorkCenter As New SqlCommand("SELECT tblManJobOp.strWCCode, tblManWorkCentre.strDesc, tblManJobOp.strNotes, tblManJobOp.lngID AS lngID FROM tblManJobOp INNER JOIN tblManWorkCentre ON tblManJobOp.strWCCode = tblManWorkCentre.strWCCode WHERE (tblManJobOp.strJBDocID = @SQJBDocID) UNION ALL SELECT DISTINCT tblManWIP.strWCCode, tblManWorkCentre.strDesc, '' AS strNotes, 9999 AS lngID FROM tblManWIP INNER JOIN tblManWorkCentre ON tblManWIP.strWCCode = tblManWorkCentre.strWCCode LEFT JOIN tblManJobOp ON tblManWIP.strJBDocID = tblManJobOp.strJBDocID AND tblManWIP.strWCCode = tblManJobOp.strWCCode WHERE (tblManWIP.strJBDocID = @SQJBDocID) AND (ISNULL(tblManJobOp.strWCCode,'') = '') ORDER BY lngID, strWCCode", cn)

            ' One row per component line. decManQtyRev is the quantity posted on the job's WIP
            ' documents, minus the quantity returned, minus the quantity on the reversing job's
            ' matching component rows. Example: 12 posted, 2 returned and 4 reversed give 6. Bin
            ' lists are gathered per WIP document and line. The inner query groups by WIP document
            ' and line, so the outer query groups again and sums back to one row per component
            ' line.
            Dim cmdInventory As New SqlCommand("SELECT strWCCode, strPartNumber, strDesc, strLocation, decQty, decManQty, decPPUnit, decManAmount, strStockUnit, strBOMNumber, bitInvSerialType, intLineNo, bitDimensionExist, SUM(decManQtyRev) AS decManQtyRev, bitMethod, strBinCode, lngBinId FROM (SELECT tblManJobCompInv.strWCCode ,tblManJobCompInv.strPartNumber ,tblManJobCompInv.strDesc ,tblManJobCompInv.strLocation ,tblManJobCompInv.decQty ,tblManJobCompInv.decManQty ,tblManJobCompInv.decPPUnit ,tblManJobCompInv.decManAmount ,tblInv.strStockUnit ,tblManJobCompInv.strBOMNumber ,tblInv.bitInvSerialType ,tblManJobCompInv.intLineNo ,ISNULL(tblInvSerialTypes.bitDimensionExist, 0) AS bitDimensionExist ,(ISNULL(SUM(Z.decPostQty), 0) - ISNULL(SUM(Z.decReturnQty), 0)) - ISNULL(SUM(REVCI.decManQty), 0) AS decManQtyRev ,ISNULL(tblInvSerialTypes.bitMethod, 0) AS bitMethod ,ISNULL(STUFF(( SELECT ',' + CAST(tblInvLocBin.strBinCode AS VARCHAR(MAX)) FROM tblInvLocBin WHERE tblInvLocBin.lngId IN( SELECT lngBinId FROM tblManWIPCompInvBin WHERE tblManWIPCompInvBin.strWIPDocID = Z.strWIPDocID AND tblManWIPCompInvBin.intLineNo = Z.intLineNo) FOR XML PATH('') ), 1, 1, ''), '') AS strBinCode ,ISNULL(STUFF(( SELECT ',' + CAST(tblInvLocBin.lngId AS VARCHAR(MAX)) FROM tblInvLocBin WHERE tblInvLocBin.lngId IN ( SELECT lngBinId FROM tblManWIPCompInvBin WHERE tblManWIPCompInvBin.strWIPDocID = Z.strWIPDocID AND tblManWIPCompInvBin.intLineNo = Z.intLineNo ) FOR XML PATH('') ), 1, 1, ''), '') AS lngBinId FROM tblManJobCompInv INNER JOIN tblInv ON tblManJobCompInv.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType LEFT JOIN tblManJobReversed REV ON tblManJobCompInv.strJBDocID = REV.strJBDocID LEFT JOIN tblManJobCompInv REVCI ON REV.strJBDocIDRev = REVCI.strJBDocID AND tblManJobCompInv.strPartNumber = REVCI.strPartNumber LEFT JOIN ( SELECT REVWIP.strJBDocID ,REVWIP.strWCCode ,REVWIPCI.intLineNo ,REVWIPCI.strPartNumber ,REVWIPCI.decPostQty ,REVWIPCI.decReturnQty ,REVWIPCI.strWIPDocID FROM tblManWIP REVWIP INNER JOIN tblManWIPCompInv REVWIPCI ON REVWIP.strWIPDocID = REVWIPCI.strWIPDocID WHERE REVWIP.strJBDocID = @SQJBDocID ) Z ON tblManJobCompInv.strJBDocID = Z.strJBDocID AND tblManJobCompInv.strWCCode = Z.strWCCode AND tblManJobCompInv.intLineNo = Z.intLineNo AND tblManJobCompInv.strPartNumber = Z.strPartNumber WHERE tblManJobCompInv.strJBDocID = @SQJBDocID GROUP BY tblManJobCompInv.strWCCode ,tblManJobCompInv.strPartNumber ,tblManJobCompInv.strDesc ,tblManJobCompInv.strLocation ,tblManJobCompInv.decQty ,tblManJobCompInv.decManQty ,tblManJobCompInv.decPPUnit ,tblManJobCompInv.decManAmount ,tblInv.strStockUnit ,tblManJobCompInv.strBOMNumber ,tblInv.bitInvSerialType ,tblManJobCompInv.intLineNo ,tblInvSerialTypes.bitDimensionExist ,tblInvSerialTypes.bitMethod ,Z.strWIPDocID ,Z.intLineNo) JOB GROUP BY strWCCode, strPartNumber, strDesc, strLocation, decQty, decManQty, decPPUnit, decManAmount, strStockUnit, strBOMNumber, bitInvSerialType, intLineNo, bitDimensionExist, bitMethod, strBinCode, lngBinId ORDER BY intLineNo", cn)
            'Begin Community Project CP2.0.0-36 20200104
            Dim cmdLabour As New SqlCommand("SELECT tblManJobCompLab.strWCCode, tblManJobCompLab.strLabCode, tblManLabour.strDesc, tblManJobCompLab.decVariableHours, tblManJobCompLab.decManVariableHours, tblManJobCompLab.decVariableRate, tblManJobCompLab.decSetupHours, tblManJobCompLab.decSetupRate,tblManJobCompLab.decBreakdownHours, tblManJobCompLab.decBreakdownRate, tblManJobCompLab.decManAmount, tblManJobCompLab.strBOMNumber, ISNULL(SUM(REVWIPLAB.decPostVariableHours),0) - ISNULL(SUM(REVLAB.decManVariableHours),0) AS decManVHRev, ISNULL(SUM(REVWIPLAB.decPostSetupHours),0) - ISNULL(SUM(REVLAB.decSetupHours),0) AS decManSHRev, ISNULL(SUM(REVWIPLAB.decPostBreakdownHours),0) - ISNULL(SUM(REVLAB.decBreakdownHours),0) AS decManBHRev FROM tblManJobCompLab INNER JOIN tblManLabour ON tblManJobCompLab.strLabCode = tblManLabour.strLabCode LEFT JOIN tblManJobReversed REV ON tblManJobCompLab.strJBDocID = REV.strJBDocID LEFT JOIN tblManJobCompLab REVLAB ON REV.strJBDocIDRev = REVLAB.strJBDocID AND tblManJobCompLab.strLabCode = REVLAB.strLabCode LEFT JOIN tblManWIP REVWIP ON tblManJobCompLab.strJBDocID = REVWIP.strJBDocID AND tblManJobCompLab.strWCCode = REVWIP.strWCCode LEFT JOIN tblManWIPCompLab REVWIPLAB ON REVWIP.strWIPDocID = REVWIPLAB.strWIPDocID AND tblManJobCompLab.strLabCode = REVWIPLAB.strLabCode AND tblManJobCompLab.intLineNo = REVWIPLAB.intLineNo WHERE tblManJobCompLab.strJBDocID = @SQJBDocID GROUP BY tblManJobCompLab.intLineNo, tblManJobCompLab.strWCCode, tblManJobCompLab.strLabCode, tblManLabour.strDesc, tblManJobCompLab.decVariableHours, tblManJobCompLab.decManVariableHours, tblManJobCompLab.decVariableRate, tblManJobCompLab.decSetupHours, tblManJobCompLab.decSetupRate,tblManJobCompLab.decBreakdownHours, tblManJobCompLab.decBreakdownRate, tblManJobCompLab.decManAmount, tblManJobCompLab.strBOMNumber ORDER BY tblManJobCompLab.intLineNo", cn)
            ' Labour, in the query above, and machinery follow one pattern. For each resource
            ' line, each of the three Rev columns is the hours posted on WIP documents for the
            ' same work centre, code and line number, minus the hours on the reversing job's
            ' matching rows. Variable, setup and breakdown hours are worked out separately; for
            ' example, 8 variable hours posted and 3 reversed give decManVHRev 5.
            Dim cmdMachinery As New SqlCommand("SELECT tblManJobCompMach.strWCCode, tblManJobCompMach.strMachCode, tblManMachinery.strDesc, tblManJobCompMach.decVariableHours, tblManJobCompMach.decManVariableHours, tblManJobCompMach.decVariableRate, tblManJobCompMach.decSetupHours, tblManJobCompMach.decSetupRate, tblManJobCompMach.decBreakdownHours, tblManJobCompMach.decBreakdownRate, tblManJobCompMach.decManAmount, tblManJobCompMach.strBOMNumber, ISNULL(SUM(REVWIPMACH.decPostVariableHours),0) - ISNULL(SUM(REVMACH.decManVariableHours),0) AS decManVHRev, ISNULL(SUM(REVWIPMACH.decPostSetupHours),0) - ISNULL(SUM(REVMACH.decSetupHours),0) AS decManSHRev, ISNULL(SUM(REVWIPMACH.decPostBreakdownHours),0) - ISNULL(SUM(REVMACH.decBreakdownHours),0) AS decManBHRev FROM tblManJobCompMach INNER JOIN tblManMachinery ON tblManJobCompMach.strMachCode = tblManMachinery.strMachCode LEFT JOIN tblManJobReversed REV ON tblManJobCompMach.strJBDocID = REV.strJBDocID LEFT JOIN tblManJobCompMach REVMACH ON REV.strJBDocIDRev = REVMACH.strJBDocID AND tblManJobCompMach.strMachCode = REVMACH.strMachCode LEFT JOIN tblManWIP REVWIP ON tblManJobCompMach.strJBDocID = REVWIP.strJBDocID AND tblManJobCompMach.strWCCode = REVWIP.strWCCode LEFT JOIN tblManWIPCompMach REVWIPMACH ON REVWIP.strWIPDocID = REVWIPMACH.strWIPDocID AND tblManJobCompMach.strMachCode = REVWIPMACH.strMachCode AND tblManJobCompMach.intLineNo = REVWIPMACH.intLineNo WHERE tblManJobCompMach.strJBDocID = @SQJBDocID GROUP BY tblManJobCompMach.intLineNo, tblManJobCompMach.strWCCode, tblManJobCompMach.strMachCode, tblManMachinery.strDesc, tblManJobCompMach.decVariableHours, tblManJobCompMach.decManVariableHours, tblManJobCompMach.decVariableRate, tblManJobCompMach.decSetupHours, tblManJobCompMach.decSetupRate, tblManJobCompMach.decBreakdownHours, tblManJobCompMach.decBreakdownRate, tblManJobCompMach.decManAmount, tblManJobCompMach.strBOMNumber ORDER BY tblManJobCompMach.intLineNo", cn)
            'End Community Project CP2.0.0-36 20200104
            Dim cmdOverheads As New SqlCommand("SELECT tblManJobCompOverhead.strWCCode, tblManJobCompOverhead.intGLNumber, tblAccounts.strDesc, tblManJobCompOverhead.intDept, tblManJobCompOverhead.uidCenterID, tblManJobCompOverhead.decAmount, tblManJobCompOverhead.decManAmount, tblCenters.strLvl1, tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5, tblManJobCompOverhead.strBOMNumber, ISNULL(SUM(REVWIPOH.decPostAmount),0) - ISNULL(SUM(REVOH.decManAmount),0) AS decManAmountRev FROM tblManJobCompOverhead INNER JOIN tblAccounts ON tblManJobCompOverhead.intGLNumber = tblAccounts.intGLNumber LEFT JOIN tblCenters ON tblManJobCompOverhead.uidCenterID = tblCenters.uidCenterID LEFT JOIN tblManJobReversed REV ON tblManJobCompOverhead.strJBDocID = REV.strJBDocID LEFT JOIN tblManJobCompOverhead REVOH ON REV.strJBDocIDRev = REVOH.strJBDocID AND tblManJobCompOverhead.intGLNumber = REVOH.intGLNumber LEFT JOIN tblManWIP REVWIP ON tblManJobCompOverhead.strJBDocID = REVWIP.strJBDocID AND tblManJobCompOverhead.strWCCode = REVWIP.strWCCode LEFT JOIN tblManWIPCompOverhead REVWIPOH ON REVWIP.strWIPDocID = REVWIPOH.strWIPDocID AND tblManJobCompOverhead.intGLNumber = REVWIPOH.intGLNumber AND tblManJobCompOverhead.intLineNo = REVWIPOH.intLineNo WHERE tblManJobCompOverhead.strJBDocID = @SQJBDocID GROUP BY tblManJobCompOverhead.intLineNo, tblManJobCompOverhead.strWCCode, tblManJobCompOverhead.intGLNumber, tblAccounts.strDesc, tblManJobCompOverhead.intDept, tblManJobCompOverhead.uidCenterID, tblManJobCompOverhead.decAmount, tblManJobCompOverhead.decManAmount, tblCenters.strLvl1, tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5, tblManJobCompOverhead.strBOMNumber ORDER BY tblManJobCompOverhead.intLineNo", cn)

            ' The overheads query above works the same way with amounts: decManAmountRev is the
            ' amount posted on WIP documents minus the reversing job's amount for the same GL
            ' number. Its center levels come from a left join, so overheads without a center still
            ' load. Every query here takes the job number as the same parameter.
            cmdMaster.Parameters.AddWithValue("@SQJBDocID", DocNumber)
            cmdClosed.Parameters.AddWithValue("@SQJBDocID", DocNumber)
            ' Only close rows whose intType equals 2 are summed, the type that the closed grid
            ' below labels "Part Closed".
            cmdClosed.Parameters.AddWithValue("@SQType", CType(2, PL_JobCloseType))
            cmdInfo.Parameters.AddWithValue("@SQJBDocID", DocNumber)
            cmdClosedDet.Parameters.AddWithValue("@SQJBDocID", DocNumber)
            cmdReversedInfo.Parameters.AddWithValue("@SQJBDocID", DocNumber)
            cmdInfoWIP.Parameters.AddWithValue("@SQJBDocID", DocNumber)
            cmdByProduct.Parameters.AddWithValue("@SQJBDocID", DocNumber)
            cmdWorkCenter.Parameters.AddWithValue("@SQJBDocID", DocNumber)
            cmdInventory.Parameters.AddWithValue("@SQJBDocID", DocNumber)
            cmdLabour.Parameters.AddWithValue("@SQJBDocID", DocNumber)
            cmdMachinery.Parameters.AddWithValue("@SQJBDocID", DocNumber)
            cmdOverheads.Parameters.AddWithValue("@SQJBDocID", DocNumber)

            '---------- LOAD MASTER INFORMATION ----------'
            Using drMaster As SqlDataReader = cmdMaster.ExecuteReader()
                ' The result of Read is not tested. If no master row matches the number, the first
                ' column access throws, and the Catch clears the form.
                drMaster.Read()
                ' The document id read back is also copied into strTempGuid.
                txtDocNumber.Text = drMaster(0)
                strTempGuid = drMaster(0)

                ' A DateTimePicker rejects a Value earlier than its MinDate. The minimum is
                ' therefore lowered first so that an older saved date can be shown; the required
                ' date is handled the same way.
                If CDate(drMaster(1)) < dtpDocDate.MinDate Then
                    dtpDocDate.MinDate = CDate(drMaster(1))
                End If
                dtpDocDate.Value = CDate(drMaster(1))
                If CDate(drMaster(2)) < dtpReqDate.MinDate Then
                    dtpReqDate.MinDate = CDate(drMaster(2))
                End If
                dtpReqDate.Value = CDate(drMaster(2))
                txtReference.Text = drMaster(3)

                ' Without a customer both customer boxes are emptied. Otherwise the second box
                ' shows name and description joined by " - ", for example "C001 - Main customer".
                If drMaster.IsDBNull(4) Then
                    txtCustNameMain.Text = ""
                    txtCustName.Text = ""
                Else
                    txtCustNameMain.Text = drMaster(4)
                    txtCustName.Text = CStr(drMaster(4)) & " - " & CStr(drMaster(7))
                End If

                ' The later status checks compare this numeric Tag with PL_JobStatus. The label
                ' text matters only for the two "CLOSED" checks in the by-product and component
                ' loops.
                lblStatus.Tag = CInt(drMaster(5))

                ' Each status code sets the label text and colour and decides which info group and
                ' buttons appear. Only code 2 shows the closed-summary group, and that group
                ' decides later whether the summary query runs. A code with no Case leaves the
                ' label as it was.
                Select Case CInt(drMaster(5))
                    Case 1
                        lblStatus.Text = "CLOSED"
                        lblStatus.ForeColor = Color.Red
                        bmnuPickList.Enabled = False
                        gbxDocInfo.Visible = True
                        btnJournal.Visible = True
                    Case 2
                        lblStatus.Text = "PARTIALLY CLOSED"
                        lblStatus.ForeColor = Color.Red
                        bmnuPickList.Enabled = False
                        gbxJobClosed.Visible = True
                        btnJournal.Visible = True
                    Case 3
                        lblStatus.Text = "WORK IN PROGRESS"
                        lblStatus.ForeColor = Color.Blue
                        bmnuPickList.Enabled = False
                        gbxDocInfo.Visible = True
                    Case 0
                        lblStatus.Text = "OPEN"
                        lblStatus.ForeColor = Color.Black
                    Case 4
                        lblStatus.Text = "REMOVED"
                        lblStatus.ForeColor = Color.Red
                    Case 5
                        lblStatus.Text = "REVERSED"
                        lblStatus.ForeColor = Color.Red
                        gbxDocInfo.Visible = True
                        btnJournal.Visible = True
                End Select

                ' drMaster(6) is read without a null check, so the job's work-centre code must be
                ' present.
                strWC = drMaster(6)

                drMaster.Close()
            End Using

            ' Fills the document-info labels from the record that matches the status. Closed or
            ' partly closed jobs use the latest close, reversed jobs the reversal record, and jobs
            ' in progress the latest WIP document. Only the close and reversal branches set
            ' lngJournalID; any other status skips all three branches.
            Select Case CInt(lblStatus.Tag)
                Case PL_JobStatus.Closed, PL_JobStatus.PartClosed
                    Using drInfo As SqlDataReader = cmdInfo.ExecuteReader()
                        drInfo.Read()
                        lngJournalID = drInfo(0)
                        lblDocInfoNumber.Text = drInfo(1)
                        lblDocInfoDate.Text = CDate(drInfo(2))
                        drInfo.Close()
                    End Using
                Case PL_JobStatus.Reversed
                    ' Shows the strJBDocID and journal date of the reversal row whose
                    ' strJBDocIDRev is the loaded job.
                    Using drInfo As SqlDataReader = cmdReversedInfo.ExecuteReader()
                        drInfo.Read()
                        lngJournalID = drInfo(0)
                        lblDocInfoNumber.Text = drInfo(1)
                        lblDocInfoDate.Text = CDate(drInfo(2))
                        drInfo.Close()
                    End Using
                Case PL_JobStatus.WIP
                    ' No journal id is set here, because the WIP query returns only the document
                    ' id and date.
                    Using drInfo As SqlDataReader = cmdInfoWIP.ExecuteReader()
                        drInfo.Read()
                        lblDocInfoNumber.Text = drInfo(0)
                        lblDocInfoDate.Text = CDate(drInfo(1))
                        drInfo.Close()
                    End Using
            End Select

            '---------- LOAD CLOSED TAB GRID ----------'
            Dim blnLoadedClosed As Boolean = False
            ' The adapter runs the detail query into a raw table and is disposed once filled. The
            ' rows are then copied one by one into a table with display column names and formatted
            ' values.
            Dim daClosedGrid As New SqlDataAdapter(cmdClosedDet)
            Dim dtClosedGrid As New DataTable
            daClosedGrid.Fill(dtClosedGrid)
            daClosedGrid.Dispose()

            ' Columns added without a type are strings. The three numeric columns are Decimal so
            ' that the subtotal sums below work on numbers.
            Dim dtClosedGridLoad As New DataTable

            dtClosedGridLoad.Columns.Add("Number")
            dtClosedGridLoad.Columns.Add("Description")
            dtClosedGridLoad.Columns.Add("Date")
            dtClosedGridLoad.Columns.Add("Journal ID")
            dtClosedGridLoad.Columns.Add("Location")
            dtClosedGridLoad.Columns.Add("Manufactured Qty", Type.GetType("System.Decimal"))
            dtClosedGridLoad.Columns.Add("Unit Cost", Type.GetType("System.Decimal")) 'Community Project CP2.0.0-36 20191224
            dtClosedGridLoad.Columns.Add("Manufactured Value", Type.GetType("System.Decimal"))
            dtClosedGridLoad.Columns.Add("Status")

            For i = 0 To dtClosedGrid.Rows.Count - 1
                Dim drGrid As DataRow = dtClosedGridLoad.NewRow
                drGrid("Number") = dtClosedGrid.Rows(i)("strPartNumber").ToString
                drGrid("Description") = dtClosedGrid.Rows(i)("strDesc").ToString
                ' Format with "SHORT DATE" turns the journal date into a short date string in the
                ' current culture.
                drGrid("Date") = Format(dtClosedGrid.Rows(i)("dteJournalDate"), "SHORT DATE")
                drGrid("Journal ID") = dtClosedGrid.Rows(i)("lngJourID")
                drGrid("Location") = dtClosedGrid.Rows(i)("strLocation").ToString
                drGrid("Manufactured Qty") = Format(CDec(dtClosedGrid.Rows(i)("decManQtyClosed")), "#,##0.00##")
                drGrid("Unit Cost") = Format(CDec(dtClosedGrid.Rows(i)("decManUnitCost")), "#,##0.00##")
                drGrid("Manufactured Value") = Format(CDec(dtClosedGrid.Rows(i)("decManAmount")), "#,##0.00")
                ' Close type 1 shows as "Closed" and type 2 as "Part Closed"; any other type
                ' leaves the status cell empty.
                Select Case CInt(dtClosedGrid.Rows(i)("intType"))
                    Case 1
                        drGrid("Status") = "Closed"
                    Case 2
                        drGrid("Status") = "Part Closed"
                End Select
                dtClosedGridLoad.Rows.Add(drGrid)
                dtClosedGridLoad.AcceptChanges()
            Next

            ' Binding sets the grid's columns from the display table, so the column-name lookups
            ' below depend on the names added above.
            fgClosed.DataSource = dtClosedGridLoad

            'Get Summary Info for Closed Section.
            If gbxJobClosed.Visible = True Then
                ' Runs only when the closed-summary group is visible. With no close row of the
                ' requested type the aggregates come back NULL and CDate raises, which ends the
                ' load in the Catch.
                Using drClosed As SqlDataReader = cmdClosed.ExecuteReader()
                    drClosed.Read()

                    lblDateLastClosed.Text = CDate(drClosed(0))
                    ' The total quantity is formatted to four decimal places before it is shown.
                    lblTotalQuantitiy.Text = CDec(FormatNumber(drClosed(1), 4))
                    lblTotalAmount.Text = oCurrencyFormat.FormatNumberToCurrency(CDec(drClosed(2)), PL_HomeCurrencyCode)
                    drClosed.Close()
                End Using

                pnlClosed.Visible = True
                blnLoadedClosed = True
            Else
                'Get Summary Info for Writeoff Section.
                Using drClosed As SqlDataReader = cmdInfo.ExecuteReader() 'CP2.0.0-13 20191023
                    ' Here the latest-close query serves only as an existence test. Any close row
                    ' shows the closed panel, and also the part-closed marker unless the status is
                    ' Closed. The info group moves to one of two positions depending on whether
                    ' that panel shows.
                    If drClosed.HasRows Then
                        If CInt(lblStatus.Tag) <> PL_JobStatus.Closed Then
                            lblStatusPartClosed.Visible = True
                        End If
                        pnlClosed.Visible = True
                        blnLoadedClosed = True

                        gbxDocInfo.Location = New Point(417, 54)
                    Else
                        gbxDocInfo.Location = New Point(417, 33)
                    End If
                    drClosed.Close()
                End Using
            End If

            ' Column alignment and subtotals are set up only when one of the branches above showed
            ' the closed panel.
            If blnLoadedClosed = True Then
                Me.fgClosed.Cols("Number").TextAlignFixed = TextAlignEnum.LeftCenter
                Me.fgClosed.Cols("Number").TextAlign = TextAlignEnum.LeftCenter

                Me.fgClosed.Cols("Description").TextAlignFixed = TextAlignEnum.LeftCenter
                Me.fgClosed.Cols("Description").TextAlign = TextAlignEnum.LeftCenter

                Me.fgClosed.Cols("Date").TextAlignFixed = TextAlignEnum.LeftCenter
                Me.fgClosed.Cols("Date").TextAlign = TextAlignEnum.LeftCenter

                Me.fgClosed.Cols("Journal ID").TextAlignFixed = TextAlignEnum.RightCenter
                Me.fgClosed.Cols("Journal ID").TextAlign = TextAlignEnum.RightCenter

                Me.fgClosed.Cols("Location").TextAlignFixed = TextAlignEnum.LeftCenter
                Me.fgClosed.Cols("Location").TextAlign = TextAlignEnum.LeftCenter

                Me.fgClosed.Cols("Manufactured Qty").TextAlignFixed = TextAlignEnum.RightCenter
                Me.fgClosed.Cols("Manufactured Qty").TextAlign = TextAlignEnum.RightCenter
                Me.fgClosed.Cols("Unit Cost").TextAlignFixed = TextAlignEnum.RightCenter
                Me.fgClosed.Cols("Unit Cost").TextAlign = TextAlignEnum.RightCenter

                Me.fgClosed.Cols("Manufactured Value").TextAlignFixed = TextAlignEnum.RightCenter
                Me.fgClosed.Cols("Manufactured Value").TextAlign = TextAlignEnum.RightCenter

                Me.fgClosed.Cols("Status").TextAlignFixed = TextAlignEnum.LeftCenter
                Me.fgClosed.Cols("Status").TextAlign = TextAlignEnum.LeftCenter

                fgClosed.AutoSizeCols()

                ' Existing subtotal rows are cleared before new ones are inserted, so a reload
                ' does not stack totals. Subtotal rows go above their group, and the outline is
                ' drawn in column 0.
                fgClosed.Subtotal(AggregateEnum.Clear)
                fgClosed.SubtotalPosition = SubtotalPositionEnum.AboveData
                fgClosed.Tree.Column = 0
                fgClosed.Tree.Style = TreeStyleFlags.CompleteLeaf

                With fgClosed.Styles(CellStyleEnum.Subtotal0)
                    .BackColor = Color.FromArgb(255, 227, 235, 238)
                    .ForeColor = Color.Black
                    .Font = New Font(Me.Font, FontStyle.Bold)
                End With

                ' Inserts a subtotal row for each group of equal values in column 0, summing grid
                ' columns 5 and 7. The caption is "Total {0}", with {0} replaced by the group
                ' value.
                fgClosed.Subtotal(AggregateEnum.Sum, 0, 0, fgClosed.Cols(5).SafeIndex, "Total {0}")
                fgClosed.Subtotal(AggregateEnum.Sum, 0, 0, fgClosed.Cols(7).SafeIndex, "Total {0}")
                fgClosed.Cols.Fixed = 1
                ' Shows the outline expanded to level 1, then turns drawing back on.
                fgClosed.Tree.Show(1)
                fgClosed.Redraw = True
            End If
            '---------- LOAD BYPRODUCTS TAB ----------'
            flxByProducts.Rows.Count = 1
            ' Setting the row count to 1 keeps only the header row and drops rows left from an
            ' earlier load. Redraw stays off while rows are added and is turned back on in the
            ' Finally block.
            flxByProducts.Redraw = False
            Dim intRowCountByProduct As Integer = 0

            Using drByProduct As SqlDataReader = cmdByProduct.ExecuteReader()
                While drByProduct.Read()
                    Dim r As Row = flxByProducts.Rows.Add

                    ' The counter gives each by-product a line number starting at 1, in the order
                    ' returned, which is by part number.
                    intRowCountByProduct = intRowCountByProduct + 1

                    r.Item(1) = CStr(drByProduct(0))                  'StockCode
                    r.Item(2) = CStr(drByProduct(1))                  'Inv Desciption
                    ' A missing revision date leaves an empty cell instead of a date.
                    If drByProduct.IsDBNull(6) Then
                        r.Item(3) = ""
                    Else
                        r.Item(3) = CDate(drByProduct(6))             'Rev Date
                    End If
                    r.Item(4) = CStr(drByProduct(2))                  'Location
                    r.Item(5) = CStr(drByProduct(7))                  'StockUnit
                    r.Item(6) = CStr(drByProduct(8))                  'STD Unit Cost
                    r.Item(7) = CDec(drByProduct(3))                  'BOM Qty
                    r.Item(8) = CDec(drByProduct(4))                  'Manf Qty
                    ' drByProduct(9) is a count of active BOMs for the part, so any count above
                    ' zero marks the part as having a BOM.
                    If CInt(drByProduct(9)) > 0 Then
                        r.Item(10) = True                               'Has BOM
                    Else
                        r.Item(10) = False                              'Has BOM
                    End If
                    ' Remaining quantity after reversals. The reverse-button check at the end of
                    ' the load tests this column.
                    r.Item(11) = CDec(drByProduct(12))                'To be Manufactured Qty
                    ' A part whose serial-type flag and method flag are both set is marked
                    ' "Unassigned" and flagged in the error column. Every other row gets False in
                    ' that column.
                    If CBool(drByProduct(10)) And CBool(drByProduct(14)) Then
                        r.Item(12) = "Unassigned"
                        r.Item(13) = CBool(drByProduct(10))           'Error
                    Else
                        r.Item(13) = False                            'Error
                    End If
                    r.Item(14) = CBool(drByProduct(11))               'Dimension

                    ' The unit cost of the remaining quantity is value divided by quantity,
                    ' rounded to 4 places: 150.00 / 6 = 25.0000, and 100.00 / 3 = 33.3333. When
                    ' either figure is zero the unit cost is 0 and no division is done.
                    If CDec(drByProduct(12)) = 0 Or CDec(drByProduct(13)) = 0 Then
                        r.Item(15) = 0D
                    Else
                        r.Item(15) = Math.Round(CDec(drByProduct(13)) / CDec(drByProduct(12)), 4)
                    End If
                    r.Item(16) = CDec(drByProduct(13))                'Manf Value
                    ' Columns 19 and 20 hold copies of the remaining quantity and location beside
                    ' the cells that are shown.
                    r.Item(21) = intRowCountByProduct                 'LineNo
                    r.Item(20) = CStr(drByProduct(2))                 'Location
                    r.Item(19) = CDec(drByProduct(12))                'To be Manufactured Qty (Click Total)
                    ' Bin details are filled only when the status label reads "CLOSED". Several
                    ' bins show as "<Multiple>" in column 9, while column 18 keeps the full
                    ' comma-separated code list and column 17 the matching bin ids. A single bin
                    ' code is shown as it is.
                    If lblStatus.Text = "CLOSED" Then
                        r.Item(18) = CStr(drByProduct(15))
                        If CStr(drByProduct(15)).Contains(",") Then
                            r.Item(9) = "<Multiple>"
                        Else
                            r.Item(9) = CStr(drByProduct(15))
                        End If
                        r.Item(17) = CStr(drByProduct(16))
                    End If
                    ' The order document cell is left empty when the by-product row has none.
                    If Not drByProduct.IsDBNull(17) Then 'CP2.0.0-13 20191023
                        r.Item(22) = CStr(drByProduct(17))            'strOrdDocID
                    End If
                End While
                drByProduct.Close()
            End Using

            '---------- LOAD WORK CENTRE TAB ----------'
            flxWorkCentres.Rows.Count = 1
            ' Same reset and redraw handling as the by-product grid.
            flxWorkCentres.Redraw = False

            Using drWorkCentre As SqlDataReader = cmdWorkCenter.ExecuteReader()
                While drWorkCentre.Read()
                    ' Three lists are filled in step: codes for the summary box, descriptions in
                    ' cboWorkCentre and codes in cboWorkCentreSelected. An index in the codes list
                    ' therefore points at the same work centre in the descriptions list.
                    cboWorkCentreSummary.Items.Add(CStr(drWorkCentre(0)))

                    'to populate Work Centre Name in transaction
                    cboWorkCentre.Items.Add(CStr(drWorkCentre(1)))
                    cboWorkCentreSelected.Items.Add(CStr(drWorkCentre(0)))

                    Dim r As Row = flxWorkCentres.Rows.Add
                    r.Item(1) = CStr(drWorkCentre(0))         'WCCode
                    r.Item(2) = CStr(drWorkCentre(1))         'WCDesc
                    r.Item(3) = CStr(drWorkCentre(2))         'WCNotes
                End While
                drWorkCentre.Close()
            End Using

            ' Finds the job's work-centre code in the codes list and selects the same index in the
            ' descriptions box. If the code is not found, FindStringExact returns -1 and nothing
            ' is selected.
            Me.cboWorkCentre.SelectedIndex = Me.cboWorkCentreSelected.FindStringExact(strWC)

            '---------- LOAD COMPONENT TAB ----------'
            flxInventory.Rows.Count = 1
            ' Component rows are numbered from 1 in the order returned, which is by line number.
            flxInventory.Redraw = False
            Dim intRowCountCompInv As Integer = 0

            Using drInventory As SqlDataReader = cmdInventory.ExecuteReader()
                While drInventory.Read()

                    Dim r As Row = flxInventory.Rows.Add
                    intRowCountCompInv = intRowCountCompInv + 1

                    r.Item(1) = CStr(drInventory(9))          'BOM No
                    r.Item(2) = CStr(drInventory(1))          'StockCode
                    r.Item(3) = CStr(drInventory(2))          'Description
                    r.Item(4) = CStr(drInventory(3))          'Location
                    r.Item(5) = CStr(drInventory(8))          'Stock Unit
                    r.Item(6) = CDec(drInventory(4))          'BOM Qty
                    r.Item(7) = CStr(drInventory(0))          'WCCode
                    r.Item(8) = CDec(drInventory(5))          'Manf Qty
                    r.Item(10) = CDec(drInventory(7))         'Total Cost
                    r.Item(11) = CDec(drInventory(6))         'Unit Price
                    ' Same "Unassigned" and error rule as for by-products: both the serial-type
                    ' flag and the method flag must be set.
                    If CBool(drInventory(10)) And CBool(drInventory(14)) Then
                        r.Item(12) = "Unassigned"
                        r.Item(13) = CBool(drInventory(10))   'Error
                    Else
                        r.Item(13) = False
                    End If
                    ' Remaining component quantity after returns and reversals, taken from
                    ' decManQtyRev.
                    r.Item(14) = CDec(drInventory(13))        'Rev Qty
                    r.Item(15) = CInt(drInventory(11))        'LineNo
                    r.Item(16) = CBool(drInventory(12))       'Dimension
                    r.Item(21) = intRowCountCompInv           'RecordNo
                    r.Item(20) = CStr(drInventory(3))         'Location
                    r.Item(19) = CDec(drInventory(5))         'Manf Qty (Click Total)
                    ' Bin details come from the WIP bin records. As with by-products, they are
                    ' filled only when the label reads "CLOSED".
                    If lblStatus.Text = "CLOSED" Then
                        r.Item(18) = CStr(drInventory(15))
                        If CStr(drInventory(15)).Contains(",") Then
                            r.Item(9) = "<Multiple>"
                        Else
                            r.Item(9) = CStr(drInventory(15))
                        End If
                        r.Item(17) = CStr(drInventory(16))
                    End If
                End While
                drInventory.Close()
            End Using

            '---------- LOAD COMPONENT LABOUR ----------' 'Community Project CP2.0.0-36 20200104

            flxLabour.Rows.Count = 1
            ' The labour and machinery grids share one column layout: BOM, code and description,
            ' then hours with their rates, the work centre, the total cost and the three reversal
            ' hour figures.
            flxLabour.Redraw = False

            Using drLabour As SqlDataReader = cmdLabour.ExecuteReader()
                While drLabour.Read()
                    Dim r As Row = flxLabour.Rows.Add

                    r.Item(1) = CStr(drLabour(11))            'BOM No
                    r.Item(2) = CStr(drLabour(1))             'LabCode
                    r.Item(3) = CStr(drLabour(2))             'Description
                    r.Item(4) = CDec(drLabour(3))             'VH
                    r.Item(5) = CDec(drLabour(4))             'MVH
                    r.Item(6) = CDec(drLabour(5))             'VR
                    r.Item(7) = CDec(drLabour(6))             'SH
                    r.Item(8) = CDec(drLabour(7))             'SR
                    r.Item(9) = CDec(drLabour(8))             'BH
                    r.Item(10) = CDec(drLabour(9))            'BR
                    r.Item(11) = CStr(drLabour(0))             'WCCode
                    r.Item(12) = CDec(drLabour(10))             'Total Manf Value (Total Cost)
                    ' Taken from the query's decManVHRev, decManSHRev and decManBHRev columns.
                    r.Item(13) = CDec(drLabour(12))             'Revs VH
                    r.Item(14) = CDec(drLabour(13))             'Revs SH
                    r.Item(15) = CDec(drLabour(14))             'Revs BH
                End While
                drLabour.Close()
            End Using

            '---------- LOAD COMPONENT MACHINERY ----------' 'Community Project CP2.0.0-36 20200104
            flxMachinery.Rows.Count = 1
            ' Same reset and redraw handling as the labour grid.
            flxMachinery.Redraw = False

            Using drMachinery As SqlDataReader = cmdMachinery.ExecuteReader()
                While drMachinery.Read()
                    Dim r As Row = flxMachinery.Rows.Add
                    r.Item(1) = CStr(drMachinery(11))             'BOM No
                    r.Item(2) = CStr(drMachinery(1))             'MachCode
                    r.Item(3) = CStr(drMachinery(2))             'Description
                    r.Item(4) = CDec(drMachinery(3))             'VH
                    r.Item(5) = CDec(drMachinery(4))             'MVH
                    r.Item(6) = CDec(drMachinery(5))             'VR
                    r.Item(7) = CDec(drMachinery(6))             'SH
                    r.Item(8) = CDec(drMachinery(7))             'SR
                    r.Item(9) = CDec(drMachinery(8))             'BH
                    r.Item(10) = CDec(drMachinery(9))             'BR
                    r.Item(11) = CStr(drMachinery(0))             'WCCode
                    r.Item(12) = CDec(drMachinery(10))             'Total Manf Value (Total Cost)
                    r.Item(13) = CDec(drMachinery(12))             'Revs VH
                    r.Item(14) = CDec(drMachinery(13))             'Revs SH
                    r.Item(15) = CDec(drMachinery(14))             'Revs BH
                End While
                drMachinery.Close()
            End Using

            '---------- LOAD COMPONENT OVERHEADS ----------'
            flxOverheads.Rows.Count = 1
            ' Same reset and redraw handling as the other component grids.
            flxOverheads.Redraw = False

            Using drOverheads As SqlDataReader = cmdOverheads.ExecuteReader()
                While drOverheads.Read()
                    Dim r As Row = flxOverheads.Rows.Add

                    r.Item(1) = CStr(drOverheads(12))             'BOM No
                    'Begin Community Project CP2.0.0-36 20191224
                    If drOverheads.IsDBNull(3) Then
                        ' Without a department the GL number is shown as stored. With one, both
                        ' values go to GetAccountNumberForDisplay to build the displayed account.
                        r.Item(2) = CStr(drOverheads(1))
                    Else
                        r.Item(2) = mSysFunctions.GetAccountNumberForDisplay(drOverheads(1), drOverheads(3))                 'GL Number
                    End If
                    'End Community Project CP2.0.0-36 20191224
                    r.Item(3) = CStr(drOverheads(2))             'Description
                    ' The budgeted amount is written to both column 5 and column 9, while column 8
                    ' holds the manufactured amount.
                    r.Item(5) = CDec(drOverheads(5))             'Amount
                    r.Item(6) = CStr(drOverheads(0))             'WCCode
                    r.Item(8) = CDec(drOverheads(6))             'Manf Amount
                    r.Item(9) = CDec(drOverheads(5))             'Amount
                    r.Item(10) = CDec(drOverheads(13))             'Revs Amount

                    ' The center path is built only when a center id exists. It starts at level 1
                    ' and appends levels 2 to 5 with backslashes, skipping null levels, for
                    ' example "North\Plant\Line". Without a center, column 4 gets an empty string
                    ' and column 7 is left unset.
                    Dim strFullCenter As String = ""

                    If Not drOverheads.IsDBNull(4) Then
                        r.Item(7) = drOverheads(4)
                        strFullCenter = CStr(drOverheads(7))
                        ' Reader columns 8 to 11 are the strLvl2 to strLvl5 values of the center.
                        For i = 8 To 11
                            If Not drOverheads.IsDBNull(i) Then strFullCenter = strFullCenter & "\" & CStr(drOverheads(i))
                        Next
                    End If

                    r.Item(4) = CStr(strFullCenter)             'Centers
                End While
                drOverheads.Close()

            End Using

            ' Selects the first summary work centre once all grids are filled.
            cboWorkCentreSummary.SelectedIndex = 0

            'Check if the Document has any Child documents. If yes, then Remove button should not be enabled.
            If CInt(lblStatus.Tag) = PL_JobStatus.Open Then
                'CP2.0.0-13 20191031
                'Begin CP2.0.0-15(p2) 20191002
                Dim cmdChildren As New SqlCommand("SELECT COUNT(strWIPDocID) FROM tblManWIP WHERE strJBDocID = @SQJBDocID", cn)
                cmdChildren.Parameters.AddWithValue("@SQJBDocID", DocNumber)

                Dim intWIP As Integer
                ' Counts the WIP documents that point to this job. Removal is enabled only for an
                ' open job with none.
                intWIP = cmdChildren.ExecuteScalar

                If intWIP = 0 Then
                    btnRemove.Enabled = True
                End If
                'End CP2.0.0-15(p2) 20191002
            ElseIf CInt(lblStatus.Tag) = PL_JobStatus.Closed Then
                ' A closed job can be reversed only while some by-product still has remaining
                ' quantity. The loop starts at 1 to skip the header row and stops at the first
                ' positive value in column 11.
                Dim blnCheckHasRevQty As Boolean = False

                For intRowCount = 1 To Me.flxByProducts.Rows.Count - 1
                    If Me.flxByProducts.Item(intRowCount, 11) > 0D Then
                        blnCheckHasRevQty = True
                        Exit For
                    End If
                Next

                ' When a remaining quantity exists, the reverse button is shown and enabled only
                ' for a user with the MFReverseJobs right. Otherwise this code leaves the button
                ' state untouched.
                If blnCheckHasRevQty = True Then
                    If mSystemVariables.PL_oCurrentUser.MFReverseJobs = True Then
                        btnReverse.Visible = True
                        btnReverse.Enabled = True
                    Else
                        btnReverse.Visible = False
                        btnReverse.Enabled = False
                    End If
                End If
            End If

        Catch ex As Exception
            ' The error is shown, and ClearForm(True) empties the form so a partial load is not
            ' left on screen.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ClearForm(True)
        Finally
            ' Each grid's redraw was turned off during loading and is turned back on here, even
            ' after an error.
            flxByProducts.Redraw = True
            flxWorkCentres.Redraw = True
            flxInventory.Redraw = True
            flxLabour.Redraw = True
            flxMachinery.Redraw = True
            flxOverheads.Redraw = True

            'UNLOCK LOADING EVENTS
            blnLoadBOM = False
            blnLoadByProducts = False
            blnLoadComponent = False

            ' LockDownAfterRecord and the focus calls run after every load attempt, whether it
            ' succeeded or not.
            LockDownAfterRecord()
            SetFocusOnGrids(flxByProducts, True)
            SetFocusOnGrids(flxInventory, True)
            txtCustName.Focus()

            Try
                ' Any error raised while closing the connection is ignored, so it cannot replace
                ' an exception already handled above.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'INTENTIONAL NO ERROR HANDLER
            End Try
        End Try

        ' Runs after the Try block, so totals are recomputed from whatever the grids hold,
        ' including after a failed load has cleared the form.
        CalcSummaryTotals()
    End Sub
#End Region

End Class
End Namespace
