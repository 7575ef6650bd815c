' Keeps the bill-of-materials components of the stock-pick grid in step with its lines, and
' decides when components may be loaded. Components are held in lstBOM, with a bin-issue entry for
' each one in listInvBinExtRowIdBOM. Both entries carry the grid's column 15 line number as their
' parent key. LoadBOM builds or rescales one line's components, LoadBOMDoc appends the components
' of another document, and SaveBOMs writes lstBOM inside the caller's transaction. On each row
' change the form queries inventory and enables the load button only for auto-build parts.
Imports System.Data.SqlClient
Imports Palladium.DAL
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports NorreLio.PalladiumEnterprise.mBusinessServiceSettlement
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Imports NorreLio.PalladiumEnterprise.frmDefDocWzd
Imports C1.C1Excel
Imports NorreLio.PalladiumBusinessService
Imports NorreLio.Palladium.Common.Settings.General
Imports NorreLio.ISL.Components
Imports C1.Win.C1Command

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHStockPick
    Inherits System.Windows.Forms.Form

#Region "BOM"
    ''' <summary>
    ''' When IsReset is True, the line's components are rebuilt from the part's BOM definition.
    ''' Otherwise the components already held for the line are rescaled to its new quantity, and
    ''' their bin entries are regenerated.
    ''' </summary>
    Private Sub LoadBOM(ByVal row As Integer, Optional ByVal IsReset As Boolean = True)
        Dim item As InvBOM
        Dim lstItem As List(Of InvBOM)
        Dim intItemCount As Integer
        Dim binext As InvBinExt
        ' The form-level dal is recreated on each call, so SaveBOMs and LoadBOMDoc later use the
        ' connection string that was current here.
        dal = New DAL(PL_CurrentConnectionString)
        If IsReset = True Then
            ' Removing the line's old components and bin entries first means that repeated loads
            ' replace them rather than duplicate them.
            If lstBOM.FindIndex(Function(x As InvBOM) x.intMainLineNo = flxSales.Item(row, 15)) >= 0 Then
                lstBOM.RemoveAll(Function(x As InvBOM) x.intMainLineNo = flxSales.Item(row, 15))
            End If
            If listInvBinExtRowIdBOM.FindIndex(Function(x As InvBinExt) x.intMainRowId = flxSales.Item(row, 15)) >= 0 Then
                listInvBinExtRowIdBOM.RemoveAll(Function(x As InvBinExt) x.intMainRowId = flxSales.Item(row, 15))
            End If
            If lstBOM Is Nothing OrElse lstBOM.Count <= 0 Then
                lstBOM = New List(Of InvBOM)
            End If
            lstItem = New List(Of InvBOM)
            ' The BOM is looked up by the line's part (column 1) and location (column 3) as of the
            ' document date.
            lstItem = dal.GetItemBOM(dtpDocDate.Value, flxSales.Item(row, 1), flxSales.Item(row, 3), "", "", 0, GPCalcLPP, GPCalcInvLevel, strCustomerPricelist)

            intItemCount = 1

            For Each item In lstItem
                ' Component quantity is the per-unit BOM quantity times the line quantity in
                ' column 6. For example, 2.5 per unit on a line of 4 gives 10.
                item.decUsedQty = item.decBOMQty * CDec(flxSales.Item(row, 6))
                item.decQty = item.decUsedQty
                item.intMainLineNo = flxSales.Item(row, 15)
                ' Components are numbered from 1 within their parent line, and each bin entry
                ' takes the same number as intRowId.
                item.intLineNo = intItemCount
                item.strDocId = txtPTNumber.Text
                lstBOM.Add(item)

                binext = New InvBinExt
                binext.decIssueQty = item.decBOMQty * CDec(flxSales.Item(row, 6))
                binext.intMainRowId = flxSales.Item(row, 15)
                binext.intRowId = intItemCount
                binext.lngBinId = item.lngBinId
                binext.strBinCode = item.strBinCode
                binext.strLocName = item.strLocName
                binext.strPartNumber = item.strItemPartNumber
                binext.strDocId = item.strDocId
                listInvBinExtRowIdBOM.Add(binext)

                intItemCount = intItemCount + 1
            Next
        Else 'Not ResetBOM
            ' Only the bin entries are discarded. The components themselves are kept, so any
            ' quantities edited on them survive.
            If listInvBinExtRowIdBOM.FindIndex(Function(x As InvBinExt) x.intMainRowId = flxSales.Item(row, 15)) >= 0 Then
                listInvBinExtRowIdBOM.RemoveAll(Function(x As InvBinExt) x.intMainRowId = flxSales.Item(row, 15))
            End If
            If lstBOM.FindIndex(Function(x As InvBOM) x.intMainLineNo = flxSales.Item(row, 15)) >= 0 Then

                For Each item In From InvBOM In lstBOM Where InvBOM.intMainLineNo = flxSales.Item(row, 15)
                    ' A component with no per-unit quantity cannot be scaled, so its stored
                    ' quantity is kept as it is.
                    If item.decBOMQty = 0 Then
                        item.decUsedQty = item.decQty
                    Else
                        ' The old line quantity (column 16) is swapped for the new one (column 6),
                        ' and any manual adjustment is kept. For example, BOM 2 with used 11, old
                        ' qty 5 and new qty 8 gives 11 - 10 + 16 = 17.
                        item.decUsedQty = item.decUsedQty - (item.decBOMQty * CDec(flxSales.Item(row, 16))) + (item.decBOMQty * CDec(flxSales.Item(row, 6)))
                    End If
                    item.decQty = item.decUsedQty
                    item.intMainLineNo = flxSales.Item(row, 15)
                    item.strDocId = txtPTNumber.Text
                    item.decGLCalc = item.decGLCalc

                    binext = New InvBinExt
                    binext.decIssueQty = item.decQty
                    binext.intMainRowId = flxSales.Item(row, 15)
                    binext.intRowId = item.intLineNo
                    binext.lngBinId = item.lngBinId
                    binext.strBinCode = item.strBinCode
                    binext.strLocName = item.strLocName
                    binext.strPartNumber = item.strItemPartNumber
                    binext.strDocId = item.strDocId
                    listInvBinExtRowIdBOM.Add(binext)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' With blnAdjust, the document's stored "SP" components are deleted before lstBOM is saved, so
    ''' the saved set replaces the old one. If lstBOM is empty, the delete still runs and nothing is
    ''' written back.
    ''' </summary>
    Private Sub SaveBOMs(cn As SqlConnection, Trans As SqlTransaction, blnAdjust As Boolean)
        If blnAdjust Then
            If cn.State <> ConnectionState.Open Then cn.Open()
            dal.DeleteSalesBOM(txtPTNumber.Text, cn, Trans, "SP")
        End If
        If Not lstBOM Is Nothing AndAlso lstBOM.Count > 0 Then
            If cn.State <> ConnectionState.Open Then cn.Open()
            dal.SaveSalesBOM(lstBOM, cn, Trans, "SP")
        End If

    End Sub

    ''' <summary>
    ''' Appends the components stored for another document and transaction type, then restamps them
    ''' with the current document number.
    ''' </summary>
    Private Sub LoadBOMDoc(ByVal strDocId As String, ByVal strTransType As String)
        lstBOM.RemoveAll(Function(x As InvBOM) x.strDocId = strDocId)
        ' Because the old count is recorded, only the newly appended items are restamped and given
        ' bin entries.
        Dim intStart As Integer = lstBOM.Count
        lstBOM.AddRange(dal.GetItemBOM(dtpDocDate.Value, "", "", strDocId, strTransType, 0, GPCalcLPP, GPCalcInvLevel, strCustomerPricelist))
        For i As Integer = intStart To lstBOM.Count - 1
            lstBOM(i).strDocId = txtPTNumber.Text
            Dim binext As New InvBinExt
            binext.decIssueQty = lstBOM(i).decQty
            binext.intMainRowId = lstBOM(i).intMainLineNo
            binext.intRowId = lstBOM(i).intLineNo
            binext.lngBinId = lstBOM(i).lngBinId
            binext.strBinCode = lstBOM(i).strBinCode
            binext.strLocName = lstBOM(i).strLocName
            binext.strPartNumber = lstBOM(i).strItemPartNumber
            listInvBinExtRowIdBOM.Add(binext)
            ' Used and old quantities both start at the loaded quantity, so later rescaling begins
            ' from the stored value.
            lstBOM(i).decUsedQty = lstBOM(i).decQty
            lstBOM(i).decOldQty = lstBOM(i).decQty
        Next
    End Sub
