' Loads every grid on the form for one job from an imported document, as one pass over a shared
' SQL connection. Part numbers are listed only when a scale read is active. If no work centre is
' given, one is chosen from the job's operations. Inventory lines, bins and serials come from a
' stored procedure fed the document XML, and labour, machinery and overhead lines come from the
' job's plan alongside amounts already posted. The flag blnLoadComponent, the counter intRowId and
' the collection oSerialNumbers are form-level state set here. Any failure shows an error and
' clears the form, and Finally always restores grid painting and closes the connection.
Imports System.Data.SqlClient
Imports System.IO.File
Imports System.Runtime.InteropServices
Imports System.Xml
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraEditors
Imports Microsoft.Office.Interop
Imports Palladium.BusinessService
Imports Palladium.BusinessService.VaultInterface
Imports Palladium.Common
Imports Palladium.DataAccess.Repository
Imports Palladium.Entities
Imports NorreLio.Palladium.Common


Namespace NorreLio.PalladiumEnterprise

Partial Public Class frmManufacturePostWIP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DocNumber keys the work centre, stored procedure, labour, machinery and overhead queries,
    ''' while the by-product part list is keyed by txtJobNumber.Text instead. An empty WorkCentre,
    ''' the default, makes the method pick the work centre itself.
    ''' </summary>
    Private Sub LoadJobComponentsOnImportDO(ByVal DocNumber As String, ByVal XMLData As String, Optional ByVal WorkCentre As String = "")
        Try
            Dim cmdImportLines As New SqlClient.SqlCommand
            Dim dsImportLines As DataSet
            Dim sdaDataAdapter As SqlClient.SqlDataAdapter
            Dim NewRow As Row

            ' The flag is set for the whole load and cleared both at the end of the success path
            ' and in Catch, so it is true only while the grids are being filled.
            blnLoadComponent = True
            ' The connection is opened only when needed, but Finally closes it whether or not it
            ' was open on entry.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            If blnScaleRead = True Then
                ' Setting the count to 1 keeps only the fixed header row and drops all data rows.
                ' Redraw is turned off so the grid is not repainted per row, and Finally turns it
                ' back on.
                flxPartNum.Rows.Count = 1
                flxPartNum.Redraw = False

                Dim cmdInvContainer As New SqlClient.SqlCommand("SELECT strPartNumber FROM tblManJobByProd WHERE strJBDocID = @SQJBDocID", cn)
                cmdInvContainer.Parameters.AddWithValue("@SQJBDocID", txtJobNumber.Text)

                Using container As SqlClient.SqlDataReader = cmdInvContainer.ExecuteReader
                    While container.Read

                        NewRow = flxPartNum.Rows.Add

                        ' Column 0 takes the part number; a NULL value would make CStr throw and
                        ' send the whole load to Catch.
                        NewRow.Item(0) = CStr(container.Item(0))

                    End While
                    container.Close()
                End Using

            End If

            ' With no work centre given, the combo is rebuilt from the job's operations in code
            ' order. The first entry is selected and used for everything below. If the job has no
            ' operations, setting SelectedIndex to 0 throws and the load ends in Catch.
            If WorkCentre.Length = 0 Then
                cboWorkCentre.Items.Clear()

                Dim cmdWC As New SqlClient.SqlCommand("SELECT strWCCode FROM tblManJobOp WHERE strJBDocID = @SQJBDocID ORDER BY strWCCode", cn)
                cmdWC.Parameters.AddWithValue("@SQJBDocID", DocNumber)

                Using rsWC As SqlClient.SqlDataReader = cmdWC.ExecuteReader
                    While rsWC.Read
                        cboWorkCentre.Items.Add(CStr(rsWC.Item(0)))
                    End While
                    rsWC.Close()
                End Using
                cboWorkCentre.SelectedIndex = 0
                ' Reassigning the parameter makes the stored procedure and the three cost queries
                ' filter on the same code the combo now shows.
                WorkCentre = cboWorkCentre.Text
            End If

            dsImportLines = New DataSet
            flxInventory.Rows.Count = 1
            ' The row id restarts at zero so the loaded lines get ids 1, 2, 3 and so on in column
            ' 17. Those ids are what getAllBinItems and CheckQuantityAvailable are given below.
            intRowId = 0
            flxInventory.Redraw = False

            ' Inventory
            With cmdImportLines
                .Connection = cn
                .CommandType = CommandType.StoredProcedure
                .CommandText = "ReadDO_XML"
                ' The XML string is wrapped as a SqlXml value read through an XmlTextReader that
                ' parses the string as a whole document, so malformed XML fails here and lands in
                ' Catch.
                .Parameters.Add(New SqlClient.SqlParameter("@MyXML", SqlDbType.Xml, 0, ParameterDirection.Input, True, 0, 0, Nothing, DataRowVersion.Current, New SqlTypes.SqlXml(New XmlTextReader(XMLData, XmlNodeType.Document, Nothing))))
                .Parameters.Add(New SqlClient.SqlParameter("@SQJBDocID", DocNumber))
                .Parameters.Add(New SqlClient.SqlParameter("@SQWCCode", WorkCentre))
            End With

            sdaDataAdapter = New SqlClient.SqlDataAdapter(cmdImportLines)
            ' The fill can return several tables. Table 0 holds the component lines read next, and
            ' table 1 holds the serial or lot rows read later for serial-tracked lines.
            sdaDataAdapter.Fill(dsImportLines)

            ' If the procedure returns no result set, the inventory grid stays empty, but labour,
            ' machinery and overheads are still loaded.
            If dsImportLines IsNot Nothing And dsImportLines.Tables.Count > 0 Then
                For Each NewImportLinesRow As DataRow In dsImportLines.Tables(0).Rows
                    Dim strBinCode As String = String.Empty
                    Dim lngProdBin As String = String.Empty
                    Dim lngBinId As Long = 0

                    ' The default bin is looked up by part number (column 10 of the import row)
                    ' and location (column 3). If several rows match, the loop keeps the last one
                    ' read.
                    Dim cmdBinCode As New SqlClient.SqlCommand("SELECT tblInvLocBin.strBinCode AS BinCode, tblInvLocBin.lngId AS BinId FROM tblInvLocBin INNER JOIN tblInvExtBin ON tblInvLocBin.lngId = tblInvExtBin.lngBinId WHERE tblInvExtBin.strPartNumber = @SQstrPartNumber AND tblInvExtBin.strLocName = @SQstrLocName AND tblInvExtBin.bitDefault = 1", cn)
                    cmdBinCode.Parameters.AddWithValue("@SQstrPartNumber", CStr(NewImportLinesRow.Item(10)))
                    cmdBinCode.Parameters.AddWithValue("@SQstrLocName", CStr(NewImportLinesRow.Item(3)))
                    Using container As SqlClient.SqlDataReader = cmdBinCode.ExecuteReader
                        While container.Read
                            lngProdBin = CStr(container.Item("BinCode"))
                            lngBinId = CLng(container.Item("BinId"))
                        End While
                        container.Close()
                    End Using

                    'Don't Add a Default Bin to the Items as it tends to cause problems in QC parts.
                    If String.IsNullOrEmpty(lngProdBin) Then
                        ' This runs only when no default bin exists, and falls back to any allowed
                        ' bin for the part and location. With no ORDER BY, which of several
                        ' allowed bins is read last, and so kept, is up to the server.
                        Dim cmdProdBin As New SqlClient.SqlCommand("SELECT tblInvLocBin.strBinCode AS BinCode, tblInvLocBin.lngId AS BinId FROM tblInvLocBin INNER JOIN tblInvExtBin ON tblInvLocBin.lngId = tblInvExtBin.lngBinId WHERE tblInvExtBin.strPartNumber = @SQstrPartNumber AND tblInvExtBin.strLocName = @SQstrLocName AND tblInvExtBin.bitAllowed = 1", cn)
                        cmdProdBin.Parameters.AddWithValue("@SQstrPartNumber", CStr(NewImportLinesRow.Item(10)))
                        cmdProdBin.Parameters.AddWithValue("@SQstrLocName", CStr(NewImportLinesRow.Item(3)))
                        Using container As SqlClient.SqlDataReader = cmdProdBin.ExecuteReader
                            While container.Read
                                lngProdBin = CStr(container.Item("BinCode"))
                                lngBinId = CLng(container.Item("BinId"))
                            End While
                            container.Close()
                        End Using
                    End If

                    Dim intBinId As Long

                    If Not String.IsNullOrEmpty(lngProdBin) And
                        Len(lngProdBin) > 0 Then
                        intBinId = lngBinId
                    End If

                    ' Each import row becomes one grid row. The import columns are remapped, so
                    ' for example the part number moves from import column 10 to grid column 2,
                    ' and the location from 3 to grid column 4.
                    NewRow = flxInventory.Rows.Add
                    intRowId += 1
                    NewRow.Item(17) = intRowId
                    NewRow.Item(0) = CInt(NewImportLinesRow.Item(0)) 'intLineNumber
                    NewRow.Item(1) = CStr(NewImportLinesRow.Item(1))
                    NewRow.Item(2) = CStr(NewImportLinesRow.Item(10)) 'strPartNumber
                    NewRow.Item(3) = CStr(NewImportLinesRow.Item(2)) 'strDescription
                    NewRow.Item(4) = CStr(NewImportLinesRow.Item(3))
                    ' The location is written both to column 4, which is used for bin lookups
                    ' below, and to column 20.
                    NewRow.Item(20) = CStr(NewImportLinesRow.Item(3))
                    NewRow.Item(5) = CStr(NewImportLinesRow.Item(9))
                    NewRow.Item(6) = CDec(NewImportLinesRow.Item(13)) 'decUnitCost

                    NewRow.Item(7) = CDec(NewImportLinesRow.Item(5)) 'Required
                    NewRow.Item(8) = CDec(NewImportLinesRow.Item(4)) 'Available
                    ' In-order, not-used and column 12 quantities all start at zero for imported
                    ' lines. Required, available, quantity and defective come straight from the
                    ' import.
                    NewRow.Item(9) = 0D        'In Order Qty
                    NewRow.Item(19) = 0D        'Not Used Qty
                    NewRow.Item(10) = CDec(NewImportLinesRow.Item(7)) 'Quantity
                    NewRow.Item(11) = CDec(NewImportLinesRow.Item(6)) 'Defective
                    NewRow.Item(12) = 0D
                    ' A serial-tracked line starts as "UnAssigned" in column 14 with its flag true
                    ' in column 15. The serial pass below may change the status. A non-tracked
                    ' line only gets False in column 15.
                    If CBool(NewImportLinesRow.Item(8)) Then
                        NewRow.Item(14) = "UnAssigned"
                        NewRow.Item(15) = CBool(NewImportLinesRow.Item(8)) 'Serial Number
                    Else
                        NewRow.Item(15) = False 'Serial Number
                    End If

                    ' Column 16 records whether the part carries an expiry date.
                    NewRow.Item(16) = CBool(NewImportLinesRow.Item(12)) 'bitExpiry

                Next

                ' This runs only after every row exists. Each row's bins are fetched by part,
                ' location and row id, and then its available quantity is checked by the same row
                ' id.
                For intCount As Integer = 1 To flxInventory.Rows.Count - 1 Step 1
                    getAllBinItems(CStr(flxInventory.Item(intCount, 2)), CStr(flxInventory(intCount, 4)), CInt(flxInventory(intCount, 17)), "")
                    CheckQuantityAvailable(CInt(flxInventory(intCount, 17)))
                Next

                ' One collection is created for the whole grid, and entries from every
                ' serial-tracked row are added to it. Each entry keeps its grid row index in
                ' LineNumber.
                oSerialNumbers = New clSerialNumbers
                For intCount As Integer = 1 To flxInventory.Rows.Count - 1 Step 1

                    ' Only rows flagged in column 15 are matched against the serial table, so
                    ' table 1 is read only when at least one line is serial-tracked.
                    If CBool(flxInventory.Item(intCount, 15)) Then
                        Dim lstImportSerials As New List(Of DataRow)

                        For Each NewImportRow As DataRow In dsImportLines.Tables(1).Rows
                            ' Serial rows are matched on the part number alone. If two grid lines
                            ' carry the same part number, both collect the same serial rows.
                            If NewImportRow.Item("ComponentItemCode") = CStr(flxInventory.Item(intCount, 2)) Then
                                lstImportSerials.Add(NewImportRow)
                            End If
                        Next

                        If lstImportSerials.Count > 0 Then
                            For Each NewImportSNRow As DataRow In lstImportSerials
                                Dim oSerial As New clSerialNumber
                                ' LineNumber is the grid row index, not the row id kept in column
                                ' 17.
                                oSerial.LineNumber = intCount
                                oSerial.SerialNumber = CStr(NewImportSNRow.Item(3))
                                oSerial.Quantity = CDec(NewImportSNRow.Item(4))
                                oSerial.Unit = CStr(NewImportSNRow.Item(5))
                                oSerial.ExpiryDateExists = CBool(NewImportSNRow.Item(7))
                                ' The expiry date is read only when its flag is set, so a NULL
                                ' date on an undated serial is never passed to CDate.
                                If CBool(NewImportSNRow.Item(7)) Then
                                    oSerial.ExpiryDate = CDate(NewImportSNRow.Item(8))
                                End If
                                oSerial.InvSerialType = CStr(NewImportSNRow.Item(11))
                                ' The bin name and bin id come from grid columns 22 and 18 as they
                                ' stand after getAllBinItems and CheckQuantityAvailable have run.
                                ' They are not taken from the bins looked up in the first loop.
                                oSerial.Bin = CStr(flxInventory(intCount, 22))
                                oSerial.BinID = CLng(flxInventory(intCount, 18))
                                oSerial.SerialLotType = CInt(NewImportSNRow.Item(9))
                                oSerialNumbers.Add(oSerial)
                            Next
                        End If

                        ' The count is that of the single shared collection, so it includes
                        ' entries added for earlier rows. When it is non-zero, the row's UserData
                        ' points at that same collection.
                        If oSerialNumbers.Count > 0 Then
                            flxInventory.Rows(intCount).UserData = oSerialNumbers
                            flxInventory(intCount, 14) = "Assigned"
                        Else
                            If CBool(flxInventory(intCount, 15)) Then
                                flxInventory(intCount, 14) = "Unassigned"
                            End If
                        End If
                    End If
                Next
            End If

            'Labour
            flxLabour.Rows.Count = 1
            ' The labour grid is cleared to its header row and painting is suspended, as for the
            ' inventory grid.
            flxLabour.Redraw = False

            ' The posted hours for each category are the sum of all posts minus the sum of all
            ' returns across every WIP document for this job and work centre. ISNULL turns "no WIP
            ' yet" into 0. For example, posts of 5 and 3 variable hours with one return of 2 give
            ' 6. Reader columns 12, 13 and 14 are the planned amount, the posted amount and the
            ' BOM number.
            Dim cmdLabour As New SqlClient.SqlCommand("SELECT tblManJobCompLab.intLineNo, tblManJobCompLab.strLabCode, tblManLabour.strDesc" & _
                                        ", tblManJobCompLab.decManVariableHours, tblManJobCompLab.decVariableRate" & _
                                        ", tblManJobCompLab.decSetupHours, tblManJobCompLab.decSetupRate" & _
                                        ", tblManJobCompLab.decBreakdownHours, tblManJobCompLab.decBreakdownRate" & _
                                        ", ISNULL(SUM(tblManWIPCompLab.decPostVariableHours),0) - ISNULL(SUM(tblManWIPCompLab.decReturnVariableHours),0) AS decPostVariableHours" & _
                                        ", ISNULL(SUM(tblManWIPCompLab.decPostSetupHours),0) - ISNULL(SUM(tblManWIPCompLab.decReturnSetupHours),0) AS decPostSetupHours" & _
                                        ", ISNULL(SUM(tblManWIPCompLab.decPostBreakdownHours),0) - ISNULL(SUM(tblManWIPCompLab.decReturnBreakdownHours),0) AS decPostBreakdownHours" & _
                                        ", tblManJobCompLab.decManAmount, ISNULL(SUM(tblManWIPCompLab.decPostAmount),0), tblManJobCompLab.strBOMNumber " & _
                                        "FROM tblManJobCompLab " & _
                                            "INNER JOIN tblManLabour ON tblManJobCompLab.strLabCode = tblManLabour.strLabCode " & _
                                            "LEFT JOIN tblManWIP ON tblManJobCompLab.strJBDocID = tblManWIP.strJBDocID And tblManJobCompLab.strWCCode = tblManWIP.strWCCode " & _
                                            "LEFT JOIN tblManWIPCompLab ON tblManWIP.strWIPDocID = tblManWIPCompLab.strWIPDocID And tblManJobCompLab.intLineNo = tblManWIPCompLab.intLineNo " & _
                                        "WHERE tblManJobCompLab.strJBDocID = @SQJBDocID And tblManJobCompLab.strWCCode = @SQWCCode " & _
                                        "GROUP BY tblManJobCompLab.intLineNo, tblManJobCompLab.strLabCode, tblManLabour.strDesc" & _
                                        ", tblManJobCompLab.decManVariableHours, tblManJobCompLab.decVariableRate" & _
                                        ", tblManJobCompLab.decSetupHours, tblManJobCompLab.decSetupRate" & _
                                        ", tblManJobCompLab.decBreakdownHours, tblManJobCompLab.decBreakdownRate" & _
                                        ", tblManJobCompLab.decManAmount, tblManJobCompLab.strBOMNumber " & _
                                        "ORDER BY tblManJobCompLab.intLineNo", cn)
            cmdLabour.Parameters.AddWithValue("@SQJBDocID", DocNumber)
            ' The same work centre chosen or passed above restricts the lines to that operation.
            cmdLabour.Parameters.AddWithValue("@SQWCCode", WorkCentre)

            Using rsLabours As SqlClient.SqlDataReader = cmdLabour.ExecuteReader
                While rsLabours.Read

                    NewRow = flxLabour.Rows.Add

                    ' Grid columns are laid out as follows. Column 1 holds the BOM number, 2 and 3
                    ' the code and description, 4 to 9 the planned hour and rate pairs, and 10 to
                    ' 12 the net posted hours. Column 16 holds the planned amount and 17 the
                    ' posted amount, while 13 to 15 and 18 to 21 start at zero.
                    NewRow.Item(0) = CInt(rsLabours.Item(0))
                    NewRow.Item(1) = CStr(rsLabours.Item(14))
                    NewRow.Item(2) = CStr(rsLabours.Item(1))
                    NewRow.Item(3) = CStr(rsLabours.Item(2))
                    NewRow.Item(4) = CDec(rsLabours.Item(3))
                    NewRow.Item(5) = CDec(rsLabours.Item(4))
                    NewRow.Item(6) = CDec(rsLabours.Item(5))
                    NewRow.Item(7) = CDec(rsLabours.Item(6))
                    NewRow.Item(8) = CDec(rsLabours.Item(7))
                    NewRow.Item(9) = CDec(rsLabours.Item(8))
                    NewRow.Item(10) = CDec(rsLabours.Item(9))
                    NewRow.Item(11) = CDec(rsLabours.Item(10))
                    NewRow.Item(12) = CDec(rsLabours.Item(11))
                    NewRow.Item(13) = 0D
                    NewRow.Item(14) = 0D
                    NewRow.Item(15) = 0D
                    NewRow.Item(16) = CDec(rsLabours.Item(12))
                    NewRow.Item(17) = CDec(rsLabours.Item(13))
                    NewRow.Item(18) = 0D
                    NewRow.Item(19) = 0D
                    NewRow.Item(20) = 0D
                    NewRow.Item(21) = 0D
                End While
                rsLabours.Close()
            End Using

            'Machinery
            flxMachinery.Rows.Count = 1
            flxMachinery.Redraw = False
            ' The machinery query follows the labour query, with machine tables in place of labour
            ' tables. It uses the same net-of-returns sums and the same reader column order, so
            ' the grid columns below match the labour grid one for one.
            Dim cmdMachinery As New SqlClient.SqlCommand("SELECT tblManJobCompMach.intLineNo, tblManJobCompMach.strMachCode, tblManMachinery.strDesc" & _
                                        ", tblManJobCompMach.decManVariableHours, tblManJobCompMach.decVariableRate" & _
                                        ", tblManJobCompMach.decSetupHours, tblManJobCompMach.decSetupRate" & _
                                        ", tblManJobCompMach.decBreakdownHours, tblManJobCompMach.decBreakdownRate" & _
                                        ", ISNULL(SUM(tblManWIPCompMach.decPostVariableHours),0) - ISNULL(SUM(tblManWIPCompMach.decReturnVariableHours),0) AS decPostVariableHours" & _
                                        ", ISNULL(SUM(tblManWIPCompMach.decPostSetupHours),0) - ISNULL(SUM(tblManWIPCompMach.decReturnSetupHours),0) AS decPostSetupHours" & _
                                        ", ISNULL(SUM(tblManWIPCompMach.decPostBreakdownHours),0) - ISNULL(SUM(tblManWIPCompMach.decReturnBreakdownHours),0) AS decPostBreakdownHours" & _
                                        ", tblManJobCompMach.decManAmount, ISNULL(SUM(tblManWIPCompMach.decPostAmount),0), tblManJobCompMach.strBOMNumber " & _
                                        "FROM tblManJobCompMach " & _
                                            "INNER JOIN tblManMachinery ON tblManJobCompMach.strMachCode = tblManMachinery.strMachCode " & _
                                            "LEFT JOIN tblManWIP ON tblManJobCompMach.strJBDocID = tblManWIP.strJBDocID And tblManJobCompMach.strWCCode = tblManWIP.strWCCode " & _
                                            "LEFT JOIN tblManWIPCompMach ON tblManWIP.strWIPDocID = tblManWIPCompMach.strWIPDocID And tblManJobCompMach.intLineNo = tblManWIPCompMach.intLineNo " & _
                                        "WHERE tblManJobCompMach.strJBDocID = @SQJBDocID And tblManJobCompMach.strWCCode = @SQWCCode " & _
                                        "GROUP BY tblManJobCompMach.intLineNo, tblManJobCompMach.strMachCode, tblManMachinery.strDesc" & _
                                        ", tblManJobCompMach.decManVariableHours, tblManJobCompMach.decVariableRate" & _
                                        ", tblManJobCompMach.decSetupHours, tblManJobCompMach.decSetupRate" & _
                                        ", tblManJobCompMach.decBreakdownHours, tblManJobCompMach.decBreakdownRate" & _
                                        ", tblManJobCompMach.decManAmount, tblManJobCompMach.strBOMNumber " & _
                                        "ORDER BY tblManJobCompMach.intLineNo", cn)
            cmdMachinery.Parameters.AddWithValue("@SQJBDocID", DocNumber)
            cmdMachinery.Parameters.AddWithValue("@SQWCCode", WorkCentre)

            Using mrsLabours As SqlClient.SqlDataReader = cmdMachinery.ExecuteReader
                While mrsLabours.Read
                    NewRow = flxMachinery.Rows.Add

                    ' This is the same column mapping as labour: BOM number in column 1, planned
                    ' values in 4 to 9, net posted hours in 10 to 12, and the planned and posted
                    ' amounts in 16 and 17.
                    NewRow.Item(0) = CInt(mrsLabours.Item(0))
                    NewRow.Item(1) = CStr(mrsLabours.Item(14))
                    NewRow.Item(2) = CStr(mrsLabours.Item(1))
                    NewRow.Item(3) = CStr(mrsLabours.Item(2))
                    NewRow.Item(4) = CDec(mrsLabours.Item(3))
                    NewRow.Item(5) = CDec(mrsLabours.Item(4))
                    NewRow.Item(6) = CDec(mrsLabours.Item(5))
                    NewRow.Item(7) = CDec(mrsLabours.Item(6))
                    NewRow.Item(8) = CDec(mrsLabours.Item(7))
                    NewRow.Item(9) = CDec(mrsLabours.Item(8))
                    NewRow.Item(10) = CDec(mrsLabours.Item(9))
                    NewRow.Item(11) = CDec(mrsLabours.Item(10))
                    NewRow.Item(12) = CDec(mrsLabours.Item(11))
                    NewRow.Item(13) = 0D
                    NewRow.Item(14) = 0D
                    NewRow.Item(15) = 0D
                    NewRow.Item(16) = CDec(mrsLabours.Item(12))
                    NewRow.Item(17) = CDec(mrsLabours.Item(13))
                    NewRow.Item(18) = 0D
                    NewRow.Item(19) = 0D
                    NewRow.Item(20) = 0D
                    NewRow.Item(21) = 0D
                End While
                mrsLabours.Close()
            End Using

            'Overhead
            flxOverheads.Rows.Count = 1
            flxOverheads.Redraw = False

            ' Overheads carry only amounts, so the posted amount is a plain sum of posts with no
            ' returns subtracted. The cost centre's five level names are joined in so that a
            ' department path can be built.
            Dim cmdOverheads As New SqlClient.SqlCommand("SELECT tblManJobCompOverhead.intLineNo, tblManJobCompOverhead.intGLNumber, tblAccounts.strDesc" & _
                                        ", tblManJobCompOverhead.intDept, tblManJobCompOverhead.uidCenterID" & _
                                        ", tblManJobCompOverhead.decManAmount, tblCenters.strLvl1, tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5" & _
                                        ", ISNULL(SUM(tblManWIPCompOverhead.decPostAmount),0) AS decPostAmount" & _
                                        ", tblManJobCompOverhead.strBOMNumber " & _
                                        "FROM tblManJobCompOverhead " & _
                                        "INNER JOIN tblAccounts ON tblManJobCompOverhead.intGLNumber = tblAccounts.intGLNumber " & _
                                        "LEFT JOIN tblManWIP ON tblManJobCompOverhead.strJBDocID = tblManWIP.strJBDocID  And tblManJobCompOverhead.strWCCode = tblManWIP.strWCCode " & _
                                        "LEFT JOIN tblCenters ON tblManJobCompOverhead.uidCenterID = tblCenters.uidCenterID " & _
                                        "LEFT JOIN tblManWIPCompOverhead ON tblManWIP.strWIPDocID = tblManWIPCompOverhead.strWIPDocID And tblManJobCompOverhead.intLineNo = tblManWIPCompOverhead.intLineNo " & _
                                        "WHERE tblManJobCompOverhead.strJBDocID = @SQJBDocID And tblManJobCompOverhead.strWCCode = @SQWCCode " &
                                        "GROUP BY tblManJobCompOverhead.intLineNo, tblManJobCompOverhead.intGLNumber, tblAccounts.strDesc" & _
                                        ", tblManJobCompOverhead.intDept, tblManJobCompOverhead.uidCenterID" & _
                                        ", tblManJobCompOverhead.decManAmount, tblCenters.strLvl1, tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5" & _
                                        ", tblManJobCompOverhead.strBOMNumber " & _
                                        "ORDER BY tblManJobCompOverhead.intLineNo", cn)
            cmdOverheads.Parameters.AddWithValue("@SQJBDocID", DocNumber)
            cmdOverheads.Parameters.AddWithValue("@SQWCCode", WorkCentre)

            Using rsOverhead As SqlClient.SqlDataReader = cmdOverheads.ExecuteReader
                While rsOverhead.Read
                    NewRow = flxOverheads.Rows.Add

                    NewRow.Item(0) = CInt(rsOverhead.Item(0))
                    ' Column 1 takes the BOM number from the last selected column.
                    NewRow.Item(1) = CStr(rsOverhead.Item(12))

                    ' Without a department, the raw GL number is shown. With one, the GL number
                    ' and department are formatted together for display.
                    If rsOverhead.IsDBNull(3) Then
                        NewRow.Item(2) = CStr(rsOverhead.Item(1))
                    Else
                        NewRow.Item(2) = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumberForDisplay(CStr(rsOverhead.Item(1)), CInt(rsOverhead.Item(3)))
                    End If

                    NewRow.Item(3) = CStr(rsOverhead.Item(2)) 'GL Name
                    NewRow.Item(5) = CDec(rsOverhead.Item(5)) 'Planned Amount
                    ' The planned and posted amounts go to columns 5 and 7, and columns 8 to 10
                    ' start at zero.
                    NewRow.Item(7) = CDec(rsOverhead.Item(11)) 'Post Amount
                    NewRow.Item(8) = 0D
                    NewRow.Item(9) = 0D
                    NewRow.Item(10) = 0D
                    ' The path starts from level 1 and appends each non-NULL level from 2 to 5
                    ' with a backslash. For example, "Sales", NULL, "North" gives "Sales\North".
                    ' With no cost centre, the path stays empty and column 6 is left unset.
                    Dim strDeptPath As String = String.Empty
                    If Not rsOverhead.IsDBNull(4) Then
                        NewRow.Item(6) = (rsOverhead.Item(4))
                        strDeptPath = CStr(rsOverhead.Item(6))
                        For intCount As Integer = 7 To 10 Step 1
                            If Not rsOverhead.IsDBNull(intCount) Then
                                strDeptPath = strDeptPath & "\" & CStr(rsOverhead.Item(intCount))
                            End If
                        Next
                    End If
                    NewRow.Item(4) = strDeptPath
                End While
                rsOverhead.Close()
            End Using

            ' The editing buttons and the three cost toolstrips are enabled only after every grid
            ' has loaded. A failure part way leaves them in their previous state.
            btnInvAdd.Enabled = True
            btnInvDelete.Enabled = True
            btnAutoFillInv.Enabled = True
            btnAutoFillAllInv.Enabled = True
            btnViewImages.Enabled = True

            tsLabour.Enabled = True
            tsMachinery.Enabled = True
            tsOverhead.Enabled = True
            ' The flag is cleared only after everything has loaded, so it stays true throughout
            ' any exception until Catch clears it.
            blnLoadComponent = False
            btnImportScale.Enabled = True

            ' Focus moves to the inventory grid once loading succeeds.
            SetFocusOnGrids(flxInventory, True)
        Catch ex As Exception
            ' The error dialog is shown first, then the flag is cleared and ClearForm(True) is
            ' called, so a partly filled load is not left on screen.
            ErrorDialog.Show(ex, Me, False)
            blnLoadComponent = False
            ClearForm(True)
        Finally
            ' All five grids get painting back, including the part number grid, whose painting was
            ' suspended only when a scale read was active.
            flxPartNum.Redraw = True
            flxInventory.Redraw = True
            flxLabour.Redraw = True
            flxMachinery.Redraw = True
            flxOverheads.Redraw = True
            Try
                ' Closing is wrapped in its own Try with an empty Catch, so an error while closing
                ' is swallowed and never escapes the method.
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try
    End Sub

End Class
End Namespace
