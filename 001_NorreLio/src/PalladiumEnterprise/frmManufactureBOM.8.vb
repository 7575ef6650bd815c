' Loads one bill of materials, identified by the ID shown in lblBOMID, into typed datasets,
' deletes it inside a transaction, and looks up the inventory location a part should be drawn
' from. Every query shares the form's connection cn and is parameterised on values taken from the
' form's controls. uFillData returns the full BOM: its header row, its operations, and its stock,
' labour, machinery and overhead components. uFillDataStockList reshapes the same BOM into the
' assembly stock-pick dataset. RemoveDocument refreshes all open forms and clears this form only
' after its transaction commits.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureBOM
    Inherits System.Windows.Forms.Form


#Region "Methods"

    ''' <summary>
    ''' Runs six queries keyed on the same BOM ID and fills each result into the dataset table of
    ''' the same name, with the header first. The connection is never opened here, so
    ''' SqlDataAdapter.Fill opens and closes it when it is closed and leaves it alone when it is
    ''' already open. A non-numeric label makes CInt throw, and that exception reaches the caller.
    ''' </summary>
    Private Function uFillData() As dsManufactureBOM
        Try
            Dim ds As New dsManufactureBOM()

            Dim mastercommand As New SqlClient.SqlCommand("SELECT tblManBOM.lngManBOMID, tblManBOM.strPartNumber, tblManBOM.strDesc, tblManBOM.strLocation, tblManBOM.dteRevDate, tblManBOM.decQty, tblManBOM.bitInactive, tblInv.strStockUnit AS strUnit, tblInv.decStandardCost, tblManBOM.dteRowUpdated FROM tblManBOM INNER JOIN tblInv ON tblManBOM.strPartNumber = tblInv.strPartNumber WHERE tblManBOM.lngManBOMID = @SQManBOMID", cn)
            mastercommand.Parameters.AddWithValue("@SQManBOMID", CInt(Me.lblBOMID.Text))

            Dim supplementCommand1 As New SqlClient.SqlCommand("SELECT tblManBOMOp.lngManBOMID, tblManBOMOp.strWCCode, tblManWorkCentre.strDesc, tblManBOMOp.strNotes, tblManBOMOp.lngID FROM tblManBOMOp INNER JOIN tblManWorkCentre ON tblManBOMOp.strWCCode = tblManWorkCentre.strWCCode WHERE tblManBOMOp.lngManBOMID = @SQManBOMID ORDER BY tblManBOMOp.lngID", cn)
            supplementCommand1.Parameters.AddWithValue("@SQManBOMID", CInt(Me.lblBOMID.Text))

            ' decPPUnit is the unit cost at the component's own location. When on-hand is zero it
            ' is the last purchase price divided by decBuyToStock, otherwise stock value divided
            ' by on-hand, rounded to 2 places. For example, a value of 150 over 40 on hand gives
            ' 3.75. It falls back to 0 when no tblInvExt row exists for that location or the part
            ' is not intType 1.
            Dim supplementCommand2 As New SqlClient.SqlCommand("SELECT tblManBOMCompInv.lngManBOMID, tblManBOMCompInv.strWCCode, tblManBOMCompInv.intLineNo, tblManBOMCompInv.strPartNumber, tblManBOMCompInv.strDesc, tblManBOMCompInv.strLocation, tblManBOMCompInv.decQty, tblInv.strStockUnit AS strUnit, ISNULL((SELECT CASE WHEN tblInvExt.decOnHand = 0 THEN ROUND((tblInv.decLastPPUnit / tblInv.decBuyToStock),2) ELSE ROUND((tblInvExt.decValue / tblInvExt.decOnHand),2) END FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber AND tblInvExt.strLocName = tblManBOMCompInv.strLocation WHERE tblInv.strPartNumber = tblManBOMCompInv.strPartNumber AND tblInv.intType = 1),0) AS decPPUnit FROM tblManBOMCompInv INNER JOIN tblInv ON tblManBOMCompInv.strPartNumber = tblInv.strPartNumber WHERE tblManBOMCompInv.lngManBOMID = @SQManBOMID ORDER BY tblManBOMCompInv.strWCCode, tblManBOMCompInv.intLineNo", cn)
            supplementCommand2.Parameters.AddWithValue("@SQManBOMID", CInt(Me.lblBOMID.Text))

            Dim supplementCommand3 As New SqlClient.SqlCommand("SELECT tblManBOMCompLab.lngManBOMID, tblManBOMCompLab.strWCCode, tblManBOMCompLab.intLineNo, tblManBOMCompLab.strLabCode, tblManLabour.strDesc, tblManBOMCompLab.decVariableHours, tblManBOMCompLab.decVariableRate, tblManBOMCompLab.decSetupHours, tblManBOMCompLab.decSetupRate, tblManBOMCompLab.decBreakdownHours, tblManBOMCompLab.decBreakdownRate FROM tblManBOMCompLab INNER JOIN tblManLabour ON tblManBOMCompLab.strLabCode = tblManLabour.strLabCode WHERE tblManBOMCompLab.lngManBOMID = @SQManBOMID ORDER BY tblManBOMCompLab.strLabCode", cn)
            supplementCommand3.Parameters.AddWithValue("@SQManBOMID", CInt(Me.lblBOMID.Text))

            Dim supplementCommand4 As New SqlClient.SqlCommand("SELECT tblManBOMCompMach.lngManBOMID, tblManBOMCompMach.strWCCode, tblManBOMCompMach.intLineNo, tblManBOMCompMach.strMachCode, tblManMachinery.strDesc, tblManBOMCompMach.decVariableHours, tblManBOMCompMach.decVariableRate, tblManBOMCompMach.decSetupHours, tblManBOMCompMach.decSetupRate, tblManBOMCompMach.decBreakdownHours, tblManBOMCompMach.decBreakdownRate FROM tblManBOMCompMach INNER JOIN tblManMachinery ON tblManBOMCompMach.strMachCode = tblManMachinery.strMachCode WHERE tblManBOMCompMach.lngManBOMID = @SQManBOMID ORDER BY tblManBOMCompMach.strMachCode", cn)
            supplementCommand4.Parameters.AddWithValue("@SQManBOMID", CInt(Me.lblBOMID.Text))

            ' strCenter joins the center's level names with backslashes and stops at the first
            ' blank level. Levels "A", "B", "" and "D" give "A\B", and a blank or missing first
            ' level gives an empty string. The LEFT JOINs keep overhead lines that have no
            ' department or center, and the ISNULLs turn those gaps into 0 or an empty string.
            Dim supplementCommand5 As New SqlClient.SqlCommand("SELECT tblManBOMCompOverhead.lngManBOMID, tblManBOMCompOverhead.strWCCode, tblManBOMCompOverhead.intLineNo, tblManBOMCompOverhead.intGLNumber, tblAccounts.strDesc AS strAccDesc, ISNULL(tblManBOMCompOverhead.intDept,0) AS intDept, ISNULL(tblDepartments.strDesc,'') AS strDeptDesc, tblManBOMCompOverhead.uidCenterID, CASE WHEN ISNULL(tblCenters.strLvl1,'') <> '' THEN tblCenters.strLvl1 + CASE WHEN ISNULL(tblCenters.strLvl2,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl2,'') + CASE WHEN ISNULL(tblCenters.strLvl3,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl3,'') + CASE WHEN ISNULL(tblCenters.strLvl4,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl4,'') + CASE WHEN ISNULL(tblCenters.strLvl5,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl5,'') END END END END ELSE '' END strCenter, tblManBOMCompOverhead.decAmount FROM tblManBOMCompOverhead INNER JOIN tblAccounts ON tblManBOMCompOverhead.intGLNumber = tblAccounts.intGLNumber LEFT JOIN tblDepartments ON tblManBOMCompOverhead.intDept = tblDepartments.intDept LEFT JOIN tblCenters ON tblManBOMCompOverhead.uidCenterID = tblCenters.uidCenterID WHERE tblManBOMCompOverhead.lngManBOMID = @SQManBOMID ORDER BY tblManBOMCompOverhead.intGLNumber", cn)
            supplementCommand5.Parameters.AddWithValue("@SQManBOMID", CInt(Me.lblBOMID.Text))

            Dim masterAdapter As New SqlClient.SqlDataAdapter(mastercommand)
            Dim supplementAdapter1 As New SqlClient.SqlDataAdapter(supplementCommand1)
            Dim supplementAdapter2 As New SqlClient.SqlDataAdapter(supplementCommand2)
            Dim supplementAdapter3 As New SqlClient.SqlDataAdapter(supplementCommand3)
            Dim supplementAdapter4 As New SqlClient.SqlDataAdapter(supplementCommand4)
            Dim supplementAdapter5 As New SqlClient.SqlDataAdapter(supplementCommand5)

            masterAdapter.Fill(ds, "tblManBOM")
            supplementAdapter1.Fill(ds, "tblManBOMOp")
            supplementAdapter2.Fill(ds, "tblManBOMCompInv")
            supplementAdapter3.Fill(ds, "tblManBOMCompLab")
            supplementAdapter4.Fill(ds, "tblManBOMCompMach")
            supplementAdapter5.Fill(ds, "tblManBOMCompOverhead")

            Return ds
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Selects the BOM header and its stock components with columns aliased to the names used by
    ''' the tblAssembly and tblAssemblyDT tables of dsInvAssblyStockPick. The ID becomes
    ''' strAsmDocID, the revision date becomes the journal date, and blnProforma is the constant 1.
    ''' </summary>
    Private Function uFillDataStockList() As dsInvAssblyStockPick
        Try
            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If
            Dim ds As New dsInvAssblyStockPick()

            Dim mastercommand As New SqlClient.SqlCommand("SELECT lngManBOMID AS strAsmDocID, dteRevDate AS dteJournalDate, strPartNumber AS strComment, 1 AS blnProforma FROM tblManBOM WHERE lngManBOMID = @SQManBOMID", cn)
            mastercommand.Parameters.AddWithValue("@SQManBOMID", CInt(Me.lblBOMID.Text))

            Dim supplementCommand1 As New SqlClient.SqlCommand("SELECT tblManBOMCompInv.lngManBOMID AS strAsmDocID, tblManBOMCompInv.intLineNo, tblManBOMCompInv.strPartNumber, tblManBOMCompInv.strDesc, tblManBOMCompInv.decQty, tblInv.strStockUnit AS strSellUnit, tblManBOMCompInv.strLocation AS strLocName, tblManBOMCompInv.strWCCode, tblManWorkCentre.strDesc AS strWCDesc FROM tblManBOMCompInv INNER JOIN tblInv ON tblManBOMCompInv.strPartNumber = tblInv.strPartNumber INNER JOIN tblManWorkCentre ON tblManBOMCompInv.strWCCode = tblManWorkCentre.strWCCode WHERE tblManBOMCompInv.lngManBOMID = @SQManBOMID ORDER BY tblManBOMCompInv.strWCCode, tblManBOMCompInv.intLineNo", cn)
            supplementCommand1.Parameters.AddWithValue("@SQManBOMID", CInt(Me.lblBOMID.Text))

            Dim masterAdapter As New SqlClient.SqlDataAdapter(mastercommand)
            Dim supplementAdapter1 As New SqlClient.SqlDataAdapter(supplementCommand1)

            masterAdapter.Fill(ds, "tblAssembly")
            supplementAdapter1.Fill(ds, "tblAssemblyDT")
            Return ds
        Catch ex As Exception
            Throw ex
        Finally
            ' Closes the connection on every exit, including when it was already open before this
            ' method was called.
            Try
                If (cn.State <> ConnectionState.Closed) Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Copies the header row into tblManBOMRemoved and then deletes it, both under one transaction,
    ''' so the copy exists only if the delete also succeeds. On any error the transaction is rolled
    ''' back, the error dialog is shown, and the method returns before refreshing or clearing the
    ''' form.
    ''' </summary>
    Private Sub RemoveDocument()
        Dim trnRemove As SqlTransaction = Nothing
        Try
            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If
            trnRemove = cn.BeginTransaction()

            Dim command As New SqlClient.SqlCommand("INSERT INTO tblManBOMRemoved (strPartNumber, strDesc, strLocation, dteRevDate, decQty, dteSystemDate, strUserName) Select strPartNumber, strDesc, strLocation, dteRevDate, decQty, dteSystemDate, strUserName FROM tblManBOM WHERE lngManBOMID = @SQManBOMID", cn, trnRemove)
            command.Parameters.AddWithValue("@SQManBOMID", CLng(Me.lblBOMID.Text))
            command.ExecuteNonQuery()

            ' This delete matches on the part number and location currently in the form's controls
            ' rather than on the BOM ID. It therefore removes every tblManBOM row with that pair.
            Dim commandRemove As New SqlClient.SqlCommand("DELETE FROM tblManBOM WHERE strPartNumber = @SQPartNumber And strLocation = @SQLocation", cn, trnRemove)
            commandRemove.Parameters.AddWithValue("@SQPartNumber", Me.txtPartNumber.Text)
            commandRemove.Parameters.AddWithValue("@SQLocation", Me.cboLocation.Text)
            commandRemove.ExecuteNonQuery()

            trnRemove.Commit()
        Catch ex As Exception
            Try
                ' trnRemove is still Nothing if opening the connection or BeginTransaction failed,
                ' so there is nothing to roll back. A failed rollback is ignored so that the
                ' original exception is the one reported.
                If trnRemove IsNot Nothing Then
                    trnRemove.Rollback()
                End If
            Catch

            End Try
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                If (cn.State <> ConnectionState.Closed) Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
        mSystemVariables.MainForm.RefreshAllForms()
        Me.ClearForm(True)
    End Sub

    ''' <summary>
    ''' Returns the location a part should be taken from, or an empty string when the part is not
    ''' found or the query fails. The part can be given by part number or by either bar code, and it
    ''' must be an active intType 1 item. The connection is closed afterwards only if this method
    ''' opened it, so callers that already hold it open keep it open.
    ''' </summary>
    Private Function FetchInvLocation(ByVal strPartNumber As String) As String
        Dim strLocation As String = ""
        Dim blnOpenAlready As Boolean = False

        Try
            If (cn.State = ConnectionState.Open) Then
                blnOpenAlready = True
            Else
                cn.Open()
            End If

            ' When tblUsers has no rows, the part's default location (bitDefault = 1) is used.
            ' Otherwise the current user's default location is used, unless the part has no
            ' tblInvExt row there or that row is inactive, in which case the part's default
            ' location is used. If no default exists, the result is an empty string.
            Dim command As New SqlClient.SqlCommand("Select ISNULL(Case When ISNULL((Select COUNT(strUserName) FROM tblUsers),0) = 0 Then ISNULL((Select EXT.strLocName FROM tblInvExt EXT WHERE EXT.strPartNumber = INV.strPartNumber And EXT.bitDefault = 1),'') ELSE CASE WHEN ISNULL(IE.bitInactive,0) = 1 OR IE.strLocName IS NULL THEN ISNULL((SELECT EXT.strLocName FROM tblInvExt EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') ELSE IE.strLocName END END,'') FROM tblInv INV LEFT JOIN tblInvExt IE ON INV.strPartNumber = IE.strPartNumber AND IE.strLocName = @SQDefLocName WHERE (INV.strPartNumber = @SQPartNumber OR INV.strBarCode = @SQPartNumber OR INV.strBarCode2 = @SQPartNumber) AND (INV.intType = 1) AND (INV.bitInactive = 0)", cn)
            command.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
            command.Parameters.AddWithValue("@SQDefLocName", PL_oCurrentUser.DefaultInvLocation)
            ' The empty Catch swallows any failure, leaving strLocation as the empty string it
            ' started with.
            strLocation = CStr(command.ExecuteScalar)
        Catch
        Finally
            Try
                If blnOpenAlready = False AndAlso (cn.State <> ConnectionState.Closed) Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
        Return strLocation
    End Function
#End Region

#Region "Properties"
    ''' <summary>
    ''' Nested property bag with no behaviour. Each instance pairs a parent part number and line
    ''' number with one component's part number, description and quantity.
    ''' </summary>
    Public Class GalderexImport
        Public Property PartNumber As String
        Public Property LineNumber As Integer
        Public Property ComponentPartNumber As String
        Public Property ComponentPartNumberDesc As String
        Public Property ComponentQty As Decimal
    End Class

#End Region

End Class
End Namespace
