' Builds the pick-ticket report dataset, validates and files a pick ticket, and handles bin
' assignments for the grid lines. uFillData runs parameterised queries keyed by the ticket number
' in txtPTNumber, fills a typed dataset, and turns HTML extended descriptions into plain text.
' FileRecord commits grid edits and checks bins, the document date, blank rows, serial assignment,
' on-hand stock and bin security before it calls ProcessDocument. getAllBinItems collects the bins
' a part may use into listInvBinExt, and LoadBinItems writes a ticket's saved bins back into grid
' columns 7, 17 and 14. The code shares the connection cn, the grid flxSales and the bin lists.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.DAL
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHStockPick
    Inherits System.Windows.Forms.Form

    'Get the ds to bind to the document report
    Private Function uFillData(ByVal ShowTotalsOnDoc As Boolean) As dsPickTickets
        ' Every query except the customer lookup is bound to the same ticket number. Each result
        ' goes into a table of the typed dataset that carries the same name, so the report can
        ' relate them.
        Try
            Dim DS As New dsPickTickets

            'Fill from the DB
            Dim cmdCustomers As New SqlCommand("SELECT * FROM tblPickTickets WHERE strPkTkDocID = @SQDocNumber", cn)
            ' Takes the ticket number as typed in txtPTNumber, so the ticket must exist under that
            ' exact key or the header table stays empty.
            cmdCustomers.Parameters.AddWithValue("@SQDocNumber", txtPTNumber.Text)
            ' Detail lines take their totals from the matching order line, joined on order
            ' document id and line number. A pick line with no matching order line is dropped, and
            ' so is any order line flagged bitDiscountTax = 1.
            Dim cmdCustomersDT As New SqlCommand("SELECT tblPickTicketsDT.*, tblOrderDocDT.decLineTotExc, tblOrderDocDT.decLineTotInc, tblOrderDocDT.decLineTotExcF, tblOrderDocDT.decTotIncTaxF FROM tblPickTickets INNER JOIN tblPickTicketsDT ON tblPickTickets.strPkTkDocID = tblPickTicketsDT.strPkTkDocID INNER JOIN tblOrderDocDT (NOLOCK) ON tblPickTickets.strOrdDocID = tblOrderDocDT.strOrdDocID AND tblPickTicketsDT.intLineNo = tblOrderDocDT.intLineNo WHERE tblPickTickets.strPkTkDocID = @SQDocNumber AND tblOrderDocDT.bitDiscountTax <> 1 ORDER BY tblPickTicketsDT.intLineNo", cn)
            cmdCustomersDT.Parameters.AddWithValue("@SQDocNumber", txtPTNumber.Text)
            ' Matches the customer by strCustName against the text of txtCustNumber.
            Dim cmdCust As New SqlCommand("SELECT * FROM tblCustomers WHERE strCustName = @SQCustomer", cn)
            cmdCust.Parameters.AddWithValue("@SQCustomer", txtCustNumber.Text)
            ' Despite its variable name, this query returns BOM components of auto-build items
            ' (bitAutoBuild = 1) that are on the ticket, and it fills tblInvBOM.
            Dim cmdSalesRep As New SqlCommand("SELECT tblInvBOM.strPartNumber, tblPickTicketsDT.intLineNo, tblInvBOM.strPartItemNumber, tblInvBOM.intQtyToUse, tblInvBOM.strLocName FROM tblInvBOM INNER JOIN tblPickTicketsDT ON tblInvBOM.strPartNumber = tblPickTicketsDT.strPartNumber INNER JOIN tblInv ON tblPickTicketsDT.strPartNumber = tblInv.strPartNumber WHERE tblPickTicketsDT.strPkTkDocID = @SQDocNumber AND tblInv.bitAutoBuild = 1", cn)
            cmdSalesRep.Parameters.AddWithValue("@SQDocNumber", txtPTNumber.Text)
            'Get the location wise details --dbo.fnTblInvLocations(@SQLocationCriteria)
            Dim cmdInv As New SqlCommand("SELECT * FROM dbo.fnTblInvLocations(@SQLocationCriteria) tblInv WHERE " & _
                                         "strPartNumber IN (SELECT DISTINCT strPartNumber FROM tblPickTicketsDT WHERE strPkTkDocID = @SQDocNumber)", cn)
            cmdInv.Parameters.AddWithValue("@SQDocNumber", txtPTNumber.Text)
            ' GetLocationCriteria builds the criteria from the ticket's detail locations, and the
            ' table-valued function uses them. The outer filter then keeps only parts that appear
            ' on this ticket.
            cmdInv.Parameters.AddWithValue("@SQLocationCriteria", clCommonFunctions.GetLocationCriteria("tblPickTicketsDT", "strPkTkDocID", txtPTNumber.Text, "strLocation", cn))

            'Get the serial items
            Dim cmdSerial As New SqlCommand("SELECT tblPickTicketsDTSerial.*, ISNULL(tblInvSerialExt.bitDimensionExist,0) AS bitDimensionExist, ISNULL(tblInvSerialExt.strDimension,'') AS strDimension FROM tblPickTicketsDTSerial INNER JOIN tblPickTicketsDT ON tblPickTicketsDTSerial.strPkTkDocID = tblPickTicketsDT.strPkTkDocID AND tblPickTicketsDTSerial.intLineNo = tblPickTicketsDT.intLineNo LEFT JOIN tblInvSerialExt ON tblPickTicketsDT.strPartNumber = tblInvSerialExt.strPartNumber AND tblPickTicketsDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber INNER JOIN tblInv ON tblPickTicketsDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblPickTicketsDTSerial.strPkTkDocID = @SQDocNumber AND tblInvSerialTypes.bitPrintInv = 1 ORDER BY tblPickTicketsDTSerial.intLineNo", cn)
            ' The WHERE test on tblInvSerialTypes.bitPrintInv drops serials whose item has no
            ' serial type, even though that table is LEFT JOINed. Missing dimension data comes
            ' back as 0 and an empty string.
            cmdSerial.Parameters.AddWithValue("@SQDocNumber", txtPTNumber.Text)

            ' The bin code is looked up per row by a correlated subquery on lngBinId.
            Dim cmdBin As SqlCommand = New SqlCommand("SELECT strPkTkDocID,intLineNo,lngBinId,strBinCode=(SELECT strBinCode FROM tblInvLocBin WHERE lngId=tblPickTicketsDTBin.lngBinId),decQty FROM tblPickTicketsDTBin WHERE strPkTkDocID = @SQDocNumber", cn)
            cmdBin.Parameters.AddWithValue("@SQDocNumber", txtPTNumber.Text)

            'Query for print BOM component items...
            Dim cmdBOMItems As New SqlCommand("SELECT BOM.strPartNumber,INV2.strDesc,COMP.strPartNumber AS strCompNumber,INV.strDesc AS strCompDesc,DTL.intLineNo,ROUND((COMP.decQty * (DTL.decQty / BOM.decQty)), 4) AS decQty,INV.strStockUnit AS strUnit FROM tblPickTickets HDR INNER JOIN tblPickTicketsDT DTL ON HDR.strPkTkDocID = DTL.strPkTkDocID INNER JOIN tblManBOM BOM ON DTL.strPartNumber = BOM.strPartNumber AND DTL.strLocation = BOM.strLocation INNER JOIN tblManBOMCompInv COMP ON BOM.lngManBOMID = COMP.lngManBOMID INNER JOIN tblInv INV ON COMP.strPartNumber = INV.strPartNumber INNER JOIN tblInv INV2 ON BOM.strPartNumber = INV2.strPartNumber LEFT JOIN tblInvBOM ON tblInvBOM.strPartNumber = DTL.strPartNumber WHERE (DTL.strPkTkDocID = @SQDocNumber) AND (BOM.bitInactive = 0) AND (BOM.bitPrintSO = 1) AND tblInvBOM.strPartNumber IS NULL  " & _
                                                 " UNION ALL " & _
                                                 " SELECT tblPickTicketsDT.strPartNumber,Inv2.strDesc,tblPickTicketsDTBOM.strPartItemNumber AS strCompNumber,tblInv.strDesc AS strCompDesc,tblPickTicketsDT.intLineNo,SUM(tblPickTicketsDTBOM.decQty) AS intQtyToUse,tblInv.strUnitOfMeasure FROM tblPickTicketsDTBOM INNER JOIN tblPickTicketsDT ON tblPickTicketsDTBOM.strPkTkDocId = tblPickTicketsDT.strPkTkDocId AND tblPickTicketsDTBOM.intMainLineNo = tblPickTicketsDT.intLineNo INNER JOIN tblInv ON tblPickTicketsDTBOM.strPartItemNumber = tblInv.strPartNumber INNER JOIN tblInv Inv2 ON tblPickTicketsDT.strPartNumber = Inv2.strPartNumber WHERE tblPickTicketsDT.strPkTkDocId = @SQDocNumber AND Inv2.bitAutoBuild = 1 AND Inv2.bitPrintComp = 1 GROUP BY tblPickTicketsDT.strPartNumber,Inv2.strDesc,tblPickTicketsDTBOM.strPartItemNumber,tblInv.strDesc,tblPickTicketsDT.intLineNo,tblInv.strUnitOfMeasure ORDER BY BOM.strPartNumber,COMP.strPartNumber", cn)
            ' The first half of the UNION scales manufacturing BOM components for lines with no
            ' tblInvBOM entry, using component qty × line qty ÷ BOM qty, rounded to 4 places. For
            ' example, a BOM for 2 units that uses 5 of a component, on a line of 3, gives 7.5.
            ' The second half sums the recorded component quantities of auto-build items flagged
            ' bitPrintComp. Column names come from the first SELECT.
            cmdBOMItems.Parameters.AddWithValue("@SQDocNumber", txtPTNumber.Text)

            ' SqlDataAdapter.Fill opens cn itself if it is closed and restores its state
            ' afterwards, so no explicit Open is needed here.
            Dim daCustomers As New SqlDataAdapter(cmdCustomers)
            Dim daCustomersDT As New SqlDataAdapter(cmdCustomersDT)
            Dim daCust As New SqlDataAdapter(cmdCust)
            Dim daSalesRep As New SqlDataAdapter(cmdSalesRep)
            Dim daInv As New SqlDataAdapter(cmdInv)
            Dim daSerial As New SqlDataAdapter(cmdSerial)
            Dim daBin As SqlDataAdapter = New SqlDataAdapter(cmdBin)

            'Query for print BOM component items...
            Dim daBOMItems As New SqlDataAdapter(cmdBOMItems)

            ' Each adapter fills the table it names. The customer table does not depend on the
            ' ticket, so the fill order does not matter here.
            daCust.Fill(DS, "tblCustomers")

            daCustomers.Fill(DS, "tblPickTickets")
            daCustomersDT.Fill(DS, "tblPickTicketsDT")

            daSalesRep.Fill(DS, "tblInvBOM")
            daInv.Fill(DS, "tblInv")
            daSerial.Fill(DS, "tblPickTicketsDTSerial")
            daBin.Fill(DS, "tblPickTicketsDTBin")
            ' Both halves of the BOM UNION land in tblManBOMCompInv, the table the report reads
            ' components from.
            daBOMItems.Fill(DS, "tblManBOMCompInv")

            'Convert the HTML in tblInv ExtDesc to plain text
            For Each row As DataRow In DS.tblInv
                ' Rows with a null extended description are left as they are.
                If Not IsDBNull(row("strExtendedDesc")) Then
                    ' A RichEditControl is created for each row and disposed by Using. It serves
                    ' only as an HTML-to-text converter.
                    Using rtextDocumentPL As New DevExpress.XtraRichEdit.RichEditControl
                        rtextDocumentPL.HtmlText = CStr(row("strExtendedDesc"))
                        ' Overwrites the HTML in the dataset row, so the report only ever sees
                        ' plain text.
                        row("strExtendedDesc") = rtextDocumentPL.Text
                    End Using
                End If
            Next

            ' A single settings row carries the totals flag that the report reads.
            DS.tblSettings.AddtblSettingsRow(ShowTotalsOnDoc)

            'Return the DS 
            Return DS
        Catch exp As Exception
            Throw exp
        End Try
    End Function

    ''' <summary>
    ''' Returns without filing whenever a check fails or the user declines a prompt. ProcessDocument
    ''' runs only after every check has passed.
    ''' </summary>
    Private Sub FileRecord()

        ' Commits a cell still being edited, so the checks below read its value.
        flxSales.FinishEditing()
        ' When CheckBinQtyandRowIds returns False, nothing else runs.
        If CheckBinQtyandRowIds() = True Then
            'Check the doc date with the session date
            If dtpDocDate.Value > DateAdd(DateInterval.Day, 7, mSysVariables.dteSessionDate) Then
                ' Dates inside ±7 days of the session date pass silently. With a session date of
                ' the 10th, a document date of the 18th is beyond the 17th and prompts. Any answer
                ' other than Yes stops filing.
                If MessageBox.Show("The transaction date you have selected is more than 7 days beyond your session date." & vbCrLf & vbCrLf & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
            End If
            'Check the doc date with the session date
            If dtpDocDate.Value < DateAdd(DateInterval.Day, -7, mSysVariables.dteSessionDate) Then
                ' The same check applies backwards: with a session date of the 10th, any date
                ' before the 3rd prompts.
                If MessageBox.Show("The transaction date you have selected is more than 7 days before your session date." & vbCrLf & vbCrLf & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
            End If

            Try
                ' The scalar and reader commands below need an open connection. The Finally block
                ' closes it again.
                If cn.State <> ConnectionState.Open Then cn.Open()

                'Tests
                Dim HasItem As Boolean = False
                ' Walks upward from the last row, so removing a row never shifts a row that has
                ' not been visited yet. Row 0 is the header.
                For i As Integer = flxSales.Rows.Count - 1 To 1 Step -1


                    ' A row whose column 1 is empty is removed and skips every other test. At
                    ' least one non-empty row sets HasItem.
                    If Len(CStr(flxSales.Item(i, 1))) > 0 Then
                        HasItem = True
                    Else
                        flxSales.Rows.Remove(i)
                        Continue For
                    End If
                    ' A row needs serial or lot numbers when column 9 is set and column 6 is above
                    ' zero, and either it has no UserData or column 8 reads "Unassigned". It then
                    ' fails only when column 12 is not negative. The message quotes the grid row
                    ' index.
                    If CBool(flxSales.Item(i, 9)) And CDec(flxSales.Item(i, 6)) > 0 _
                    And (flxSales.Rows(i).UserData Is Nothing Or flxSales.Item(i, 8) = "Unassigned") Then
                        If CDec(flxSales.Item(i, 12)) >= 0 Then
                            Throw New InvalidUserOperationException("Line #" & i & " Does Not Have Serial / Lot Numbers Assigned.")
                        End If
                    End If
                Next
                ' Stops filing when every row was blank and got removed.
                If HasItem = False Then
                    Throw New InvalidUserOperationException("Please Enter at Least 1 Valid Line to Continue.")
                End If

                'Check if the items being picked are consistent with the order lines.
                For i As Integer = 1 To flxSales.Rows.Count - 1
                    ' Turns an empty quantity into 0, so the CDec calls below do not fail.
                    If flxSales.Item(i, 6) Is Nothing Then
                        flxSales.Item(i, 6) = 0
                    End If
                    'Check if the user can sell items with zero or negative stock 'blnAllowNegINV'
                    If (blnAllowNegInv = False And CDec(flxSales.Item(i, 6)) > 0) And clCommonFunctions.CheckItemIsBOM(CStr(flxSales.Item(i, 1))) = False And PL_WHOverPicking <> 0 Then
                        Dim cmdCheckInv As New SqlClient.SqlCommand("SELECT intType FROM tblInv WHERE strPartNumber = @SQstrPartNumber", cn)
                        cmdCheckInv.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales.Item(i, 1)))
                        Dim intType As Integer = cmdCheckInv.ExecuteScalar
                        If intType = 1 Then 'invInvTypes.invTypePhysical
                            'Find out the on-hand qty
                            Dim decQOH As Decimal = 0
                            ' Reads on-hand stock for the part at the location in column 3. When
                            ' there is no row, the value stays 0.
                            Dim cmdQOH As New SqlClient.SqlCommand("SELECT decOnHand FROM tblInvExt WHERE strPartNumber = @SQstrPartNumber AND strLocName = @SQstrLocName", cn)
                            cmdQOH.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales.Item(i, 1)))
                            cmdQOH.Parameters.AddWithValue("@SQstrLocName", CStr(flxSales.Item(i, 3)))
                            Using rdrQOH As SqlDataReader = cmdQOH.ExecuteReader
                                If rdrQOH.HasRows Then
                                    rdrQOH.Read()
                                    decQOH = rdrQOH.Item(0)
                                End If
                                rdrQOH.Close()
                            End Using

                            'Find out the total picked qty
                            Dim decTotPickedQty As Decimal = 0
                            ' Totals the picked quantity on every uncleared ticket for the same
                            ' part and location. A NULL sum, meaning no such lines, counts as 0.
                            Dim cmdTotPickedQty As New SqlClient.SqlCommand("SELECT SUM(decQtyPicked) AS PickedQty FROM tblPickTickets INNER JOIN tblPickTicketsDT ON tblPickTickets.strPkTkDocID = tblPickTicketsDT.strPkTkDocID WHERE bitCleared = 0 AND strPartNumber = @SQstrPartNumber AND strLocation = @SQstrLocName", cn)
                            cmdTotPickedQty.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales.Item(i, 1)))
                            cmdTotPickedQty.Parameters.AddWithValue("@SQstrLocName", CStr(flxSales.Item(i, 3)))
                            Using rdrTotPickedQty As SqlDataReader = cmdTotPickedQty.ExecuteReader
                                If rdrTotPickedQty.HasRows Then
                                    rdrTotPickedQty.Read()
                                    If Not IsDBNull(rdrTotPickedQty.Item(0)) Then
                                        decTotPickedQty = rdrTotPickedQty.Item(0)
                                    End If
                                End If
                                rdrTotPickedQty.Close()
                            End Using
                            'Throw exception
                            If decQOH - decTotPickedQty - CDec(flxSales.Item(i, 12)) < 0 Then
                                If PL_WHOverPicking = 1 Then 'Only Warn
                                    If MessageBox.Show("There is an Insufficient Quantity On-Hand Available of the Following Items." & vbNewLine & vbNewLine & _
                                                       "Item Number: " & CStr(flxSales.Item(i, 1)) & " On Hand: " & decQOH & " Total Picked: " & decTotPickedQty & vbNewLine & vbNewLine & _
                                                       PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes _
                                        Then Exit Sub
                                Else
                                    Throw New NoNegativeInventoryException("Item Number: " & CStr(flxSales.Item(i, 1)) & " On Hand: " & decQOH & " Total Picked: " & decTotPickedQty)
                                End If
                            End If
                        End If
                    End If

                    'Check Location + Bin Security
                    If CDec(flxSales.Item(i, 6)) > 0 AndAlso Not String.IsNullOrEmpty(CStr(flxSales.Item(i, 7))) Then
                        ' A bin counts as restricted only if tblInvLocBinSec lists at least one
                        ' user for that location and bin code. Unrestricted bins pass.
                        Dim cmdBinSecUser As New SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strBinCode = @SQBinLocCode", cn)
                        cmdBinSecUser.Parameters.AddWithValue("@SQLocName", CStr(flxSales.Item(i, 3)))
                        cmdBinSecUser.Parameters.AddWithValue("@SQBinLocCode", CStr(flxSales.Item(i, 7)))
                        If CInt(cmdBinSecUser.ExecuteScalar) > 0 Then
                            ' For a restricted bin, the current user must have their own row for
                            ' that location and bin, or filing is refused.
                            Dim cmdCheckBinSec As New SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strUserName = @SQUserID AND strBinCode = @SQBinLocCode", cn)
                            cmdCheckBinSec.Parameters.AddWithValue("@SQLocName", CStr(flxSales.Item(i, 3)))
                            cmdCheckBinSec.Parameters.AddWithValue("@SQUserID", mSystemVariables.PL_oCurrentUser.UserName)
                            cmdCheckBinSec.Parameters.AddWithValue("@SQBinLocCode", CStr(flxSales.Item(i, 7)))

                            If CInt(cmdCheckBinSec.ExecuteScalar) = 0 Then
                                Throw New UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & CStr(flxSales.Item(i, 7)))
                            End If
                        End If
                    End If
                Next

                'Check to see if the pick ticket has any items
                If flxSales.Rows.Count = 1 Then
                    ' Catches a grid left with only its header row.
                    Throw New InvalidUserOperationException("Transaction cancelled. No valid items were found to process.")
                End If
            Catch ex As Exception
                ' Any failed check is shown to the user, and filing stops. The Finally block still
                ' runs.
                ErrorDialog.Show(ex, Me, False)

                Exit Sub
            Finally
                Try
                    ' Closes the connection on every path. Errors raised while closing are
                    ' ignored.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try


            ' Reached only when every check passed and no prompt was declined.
            ProcessDocument()


        End If

    End Sub

