Imports System.Data.SqlClient
Imports Palladium.DAL
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAssembly
    Inherits System.Windows.Forms.Form

    ''' <summary>Sets up the form on Load: data layer, company name, record button text and the negative stock option.</summary>
    Private Sub LoadTheForm()
        dal = New DAL(mSysVariables.PL_CurrentConnectionString)
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        btnRecord.Text = mSystemVariables.PL_NameRecord
        dtePickerStartDate = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
        dtePickerEndDate = mSysVariables.dteCurrentYearEnds
        dtpBuildDate.Value = mSysVariables.dteSessionDate
        If cn.State <> ConnectionState.Open Then cn.Open()
        blnAllowNegInv = CBool(New SqlCommand("SELECT bitNegInv FROM tblCoOpts", cn).ExecuteScalar)
        ClearForm(True)
    End Sub

    Private Sub flxComponent_CellButtonClick(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxComponent.CellButtonClick
        GridCellButtonClick(flxComponent, e, False)
    End Sub

    Private Sub flxAssembly_CellButtonClick(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxAssembly.CellButtonClick
        GridCellButtonClick(flxAssembly, e, True)
    End Sub

    ''' <summary>Column 0 picks the item (typed text in strAutoSearch is used once), column 2 its location; the grid's after-edit then runs.</summary>
    Private Sub GridCellButtonClick(ByVal flx As C1FlexGrid, ByVal e As RowColEventArgs, ByVal blnAssembled As Boolean)
        Try
            If e.Col = 0 Then
                Dim frmNewPick As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Item, "", strAutoSearch, False, "REGULAR", "", False, False, "", False, "")
                strAutoSearch = ""
                frmNewPick.ShowList = True
                If frmNewPick.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                For Each item As frmInvPickerNew.SelectedItem In frmNewPick.SelectedItems
                    flx(e.Row, 0) = item.ItemCode
                    Exit For
                Next
            ElseIf e.Col = 2 Then
                Dim picker As New frmInvLocationPicker(CStr(flx(e.Row, 0)), True, 1, False)
                If picker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                flx(e.Row, 2) = picker.lvwInventory.SelectedItems(0).Text
            Else
                Exit Sub
            End If
            If blnAssembled Then FlxAfterEditAssembly(e.Col, e.Row) Else FlxAfterEditComponents(e.Col, e.Row)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Friend Function RefreshSerialNumbersComponents(ByVal Row As Integer) As Boolean
        Return RefreshSerialNumbersGrid(flxComponent, Row, frmSerialNumbers.TranType.InvAssemblyComponents)
    End Function

    Friend Function RefreshSerialNumbersAssembly(ByVal Row As Integer) As Boolean
        Return RefreshSerialNumbersGrid(flxAssembly, Row, frmSerialNumbers.TranType.InvAssembledItems)
    End Function

    ''' <summary>
    ''' Opens the serial / lot number screen for a grid row (part column 0, location 2, quantity 6,
    ''' status 11, dimension flag 15, bin id 17), prefilled with the numbers kept in the row's
    ''' UserData, and keeps what comes back there as clSerialNumbers.
    ''' </summary>
    Private Function RefreshSerialNumbersGrid(ByVal flx As C1FlexGrid, ByVal Row As Integer, ByVal Type As frmSerialNumbers.TranType) As Boolean
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT ISNULL(tblInvSerialTypes.bitMethod,0), ISNULL(tblInvSerialTypes.intMin,0), ISNULL(tblInvSerialTypes.intMax,0), " &
                                      "ISNULL(tblInvSerialTypes.intFormat,0), ISNULL(tblInvSerialTypes.intType,0), ISNULL(tblInvSerialTypes.bitTrackExpiryDate,0), " &
                                      "tblInv.strBuyUnit, ISNULL(tblInvSerialTypes.intExpiryDateAuthAD,0), ISNULL(tblInvSerialTypes.strDimProCode,'') " &
                                      "FROM tblInv LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPart", cn)
            cmd.Parameters.AddWithValue("@SQPart", CStr(flx(Row, 0)))
            Dim bitAssignFIFO As Boolean, intMin, intMax, intFormat, intSerialType, intExpiryAuth As Integer
            Dim bitTrackExpiry As Boolean, strBuyUnit As String = "", strDim As String = ""
            Using rd As SqlDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
                If Not rd.Read() Then Return False
                bitAssignFIFO = CBool(rd(0)) : intMin = CInt(rd(1)) : intMax = CInt(rd(2)) : intFormat = CInt(rd(3))
                intSerialType = CInt(rd(4)) : bitTrackExpiry = CBool(rd(5)) : strBuyUnit = CStr(rd(6)) : intExpiryAuth = CInt(rd(7)) : strDim = CStr(rd(8))
            End Using
            Dim IsChecked As Boolean = CBool(flx(Row, 15))
            Dim decQuantity As Decimal = CDec(flx(Row, 6))
            Dim frm As New frmSerialNumbers(False, CStr(lblDocNumber.Text), Row, CStr(flx(Row, 0)), CStr(flx(Row, 2)), decQuantity, intMin, intMax, intFormat, bitAssignFIFO, intSerialType, bitTrackExpiry, intExpiryAuth, Type, "", "", strDim, IsChecked, False, False, False, False, CStr(flx(Row, 17)), False, Nothing, False, False, False, "", 0, False, 1, dtpBuildDate.Value)
            Dim grp As clSerialNumbers = flx.Rows(Row).UserData
            If grp IsNot Nothing Then
                For index As Integer = 1 To grp.Count
                    frm.flxSerialNumbers.Rows.Count += 1
                    Dim r As Integer = frm.flxSerialNumbers.Rows.Count - 1
                    frm.flxSerialNumbers(r, 1) = grp(index - 1).Location
                    frm.flxSerialNumbers(r, 3) = grp(index - 1).SerialNumber
                    frm.flxSerialNumbers(r, 4) = grp(index - 1).Quantity
                    frm.flxSerialNumbers(r, 5) = grp(index - 1).Unit
                    frm.flxSerialNumbers(r, 7) = grp(index - 1).ExpiryDate
                    frm.flxSerialNumbers(r, 12) = grp(index - 1).SerialLotType
                    frm.flxSerialNumbers(r, 13) = grp(index - 1).LineNumber
                    frm.flxSerialNumbers(r, 15) = grp(index - 1).Dimension
                    frm.flxSerialNumbers(r, 17) = grp(index - 1).BinID
                Next
            End If
            If frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return False
            Dim totalQty As Decimal = 0
            oSerialNumbers = New clSerialNumbers
            For SNRow As Integer = 1 To frm.flxSerialNumbers.Rows.Count - 1
                Dim osn As New clSerialNumber
                osn.SerialNumber = CStr(frm.flxSerialNumbers(SNRow, 3))
                osn.Location = CStr(frm.flxSerialNumbers(SNRow, 1))
                osn.Quantity = CDec(frm.flxSerialNumbers(SNRow, 4))
                osn.Unit = CStr(frm.flxSerialNumbers(SNRow, 5))
                osn.ExpiryDateExists = bitTrackExpiry
                osn.ExpiryDate = CDate(frm.flxSerialNumbers(SNRow, 7))
                osn.SerialLotType = CInt(frm.flxSerialNumbers(SNRow, 12))
                osn.LineNumber = Row
                osn.DimensionExists = IsChecked
                osn.Dimension = CStr(frm.flxSerialNumbers(SNRow, 15))
                If IsNumeric(frm.flxSerialNumbers(SNRow, 17)) Then osn.BinID = CLng(frm.flxSerialNumbers(SNRow, 17))
                totalQty += osn.Quantity
                oSerialNumbers.Add(osn)
            Next
            flx.Rows(Row).UserData = oSerialNumbers
            flx(Row, 11) = "Assigned"
            If totalQty <> decQuantity Then flx(Row, 6) = totalQty
            Return True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Return False
        End Try
    End Function

End Class
End Namespace
