' Loads the transfer document whose number is in lblDocNumber into typed datasets. Each function
' builds parameterised SqlCommands on the form's shared connection cn, fills named tables through
' SqlDataAdapter and returns the filled dataset. lblDocNumber must hold the document number before
' either function is called, and uFillData also reads the location criteria from cboFromLoc. The
' serial queries in both functions keep only items whose serial type has bitPrintInv set to 1.
Imports System.Data.SqlClient
Imports NorreLio.PalComLibDB
Imports C1.Win.C1FlexGrid
Imports Microsoft.Office.Interop

Imports System.Data.Common

Imports GrapeCity.ActiveReports
Imports DevExpress.XtraEditors

Imports NorreLio.PalComLibDB.DB
Imports NorreLio.PalComLibTX.TX
Imports NorreLio.PalComLIBST.ST
Imports NorreLio.PallComLibSt
Imports NorreLio.Palladium.DataAccess.Repository


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvTransfer
    Inherits System.Windows.Forms.Form

#Region "DataFilling"
    ' MO-202410-C703
    '------------------------------------------------
    Private Function uFillData() As dsInvAdj
        Try
            ' The table names passed to Fill below decide which tables of this typed dataset
            ' receive the rows.
            Dim dsAdj As New dsInvAdj


            ' Header and line rows are joined and the columns are aliased (strAdjDocID,
            ' PartNumber, Quantity and so on) so the result fits the adjustment dataset. Bin codes
            ' come from correlated subqueries, so a line whose bin id has no tblInvLocBin row
            ' still appears, with a NULL code. The inner join to tblInv leaves out any line whose
            ' part number is missing there.
            Dim sSQL As New SqlCommand("SELECT tblInvTrfDocDT.strTrfDocID  AS strAdjDocID, tblInvTrfDocDT.intLineNo, tblInvTrfDocDT.strPartNumber AS PartNumber, tblInvTrfDocDT.decQty AS Quantity, tblInv.strDesc AS Description, tblInvTrfDocDT.decUnitCost AS UnitCost, tblInvTrfDocDT.decAmount AS Amount, tblInvTrfDoc.strUserName,lngFromBinId,lngToBinId,strFromBinCode=(SELECT strBinCode FROM tblInvLocBin WHERE lngId=tblInvTrfDocDT.lngFromBinId),strToBinCode=(SELECT strBinCode FROM tblInvLocBin WHERE lngId=tblInvTrfDocDT.lngToBinId) FROM tblInvTrfDoc INNER JOIN tblInvTrfDocDT ON tblInvTrfDoc.strTrfDocID = tblInvTrfDocDT.strTrfDocID INNER JOIN tblInv ON tblInvTrfDocDT.strPartNumber = tblInv.strPartNumber WHERE tblInvTrfDocDT.strTrfDocID = @SQDocNumber ORDER BY tblInvTrfDocDT.intLineNo", cn)
            ' AddWithValue takes its parameter type from the label's string, so the document id is
            ' compared as text.
            sSQL.Parameters.AddWithValue("@SQDocNumber", Me.lblDocNumber.Text)

            ' Serial rows are matched to their line by both document id and line number. The LEFT
            ' JOIN to tblInvSerialExt plus ISNULL yields 0 and an empty dimension when no
            ' extension row exists. The WHERE test on bitPrintInv drops rows with no matching
            ' serial type, so that LEFT JOIN acts as an inner join.
            Dim sSQLSerial As New SqlCommand("SELECT tblInvTrfDocDTSerial.strTrfDocID AS strAdjDocID, " +
                                             "tblInvTrfDocDTSerial.intLineNo, tblInvTrfDocDTSerial.strSerialNumber, " +
                                             "tblInvTrfDocDTSerial.decQty, tblInvTrfDocDTSerial.strUnit, " +
                                             "tblInvTrfDocDTSerial.lngID, tblInvTrfDocDTSerial.bitExpiryDate, " +
                                             "tblInvTrfDocDTSerial.dteExpiryDate, " +
                                             "ISNULL(tblInvSerialExt.bitDimensionExist,0) AS bitDimensionExist, " +
                                             "ISNULL(tblInvSerialExt.strDimension,'') AS strDimension " +
                                             "FROM tblInvTrfDocDTSerial " +
                                             "INNER JOIN tblInvTrfDocDT ON tblInvTrfDocDTSerial.strTrfDocID = " +
                                                "tblInvTrfDocDT.strTrfDocID AND tblInvTrfDocDTSerial.intLineNo = " +
                                                "tblInvTrfDocDT.intLineNo " +
                                             "LEFT JOIN tblInvSerialExt ON tblInvTrfDocDT.strPartNumber = " +
                                                "tblInvSerialExt.strPartNumber AND tblInvTrfDocDTSerial.strSerialNumber = " +
                                                "tblInvSerialExt.strSerialNumber " +
                                             "INNER JOIN tblInv ON " +
                                                "tblInvTrfDocDT.strPartNumber = tblInv.strPartNumber " +
                                             "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = " +
                                                "tblInvSerialTypes.strInvSerialType " +
                                             "WHERE tblInvTrfDocDTSerial.strTrfDocID = @SQDocNumber AND " +
                                             "tblInvSerialTypes.bitPrintInv = 1 " +
                                             "ORDER BY tblInvTrfDocDTSerial.intLineNo", cn)
            ' Each SqlCommand has its own parameter collection, so the document number is added
            ' again here.
            sSQLSerial.Parameters.AddWithValue("@SQDocNumber", Me.lblDocNumber.Text)

            ' The table-valued function receives the location text and is limited to the distinct
            ' parts appearing on this document, so only those parts' rows reach tblInv.
            Dim sSQlHide As New SqlCommand("SELECT * FROM dbo.fnTblInvLocations(@SQLocationCriteria) tblInv WHERE strPartNumber IN (SELECT DISTINCT strPartNumber FROM tblInvTrfDocDT WHERE strTrfDocID = @SQDocNumber)", cn)
            sSQlHide.Parameters.AddWithValue("@SQDocNumber", Me.lblDocNumber.Text)
            sSQlHide.Parameters.AddWithValue("@SQLocationCriteria", Me.cboFromLoc.Text)

            ' SqlDataAdapter.Fill opens cn if it is closed and closes it again afterwards, so the
            ' three fills need no explicit open.
            Dim da As New SqlDataAdapter(sSQL)
            Dim daSerial As New SqlDataAdapter(sSQLSerial)
            Dim daHide As New SqlDataAdapter(sSQlHide)
            da.Fill(dsAdj, "tblAdjust")
            daSerial.Fill(dsAdj, "tblInvAdjDocDTSerial")
            daHide.Fill(dsAdj, "tblInv")

            ' strExtendedDesc holds HTML. Each non-null value is loaded into a temporary
            ' RichEditControl and replaced by its Text, so markup such as paragraph tags is
            ' stripped and only the text remains. NULL values are left as they are. The Using
            ' block disposes one control per converted row.
            For Each row As DataRow In dsAdj.tblInv
                If IsDBNull(row.Item("strExtendedDesc")) = False Then
                    Using ctlTemp As New DevExpress.XtraRichEdit.RichEditControl
                        ctlTemp.HtmlText = CStr(row.Item("strExtendedDesc"))
                        row.Item("strExtendedDesc") = ctlTemp.Text
                    End Using
                End If
            Next
            Return dsAdj

        Catch ex As Exception
            ' Any failure in the queries or in the HTML conversion reaches the caller, and no
            ' partly filled dataset is returned.
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Builds the delivery advice data: one row per transfer line with the header fields repeated,
    ''' plus a separate serial table.
    ''' </summary>
    Private Function uFillDataIBTDelivaryAdvice() As dsIBTDeliverAdvice
        Try
            Dim dsAdj As New dsIBTDeliverAdvice
            ' Unlike uFillData, both bins are inner-joined through the aliases loc1 and loc2, so a
            ' line whose from-bin or to-bin id has no tblInvLocBin row is omitted. The order line
            ' is left-joined by part, intBTOLineNo and the header's order id; without a match,
            ' ISNULL sets both order quantities to 0. For example, if 5 units are delivered
            ' against an order line of 10 with 4 remaining, the row gets decTotalOrderQty 10,
            ' decOpenOrderQty 4 and decDeliveredOrderQty 5. There is no ORDER BY, so line order is
            ' whatever the server returns.
            Dim sSQL As New SqlCommand("SELECT tblInvTrfDoc.strTrfDocID,tblInvTrfDoc.strFromLoc,tblInvTrfDoc.strToLoc," +
                                       "tblInvTrfDoc.dteJournalDate,tblInvTrfDoc.strComment,tblInvTrfDoc.dteRequiredDate,tblInvTrfDoc.decTotal," +
                                       "tblInvTrfDocDT.strTrfDocID,tblInvTrfDocDT.strPartNumber,tblInv.strDesc,tblInvTrfDocDT.decQty," +
                                       "tblInvTrfDocDT.lngFromBinID,loc1.strBinCode AS strFromBinCode,tblInvTrfDocDT.lngToBinID," +
                                       "loc2.strBinCode AS strToBinCode,tblInvTrfDocDT.decUnitCost,tblInvTrfDocDT.decAmount," +
                                       "ISNULL(tblInvTrfOrdDocDT.decQty, 0) AS decTotalOrderQty,ISNULL(tblInvTrfOrdDocDT.decQtyRemaining, 0) AS decOpenOrderQty," +
                                       "tblInvTrfDocDT.decQty AS decDeliveredOrderQty, tblInvTrfDocDT.intLineNo " +
                                       "FROM tblInvTrfDoc " +
                                       "INNER JOIN tblInvTrfDocDT ON tblInvTrfDoc.strTrfDocID = tblInvTrfDocDT.strTrfDocID " +
                                       "INNER JOIN tblInv ON tblInvTrfDocDT.strPartNumber = tblInv.strPartNumber " +
                                       "INNER JOIN tblInvLocBin AS loc1 ON tblInvTrfDocDT.lngFromBinID = loc1.lngID " +
                                       "INNER JOIN tblInvLocBin AS loc2 ON tblInvTrfDocDT.lngToBinID = loc2.lngID " +
                                       "LEFT JOIN tblInvTrfOrdDocDT on tblInvTrfOrdDocDT.strPartNumber = tblInvTrfDocDT.strPartNumber and tblInvTrfOrdDocDT.intLineNo = tblInvTrfDocDT.intBTOLineNo AND tblInvTrfOrdDocDT.strInvTrfOrdDocID = tblInvTrfDoc.strInvTrfOrdDocID " +
                                       "WHERE tblInvTrfDoc.strTrfDocID = @SQDocNumber ", cn)
            sSQL.Parameters.AddWithValue("@SQDocNumber", Me.lblDocNumber.Text)

            ' This is the same serial query as in uFillData, but strTrfDocID keeps its own name to
            ' fit this dataset's serial table.
            Dim sSQLSerial As New SqlCommand("SELECT tblInvTrfDocDTSerial.strTrfDocID, " +
                                             "tblInvTrfDocDTSerial.intLineNo, tblInvTrfDocDTSerial.strSerialNumber, " +
                                             "tblInvTrfDocDTSerial.decQty, tblInvTrfDocDTSerial.strUnit, " +
                                             "tblInvTrfDocDTSerial.lngID, tblInvTrfDocDTSerial.bitExpiryDate, " +
                                             "tblInvTrfDocDTSerial.dteExpiryDate, " +
                                             "ISNULL(tblInvSerialExt.bitDimensionExist,0) AS bitDimensionExist, " +
                                             "ISNULL(tblInvSerialExt.strDimension,'') AS strDimension " +
                                             "FROM tblInvTrfDocDTSerial " +
                                             "INNER JOIN tblInvTrfDocDT ON tblInvTrfDocDTSerial.strTrfDocID = " +
                                                "tblInvTrfDocDT.strTrfDocID AND tblInvTrfDocDTSerial.intLineNo = " +
                                                "tblInvTrfDocDT.intLineNo " +
                                             "LEFT JOIN tblInvSerialExt ON tblInvTrfDocDT.strPartNumber = " +
                                                "tblInvSerialExt.strPartNumber AND tblInvTrfDocDTSerial.strSerialNumber = " +
                                                "tblInvSerialExt.strSerialNumber " +
                                             "INNER JOIN tblInv ON " +
                                                "tblInvTrfDocDT.strPartNumber = tblInv.strPartNumber " +
                                             "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = " +
                                                "tblInvSerialTypes.strInvSerialType " +
                                             "WHERE tblInvTrfDocDTSerial.strTrfDocID = @SQDocNumber AND " +
                                             "tblInvSerialTypes.bitPrintInv = 1 " +
                                             "ORDER BY tblInvTrfDocDTSerial.intLineNo", cn)
            sSQLSerial.Parameters.AddWithValue("@SQDocNumber", Me.lblDocNumber.Text)

            Dim da As New SqlDataAdapter(sSQL)
            Dim daSerial As New SqlDataAdapter(sSQLSerial)
            ' Header and line rows go into tblIBTDelivaryAdvice, and serial rows go into
            ' tblIBTDelivaryAdviceSerial.
            da.Fill(dsAdj, "tblIBTDelivaryAdvice")
            daSerial.Fill(dsAdj, "tblIBTDelivaryAdviceSerial")
            Return dsAdj

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region
End Class
End Namespace