#End Region

    Private Sub flxSales_RowColChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flxSales.RowColChange

        ' Row 0 is the grid's header row.
        If Me.flxSales.Row < 1 Then Exit Sub

        ' The load button is first enabled only when the row has a part and the user has the BOM
        ' configuration right. The later checks can only turn it off.
        btnLoadBOM.Enabled = Not IsNothing(flxSales(flxSales.Row, 1)) And PL_oCurrentUser.ARSoftBOMConfiguration

        ' Total lines carry no part, so components are never loaded for them.
        If CInt(flxSales.Item(flxSales.Row, 19)) = DocumentLineType.pdLineTotal Then
            btnLoadBOM.Enabled = False
            Exit Sub
        End If

        ' A blank part leaves the enabled state set above in place, because no inventory lookup
        ' can be made.
        If String.IsNullOrWhiteSpace(flxSales.Item(flxSales.Row, 1)) Then Exit Sub

        ' The query matches the part at the line's location, and also accepts inventory rows with
        ' no location.
        Dim strSQLQuery As String = "SELECT intType, bitAutoBuild, ISNULL(intGLRevenue,0), bitAutoBuildSameLoc, bitAllowAdjustKitCompOnDoc FROM fnTblInvForLocJoin() tblInv LEFT JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber" & _
                                    " AND tblInv.strLocName = tblInvExt.strLocName" & _
                                    " LEFT JOIN tblAccountSets ON  tblInvExt.strAcctSet = tblAccountSets.strAcctSet" & _
                                    " WHERE tblInv.strPartNumber = @SQPartNumber AND (tblInv.strLocName = @SQstrLocName OR tblInv.strLocName IS NULL)"

        If cn.State <> ConnectionState.Open Then
            cn.Open()
        End If
        Dim sqlCmdGetInvPrice As New SqlCommand(strSQLQuery, cn)

        sqlCmdGetInvPrice.Parameters.AddWithValue("@SQPartNumber", flxSales.Item(flxSales.Row, 1))
        sqlCmdGetInvPrice.Parameters.AddWithValue("@SQstrLocName", flxSales.Item(flxSales.Row, 3))

        Using reader As SqlDataReader = sqlCmdGetInvPrice.ExecuteReader()

            ' A part with no inventory record at this location, or with a null location, cannot
            ' load components, so the button is disabled.
            If Not reader.HasRows Then
                btnLoadBOM.Enabled = False
                Exit Sub
            End If
            ' Only the first matching row decides the outcome.
            reader.Read()

            ' Components can be loaded only for parts flagged for automatic build. The same user
            ' and part condition as before applies.
            If CBool(reader("bitAutoBuild")) Then
                btnLoadBOM.Enabled = Not IsNothing(flxSales(flxSales.Row, 1)) And PL_oCurrentUser.ARSoftBOMConfiguration
            Else
                btnLoadBOM.Enabled = False
            End If

            reader.Close()
        End Using


    End Sub

End Class
End Namespace