#Region "Bin Location"

    ''' <summary>
    ''' Searches the bins for a part at a location and appends each result to listInvBinExt, tagged
    ''' with the grid row and document id. Errors are shown and not rethrown, so on failure the
    ''' caller carries on with listInvBinExt unchanged.
    ''' </summary>
    Private Sub getAllBinItems(ByVal strPartNumber As String, ByVal strLocName As String, ByVal intRowId As Integer, Optional ByVal strDocId As String = "")
        Try
            Dim listInvBinExtParent As New List(Of InvBinExt)
            Dim blnStrUserName As Boolean = False

            Dim binExt As New InvBinExt
            binExt.bitAllowed = True
            binExt.strPartNumber = strPartNumber
            binExt.strLocName = strLocName
            binExt.intRowId = intRowId
            binExt.strDocId = strDocId

            ' Non-default users only see bins linked to their user name.
            If mSystemVariables.PL_oCurrentUser.IsDefaultUser = False Then
                blnStrUserName = True
                binExt.strUserName = mSystemVariables.PL_oCurrentUser.UserName
            End If

            Me.listInvBinExtTemp = dal.BinExt_Search(binExt, String.Empty)
            ' When bins are required and none were found, a search for a named user is repeated
            ' without the user. If bins then exist, the user lacks access to them; otherwise no
            ' bins are set up. When bins are not required, an empty result simply adds nothing.
            If mSystemVariables.PL_BinAllow = True And Me.listInvBinExtTemp.Count = 0 Then


                If blnStrUserName = True Then
                    binExt.strUserName = Nothing
                    listInvBinExtParent = dal.BinExt_Search(binExt, String.Empty)
                    If listInvBinExtParent.Count > 0 Then
                        Throw New UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & listInvBinExtParent(0).strBinCode)
                    Else
                        Throw New InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                    End If
                Else
                    Throw New InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                End If
            Else
                For Each invBinExt As InvBinExt In listInvBinExtTemp
                    ' Each result is stamped with the caller's row and document id, so later code
                    ' can tell which grid line it belongs to.
                    invBinExt.intRowId = intRowId
                    invBinExt.strDocId = strDocId
                    listInvBinExt.Add(invBinExt)
                Next
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub LoadBinItems()
        ' Loads every bin line saved for this ticket.
        Dim listBins As List(Of InvDocDTBin) = dal.ListPickTicketsDTBin(txtPTNumber.Text)
        If listBins IsNot Nothing Then
            For i As Integer = 1 To Me.flxSales.Rows.Count - 1
                Dim strBins As String = String.Empty
                Dim strBinPK As String = String.Empty
                ' The picking bin's row is where the line was picked to, not a bin it was taken from.
                Dim listBinDT As List(Of InvDocDTBin) = listBins.Where(Function(t) t.intLineNo = flxSales(i, "RowId") And Not t.bitPickingBin).ToList
                If listBinDT IsNot Nothing Then
                    For Each invBin As InvDocDTBin In listBinDT
                        ' Builds comma-led lists that are trimmed below. For example, bins A1 and
                        ' B2 give ",A1,B2", which becomes "A1,B2".
                        strBins = strBins & "," & invBin.strBinCode
                        strBinPK = strBinPK & "," & invBin.lngBinId.ToString
                        ' Also records each bin's quantity against this grid row, part and bin id.
                        Me.UpdateBinQtyAssignList(i, flxSales.Item(i, 1), invBin.strBinCode, invBin.decQty, invBin.lngBinId)
                    Next
                End If
                strBins = strBins.Trim(","c)
                strBinPK = strBinPK.Trim(","c)
                ' Column 7 shows "<Multiple>" when there is more than one bin, the code itself
                ' when there is one, and an empty string when there are none. Column 17 keeps the
                ' full code list and column 14 the matching ids.
                If strBins.Contains(",") Then
                    Me.flxSales.Item(i, 7) = "<Multiple>"
                Else
                    Me.flxSales.Item(i, 7) = strBins
                End If
                Me.flxSales.Item(i, 17) = strBins
                Me.flxSales.Item(i, 14) = strBinPK
            Next
        End If
    End Sub

#End Region

End Class
End Namespace
