' Loads one manufacturing work-in-progress document, chosen by the number typed in txtDocNumber,
' into a typed dsManufactureWIP dataset for reporting. Nine SQL queries all filter on that
' document number and run on the form's shared connection cn. Each query's rows are filled into a
' named table of the dataset. Afterwards, each inventory row's extended description is converted
' from HTML to plain text before the dataset is handed back.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufacturePostWIP
    Inherits System.Windows.Forms.Form

#Region "FILL CRYSTAL REPORTS"

    ''' <summary>
    ''' Builds the commands and adapters, fills every table in turn, cleans up descriptions, then
    ''' returns the filled dataset; SqlDataAdapter.Fill opens cn itself if it is closed and closes
    ''' it again afterwards.
    ''' </summary>
    Private Function uFillData() As dsManufactureWIP

        Try
            Dim ds As New dsManufactureWIP

            ' The header is inner-joined to tblManWorkCentre, so a document whose strWCCode has no
            ' work-centre row returns no header row.
            Dim SQL As New SqlCommand("SELECT tblManWIP.strWIPDocID, tblManWIP.strJBDocID, tblManWIP.strWCCode, tblManWorkCentre.strDesc, tblManWIP.dteSystemDate, tblManWIP.dteJournalDate, tblManWIP.strUserName, tblManWIP.intType, tblManWIP.dteRowUpdated FROM tblManWIP INNER JOIN tblManWorkCentre ON tblManWIP.strWCCode = tblManWorkCentre.strWCCode WHERE tblManWIP.strWIPDocID = @SQWIPDocID", cn)
            SQL.Parameters.AddWithValue("@SQWIPDocID", txtDocNumber.Text)

            ' For return lines (intType = 1) the decPostQty column carries the negated return
            ' quantity: decReturnQty 5 is reported as -5, while other lines keep their stored
            ' decPostQty. The inner join to tblInv drops lines whose part number has no inventory
            ' record, and lines come back in intLineNo order.
            Dim SQLInv As New SqlCommand("SELECT tblManWIPCompInv.strWIPDocID, tblManWIPCompInv.intLineNo, tblManWIPCompInv.strPartNumber, tblManWIPCompInv.strDesc, tblManWIPCompInv.strLocation, tblManWIPCompInv.decBOMQty, tblManWIPCompInv.decPostedQty, CASE WHEN tblManWIPCompInv.intType = 1 THEN tblManWIPCompInv.decReturnQty * -1 ELSE tblManWIPCompInv.decPostQty END AS decPostQty, tblManWIPCompInv.decAmount, tblManWIPCompInv.decPostedAmount, tblManWIPCompInv.decPostAmount, tblManWIPCompInv.lngID, tblInv.strStockUnit AS strUnit, tblManWIPCompInv.strBOMNumber, tblManWIPCompInv.intType, tblManWIPCompInv.decReturnQty FROM tblManWIPCompInv INNER JOIN tblInv ON tblManWIPCompInv.strPartNumber = tblInv.strPartNumber WHERE tblManWIPCompInv.strWIPDocID = @SQWIPDocID ORDER BY tblManWIPCompInv.intLineNo", cn)
            SQLInv.Parameters.AddWithValue("@SQWIPDocID", txtDocNumber.Text)

            ' Labour lines apply the same sign rule to all three hour types; for example, an
            ' intType 1 line with decReturnSetupHours 2 shows decPostSetupHours -2. Rows are
            ' ordered by labour code, not line number, and codes missing from tblManLabour are
            ' dropped by the inner join.
            Dim SQLLab As New SqlCommand("SELECT tblManWIPCompLab.strWIPDocID, tblManWIPCompLab.intLineNo, tblManWIPCompLab.strLabCode, tblManLabour.strDesc, tblManWIPCompLab.decVariableHours, tblManWIPCompLab.decVariableRate, tblManWIPCompLab.decSetupHours, tblManWIPCompLab.decSetupRate, tblManWIPCompLab.decBreakdownHours, tblManWIPCompLab.decBreakdownRate, tblManWIPCompLab.decAmount, tblManWIPCompLab.decPostedVariableHours, tblManWIPCompLab.decPostedSetupHours, tblManWIPCompLab.decPostedBreakdownHours, tblManWIPCompLab.decPostedAmount, CASE WHEN tblManWIPCompLab.intType = 1 THEN tblManWIPCompLab.decReturnVariableHours * -1 ELSE tblManWIPCompLab.decPostVariableHours END AS decPostVariableHours, CASE WHEN tblManWIPCompLab.intType = 1 THEN tblManWIPCompLab.decReturnSetupHours * -1 ELSE tblManWIPCompLab.decPostSetupHours END AS decPostSetupHours, CASE WHEN tblManWIPCompLab.intType = 1 THEN tblManWIPCompLab.decReturnBreakdownHours * -1 ELSE tblManWIPCompLab.decPostBreakdownHours END AS decPostBreakdownHours, tblManWIPCompLab.decPostAmount, tblManWIPCompLab.lngID, tblManWIPCompLab.strBOMNumber, tblManWIPCompLab.intType, tblManWIPCompLab.decReturnVariableHours, tblManWIPCompLab.decReturnSetupHours, tblManWIPCompLab.decReturnBreakdownHours FROM tblManWIPCompLab INNER JOIN tblManLabour ON tblManWIPCompLab.strLabCode = tblManLabour.strLabCode WHERE tblManWIPCompLab.strWIPDocID = @SQWIPDocID ORDER BY tblManWIPCompLab.strLabCode", cn)
            SQLLab.Parameters.AddWithValue("@SQWIPDocID", txtDocNumber.Text)

            ' Machinery lines mirror the labour query, joined to tblManMachinery and ordered by
            ' machine code.
            Dim SQLMach As New SqlCommand("SELECT tblManWIPCompMach.strWIPDocID, tblManWIPCompMach.intLineNo, tblManWIPCompMach.strMachCode, tblManMachinery.strDesc, tblManWIPCompMach.decVariableHours, tblManWIPCompMach.decVariableRate, tblManWIPCompMach.decSetupHours, tblManWIPCompMach.decSetupRate, tblManWIPCompMach.decBreakdownHours, tblManWIPCompMach.decBreakdownRate, tblManWIPCompMach.decAmount, tblManWIPCompMach.decPostedVariableHours, tblManWIPCompMach.decPostedSetupHours, tblManWIPCompMach.decPostedBreakdownHours, tblManWIPCompMach.decPostedAmount, CASE WHEN tblManWIPCompMach.intType = 1 THEN tblManWIPCompMach.decReturnVariableHours * -1 ELSE tblManWIPCompMach.decPostVariableHours END AS decPostVariableHours, CASE WHEN tblManWIPCompMach.intType = 1 THEN tblManWIPCompMach.decReturnSetupHours * -1 ELSE tblManWIPCompMach.decPostSetupHours END AS decPostSetupHours, CASE WHEN tblManWIPCompMach.intType = 1 THEN tblManWIPCompMach.decReturnBreakdownHours * -1 ELSE tblManWIPCompMach.decPostBreakdownHours END AS decPostBreakdownHours, tblManWIPCompMach.decPostAmount, tblManWIPCompMach.lngID, tblManWIPCompMach.strBOMNumber, tblManWIPCompMach.intType, tblManWIPCompMach.decReturnVariableHours, tblManWIPCompMach.decReturnSetupHours, tblManWIPCompMach.decReturnBreakdownHours FROM tblManWIPCompMach INNER JOIN tblManMachinery ON tblManWIPCompMach.strMachCode = tblManMachinery.strMachCode WHERE tblManWIPCompMach.strWIPDocID = @SQWIPDocID ORDER BY tblManWIPCompMach.strMachCode", cn)
            SQLMach.Parameters.AddWithValue("@SQWIPDocID", txtDocNumber.Text)

            ' Department and cost centre are left joins, so a line without them still appears with
            ' intDept 0 and a blank description. strCenter joins strLvl1 to strLvl5 with
            ' backslashes and stops at the first blank level; for example, "A", "B" and a blank
            ' third level give "A\B". A blank strLvl1 yields an empty path even if later levels
            ' are filled.
            Dim SQLOH As New SqlCommand("SELECT tblManWIPCompOverhead.strWIPDocID, tblManWIPCompOverhead.intLineNo, tblManWIPCompOverhead.intGLNumber, tblAccounts.strDesc AS strAccDesc, ISNULL(tblManWIPCompOverhead.intDept,0) AS intDept, ISNULL(tblDepartments.strDesc,'') AS strDeptDesc, tblManWIPCompOverhead.uidCenterID, CASE WHEN ISNULL(tblCenters.strLvl1,'') <> '' THEN tblCenters.strLvl1 + CASE WHEN ISNULL(tblCenters.strLvl2,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl2,'') + CASE WHEN ISNULL(tblCenters.strLvl3,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl3,'') + CASE WHEN ISNULL(tblCenters.strLvl4,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl4,'') + CASE WHEN ISNULL(tblCenters.strLvl5,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl5,'') END END END END ELSE '' END strCenter, tblManWIPCompOverhead.decAmount, tblManWIPCompOverhead.decPostedAmount, tblManWIPCompOverhead.decPostAmount, tblManWIPCompOverhead.lngID, tblManWIPCompOverhead.strBOMNumber, tblManWIPCompOverhead.intType, tblManWIPCompOverhead.decIssueAmount, tblManWIPCompOverhead.decReturnAmount FROM tblManWIPCompOverhead INNER JOIN tblAccounts ON tblManWIPCompOverhead.intGLNumber = tblAccounts.intGLNumber LEFT JOIN tblDepartments ON tblManWIPCompOverhead.intDept = tblDepartments.intDept LEFT JOIN tblCenters ON tblManWIPCompOverhead.uidCenterID = tblCenters.uidCenterID WHERE tblManWIPCompOverhead.strWIPDocID = @SQWIPDocID ORDER BY tblManWIPCompOverhead.intGLNumber", cn)
            SQLOH.Parameters.AddWithValue("@SQWIPDocID", txtDocNumber.Text)

            ' Returns one inventory-by-location record for each distinct part and location pair
            ' used on the document's inventory lines, matching strLocation against strLocName.
            Dim SQLInvLoc As New SqlCommand("SELECT * FROM dbo.fnTblInvForLocJoin() tblInv INNER JOIN (SELECT DISTINCT strPartNumber, strLocation FROM tblManWIPCompInv WHERE strWIPDocID = @SQWIPDocID) Z ON tblInv.strPartNumber = Z.strPartNumber AND tblInv.strLocName = Z.strLocation", cn)
            SQLInvLoc.Parameters.AddWithValue("@SQWIPDocID", txtDocNumber.Text)
            SQLInvLoc.Parameters.AddWithValue("@SQLocationCriteria", clCommonFunctions.GetLocationCriteria("tblManWIPCompInv", "strWIPDocID", txtDocNumber.Text, "strLocation", cn))

            ' Serials are tied to their parent line by document, lngWIPID = lngID and line number.
            ' Because the WHERE tests bitPrintInv on a left-joined table, only parts whose serial
            ' type is flagged for printing appear. Parts with no serial type are excluded as well.
            ' Dimension fields default to 0 and '' when no tblInvSerialExt row exists.
            Dim SQLInvSerial As New SqlCommand("SELECT tblManWIPCompInvSerial.*, ISNULL(tblInvSerialExt.bitDimensionExist,0) AS bitDimensionExist, ISNULL(tblInvSerialExt.strDimension,'') AS strDimension FROM tblManWIPCompInvSerial INNER JOIN tblManWIPCompInv ON tblManWIPCompInvSerial.strWIPDocID = tblManWIPCompInv.strWIPDocID AND tblManWIPCompInv.lngID = tblManWIPCompInvSerial.lngWIPID AND tblManWIPCompInvSerial.intLineNo = tblManWIPCompInv.intLineNo LEFT JOIN tblInvSerialExt ON tblManWIPCompInv.strPartNumber = tblInvSerialExt.strPartNumber AND tblManWIPCompInvSerial.strSerialNumber = tblInvSerialExt.strSerialNumber INNER JOIN tblInv ON tblManWIPCompInv.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblManWIPCompInvSerial.strWIPDocID = @SQWIPDocID AND tblInvSerialTypes.bitPrintInv = 1 ORDER BY tblManWIPCompInvSerial.intLineNo", cn)
            SQLInvSerial.Parameters.AddWithValue("@SQWIPDocID", txtDocNumber.Text)

            ' Produces a single row of sums over the document's inventory lines. The sums use the
            ' stored decPostQty rather than the negated return quantities shown per line. If the
            ' document has no lines, the row's values are NULL.
            Dim SQLTotals As New SqlCommand("SELECT SUM(tblManWIPCompInv.decBOMQty) AS decBOMQty, SUM(tblManWIPCompInv.decAmount) AS decAmount, SUM(tblManWIPCompInv.decPostedQty) AS decPostedQty, SUM(tblManWIPCompInv.decPostedAmount) AS decPostedAmount, SUM(tblManWIPCompInv.decPostQty) AS decPostQty, SUM(tblManWIPCompInv.decPostAmount) AS decPostAmount FROM tblManWIPCompInv WHERE tblManWIPCompInv.strWIPDocID = @SQWIPDocID", cn)
            SQLTotals.Parameters.AddWithValue("@SQWIPDocID", txtDocNumber.Text)

            ' The bin code comes from a correlated subquery and is NULL when lngBinId matches no
            ' tblInvLocBin row. The parameter name differs from the other queries, but it holds
            ' the same document number.
            Dim SQLInvBin As New SqlCommand("SELECT strWIPDocID,intLineNo,lngBinId,strBinCode=(SELECT strBinCode FROM tblInvLocBin WHERE lngId=tblManWIPCompInvBin.lngBinId),decQty FROM tblManWIPCompInvBin WHERE strWIPDocID = @SQDocNumber", cn)
            SQLInvBin.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            Dim daManWIP As New SqlDataAdapter(SQL)
            Dim daInv As New SqlDataAdapter(SQLInv)
            Dim daLab As New SqlDataAdapter(SQLLab)
            Dim daMach As New SqlDataAdapter(SQLMach)
            Dim daOH As New SqlDataAdapter(SQLOH)
            Dim daInvLoc As New SqlDataAdapter(SQLInvLoc)
            Dim daInvSerial As New SqlDataAdapter(SQLInvSerial)
            Dim daTotals As New SqlDataAdapter(SQLTotals)
            Dim daInvBin As New SqlDataAdapter(SQLInvBin)

            ' Each Fill adds rows to the dataset table named by its second argument, so these
            ' names must match the tables defined in dsManufactureWIP.
            daManWIP.Fill(ds, "tblManWIP")
            daInv.Fill(ds, "tblManWIPCompInv")
            daLab.Fill(ds, "tblManWIPCompLab")
            daMach.Fill(ds, "tblManWIPCompMach")
            daOH.Fill(ds, "tblManWIPCompOverhead")
            daInvLoc.Fill(ds, "tblInv")
            daInvSerial.Fill(ds, "tblManWIPCompInvSerial")
            daTotals.Fill(ds, "tblManWIPTotals")
            daInvBin.Fill(ds, "tblManWIPCompInvBin")

            ' Extended descriptions are stored as HTML. Loading each one into a RichEditControl
            ' and reading back its Text replaces the value with plain text, so the report shows no
            ' markup. Null descriptions are left untouched.
            For Each p As dsManufactureWIP.tblInvRow In ds.tblInv
                If IsDBNull(p.Item("strExtendedDesc")) = False Then
                    ' The Using block disposes a fresh control for every row, so no editor state
                    ' carries over between descriptions.
                    Using rtfPreview As New DevExpress.XtraRichEdit.RichEditControl
                        rtfPreview.HtmlText = p.Item("strExtendedDesc")
                        p.Item("strExtendedDesc") = rtfPreview.Text
                    End Using
                End If
            Next

            ' Assigning to the function name sets the value the function returns.
            uFillData = ds

        Catch ex As Exception
            ' Any failure in a query, fill or conversion goes back to the caller, so a partly
            ' filled dataset is never returned.
            Throw ex
        End Try

    End Function

#End Region

End Class
End Namespace
