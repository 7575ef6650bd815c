' Part of the inventory assembly form: it recomputes component and assembly cost totals from the
' two grids, and loads typed datasets for the assembly document and its stock pick list from SQL
' Server. It also resolves a part's inventory location, renumbers sequential lot numbers on
' assembled rows, and fetches bin records per grid row. Every query is keyed on lblDocNumber.Text
' and runs over the shared connection cn. flxAssembly rows carry serial data in UserData, which
' the lot renumbering rewrites in place. Bin results go into listComponentInvBinExt or
' listAssembledInvBinExt, tagged with the grid row they belong to.
Imports Palladium.DAL
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid.Util
Imports DevExpress.Utils.Menu
Imports System.ComponentModel
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAssembly : Inherits Form


    ''' <summary>
    ''' Column 10 of each component row is summed with nudAddCosts into nudComponentCosts, and
    ''' column 10 of each assembly row is summed into nudAssemblyCost. When exactly one assembly row
    ''' has a part number in column 0, row 1's cost is forced to equal the component total. Example:
    ''' components at 40 and 60 plus additional costs of 5 give 105; an assembly row at 100 is set
    ''' to 105, and nudAssemblyCost becomes 105.
    ''' </summary>
    Private Sub CalcTotals()

        Try

            ' The flag is cleared before the call, so the pending recalculation of row 1 (column
            ' 2) runs only once each time the flag is set.
            If blnAssemblyRecalc Then
                blnAssemblyRecalc = False
                FlxAfterEditAssembly(flxAssembly.Cols(2).Index, 1, False, False)
            End If

            Dim decComponent As Decimal
            decComponent = 0

            Dim decAssembly As Decimal
            decAssembly = 0

            Dim intAssemblyCount As Integer
            intAssemblyCount = 0

            ' Row 0 is the grid's header row, so data rows start at 1. A column 10 value that CDec
            ' cannot convert raises an exception that the Catch below handles.
            For x = 1 To flxComponent.Rows.Count - 1
                'Component Value has changed
                decComponent = decComponent + CDec(flxComponent(x, 10))

            Next

            'Add Additional Costs to the component Costs
            decComponent = decComponent + nudAddCosts.Value

            'Update the Component Cost Value
            nudComponentCosts.Value = decComponent


            decAssembly = 0
            ' The count only includes rows whose column 0 text is non-empty, but every row's
            ' column 10 amount goes into the sum.
            For intassemblyrowCount As Integer = 1 To flxAssembly.Rows.Count - 1

                If Len(CStr(flxAssembly(intassemblyrowCount, 0))) > 0 Then
                    intAssemblyCount = intAssemblyCount + 1
                End If
                decAssembly = decAssembly + CDec(flxAssembly(intassemblyrowCount, 10))
            Next
            ' With a single assembled item, that item absorbs the full component cost including
            ' additional costs, so both totals stay equal.
            If intAssemblyCount = 1 Then
                'Check if the Cost of the Assembled Item differs from the Component Costs
                If CDec(flxAssembly(intAssemblyCount, 10)) <> decComponent Then
                    flxAssembly(intAssemblyCount, 10) = decComponent
                    ' Runs the assembly grid's edit handling as though the user had changed column
                    ' 10 of row 1. The total is then taken directly from the component figure
                    ' instead of the earlier sum.
                    FlxAfterEditAssembly(flxAssembly.Cols(10).Index, intAssemblyCount, False, False)

                    decAssembly = decComponent

                End If

            End If
            'Update the Assembly cost value
            nudAssemblyCost.Value = decAssembly

        Catch ex As Exception
            ' After any failure the form is cleared, so totals never stay half-updated on screen.
            ErrorDialog.Show(ex, Me, False)
            ClearForm(True)
        End Try

    End Sub


#Region "Data Retrieval"


    ''' <summary>
    ''' Builds the dataset for the assembly document from five adapters sharing cn.
    ''' SqlDataAdapter.Fill opens and closes a closed connection on its own. Only the count query at
    ''' the end needs cn opened explicitly.
    ''' </summary>
    Private Function uFillData() As dsInvAssbly

        Try
            Dim ds As New dsInvAssbly

            '-------------------------------------------------------------------------
            ' Fetch Assembly Details into tblAssembly
            '-------------------------------------------------------------------------

            Dim cmd1 As New SqlCommand("SELECT tblInvAsmDocDT.strAsmDocID, tblInvAsmDocDT.intLineNo, tblInvAsmDocDT.strPartNumber AS PartNumber, " & _
                        "tblInvAsmDocDT.decQty AS Quantity, tblInv.strDesc AS Description, tblInvAsmDocDT.decUnitCost AS UnitCost, " & _
                        "tblInvAsmDocDT.decAmount AS Amount, CASE WHEN tblInvAsmDocDT.bitComponents = 1 THEN 'Assembly Components' ELSE 'Assembled Items' END AS ItemType, tblInvAsmDocDT.strLocName AS LocName " & _
                        "FROM tblInvAsmDocDT INNER JOIN " & _
                        "tblInv ON tblInvAsmDocDT.strPartNumber = tblInv.strPartNumber " & _
                        "WHERE tblInvAsmDocDT.strAsmDocID = @SQDocNumber " & _
                        "ORDER BY tblInvAsmDocDT.intLineNo", cn)
            ' Each command gets its own copy of the document number parameter, because a
            ' SqlParameter cannot belong to two commands.
            cmd1.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)

            '-------------------------------------------------------------------------
            ' Fetch Assembly Serial Number Details into tblAssemblySerial
            '-------------------------------------------------------------------------

            Dim cmd2 As New SqlCommand("SELECT tblInvAsmDocDTSerial.*, ISNULL(tblInvSerialExt.bitDimensionExist,0) AS bitDimensionExist, ISNULL(tblInvSerialExt.strDimension,'') AS strDimension " & _
                 "FROM tblInvAsmDocDTSerial " & _
                 "INNER JOIN tblInvAsmDocDT ON tblInvAsmDocDTSerial.strAsmDocID = tblInvAsmDocDT.strAsmDocID AND tblInvAsmDocDTSerial.intLineNo = tblInvAsmDocDT.intLineNo " & _
                 "LEFT JOIN tblInvSerialExt ON tblInvAsmDocDT.strPartNumber = tblInvSerialExt.strPartNumber AND tblInvAsmDocDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " & _
                 "INNER JOIN tblInv ON tblInvAsmDocDT.strPartNumber = tblInv.strPartNumber " & _
                 "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                 "WHERE tblInvAsmDocDTSerial.strAsmDocID = @SQDocNumber AND tblInvSerialTypes.bitPrintInv = 1 " & _
                 "ORDER BY tblInvAsmDocDTSerial.intLineNo", cn)
            ' The WHERE test on bitPrintInv also drops serial rows whose part has no matching
            ' serial type, even though that table is LEFT JOINed.
            cmd2.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)

            '-------------------------------------------------------------------------
            ' Fetch Assembly Summary into tblAssemblySummary
            '-------------------------------------------------------------------------

            Dim cmd4 As New SqlCommand("SELECT tblInvAsmDocDT.strAsmDocID, tblInvAsmDocDT.intLineNo, tblInvAsmDocDT.strPartNumber as PartNumber, tblInv.strDesc AS [Description], " & _
                                        "CASE WHEN tblInvAsmDocDT.bitComponents = 1 THEN 'Assembly Components' ELSE 'Assembled Items' END AS ItemType, " & _
                                        "ISNULL(tblInvBOM.intQtyToUse, 0) AS EcoQuantity, tblInvAsmDocDT.decUnitCost AS EcoUnitCost, ISNULL((tblInvBOM.intQtyToUse * tblInvAsmDocDT.decUnitCost), 0) AS EcoAmount, " & _
                                        "ISNULL(tblInvBOM.intQtyToUse, 0) / (SELECT intBOMQty FROM tblInv WHERE strPartNumber = (SELECT strPartNumber FROM tblInvAsmDocDT WHERE bitComponents = 0 AND strAsmDocID = @SQDocNumber)) AS BaseQuantity, " & _
                                        "tblInvAsmDocDT.decUnitCost AS BaseUnitCost, ISNULL((tblInvBOM.intQtyToUse * tblInvAsmDocDT.decUnitCost), 0) / (SELECT intBOMQty FROM tblInv WHERE strPartNumber = (SELECT strPartNumber FROM tblInvAsmDocDT WHERE bitComponents = 0 AND strAsmDocID = @SQDocNumber)) AS BaseAmount, " & _
                                        "(SELECT intBOMQty FROM tblInv WHERE strPartNumber = (SELECT strPartNumber FROM tblInvAsmDocDT WHERE bitComponents = 0 AND strAsmDocID = @SQDocNumber)) AS BOMQty " & _
                                        "FROM tblInvAsmDocDT INNER JOIN tblInv ON tblInvAsmDocDT.strPartNumber = tblInv.strPartNumber LEFT OUTER JOIN tblInvBOM ON tblInvAsmDocDT.strPartNumber = tblInvBOM.strPartItemNumber AND tblInvBOM.strPartNumber = (SELECT strPartNumber FROM tblInvAsmDocDT WHERE bitComponents = 0 AND strAsmDocID = @SQDocNumber) WHERE tblInvAsmDocDT.strAsmDocID = @SQDocNumber " & _
                                        "ORDER BY tblInvAsmDocDT.intLineNo", cn)
            ' Eco values use the BOM quantity per assembled unit; Base values divide by the
            ' assembled item's intBOMQty. Example: intQtyToUse 6, unit cost 2.50, intBOMQty 3
            ' gives EcoAmount 15, BaseQuantity 2, BaseAmount 5. The scalar subqueries pick the
            ' single line with bitComponents = 0.
            cmd4.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)

            '-------------------------------------------------------------------------
            ' Find Item Images
            '-------------------------------------------------------------------------

            Dim cmd5 As New SqlCommand("SELECT * FROM tblInv WHERE strPartNumber IN (SELECT DISTINCT strPartNumber FROM tblInvAsmDocDT WHERE strAsmDocID = @SQDocNumber)", cn)
            ' Loads complete tblInv rows for every distinct part on the document, components and
            ' assembled items alike.
            cmd5.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)

            '-------------------------------------------------------------------------
            ' Fetch Assembly Bin Details into tblAssemblyBin
            '-------------------------------------------------------------------------

            Dim cmd6 As New SqlCommand("SELECT strAsmDocID,intLineNo,lngBinId,strBinCode=(SELECT strBinCode FROM tblInvLocBin WHERE lngId=tblInvAsmDocDTBin.lngBinId),decQty " & _
                                       "FROM tblInvAsmDocDTBin " & _
                                       "WHERE strAsmDocID = @SQDocNumber", cn)
            ' The bin code is looked up per row from tblInvLocBin by lngBinId. Lines of both kinds
            ' are included because there is no bitComponents filter.
            cmd6.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)

            Dim da1 As New SqlDataAdapter(cmd1)
            Dim da2 As New SqlDataAdapter(cmd2)
            Dim da4 As New SqlDataAdapter(cmd4)
            Dim da5 As New SqlDataAdapter(cmd5)
            Dim da6 As New SqlDataAdapter(cmd6)


            ' ---------------------------------------------------
            '       Check if distinct assemblies exist
            ' ---------------------------------------------------

            Dim cmd7 As New SqlCommand("SELECT ISNULL(COUNT(*), 0) FROM tblInvAsmDocDT WHERE bitComponents = 0 AND strAsmDocID = @SQDocNumber", cn)
            cmd7.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)
            ' ExecuteScalar needs an open connection, unlike Fill. The connection is closed again
            ' so the Fill calls below manage it themselves.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' COUNT(*) always returns a row, so the result is the number of assembled-item lines,
            ' zero when there are none.
            Dim blnAssemblyExist As Integer = cmd7.ExecuteScalar
            If cn.State <> ConnectionState.Closed Then cn.Close()

            da1.Fill(ds, "tblAssembly")
            da2.Fill(ds, "tblInvAsmDocDTSerial")
            ' The summary query's subqueries select the one assembled-item part. With more than
            ' one such line SQL Server would reject the subquery, and with none the Base columns
            ' would be NULL. The table is therefore filled only when exactly one exists.
            If blnAssemblyExist = 1 Then da4.Fill(ds, "tblAssemblySummary")
            da5.Fill(ds, "tblInv")
            da6.Fill(ds, "tblInvAsmDocDTBin")

            Return ds

        Catch ex As Exception
            ' Failures pass unchanged to the caller; nothing is shown here.
            Throw ex
        End Try

    End Function


