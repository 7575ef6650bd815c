' Fills the pick list lvwSerialNumbers for one part at one location. It picks one of many SQL
' queries from the form's mode flags, runs it on the shared connection cn, and checks each
' returned row against the serials already entered in the grid flxSerialNumbers. When intType is 1
' the queries read tblInvLotExt; otherwise they read tblInvSerialExt. Flags such as
' blnManReversal, blnWIPReturn, blnPickTicket, blnSalesOrder, blnSalesInvoice, blnConvertingDA and
' the accrual fields choose which source documents' quantities are added or subtracted. The method
' needs strPartNumber, strLocation, strBinIds and the document numbers set on the form before it
' runs, and it tries to close cn when it finishes.
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.DAL
Imports NorreLio.Palladium.BusinessService

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSerialNumbers
    Inherits System.Windows.Forms.Form

#Region " DoSearch "
    ''' <summary>
    ''' Its result is the refilled lvwSerialNumbers list. The list is built from one query, whose
    ''' text and parameters are put together in the If tree below, and each reader row is then
    ''' checked against the rows already in flxSerialNumbers.
    ''' </summary>
    Private Sub DoSearch()

        ' A disabled search box means no search is run, so the list keeps its previous contents.
        If txtSearch.Enabled = False Then
            ' The exit happens before BeginUpdate, so no EndUpdate is owed on this path.
            Exit Sub

        End If

        Try

            ' Set per reader row. True means that serial in that bin is already fully covered by a
            ' grid row, so the row is not offered.
            Dim blnExists As Boolean = False

            ' BeginUpdate is paired with EndUpdate in the Finally block, so the list is redrawn
            ' once, even when the query or a conversion throws.
            lvwSerialNumbers.BeginUpdate()
            ' Old results are cleared before the query runs, so a failed search leaves an empty or
            ' partial list rather than stale rows.
            lvwSerialNumbers.Items.Clear()



            ' cn is shared with the rest of the form. It is opened only when it is not already
            ' open, and the Finally block closes it again.
            If cn.State <> ConnectionState.Open Then cn.Open()

            'INIT COMMAND
            Dim cmd As New SqlCommand
            ' Each branch below sets or extends this text and adds its own extra parameters.
            ' @SQPartNumber and @SQLocation are added once, for every branch, after the tree.
            Dim strSQLString As String = ""

            ' The command runs on the form's shared connection, which is opened just above.
            cmd.Connection = cn

            ' The intType = 1 queries return six columns: number, qty, expiry flag, expiry date,
            ' lngBinId and strBinCode. The other queries return seven, with a dimension column at
            ' index 4 that moves bin id to 5 and bin code to 6. The fill code below indexes
            ' columns to match.
            If intType = 1 Then
                ' The order of these ElseIf tests matters: a manufacturing reversal is matched
                ' before the WIP return and accrual cases are even checked.
                If blnManReversal And TransactionType = TranType.InvManufactureComponents Then
                    ' Nets by-product serial quantities. Rows posted on the job count positive,
                    ' the same part's rows on jobs listed in tblManJobReversed for this job count
                    ' negative, and HAVING keeps serials whose balance stays positive. For
                    ' example, 10 posted and 4 reversed shows 6, while 10 and 10 drops the serial.
                    strSQLString = "SELECT Z.strSerialNumber, " &
                                    "SUM(Z.decQty) AS decQty, " &
                                    "Z.bitExpiryDate, " &
                                    "Z.dteExpiryDate," &
                                    "EXT.lngBinId,strBinCode " &
                                    "FROM (SELECT SRL.strJBDocID, " &
                                    "SRL.strPartNumber, " &
                                    "SRL.strSerialNumber, " &
                                    "SRL.decQty, " &
                                    "SRL.strUnit, " &
                                    "SRL.bitExpiryDate, " &
                                    "SRL.dteExpiryDate, " &
                                    "SRL.intSerialLotType, " &
                                    "INV.strInvSerialType " &
                                    "FROM tblManJobByProdSerial SRL " &
                                    "INNER JOIN tblInv INV ON SRL.strPartNumber = INV.strPartNumber " &
                                    "WHERE SRL.strJBDocID = @SQJBDocID " &
                                    "AND SRL.strPartNumber = @SQPartNumber " &
                                    "UNION ALL " &
                                    "SELECT REV.strJBDocID, " &
                                    "SRL.strPartNumber, " &
                                    "SRL.strSerialNumber, " &
                                    "SRL.decQty * -1 AS decQty, " &
                                    "SRL.strUnit, " &
                                    "SRL.bitExpiryDate, " &
                                    "SRL.dteExpiryDate, " &
                                    "SRL.intSerialLotType, " &
                                    "INV.strInvSerialType " &
                                    "FROM tblManJobReversed REV " &
                                    "INNER JOIN tblManJobByProdSerial SRL ON REV.strJBDocIDRev = SRL.strJBDocID " &
                                    "INNER JOIN tblInv INV ON SRL.strPartNumber = INV.strPartNumber " &
                                    "WHERE REV.strJBDocID = @SQJBDocID " &
                                    "AND SRL.strPartNumber = @SQPartNumber) Z LEFT JOIN tblInvLotExt EXT ON Z.strPartNumber = EXT.strPartNumber AND Z.strSerialNumber = EXT.strLotNumber LEFT JOIN tblInvLocBin ON EXT.lngBinId = tblInvLocBin.lngId " &
                                    "GROUP BY Z.strSerialNumber, " &
                                    "Z.bitExpiryDate, " &
                                    "Z.dteExpiryDate, " &
                                    "EXT.lngBinID, " &
                                    "tblInvLocBin.strBinCode " &
                                    "HAVING SUM(Z.decQty) > 0 " &
                                    "ORDER BY Z.strSerialNumber"

                    ' @SQJBDocID is the job being reversed. The part number is bound after the
                    ' tree, together with every other branch.
                    cmd.Parameters.AddWithValue("@SQJBDocID", strManRevJobNumber)
                ElseIf blnManReversal And TransactionType = TranType.InvManufactureAssembly Then
                    ' Same netting as the components case, but over the job's WIP component
                    ' serials minus the component serials recorded on the reversing jobs. Unit is
                    ' also grouped, so one serial recorded in two units yields two rows.
                    strSQLString = "SELECT Z.strSerialNumber, " &
                                    "SUM(Z.decQty) AS decQty, " &
                                    "Z.bitExpiryDate, " &
                                    "Z.dteExpiryDate," &
                                    "EXT.lngBinId,strBinCode " &
                                    "FROM (SELECT WIP.strJBDocID, " &
                                    "COMP.strPartNumber, " &
                                    "SRL.strSerialNumber, " &
                                    "SRL.decQty, " &
                                    "SRL.strUnit, " &
                                    "SRL.bitExpiryDate, " &
                                    "SRL.dteExpiryDate, " &
                                    "SRL.intSerialLotType, " &
                                    "INV.strInvSerialType " &
                                    "FROM tblManWIP WIP " &
                                    "INNER JOIN tblManWIPCompInv COMP ON WIP.strWIPDocID = COMP.strWIPDocID " &
                                    "INNER JOIN tblManWIPCompInvSerial SRL ON COMP.strWIPDocID = SRL.strWIPDocID AND COMP.intLineNo = SRL.intLineNo " &
                                    "INNER JOIN tblInv INV ON COMP.strPartNumber = INV.strPartNumber " &
                                    "WHERE WIP.strJBDocID = @SQJBDocID " &
                                    "AND COMP.strPartNumber = @SQPartNumber " &
                                    "UNION ALL " &
                                    "SELECT REV.strJBDocID, " &
                                    "COMP.strPartNumber, " &
                                    "SRL.strSerialNumber, " &
                                    "SRL.decQty * -1 AS decQty, " &
                                    "SRL.strUnit, " &
                                    "SRL.bitExpiryDate, " &
                                    "SRL.dteExpiryDate, " &
                                    "SRL.intSerialLotType, " &
                                    "INV.strInvSerialType " &
                                    "FROM tblManJobReversed REV " &
                                    "INNER JOIN tblManJobCompInv COMP ON REV.strJBDocIDRev = COMP.strJBDocID " &
                                    "INNER JOIN tblManJobCompInvSerial SRL ON COMP.strJBDocID = SRL.strJBDocID AND COMP.intLineNo = SRL.intLineNo " &
                                    "INNER JOIN tblInv INV ON COMP.strPartNumber = INV.strPartNumber " &
                                    "WHERE REV.strJBDocID = @SQJBDocID " &
                                    "AND COMP.strPartNumber = @SQPartNumber) Z LEFT JOIN tblInvLotExt EXT ON Z.strPartNumber = EXT.strPartNumber AND Z.strSerialNumber = EXT.strLotNumber LEFT JOIN tblInvLocBin ON EXT.lngBinId = tblInvLocBin.lngId " &
                                    "GROUP BY Z.strSerialNumber, " &
                                    "Z.strUnit, " &
                                    "Z.bitExpiryDate, " &
                                    "Z.dteExpiryDate, " &
                                    "EXT.lngBinId, " &
                                    "strBinCode " &
                                    "HAVING SUM(Z.decQty) > 0 " &
                                    "ORDER BY Z.strSerialNumber"

                    ' Only the job parameter is needed here; this lot version applies no bin
                    ' filter.
                    cmd.Parameters.AddWithValue("@SQJBDocID", strManRevJobNumber)
                ElseIf TransactionType = TranType.InvManufactureAssembly And blnWIPReturn Then
                    ' WIP return: within the job's WIP documents, component lines whose intType
                    ' equals @SQintType are subtracted and all other lines are added. A serial
                    ' issued 5 and returned 2 therefore shows 3, and one issued 5 and returned 5
                    ' is dropped by HAVING.
                    strSQLString = "SELECT Z.strSerialNumber, " &
                                    "SUM(Z.decQty) AS decQty, " &
                                    "Z.bitExpiryDate, " &
                                    "Z.dteExpiryDate, " &
                                    "EXT.lngBinId, " &
                                    "tblInvLocBin.strBinCode " &
                                    "FROM " &
                                    "(SELECT WIP.strJBDocID, " &
                                    "COMP.strPartNumber, " &
                                    "SRL.strSerialNumber, " &
                                    "CASE WHEN COMP.intType = @SQintType THEN SRL.decQty * -1 ELSE SRL.decQty END AS decQty, " &
                                    "SRL.strUnit, " &
                                    "SRL.bitExpiryDate, " &
                                    "SRL.dteExpiryDate, " &
                                    "SRL.intSerialLotType, " &
                                    "INV.strInvSerialType " &
                                    "FROM tblManWIP WIP " &
                                    "INNER JOIN tblManWIPCompInv COMP ON WIP.strWIPDocID = COMP.strWIPDocID " &
                                    "INNER JOIN tblManWIPCompInvSerial SRL ON COMP.strWIPDocID = SRL.strWIPDocID AND COMP.intLineNo = SRL.intLineNo " &
                                    "INNER JOIN tblInv INV ON COMP.strPartNumber = INV.strPartNumber " &
                                    "WHERE WIP.strJBDocID = @SQJBDocID " &
                                    "AND COMP.strPartNumber = @SQPartNumber) Z LEFT JOIN tblInvLotExt EXT ON Z.strPartNumber = EXT.strPartNumber AND Z.strSerialNumber = EXT.strLotNumber LEFT JOIN tblInvLocBin ON EXT.lngBinId = tblInvLocBin.lngId " &
                                    "GROUP BY Z.strSerialNumber, " &
                                    "Z.bitExpiryDate, " &
                                    "Z.dteExpiryDate, " &
                                    "EXT.lngBinID, " &
                                    "tblInvLocBin.strBinCode " &
                                    "HAVING SUM(Z.decQty) > 0 " &
                                    "ORDER BY Z.strSerialNumber"

                    ' The job number comes from strManRevJobNumber here as well, the same field
                    ' the reversal branches use.
                    cmd.Parameters.AddWithValue("@SQJBDocID", strManRevJobNumber)
                    ' @SQintType carries PL_ManufactureWIP.ReturnComponents, which decides the
                    ' sign in the CASE expression.
                    cmd.Parameters.AddWithValue("@SQintType", mEntEnums.PL_ManufactureWIP.ReturnComponents)
                    'Accruals Component Load Serial #s from the DA if configured to Accrue the DA.
                ElseIf intDAAccrualType = 0 And Not String.IsNullOrWhiteSpace(strAccrualDocNumber) Then
                    ' Takes serial quantities from the DA's lines for this part and subtracts any
                    ' quantity already on invoice lines that point back to the same DA line,
                    ' matched per serial. The LEFT JOINs with ISNULL make an uninvoiced serial
                    ' count in full. For example, 6 on the DA and 2 invoiced shows 4.
                    strSQLString = "SELECT Z.strSerialNumber, " &
                                    "(SUM(Z.decQty)-SUM(InvQty)) AS decQty, " &
                                    "Z.bitExpiryDate, " &
                                    "Z.dteExpiryDate,EXT.lngBinId,strBinCode " &
                                    "FROM (SELECT docDA.strOrdDADocID, " &
                                    "DTL.strPartNumber, " &
                                    "SRL.strSerialNumber, " &
                                    "SRL.decQty,Isnull(invSRL.decQty,0) as InvQty, " &
                                    "SRL.strUnit, " &
                                    "SRL.bitExpiryDate, " &
                                    "SRL.dteExpiryDate, " &
                                    "SRL.intSerialLotType, " &
                                    "INV.strInvSerialType " &
                                    "FROM tblOrderDocDA docDA " &
                                    "INNER JOIN tblOrderDocDADT DTL ON docDA.strOrdDADocID = DTL.strOrdDADocID " &
                                    "INNER JOIN tblOrderDocDADTSerial SRL ON DTL.strOrdDADocID = SRL.strOrdDADocID AND DTL.intLineNo = SRL.intLineNo " &
                                    "INNER JOIN tblInv INV ON DTL.strPartNumber = INV.strPartNumber " &
                                    " Left join tblinvoiceDocDT  invDT on  invDT.strOrdDADocID=DTL.strOrdDADocID and invDT.intDALineNo=DTL.intLineNo " &
                                    "LEFT JOIN tblInvoiceDocDTSerial invSRL ON invSRL.strInvDocID=invDT.strInvDocID and invSRL.intLineNo=invDT.intLineNo and invSRL.strSerialNumber=SRL.strSerialNumber   " &
                                    " WHERE docDA.strOrdDADocID = @SQDADocID " &
                                    "AND DTL.strPartNumber = @SQPartNumber) Z  " &
                                    " LEFT JOIN tblInvLotExt EXT ON Z.strPartNumber = EXT.strPartNumber AND Z.strSerialNumber = EXT.strLotNumber LEFT JOIN tblInvLocBin ON EXT.lngBinId = tblInvLocBin.lngId " &
                                    " GROUP BY Z.strSerialNumber, " &
                                    "Z.strUnit, " &
                                    "Z.bitExpiryDate, " &
                                    "Z.dteExpiryDate, " &
                                    "EXT.lngBinId, " &
                                    "strBinCode " &
                                    "HAVING SUM(Z.decQty) > 0 " &
                                    "ORDER BY Z.strSerialNumber"

                    ' Only the DA number is bound here; part and location are bound after the
                    ' tree.
                    cmd.Parameters.AddWithValue("@SQDADocID", strAccrualDocNumber)
                Else
                    ' Inside this Else, pick ticket is tested first, then sales order with
                    ' dimensions, then an invoice being adjusted, and finally the plain stock
                    ' case.
                    If blnPickTicket Then
                        ' Available lot quantity is stock in tblInvLotExt minus what this pick
                        ' ticket has already picked of that lot, counting only tickets that are
                        ' neither cleared nor stock-transferred. For example, 8 on hand and 3
                        ' picked shows 5. A lot with nothing picked keeps 8 through ISNULL, and
                        ' lots at 0 or less are excluded.
                        strSQLString = "SELECT ILE.strLotNumber, " &
                                        "ILE.decQty - ISNULL(Z.decQtyPicked,0) AS decQty, " &
                                        "ILE.bitExpiryDate, " &
                                        "ILE.dteExpiryDate,ILE.lngBinId,strBinCode " &
                                        "FROM tblInvLotExt ILE " &
                                        "LEFT JOIN " &
                                        "(SELECT SRL.strSerialNumber, " &
                                        "SUM(DTL.decQtyPicked) AS decQtyPicked " &
                                        "FROM tblPickTickets HDR " &
                                        "INNER JOIN tblPickTicketsDT DTL ON HDR.strPkTkDocID = DTL.strPkTkDocID " &
                                        "INNER JOIN tblPickTicketsDTSerial SRL ON DTL.strPkTkDocID = SRL.strPkTkDocID AND DTL.intLineNo = SRL.intLineNo " &
                                        "WHERE (HDR.bitCleared = 0) " &
                                        "AND (HDR.bitStockTransferred = 0) " &
                                        "AND (DTL.strPartNumber = @SQPartNumber) " &
                                        "AND (DTL.strLocation = @SQLocation) " &
                                        "AND HDR.strPkTkDocID = @SQstrPkTkDocID " &
                                        "GROUP BY SRL.strSerialNumber) Z " &
                                        "ON ILE.strLotNumber = Z.strSerialNumber LEFT JOIN tblInvLocBin ON ILE.lngBinId = tblInvLocBin.lngId " &
                                        "WHERE (ILE.strPartNumber = @SQPartNumber) " &
                                        "AND (ILE.strLocName = @SQLocation) " &
                                        "AND ((ILE.decQty - ISNULL(Z.decQtyPicked,0)) > 0) " &
                                        "AND (ILE.lngBinId IN (Select Cast(Value as bigint) From dbo.fnSplitStringAsTable(@SQBinId,',')))"
                        ' Limits the picked subtotal to the ticket named by strPickTicketNum.
                        cmd.Parameters.AddWithValue("@SQstrPkTkDocID", strPickTicketNum)
                        ' strBinIds is sent as one string. The query turns it into rows with
                        ' dbo.fnSplitStringAsTable on ',' and casts each Value to bigint, so it
                        ' must hold comma-separated numeric bin ids.
                        cmd.Parameters.AddWithValue("@SQBinId", strBinIds)
                        ' The search is optional: an empty or whitespace box leaves lot numbers
                        ' unfiltered.
                        If Not String.IsNullOrWhiteSpace(txtSearch.Text) Then
                            ' Appended after the bin filter and before the ORDER BY, which is
                            ' added further down.
                            strSQLString &= " AND (ILE.strLotNumber LIKE @SQSearch)"
                            ' The text is wrapped in % on both sides, so it matches anywhere in
                            ' the lot number, and it goes in as a parameter rather than into the
                            ' SQL text.
                            cmd.Parameters.AddWithValue("@SQSearch", "%" & txtSearch.Text & "%")
                        End If

                    ElseIf blnSalesOrder And blnDimensions Then
                        ' Subtracts decQtyRemaining, summed over every uncleared order line for
                        ' this part and location that carries the lot, to give stock not yet
                        ' allocated to open orders. This branch applies no bin filter and binds no
                        ' bin parameter.
                        strSQLString = "SELECT ILE.strLotNumber, " &
                                       "(ILE.decQty - ISNULL(Z.decQtyAllocated,0)) AS decQty, " &
                                       "ILE.bitExpiryDate, " &
                                       "ILE.dteExpiryDate,ILE.lngBinId,strBinCode " &
                                       "FROM tblInvLotExt ILE " &
                                       "LEFT JOIN " &
                                       "(SELECT SRL.strSerialNumber, " &
                                       "SUM(DTL.decQtyRemaining) AS decQtyAllocated " &
                                       "FROM tblOrderDoc HDR " &
                                       "INNER JOIN tblOrderDocDT DTL ON HDR.strOrdDocID = DTL.strOrdDocID " &
                                       "INNER JOIN tblOrderDocDTSerial SRL ON DTL.strOrdDocID = SRL.strOrdDocID AND DTL.intLineNo = SRL.intLineNo " &
                                       "WHERE (HDR.bitCleared = 0) " &
                                       "AND (DTL.strPartNumber = @SQPartNumber) " &
                                       "AND (DTL.strLocation = @SQLocation) " &
                                       "GROUP BY SRL.strSerialNumber) Z " &
                                       "ON ILE.strLotNumber = Z.strSerialNumber LEFT JOIN tblInvLocBin ON ILE.lngBinId = tblInvLocBin.lngId " &
                                       "WHERE (ILE.strPartNumber = @SQPartNumber) " &
                                       "AND (ILE.strLocName = @SQLocation) " &
                                       "AND ((ILE.decQty - ISNULL(Z.decQtyAllocated,0)) > 0)"

                        ' Same optional substring filter as the pick ticket branch.
                        If Not String.IsNullOrWhiteSpace(txtSearch.Text) Then
                            strSQLString &= " AND (ILE.strLotNumber LIKE @SQSearch)"
                            cmd.Parameters.AddWithValue("@SQSearch", "%" & txtSearch.Text & "%")
                        End If
                        'FOR DOC ADJUSTING, select the serial number being adjusted, and return only it
                    ElseIf blnSalesInvoice And blnAdjusting Then
                        ' Adjusting an existing invoice: the quantity this invoice already holds
                        ' for the lot is added back to stock. For example, 2 on hand plus 3 on the
                        ' invoice shows 5, so the invoiced amount can be kept or changed.
                        strSQLString = "SELECT ILE.strLotNumber," &
"ILE.decQty + ISNULL(Z.decQtyPicked, 0) AS decQty," &
"ILE.bitExpiryDate," &
"ILE.dteExpiryDate," &
"ILE.lngBinId," &
"strBinCode " &
"FROM tblInvLotExt ILE " &
        "LEFT JOIN (" &
                        "SELECT SRL.strSerialNumber," &
                                "SRL.decQty AS decQtyPicked " &
                        "FROM tblInvoiceDoc HDR " &
                                "INNER JOIN tblInvoiceDocDT DTL ON HDR.strInvDocID = DTL.strInvDocID " &
                                               "INNER JOIN tblInvoiceDocDTSerial SRL ON DTL.strInvDocID = SRL.strInvDocID AND DTL.intLineNo = SRL.intLineNo " &
                        "WHERE " &
                                               "(DTL.strPartNumber = @SQPartNumber) " &
                                               "AND (DTL.strLocation = @SQLocation) " &
                                "AND HDR.strInvDocID = @SQstrInvDocId" &
                   ") Z ON ILE.strLotNumber = Z.strSerialNumber LEFT JOIN tblInvLocBin ON ILE.lngBinId = tblInvLocBin.lngId " &
"WHERE (ILE.strPartNumber = @SQPartNumber) AND (ILE.strLocName = @SQLocation) " &
"AND ((ILE.decQty + ISNULL(Z.decQtyPicked, 0)) > 0) " &
"AND (ILE.lngBinId IN (SELECT Cast(Value AS BIGINT) " &
                                                                         "FROM dbo.fnSplitStringAsTable(@SQBinId, ',')))"
                        ' strDocNumber names the invoice being adjusted.
                        cmd.Parameters.AddWithValue("@SQstrInvDocID", strDocNumber)
                        ' This branch uses the same comma-separated bin list as the others.
                        cmd.Parameters.AddWithValue("@SQBinId", strBinIds)

                        ' Optional substring filter on the lot number, as in the other lot
                        ' branches.
                        If Not String.IsNullOrWhiteSpace(txtSearch.Text) Then
                            strSQLString &= " AND (ILE.strLotNumber LIKE @SQSearch)"
                            cmd.Parameters.AddWithValue("@SQSearch", "%" & txtSearch.Text & "%")

                        End If

                    Else

                        ' Default lot case: plain on-hand quantity for the part, location and
                        ' listed bins, with no document quantities taken off or added back.
                        strSQLString = "SELECT ILE.strLotNumber, " &
                                       "ILE.decQty, " &
                                       "ILE.bitExpiryDate, " &
                                       "ILE.dteExpiryDate, " &
                                       "ILE.lngBinId, " &
                                       "tblInvLocBin.strBinCode " &
                                       "FROM tblInvLotExt ILE" &
                                       " LEFT JOIN tblInvLocBin ON ILE.lngBinId = tblInvLocBin.lngId " &
                                       "WHERE (ILE.strPartNumber = @SQPartNumber)" &
                                       " AND (ILE.strLocName = @SQLocation)" &
                                       " AND (ILE.lngBinId IN (Select Cast(Value as bigint) From dbo.fnSplitStringAsTable(@SQBinId,','))) AND (ILE.decQty > 0)"

                        ' Optional substring filter; the bin parameter is added after it, and the
                        ' order of adding parameters does not matter.
                        If Not String.IsNullOrWhiteSpace(txtSearch.Text) Then
                            strSQLString &= " AND (ILE.strLotNumber LIKE @SQSearch)"
                            cmd.Parameters.AddWithValue("@SQSearch", "%" & txtSearch.Text & "%")

                        End If
                        ' The bin list is bound after the optional search parameter.
                        cmd.Parameters.AddWithValue("@SQBinId", strBinIds)
                    End If
                    ' Reached only by the four lot branches nested under this Else; the reversal,
                    ' WIP return and accrual lot queries already end with their own ORDER BY.
                    If blnExpiryDate Then
                        ' With expiry tracking, lots are listed earliest expiry first, then by lot
                        ' number.
                        strSQLString &= " ORDER BY ILE.dteExpiryDate, ILE.strLotNumber"
                    Else
                        ' Without expiry tracking, lots are listed by their last update date, then
                        ' by lot number.
                        strSQLString &= " ORDER BY ILE.dteUpdatedDate, ILE.strLotNumber"
                    End If
                End If
            Else
                ' The serial branches mirror the lot ones but join tblInvSerialExt on
                ' strSerialNumber and also return ISNULL(EXT.strDimension,'') as column 4.
                If blnManReversal And TransactionType = TranType.InvManufactureComponents Then
                    ' Same positive-minus-reversed netting of by-product serials as the lot
                    ' version. Dimension is added to the grouping, so one serial with two
                    ' dimension rows would be listed twice.
                    strSQLString = "SELECT Z.strSerialNumber, " &
                                    "SUM(Z.decQty) AS decQty, " &
                                    "Z.bitExpiryDate, " &
                                    "Z.dteExpiryDate, " &
                                    "ISNULL(EXT.strDimension,''), " &
                                    "EXT.lngBinId, " &
                                    "tblInvLocBin.strBinCode " &
                                    "FROM " &
                                    "(	SELECT SRL.strJBDocID, " &
                                    "SRL.strPartNumber, " &
                                    "SRL.strSerialNumber, " &
                                    "SRL.decQty, " &
                                    "SRL.strUnit, " &
                                    "SRL.bitExpiryDate, " &
                                    "SRL.dteExpiryDate, " &
                                    "SRL.intSerialLotType, " &
                                    "INV.strInvSerialType " &
                                    "FROM tblManJobByProdSerial SRL " &
                                    "INNER JOIN tblInv INV ON SRL.strPartNumber = INV.strPartNumber " &
                                    "WHERE SRL.strJBDocID = @SQJBDocID " &
                                    "AND SRL.strPartNumber = @SQPartNumber " &
                                    "UNION ALL " &
                                    "SELECT REV.strJBDocID, " &
                                    "SRL.strPartNumber, " &
                                    "SRL.strSerialNumber, " &
                                    "SRL.decQty * -1 AS decQty, " &
                                    "SRL.strUnit, " &
                                    "SRL.bitExpiryDate, " &
                                    "SRL.dteExpiryDate, " &
                                    "SRL.intSerialLotType, " &
                                    "INV.strInvSerialType " &
                                    "FROM tblManJobReversed REV " &
                                    "INNER JOIN tblManJobByProdSerial SRL ON REV.strJBDocIDRev = SRL.strJBDocID " &
                                    "	INNER JOIN tblInv INV ON SRL.strPartNumber = INV.strPartNumber " &
                                    "WHERE REV.strJBDocID = @SQJBDocID " &
                                    "AND SRL.strPartNumber = @SQPartNumber) Z LEFT JOIN tblInvSerialExt EXT ON Z.strPartNumber = EXT.strPartNumber AND Z.strSerialNumber = EXT.strSerialNumber LEFT JOIN tblInvLocBin ON EXT.lngBinId = tblInvLocBin.lngId " &
                                    "GROUP BY Z.strSerialNumber, " &
                                    "Z.bitExpiryDate, " &
                                    "Z.dteExpiryDate, " &
                                    "EXT.strDimension, " &
                                    "EXT.lngBinId, " &
                                    "tblInvLocBin.strBinCode " &
                                    "HAVING SUM(Z.decQty) > 0 " &
                                    "ORDER BY Z.strSerialNumber"

                    ' Only the job number is bound; no bin filter is applied in this branch.
                    cmd.Parameters.AddWithValue("@SQJBDocID", strManRevJobNumber)
                ElseIf blnManReversal And TransactionType = TranType.InvManufactureAssembly Then
                    ' Unlike the lot version, both the WIP rows and the final result are limited
                    ' to the bins in strBinIds, through SRL.lngBinId and EXT.lngBinId. The
                    ' reversed rows are not bin-filtered inside the union.
                    strSQLString = "SELECT Z.strSerialNumber, " &
                                    "SUM(Z.decQty) AS decQty, " &
                                    "Z.bitExpiryDate, " &
                                    "Z.dteExpiryDate, " &
                                    "ISNULL(EXT.strDimension,''), " &
                                    "EXT.lngBinId, " &
                                    "tblInvLocBin.strBinCode " &
                                    "FROM " &
                                    "(	SELECT WIP.strJBDocID, " &
                                    "COMP.strPartNumber, " &
                                    "SRL.strSerialNumber, " &
                                    "SRL.decQty, " &
                                    "SRL.strUnit, " &
                                    "SRL.bitExpiryDate, " &
                                    "SRL.dteExpiryDate, " &
                                    "SRL.intSerialLotType, " &
                                    "INV.strInvSerialType " &
                                    "FROM tblManWIP WIP " &
                                    "INNER JOIN tblManWIPCompInv COMP ON WIP.strWIPDocID = COMP.strWIPDocID " &
                                    "INNER JOIN tblManWIPCompInvSerial SRL ON COMP.strWIPDocID = SRL.strWIPDocID AND COMP.intLineNo = SRL.intLineNo " &
                                    "INNER JOIN tblInv INV ON COMP.strPartNumber = INV.strPartNumber " &
                                    "WHERE WIP.strJBDocID = @SQJBDocID " &
                                    "AND COMP.strPartNumber = @SQPartNumber " &
                                    "AND (SRL.lngBinId IN (Select Cast(Value as bigint) From dbo.fnSplitStringAsTable(@SQlngBinId,','))) " &
                                    "UNION ALL " &
                                    "SELECT REV.strJBDocID, " &
                                    "COMP.strPartNumber, " &
                                    "SRL.strSerialNumber, " &
                                    "SRL.decQty * -1 AS decQty, " &
                                    "SRL.strUnit, " &
                                    "SRL.bitExpiryDate, " &
                                    "SRL.dteExpiryDate, " &
                                    "SRL.intSerialLotType, " &
                                    "INV.strInvSerialType " &
                                    "FROM tblManJobReversed REV " &
                                    "INNER JOIN tblManJobCompInv COMP ON REV.strJBDocIDRev = COMP.strJBDocID " &
                                    "INNER JOIN tblManJobCompInvSerial SRL ON COMP.strJBDocID = SRL.strJBDocID AND COMP.intLineNo = SRL.intLineNo " &
                                    "INNER JOIN tblInv INV ON COMP.strPartNumber = INV.strPartNumber " &
                                    "WHERE REV.strJBDocID = @SQJBDocID " &
                                    "AND COMP.strPartNumber = @SQPartNumber) Z LEFT JOIN tblInvSerialExt EXT ON Z.strPartNumber = EXT.strPartNumber AND Z.strSerialNumber = EXT.strSerialNumber LEFT JOIN tblInvLocBin ON EXT.lngBinId = tblInvLocBin.lngId " &
                                    "WHERE (EXT.lngBinId IN (Select Cast(Value as bigint) From dbo.fnSplitStringAsTable(@SQlngBinId,','))) " &
                                    "GROUP BY Z.strSerialNumber, " &
                                    "Z.strUnit, " &
                                    "Z.bitExpiryDate, " &
                                    "Z.dteExpiryDate, " &
                                    "EXT.strDimension,EXT.lngBinId, " &
                                    "tblInvLocBin.strBinCode " &
                                    "HAVING SUM(Z.decQty) > 0 " &
                                    "ORDER BY Z.strSerialNumber"

                    ' The reversal job number is shared with the other manufacturing branches.
                    cmd.Parameters.AddWithValue("@SQJBDocID", strManRevJobNumber)
                    ' This branch names its bin parameter @SQlngBinId, so the name must stay in
                    ' step with the text above, not with @SQBinId.
                    cmd.Parameters.AddWithValue("@SQlngBinId", strBinIds)
                ElseIf TransactionType = TranType.InvManufactureAssembly And blnWIPReturn Then
                    ' WIP return for serials: same CASE sign rule as the lot version, with
                    ' dimension added to the output and to the grouping.
                    strSQLString = "SELECT Z.strSerialNumber, " &
                                    "SUM(Z.decQty) AS decQty, " &
                                    "Z.bitExpiryDate, " &
                                    "Z.dteExpiryDate, " &
                                    "ISNULL(EXT.strDimension,''), " &
                                    "EXT.lngBinId, " &
                                    "tblInvLocBin.strBinCode " &
                                    "FROM " &
                                    "(SELECT WIP.strJBDocID, " &
                                    "COMP.strPartNumber, " &
                                    "SRL.strSerialNumber, " &
                                    "CASE WHEN COMP.intType = @SQintType THEN SRL.decQty * -1 ELSE SRL.decQty END AS decQty, " &
                                    "SRL.strUnit, " &
                                    "SRL.bitExpiryDate, " &
                                    "SRL.dteExpiryDate, " &
                                    "SRL.intSerialLotType, " &
                                    "INV.strInvSerialType " &
                                    "FROM tblManWIP WIP " &
                                    "INNER JOIN tblManWIPCompInv COMP ON WIP.strWIPDocID = COMP.strWIPDocID " &
                                    "INNER JOIN tblManWIPCompInvSerial SRL ON COMP.strWIPDocID = SRL.strWIPDocID AND COMP.intLineNo = SRL.intLineNo " &
                                    "INNER JOIN tblInv INV ON COMP.strPartNumber = INV.strPartNumber " &
                                    "WHERE WIP.strJBDocID = @SQJBDocID " &
                                    "AND COMP.strPartNumber = @SQPartNumber) Z LEFT JOIN tblInvSerialExt EXT ON Z.strPartNumber = EXT.strPartNumber AND Z.strSerialNumber = EXT.strSerialNumber LEFT JOIN tblInvLocBin ON EXT.lngBinId = tblInvLocBin.lngId " &
                                    "GROUP BY Z.strSerialNumber, " &
                                    "Z.bitExpiryDate, " &
                                    "Z.dteExpiryDate, " &
                                    "EXT.strDimension, " &
                                    "EXT.lngBinID, " &
                                    "tblInvLocBin.strBinCode " &
                                    "HAVING SUM(Z.decQty) > 0 " &
                                    "ORDER BY Z.strSerialNumber"

                    ' Bound the same way as in the lot WIP return branch.
                    cmd.Parameters.AddWithValue("@SQJBDocID", strManRevJobNumber)
                    ' The ReturnComponents value makes return lines count negative.
                    cmd.Parameters.AddWithValue("@SQintType", mEntEnums.PL_ManufactureWIP.ReturnComponents)
                Else
                    ' Here the accrual case is tested after the pick ticket and sales order cases,
                    ' the reverse of the lot branch order. An open pick ticket or a dimensioned
                    ' sales order therefore takes precedence over an accrual DA for serials.
                    If blnPickTicket Then
                        ' bitExpiryDate is the constant 0, so the fill code shows the current date
                        ' for these rows. dteUpdatedDate matters only for the ordering.
                        strSQLString = "SELECT ISE.strSerialNumber, " &
                                        "(ISE.decQty - ISNULL(Z.decQtyPicked,0)) AS decQty, " &
                                        "0 AS bitExpiryDate, " &
                                        "ISE.dteUpdatedDate, " &
                                        "strDimension,ISE.lngBinId,strBinCode " &
                                        "FROM tblInvSerialExt ISE " &
                                        "LEFT JOIN " &
                                        "(SELECT SRL.strSerialNumber, " &
                                        "SUM(DTL.decQtyPicked) AS decQtyPicked " &
                                        "FROM tblPickTickets HDR " &
                                        "INNER JOIN tblPickTicketsDT DTL ON HDR.strPkTkDocID = DTL.strPkTkDocID " &
                                        "INNER JOIN tblPickTicketsDTSerial SRL ON DTL.strPkTkDocID = SRL.strPkTkDocID AND DTL.intLineNo = SRL.intLineNo " &
                                        "WHERE (HDR.bitCleared = 0) " &
                                        "AND (HDR.bitStockTransferred = 0) " &
                                        "AND (DTL.strPartNumber = @SQPartNumber) " &
                                        "AND (DTL.strLocation = @SQLocation) " &
                                        "AND HDR.strPkTkDocID = @SQPkTkDocID " &
                                        "GROUP BY SRL.strSerialNumber) Z " &
                                        "ON ISE.strSerialNumber = Z.strSerialNumber LEFT JOIN tblInvLocBin ON ISE.lngBinId = tblInvLocBin.lngId " &
                                        "WHERE (ISE.strPartNumber = @SQPartNumber) " &
                                        "AND (ISE.strLocName = @SQLocation) " &
                                        "AND ((ISE.decQty - ISNULL(Z.decQtyPicked,0)) > 0)" &
                                        " AND (ISE.lngBinId IN (Select Cast(Value as bigint) From dbo.fnSplitStringAsTable(@SQBinId,',')))"

                        ' This branch spells the ticket parameter @SQPkTkDocID, unlike the lot
                        ' branch, so the text and this name must match.
                        cmd.Parameters.AddWithValue("@SQPkTkDocID", strPickTicketNum)
                        cmd.Parameters.AddWithValue("@SQBinId", strBinIds)
                        ' Optional substring filter on the serial number.
                        If Not String.IsNullOrWhiteSpace(txtSearch.Text) Then
                            ' This fragment starts directly with AND and no space, so the text
                            ' before it must keep ending in a parenthesis or a space.
                            strSQLString &= "AND (ISE.strSerialNumber LIKE @SQSearch)"
                            ' Matches the text anywhere in the serial number.
                            cmd.Parameters.AddWithValue("@SQSearch", "%" & txtSearch.Text & "%")

                        End If

                        ' Serials with no update date sort as if updated at query time, so they
                        ' normally follow serials with earlier dates.
                        strSQLString &= " ORDER BY ISNULL(ISE.dteUpdatedDate, GETDATE()), ISE.strSerialNumber"
                    ElseIf blnSalesOrder And blnDimensions Then
                        ' Serial stock minus decQtyRemaining on all uncleared order lines for this
                        ' part and location, with no bin filter. The trailing space lets the
                        ' search fragment attach cleanly.
                        strSQLString = "SELECT ISE.strSerialNumber, " &
                                       "(ISE.decQty - ISNULL(Z.decQtyAllocated,0)) AS decQty, " &
                                       "0 AS bitExpiryDate, " &
                                       "ISE.dteUpdatedDate, " &
                                       "strDimension,ISE.lngBinId,strBinCode " &
                                       "FROM tblInvSerialExt ISE " &
                                       "LEFT JOIN " &
                                       "(SELECT SRL.strSerialNumber, " &
                                       "SUM(DTL.decQtyRemaining) AS decQtyAllocated " &
                                       "FROM tblOrderDoc HDR " &
                                       "INNER JOIN tblOrderDocDT DTL ON HDR.strOrdDocID = DTL.strOrdDocID " &
                                       "INNER JOIN tblOrderDocDTSerial SRL ON DTL.strOrdDocID = SRL.strOrdDocID AND DTL.intLineNo = SRL.intLineNo " &
                                       "WHERE (HDR.bitCleared = 0) " &
                                       "AND (DTL.strPartNumber = @SQPartNumber) " &
                                       "AND (DTL.strLocation = @SQLocation) " &
                                       "GROUP BY SRL.strSerialNumber) Z " &
                                       "ON ISE.strSerialNumber = Z.strSerialNumber LEFT JOIN tblInvLocBin ON ISE.lngBinId = tblInvLocBin.lngId " &
                                       "WHERE (ISE.strPartNumber = @SQPartNumber) " &
                                       "AND (ISE.strLocName = @SQLocation) " &
                                       "AND ((ISE.decQty - ISNULL(Z.decQtyAllocated,0)) > 0) "
                        ' Optional substring filter, added before the ORDER BY.
                        If Not String.IsNullOrWhiteSpace(txtSearch.Text) Then
                            strSQLString &= "AND (ISE.strSerialNumber LIKE @SQSearch)"
                            cmd.Parameters.AddWithValue("@SQSearch", "%" & txtSearch.Text & "%")

                        End If
                        ' Same date-then-number ordering as the pick ticket case.
                        strSQLString &= " ORDER BY ISNULL(ISE.dteUpdatedDate, GETDATE()), ISE.strSerialNumber"
                    ElseIf intDAAccrualType = 0 And Not String.IsNullOrWhiteSpace(strAccrualDocNumber) Then
                        ' When not converting, only DA serials that also appear on invoice lines
                        ' for this DA and on the invoice in strDocNumber are listed. When
                        ' converting, only DA serials on no invoice for this DA are listed. Both
                        ' variants filter bins twice, on the DA serial row and on the stock row.
                        If Not blnConvertingDA Then
                            ' The DA serial quantities are summed per serial, unit, expiry,
                            ' dimension and bin. Rows whose stock bin lies outside strBinIds are
                            ' removed by the outer WHERE, which makes the EXT join act like an
                            ' inner join.
                            strSQLString = "SELECT Z.strSerialNumber, SUM(Z.decQty) AS decQty, Z.bitExpiryDate, Z.dteExpiryDate, ISNULL(EXT.strDimension,''), EXT.lngBinId, tblInvLocBin.strBinCode FROM (SELECT docDA.strOrdDADocID, DocDADT.strPartNumber, SRL.strSerialNumber, SRL.decQty, SRL.strUnit, SRL.bitExpiryDate, SRL.dteExpiryDate, SRL.intSerialLotType, INV.strInvSerialType " &
                                        " FROM tblOrderDocDA docDA " &
                                        " INNER JOIN tblOrderDocDADT DocDADT ON docDA.strOrdDADocID = DocDADT.strOrdDADocID " &
                                        " INNER JOIN tblOrderDocDADTSerial SRL ON DocDADT.strOrdDADocID = SRL.strOrdDADocID AND DocDADT.intLineNo = SRL.intLineNo " &
                                        " INNER JOIN tblInv INV ON DocDADT.strPartNumber = INV.strPartNumber " &
                                        " WHERE docDA.strOrdDADocID = @SQDADocID AND DocDADT.strPartNumber = @SQPartNumber AND  (SRL.lngBinId IN (Select Cast(Value as bigint) From dbo.fnSplitStringAsTable(@SQlngBinId,','))) " &
                                        " AND SRL.strSerialNumber in (Select tblInvoiceDocDTSerial.strSerialNumber from tblInvoiceDocDTSerial inner join tblInvoiceDocDT ON tblInvoiceDocDTSerial.strInvDocID = tblInvoiceDocDT.strInvDocID Where tblInvoiceDocDT.strOrdDADocID=@SQDADocID and tblInvoiceDocDT.strInvDocID = @SQInvDocID)) Z " &
                                        " LEFT JOIN tblInvSerialExt EXT ON Z.strPartNumber = EXT.strPartNumber AND Z.strSerialNumber = EXT.strSerialNumber " &
                                        " LEFT JOIN tblInvLocBin ON EXT.lngBinId = tblInvLocBin.lngId WHERE (EXT.lngBinId IN (Select Cast(Value as bigint) From dbo.fnSplitStringAsTable(@SQlngBinId,',')))  GROUP BY Z.strSerialNumber, Z.strUnit, Z.bitExpiryDate, Z.dteExpiryDate, " &
                                        "EXT.strDimension,EXT.lngBinId, tblInvLocBin.strBinCode  HAVING SUM(Z.decQty) > 0 ORDER BY Z.strSerialNumber"
                        Else
                            ' The NOT IN subquery excludes any serial already invoiced from this
                            ' DA, whatever the invoice.
                            strSQLString = "SELECT Z.strSerialNumber, SUM(Z.decQty) AS decQty, Z.bitExpiryDate, Z.dteExpiryDate, ISNULL(EXT.strDimension,''), EXT.lngBinId, tblInvLocBin.strBinCode FROM (SELECT docDA.strOrdDADocID, DocDADT.strPartNumber, SRL.strSerialNumber, SRL.decQty, SRL.strUnit, SRL.bitExpiryDate, SRL.dteExpiryDate, SRL.intSerialLotType, INV.strInvSerialType " &
                                        " FROM tblOrderDocDA docDA " &
                                        " INNER JOIN tblOrderDocDADT DocDADT ON docDA.strOrdDADocID = DocDADT.strOrdDADocID " &
                                        " INNER JOIN tblOrderDocDADTSerial SRL ON DocDADT.strOrdDADocID = SRL.strOrdDADocID AND DocDADT.intLineNo = SRL.intLineNo " &
                                        " INNER JOIN tblInv INV ON DocDADT.strPartNumber = INV.strPartNumber " &
                                        " WHERE docDA.strOrdDADocID = @SQDADocID AND DocDADT.strPartNumber = @SQPartNumber AND  (SRL.lngBinId IN (Select Cast(Value as bigint) From dbo.fnSplitStringAsTable(@SQlngBinId,','))) " &
                                        " AND SRL.strSerialNumber NOT IN (Select tblInvoiceDocDTSerial.strSerialNumber from tblInvoiceDocDTSerial inner join tblInvoiceDocDT ON tblInvoiceDocDTSerial.strInvDocID = tblInvoiceDocDT.strInvDocID Where tblInvoiceDocDT.strOrdDADocID=@SQDADocID )) Z " &
                                        " LEFT JOIN tblInvSerialExt EXT ON Z.strPartNumber = EXT.strPartNumber AND Z.strSerialNumber = EXT.strSerialNumber " &
                                        " LEFT JOIN tblInvLocBin ON EXT.lngBinId = tblInvLocBin.lngId WHERE (EXT.lngBinId IN (Select Cast(Value as bigint) From dbo.fnSplitStringAsTable(@SQlngBinId,',')))  GROUP BY Z.strSerialNumber, Z.strUnit, Z.bitExpiryDate, Z.dteExpiryDate, " &
                                        "EXT.strDimension,EXT.lngBinId, tblInvLocBin.strBinCode  HAVING SUM(Z.decQty) > 0 ORDER BY Z.strSerialNumber"

                        End If
                        ' All three parameters are bound whichever variant was chosen; @SQInvDocID
                        ' is referenced only by the non-converting text.
                        cmd.Parameters.AddWithValue("@SQDADocID", strAccrualDocNumber)
                        cmd.Parameters.AddWithValue("@SQlngBinId", strBinIds)
                        cmd.Parameters.AddWithValue("@SQInvDocID", strDocNumber)

                    Else
                        ' Default serial case: on-hand serial stock for the part, location and
                        ' listed bins, with no document quantities taken off or added back.
                        strSQLString = "SELECT ISE.strSerialNumber, " &
                                       "ISE.decQty, " &
                                       "0 AS bitExpiryDate, " &
                                       "ISE.dteUpdatedDate, " &
                                       "strDimension, ISE.lngBinId, " &
                                       "tblInvLocBin.strBinCode " &
                                       "FROM tblInvSerialExt ISE " &
                                       "LEFT JOIN tblInvLocBin ON ISE.lngBinId = tblInvLocBin.lngId " &
                                       "WHERE (ISE.strPartNumber = @SQPartNumber) " &
                                       "AND (ISE.strLocName = @SQLocation) " &
                                       "AND (ISE.decQty > 0) " &
                                       "AND (ISE.lngBinId IN (Select Cast(Value as bigint) From dbo.fnSplitStringAsTable(@SQBinId,','))) AND (ISE.decQty > 0) "

                        ' Optional substring filter; the text above ends in a space, so this
                        ' fragment joins correctly.
                        If Not String.IsNullOrWhiteSpace(txtSearch.Text) Then
                            strSQLString &= "AND (ISE.strSerialNumber LIKE @SQSearch)"
                            cmd.Parameters.AddWithValue("@SQSearch", "%" & txtSearch.Text & "%")

                        End If
                        ' Ordering is added last, after any search filter, because ORDER BY must
                        ' close the statement.
                        strSQLString &= " ORDER BY ISNULL(ISE.dteUpdatedDate, GETDATE()), ISE.strSerialNumber"
                        ' Bin list for the default serial query.
                        cmd.Parameters.AddWithValue("@SQBinId", strBinIds)

                    End If
                End If
            End If

            ' The final text depends on intType and the mode flags at the moment of the call, so
            ' changing a flag changes the next search.
            cmd.CommandText = strSQLString

            ' Added after the tree so that every branch's text can use them without binding them
            ' itself.
            cmd.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
            cmd.Parameters.AddWithValue("@SQLocation", strLocation)

            ' Using disposes the reader even when a row conversion below throws.
            Using dr As SqlDataReader = cmd.ExecuteReader()

                While dr.Read()
                    ' Loops through all serial numbers that are in stock.
                    ' If there are any that have already been added to the form then, compare the qty. 
                    ' If the Qty is  < then QtyThat # of the serial has already been shipped than
                    ' ignore that one... find the next serial until the Max is found. 
                    ' This is important for Purging and reversing transactions that have been generated with the Serial number options set.

                    blnExists = False
                    ' dcQtyPicked becomes the grid quantity (column 4) of a matching grid row. In
                    ' the ordinary display case it is subtracted from the reader quantity.
                    Dim dcQtyPicked As Decimal = 0
                    ' lcQty becomes grid column 9 minus grid column 4 for a matching row. The pick
                    ' ticket and DA conversion displays add it, and it can be negative.
                    Dim lcQty As Decimal = 0
                    'Check to see if the serial is already in the list with the qty as well. (This handles multiple Rows of the same Serial being used)
                    If CStr(flxSerialNumbers(1, 3)).Length > 0 Then
                        ' Row 0 is the header, so scanning starts at row 1. Column 3 holds the
                        ' serial, 4 the quantity, 9 the second quantity and 17 the bin id. A
                        ' partial match does not exit, so the last matching row sets dcQtyPicked
                        ' and lcQty.
                        For intNext As Integer = 1 To flxSerialNumbers.Rows.Count - 1
                            ' A match needs the same serial, compared case-insensitively through
                            ' CompareMethod.Text, and the same bin id. The same serial in another
                            ' bin is treated as separate stock.
                            If (StrComp(CStr(dr(0)), CStr(flxSerialNumbers(intNext, 3)), CompareMethod.Text) = 0) And (CLng(flxSerialNumbers(intNext, 17)) = CLng(dr("lngBinId"))) Then
                                ' A reader quantity not above the grid quantity means this bin's
                                ' stock of the serial is already fully entered.
                                If CDec(dr(1)) <= CDec(flxSerialNumbers(intNext, 4)) Then
                                    'Is is used up and there is no more.....
                                    If blnConvertingDA Then
                                        ' DA conversion adds grid column 9 before comparing. For
                                        ' example, reader 2, column 4 = 5 and column 9 = 4 gives 6
                                        ' > 5, so the row stays with lcQty = 4 - 5 = -1 and later
                                        ' shows 2 + (-1) = 1.
                                        If (CDec(dr(1)) + CDec(flxSerialNumbers(intNext, 9))) <= CDec(flxSerialNumbers(intNext, 4)) Then
                                            ' Covered even after adding column 9, so the serial is
                                            ' not offered.
                                            blnExists = True
                                            Exit For
                                        Else
                                            ' The grid quantity is kept for the display step.
                                            dcQtyPicked = CDec(flxSerialNumbers(intNext, 4))
                                            lcQty = CDec(flxSerialNumbers(intNext, 9)) - dcQtyPicked
                                            ' Continue For keeps scanning later grid rows, which
                                            ' can still mark the serial as existing or overwrite
                                            ' both quantities.
                                            Continue For
                                        End If
                                    Else
                                        ' Outside DA conversion, a fully covered serial is hidden
                                        ' outright.
                                        blnExists = True
                                        Exit For
                                    End If

                                Else
                                    ' Partly used. For example, reader 5 against grid 2 sets
                                    ' dcQtyPicked = 2, and column 9 = 3 sets lcQty = 1. The
                                    ' ordinary display then shows 5 - 2 = 3, and a pick ticket
                                    ' shows 5 + 1 = 6.
                                    dcQtyPicked = CDec(flxSerialNumbers(intNext, 4))
                                    lcQty = (CDec(flxSerialNumbers(intNext, 9)) - dcQtyPicked)
                                End If
                            End If
                        Next
                    End If
                    ' so now we are after the point in our search where
                    'Qty in stock is >= the Number set in the List as Picked.
                    'If we have  reach  this point in the search then what we are looking for is here.
                    If Not blnExists Then
                        'Adds the item to the Grid.
                        If intType = 0 Then
                            ' used for tab 2 of View/Edit
                            Dim blnKeyExists As Boolean = False
                            ' lstSerialNum holds pairs of serial and part number. A serial is
                            ' hidden only when it is paired with this same part, compared
                            ' case-insensitively, so the same number under another part still
                            ' appears.
                            For Each key As KeyValuePair(Of String, String) In lstSerialNum
                                If (StrComp(key.Key, CStr(dr(0)), CompareMethod.Text) = 0) And (StrComp(key.Value, strPartNumber, CompareMethod.Text) = 0) Then
                                    blnKeyExists = True
                                    Exit For
                                End If
                            Next
                            ' The quantity check above has already passed, so this list is a
                            ' second, separate exclusion used only when intType is 0.
                            If Not blnKeyExists Then
                                ' This path shows the reader quantity unformatted, and neither
                                ' dcQtyPicked nor lcQty is applied to it.
                                With lvwSerialNumbers.Items.Add(CStr(dr(0)))
                                    .SubItems.Add(CStr(CDec(dr(1))))

                                    ' Rows without an expiry date show the current date, formatted
                                    ' with the grid's column 7 format.
                                    If CBool(dr(2)) Then
                                        .SubItems.Add(CDate(dr(3)).ToString(flxSerialNumbers.Cols(7).Format))
                                    Else
                                        .SubItems.Add(Date.Now.ToString(flxSerialNumbers.Cols(7).Format))
                                    End If

                                    ' intType 0 always reads the seven-column serial queries, so
                                    ' column 4 here is strDimension. It is shown only when
                                    ' dimensions are tracked.
                                    If blnDimensions Then
                                        .SubItems.Add(dr(4).ToString())
                                    Else
                                        .SubItems.Add("")
                                    End If
                                    ' Bin code (column 6) goes before bin id (column 5), giving
                                    ' the same column order as the other fill path.
                                    .SubItems.Add(dr(6).ToString())
                                    .SubItems.Add(dr(5).ToString())
                                End With
                            End If
                        Else
                            ' used for tab 1 of View/Edit
                            With lvwSerialNumbers.Items.Add(CStr(dr(0)))
                                ' The displayed quantity depends on the mode. DA conversion adds
                                ' lcQty when it is non-zero, a pick ticket always adds lcQty, and
                                ' every other mode subtracts dcQtyPicked. All use the grid's
                                ' column 4 number format.
                                If blnConvertingDA Then
                                    ' With no matching grid row, lcQty stays 0 and the raw
                                    ' quantity is shown.
                                    If lcQty <> 0 Then
                                        .SubItems.Add(CType(dr(1) + lcQty, Decimal).ToString(flxSerialNumbers.Cols(4).Format))
                                    Else
                                        .SubItems.Add(CType(dr(1), Decimal).ToString(flxSerialNumbers.Cols(4).Format))
                                    End If
                                ElseIf blnPickTicket Then
                                    ' The pick ticket query has already taken this ticket's picked
                                    ' quantity off, and here lcQty is added rather than
                                    ' dcQtyPicked subtracted.
                                    .SubItems.Add(CType(dr(1) + lcQty, Decimal).ToString(flxSerialNumbers.Cols(4).Format))
                                Else
                                    ' dcQtyPicked is 0 when no grid row matched, so unmatched
                                    ' serials show their full reader quantity.
                                    .SubItems.Add(CType(dr(1) - dcQtyPicked, Decimal).ToString(flxSerialNumbers.Cols(4).Format))
                                End If

                                ' Serial queries that return a constant 0 for the flag always fall
                                ' through to the current date.
                                If CBool(dr(2)) Then
                                    .SubItems.Add(CDate(dr(3)).ToString(flxSerialNumbers.Cols(7).Format))
                                Else
                                    .SubItems.Add(Date.Now.ToString(flxSerialNumbers.Cols(7).Format))
                                End If
                                ' This path reads column 4 as lngBinId and 5 as strBinCode, the
                                ' six-column lot layout, so the dimension cell is left blank.
                                .SubItems.Add("")
                                .SubItems.Add(dr(5).ToString())
                                .SubItems.Add(dr(4).ToString())
                            End With
                        End If
                    End If
                End While

                ' CLEANUP
                dr.Close()
            End Using
            ' When expiry dates are tracked, grid column 7 is made read-only. This method never
            ' sets it back to editable.
            If blnExpiryDate Then
                flxSerialNumbers.Cols(7).AllowEditing = False
            End If

        Catch ex As Exception

            ' Any failure, from SQL or from converting a reader value, is reported to the user.
            ' The method then ends normally, keeping whatever rows were added before the error.
            ErrorDialog.Show(ex, Me, False)

        Finally
            ' Runs on every path after BeginUpdate, so the list is redrawn even after an error.
            lvwSerialNumbers.EndUpdate()
            Try
                ' Errors while closing are swallowed so they cannot hide the result of the search
                ' or a failure already reported.
                If cn.State <> ConnectionState.Closed Then cn.Close()

            Catch
            End Try
        End Try

    End Sub
#End Region
End Class
End Namespace