#End Region

    ''' <summary>
    ''' Builds the stock pick list dataset: the document header, component lines only (bitComponents
    ''' = 1), their printable serial rows, per-location inventory rows and bin rows. Extended
    ''' descriptions in the inventory rows are then converted from HTML to plain text.
    ''' </summary>
    Private Function uFillDataStockList() As dsInvAssblyStockPick

        Try
            Dim ds As New dsInvAssblyStockPick

            '-------------------------------------------------------------------------
            ' Fetch Assembly Details into tblAssembly
            '-------------------------------------------------------------------------

            Dim cmd1 As New SqlCommand("SELECT strAsmDocID, dteJournalDate, strComment " & _
                                       "FROM tblInvAsmDoc " & _
                                       "WHERE tblInvAsmDoc.strAsmDocID = @SQDocNumber", cn)
            cmd1.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)

            '-------------------------------------------------------------------------
            ' Fetch Assembly Details and Summation for Items into tblAssembly
            '-------------------------------------------------------------------------

            Dim cmd2 As New SqlCommand("SELECT tblInvAsmDocDT.strAsmDocID, tblInvAsmDocDT.intLineNo, tblInvAsmDocDT.strPartNumber, tblInv.strDesc, " & _
                                       "tblInvAsmDocDT.decQty, tblInv.strSellUnit, tblInvAsmDocDT.strLocName " & _
                                       "FROM tblInvAsmDocDT INNER JOIN tblInv ON " & _
                                       "tblInvAsmDocDT.strPartNumber = tblInv.strPartNumber " & _
                                       "WHERE tblInvAsmDocDT.strAsmDocID = @SQDocNumber AND tblInvAsmDocDT.bitComponents = 1 " & _
                                       "ORDER BY tblInvAsmDocDT.intLineNo", cn)
            cmd2.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)

            '-------------------------------------------------------------------------
            ' Fetch Assembly Serial Number Details into tblAssemblySerial
            '-------------------------------------------------------------------------

            Dim cmd3 As New SqlCommand("SELECT tblInvAsmDocDTSerial.*, ISNULL(tblInvSerialExt.bitDimensionExist,0) AS bitDimensionExist, ISNULL(tblInvSerialExt.strDimension,'') AS strDimension " & _
                 "FROM tblInvAsmDocDTSerial " & _
                 "INNER JOIN tblInvAsmDocDT ON tblInvAsmDocDTSerial.strAsmDocID = tblInvAsmDocDT.strAsmDocID AND tblInvAsmDocDTSerial.intLineNo = tblInvAsmDocDT.intLineNo " & _
                 "LEFT JOIN tblInvSerialExt ON tblInvAsmDocDT.strPartNumber = tblInvSerialExt.strPartNumber AND tblInvAsmDocDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " & _
                 "INNER JOIN tblInv ON tblInvAsmDocDT.strPartNumber = tblInv.strPartNumber AND tblInvAsmDocDT.bitComponents = 1 " & _
                 "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                 "WHERE tblInvAsmDocDTSerial.strAsmDocID = @SQDocNumber AND tblInvSerialTypes.bitPrintInv = 1 " & _
                 "ORDER BY tblInvAsmDocDTSerial.intLineNo", cn)
            cmd3.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)

            '-------------------------------------------------------------------------
            ' Find Item Images
            '-------------------------------------------------------------------------

            Dim cmd4 As New SqlCommand("SELECT DISTINCT tblInv.* FROM tblInvAsmDocDT INNER JOIN dbo.fnTblInvForLocJoin() tblInv ON tblInvAsmDocDT.strPartNumber = tblInv.strPartNumber AND tblInvAsmDocDT.strLocName = tblInv.strLocName WHERE strAsmDocID = @SQDocNumber AND bitComponents = 1", cn)

            ' Joining on both part number and location makes each component's inventory row match
            ' the location it is picked from. DISTINCT removes repeats when a part appears on
            ' several lines at the same location.
            cmd4.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)

            '-------------------------------------------------------------------------
            ' Fetch Assembly Bin Details into tblAssemblyBin
            '-------------------------------------------------------------------------

            Dim cmd5 As New SqlCommand("SELECT strAsmDocID,intLineNo,lngBinId,strBinCode=(SELECT strBinCode FROM tblInvLocBin WHERE lngId=tblInvAsmDocDTBin.lngBinId),decQty " & _
                                       "FROM tblInvAsmDocDTBin " & _
                                       "WHERE strAsmDocID = @SQDocNumber", cn)
            cmd5.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)


            Dim da1 As New SqlDataAdapter(cmd1)
            Dim da2 As New SqlDataAdapter(cmd2)
            Dim da3 As New SqlDataAdapter(cmd3)
            Dim da4 As New SqlDataAdapter(cmd4)
            Dim da5 As New SqlDataAdapter(cmd5)

            da1.Fill(ds, "tblAssembly")
            da2.Fill(ds, "tblAssemblyDT")
            da3.Fill(ds, "tblInvAsmDocDTSerial")
            da4.Fill(ds, "tblInv")
            ' Bin rows are not limited to component lines, so assembled-item bins are loaded as
            ' well.
            da5.Fill(ds, "tblInvAsmDocDTBin")

            'Replace the extended description data to remove all the html tags
            For Each row As dsInvAssblyStockPick.tblInvRow In ds.tblInv
                ' Setting HtmlText and reading Text back yields plain text. A new control per row
                ' is disposed by the Using block, and null descriptions are left as they are.
                If Not IsDBNull(row.Item("strExtendedDesc")) Then
                    Using rtb As New DevExpress.XtraRichEdit.RichEditControl
                        rtb.HtmlText = row.Item("strExtendedDesc")
                        row.Item("strExtendedDesc") = rtb.Text
                    End Using
                End If
            Next

            Return ds

        Catch ex As Exception

            Throw ex

        End Try

    End Function


    ''' <summary>
    ''' Returns the location to use for a part matched by part number, bar code or second bar code,
    ''' limited to active rows of intType 1. When tblUsers is empty, the part's default (bitDefault
    ''' = 1) location is used. Otherwise the user's default location is used unless it is missing or
    ''' inactive for the part, in which case the default applies. Example: the user's location
    ''' "Main" is inactive for the part, so the bitDefault location is returned, or "" if none. When
    ''' no part matches, ExecuteScalar returns Nothing and that is returned. Errors yield "".
    ''' </summary>
    Private Function FetchInvLocation(ByVal strPartNumber As String) As String

        Dim retval As String = ""
        Dim blnConnOpen As Boolean = False

        Try

            ' Records whether the caller already had cn open, so the Finally block closes it only
            ' if this method opened it.
            If cn.State = ConnectionState.Open Then
                blnConnOpen = True
            Else
                cn.Open()
            End If

            Dim cmd As New SqlCommand("SELECT ISNULL(CASE WHEN ISNULL((SELECT COUNT(strUserName) FROM tblUsers),0) = 0 THEN ISNULL((SELECT EXT.strLocName FROM tblInvExt EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') ELSE CASE WHEN ISNULL(IE.bitInactive,0) = 1 OR IE.strLocName IS NULL THEN ISNULL((SELECT EXT.strLocName FROM tblInvExt EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') ELSE IE.strLocName END END,'') " & _
                                "FROM tblInv INV LEFT JOIN tblInvExt IE ON INV.strPartNumber = IE.strPartNumber AND IE.strLocName = @SQDefLocName " & _
                                      "WHERE (INV.strPartNumber = @SQPartNumber OR INV.strBarCode = @SQPartNumber OR INV.strBarCode2 = @SQPartNumber) AND (INV.intType = 1) AND (INV.bitInactive = 0)", cn)
            cmd.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
            cmd.Parameters.AddWithValue("@SQDefLocName", PL_oCurrentUser.DefaultInvLocation)

            retval = cmd.ExecuteScalar

        Catch
            'Dont throw exception since another procedure is running parallel to this procedure
        Finally
            ' The close has its own Try, so a failure while closing cannot escape the Finally
            ' block and replace the return value.
            Try
                If blnConnOpen = False AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        Return retval

    End Function


    ''' <summary>
    ''' Processes assembly rows flagged in column 12 whose column 11 reads "Assigned". Their
    ''' UserData serial list is renumbered when the serial type is lot-sequential (SerialLotType 1)
    ''' and auto-creates lot numbers. Lots are made consecutive and kept ahead of the system's next
    ''' lot number, or of the last lot on an earlier row for the same part. Changes are written into
    ''' the clSerialNumbers objects in place. The optional transaction is passed to every lot
    ''' lookup.
    ''' </summary>
    Private Sub UpdateSerialNumbersIfRequired(Optional trans As SqlTransaction = Nothing)
        Dim i As Integer
        For i = 1 To flxAssembly.Rows.Count - 1
            If flxAssembly(i, 12) = True AndAlso CStr(flxAssembly(i, 11)) = "Assigned" Then
                ' Row 1 has no earlier rows to follow, so it is compared only with the system's
                ' next lot number.
                If i = 1 Then
                    'First Assembly Item check for lot number sequential
                    Dim li As clSerialNumbers = CType(flxAssembly.Rows(i).UserData, clSerialNumbers)
                    'Check if lot sequential
                    If li(0).SerialLotType = 1 Then
                        'Get the latest next lot number
                        Dim dt As DataTable = clInvLotNumber.GetLatestNextLotNumber(li(li.Count - 1).InvSerialType, trans, flxAssembly(i, 0))
                        ' Lot sequences can only be compared when the serial type auto-creates lot
                        ' numbers; otherwise the numbers are left as assigned.
                        If dt.Rows(0)("bitAutoCreateLotNumber") = True Then
                            ' Example: intNextLotNumber is 50 and the row holds lots numbered 47,
                            ' 48, 49; 50 exceeds 47, so they become 50, 51, 52. Had they started
                            ' at 50 or higher they would stay.
                            Dim intStartSequenceNum As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(li(0).SerialNumber, dt.Rows(0)("intFormat"))
                            'Check if intStartSequenceNum > intNextLotNumber, if yes set intNextLotNumber
                            If dt.Rows(0)("intNextLotNumber") <= intStartSequenceNum Then
                                'No need to assign lot numbers, assigned lot numbers are ahead of system allowed lot numbers
                            Else
                                'Change in lot numbers

                                'Assign new lot numbers
                                For counter = 0 To li.Count - 1
                                    Dim intSeqNum As Integer

                                    If counter = 0 Then
                                        intSeqNum = dt.Rows(0)("intNextLotNumber")
                                    Else
                                        ' Each lot after the first takes the number part of the
                                        ' lot just rewritten plus one, so the list ends up
                                        ' strictly consecutive.
                                        intSeqNum = clInvLotNumber.GetNumberPartFromCreatedLotNumber(li(counter - 1).SerialNumber, dt.Rows(0)("intFormat"))
                                        intSeqNum += 1
                                    End If
                                    li(counter).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(dt.Rows(0)("intFormat"), intSeqNum, Nothing)
                                Next

                            End If
                        End If
                    End If
                End If
                If i > 1 Then
                    'Not a first row
                    'Loop rows above this row and check what is the lot number assigned
                    'to same part. Then set this rows assigned lot number ahead of 
                    'above row.
                    Dim strPartNum As String = flxAssembly(i, 0)
                    Dim intStartSequenceNum As Integer = 0
                    ' Every earlier row with the same part and "Assigned" status is checked. A
                    ' later match overwrites intStartSequenceNum, so the nearest such row above
                    ' wins, using the number part of its last lot.
                    For y = 1 To i - 1
                        If strPartNum = flxAssembly(y, 0) AndAlso CStr(flxAssembly(y, 11)) = "Assigned" Then
                            Dim li As clSerialNumbers = CType(flxAssembly.Rows(y).UserData, clSerialNumbers)
                            'Check if lot sequential
                            If li(0).SerialLotType = 1 Then
                                'Get the latest next lot number
                                Dim dt As DataTable = clInvLotNumber.GetLotNumberDetails(li(li.Count - 1).InvSerialType, trans, flxAssembly(i, 0))
                                'Get details of last assigned lot number
                                If dt.Rows(0)("bitAutoCreateLotNumber") = True Then
                                    Dim intFormat As Integer = dt.Rows(0)("intFormat")
                                    intStartSequenceNum = clInvLotNumber.GetNumberPartFromCreatedLotNumber(li(li.Count - 1).SerialNumber, intFormat)
                                End If
                            End If
                        End If
                    Next

                    'Now check if irrespective of intStartSequenceNum then also assign
                    Dim li2 As clSerialNumbers = DirectCast(flxAssembly.Rows(i).UserData, clSerialNumbers)
                    If li2(0).SerialLotType = 1 Then
                        ' Zero means no earlier same-part row supplied a sequence. That case falls
                        ' through to the system next-lot check below instead.
                        If intStartSequenceNum <> 0 Then
                            'Now check if auto lot numbers setup
                            Dim dt As DataTable = clInvLotNumber.GetLotNumberDetails(li2(0).InvSerialType, trans, flxAssembly(i, 0))
                            If dt.Rows(0)("bitAutoCreateLotNumber") = True Then
                                Dim intFormat As Integer = dt.Rows(0)("intFormat")
                                Dim intCurSequence As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(li2(0).SerialNumber, intFormat)
                                ' Equal counts as behind, because the earlier row has already used
                                ' that number. Example: the row above ends at 52 and this row
                                ' starts at 52, so it becomes 53, 54.
                                If intCurSequence <= intStartSequenceNum Then
                                    'Assigned lot numbers are behind the lot sequence of the rows above, assign new lot numbers
                                    For counter = 0 To li2.Count - 1
                                        Dim intSeqNum As Integer

                                        If counter = 0 Then
                                            intSeqNum = intStartSequenceNum + 1
                                        Else
                                            intSeqNum = clInvLotNumber.GetNumberPartFromCreatedLotNumber(li2(counter - 1).SerialNumber, intFormat)
                                            intSeqNum += 1
                                        End If
                                        li2(counter).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(intFormat, intSeqNum)
                                    Next
                                End If
                            End If
                        End If
                        ' With no earlier same-part row to follow, this row is handled exactly
                        ' like row 1 against the system's next lot number.
                        If intStartSequenceNum = 0 Then
                            'We need to check start number from next lot number
                            Dim li As clSerialNumbers = DirectCast(flxAssembly.Rows(i).UserData, clSerialNumbers)
                            'Check if lot sequential
                            If li(0).SerialLotType = 1 Then
                                'Get the latest next lot number
                                Dim dt As DataTable = clInvLotNumber.GetLatestNextLotNumber(li(li.Count - 1).InvSerialType, trans, flxAssembly(i, 0))
                                If dt.Rows(0)("bitAutoCreateLotNumber") = True Then
                                    Dim intRowStartSequenceNum As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(li(0).SerialNumber, dt.Rows(0)("intFormat"))
                                    'Check if intRowStartSequenceNum > intNextLotNumber, if yes set intNextLotNumber
                                    If dt.Rows(0)("intNextLotNumber") <= intRowStartSequenceNum Then
                                        'No need to assign lot numbers, assigned lot numbers are ahead of system allowed lot numbers
                                    Else
                                        'Change in lot numbers

                                        'Assign new lot numbers
                                        For counter = 0 To li.Count - 1
                                            Dim intSeqNum As Integer

                                            If counter = 0 Then
                                                intSeqNum = dt.Rows(0)("intNextLotNumber")
                                            Else
                                                intSeqNum = clInvLotNumber.GetNumberPartFromCreatedLotNumber(li(counter - 1).SerialNumber, dt.Rows(0)("intFormat"))
                                                intSeqNum += 1
                                            End If
                                            li(counter).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(dt.Rows(0)("intFormat"), intSeqNum, Nothing)
                                        Next

                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next
    End Sub



    ''' <summary>
    ''' Opens the file browser modally, scoped to assembly transactions and keyed on strTempGuid.
    ''' </summary>
    Private Sub btnFiles_Click(sender As Object, e As System.EventArgs) Handles btnFiles.Click
        Dim objfrmFileBrowser As New frmFileBrowser
        With objfrmFileBrowser
            .TransactionType = frmFileBrowser.eTransactionTypes.InvAssembly
            .TransactionID = strTempGuid
            .ShowDialog(Me)
        End With
    End Sub

    ''' <summary>
    ''' Searches bin records for a part at a location and stores them in the component or assembled
    ''' list, tagged with the grid row id. For a non-default user the search is restricted to that
    ''' user's bins.
    ''' </summary>
    Private Sub getAllBinItems(strPartNumber As String, strLocName As String, intRowId As Integer, strType As String)
        Try
            Dim listTemp As New List(Of InvBinExt)
            Dim blnUserBinLocSecurity As Boolean = False
            Dim objInvBinExt As New InvBinExt

            objInvBinExt.bitAllowed = True
            objInvBinExt.strPartNumber = strPartNumber
            objInvBinExt.strLocName = strLocName
            objInvBinExt.intRowId = intRowId

            If PL_oCurrentUser.IsDefaultUser = False Then
                blnUserBinLocSecurity = True
                objInvBinExt.strUserName = PL_oCurrentUser.UserName
            End If

            If strType = "Component" Then
                ' Entries already held for this row are removed first, so repeated calls for the
                ' same row replace its bins instead of adding duplicates.
                listInvBinExtTemp = dal.BinExt_Search(objInvBinExt, String.Empty)

                If Not listComponentInvBinExt Is Nothing Then
                    'Remove any existing list items for the given rowid
                    listComponentInvBinExt.RemoveAll(Function(lstValue) lstValue.intRowId = intRowId)
                End If

                ' When bins are required but the user-filtered search found none, the search is
                ' repeated without the user name. That separates a security restriction from a
                ' part with no bins set up.
                If PL_BinAllow = True And listInvBinExtTemp.Count = 0 Then
                    If blnUserBinLocSecurity Then
                        objInvBinExt.strUserName = Nothing
                        listTemp = dal.BinExt_Search(objInvBinExt, String.Empty)
                        If listTemp.Count > 0 Then
                            ' Bins exist but none are open to this user; the message names the
                            ' first one found.
                            Throw New UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & listTemp(0).strBinCode)
                        Else
                            Throw New InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                        End If
                    Else
                        Throw New InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                    End If
                End If

                ' Each result is stamped with the row id, so a later call for the same row can
                ' find and remove it.
                For Each binValue As InvBinExt In listInvBinExtTemp
                    binValue.intRowId = intRowId
                    listComponentInvBinExt.Add(binValue)
                Next

            Else
                ' Assembled items are not checked for an empty result; the row simply ends up with
                ' no bins.
                listInvBinExtTemp = dal.BinExt_Search(objInvBinExt, String.Empty)

                If Not listAssembledInvBinExt Is Nothing Then
                    'Remove any existing list items for the given rowid
                    listAssembledInvBinExt.RemoveAll(Function(lstValue) lstValue.intRowId = intRowId)
                End If

                For Each binValue As InvBinExt In listInvBinExtTemp
                    binValue.intRowId = intRowId
                    listAssembledInvBinExt.Add(binValue)
                Next
            End If

        Catch ex As Exception
            ' Both thrown conditions end here as a dialog. Because removal happened first, the
            ' component row is left with no bin entries.
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches to the bin quantity check for the grid named by type; any other GridType value
    ''' does nothing.
    ''' </summary>
    Private Sub CheckQuantityAvailable(row As Integer, type As GridType)
        Select Case type
            Case GridType.AssemblyComponent
                checkQtyAvailableInBinForAssemblyComponent(row)
            Case GridType.AssembledItem
                checkQtyAvailableInBinForAssemblyItem(row)
        End Select
    End Sub

    ''' <summary>
    ''' Dispatches to the bin picker for the grid named by type; any other GridType value does
    ''' nothing.
    ''' </summary>
    Private Sub OpenBinPicker(row As Integer, type As GridType)
        Select Case type
            Case GridType.AssemblyComponent
                openPickerForAssemblyComponent(row)
            Case GridType.AssembledItem
                openPickerForAssemblyItem(row)
        End Select
    End Sub

End Class
End Namespace
