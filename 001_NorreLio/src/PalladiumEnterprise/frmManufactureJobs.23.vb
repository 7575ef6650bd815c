' Defines column positions for the component and by-product grids of the manufacture job form, and
' rebuilds the per-row bin lists used when adjusting a job. PrepareBinForAdjust reads the bin
' lines stored for the document number shown on the form and joins them to grid rows through the
' RowId column. It then copies each bin's available quantity from the bin lists already held in
' listInvBinExt and listInvBinExtProduct. Components use WIP bin data and fill listInvBinExtRowId;
' by-products use close-job bin data and fill listInvBinExtRowIdProduct.
Imports NorreLio.PalladiumEnterprise
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column indexes of flxInventory, read by integer position. Renumbering a member moves every
    ''' cell read that uses it.
    ''' </summary>
    Public Enum FlxInvGridCols As Integer
        Col0 = 0
        BOMNumber = 1
        Number = 2
        Description = 3
        Location = 4
        Unit = 5
        BOMQty = 6
        WorkCenter = 7
        ManufactureQty = 8
        BinCode = 9
        ManufactureValue = 10
        PPUnit = 11
        SerialLot = 12
        InventorySerialNumber = 13
        ReverseMaxQty = 14
        LineNo = 15
        SerialDimensionFlag = 16
        BinId = 17
        Bin = 18
        OldQty = 19
        OldLocation = 20
        RowId = 21
    End Enum

    ''' <summary>
    ''' Column indexes of flxByProducts. The two enums share some names but not positions, so
    ''' Location is 4 in both while ManufactureQty and RowId line up only by chance.
    ''' </summary>
    Public Enum FlxProductGridCols As Integer
        Col0 = 0
        Number = 1
        Description = 2
        RevisionDate = 3
        Location = 4
        Unit = 5
        StandardCost = 6
        BOMQty = 7
        ManufactureQty = 8
        BinCode = 9
        BOMItem = 10
        ReverseQty = 11
        SerialLot = 12
        InventorySerialNumber = 13
        SerialDimensionFlag = 14
        UnitCost = 15
        ManufacturedValue = 16
        BinId = 17
        Bin = 18
        OldQty = 19
        OldLocation = 20
        RowId = 21
        SONumber = 22
    End Enum

    ''' <summary>
    ''' Builds one InvBinExt for each stored bin line of each grid row. Any failure is reported
    ''' through the error dialog, which can leave the lists only partly rebuilt.
    ''' </summary>
    Private Sub PrepareBinForAdjust()
        Dim listInvDocDTBin As List(Of InvDocDTBin)
        Try
            ' Both lists are cleared first, so repeated calls replace the entries instead of
            ' adding duplicates.
            listInvBinExtRowId.Clear()
            listInvBinExtRowIdProduct.Clear()
            listInvDocDTBin = dal.ListManWIPBin(lblDocInfoNumber.Text)
            ' Starts at 1 because row 0 is the grid header. A grid with only a header does
            ' nothing.
            For intLoop As Integer = 1 To flxInventory.Rows.Count - 1
                Dim intLineNo As Integer = flxInventory(intLoop, FlxInvGridCols.RowId)
                Dim strPartNumber As String = flxInventory(intLoop, FlxInvGridCols.Number)
                Dim strLocName As String = flxInventory(intLoop, FlxInvGridCols.Location)
                ' A row with no stored bin lines gets an empty list and adds no entries.
                Dim listInvDocDTBinAux As List(Of InvDocDTBin) = listInvDocDTBin.Where(Function(x) x.intLineNo = intLineNo).ToList
                If listInvDocDTBinAux IsNot Nothing Then
                    For Each objInvDocDTBin As InvDocDTBin In listInvDocDTBinAux
                        Dim objInvBinExtAux As New InvBinExt
                        objInvBinExtAux.intRowId = intLineNo
                        objInvBinExtAux.strPartNumber = strPartNumber
                        objInvBinExtAux.strLocName = strLocName
                        objInvBinExtAux.strBinCode = objInvDocDTBin.strBinCode
                        objInvBinExtAux.lngBinId = objInvDocDTBin.lngBinId
                        objInvBinExtAux.decIssueQty = objInvDocDTBin.decQty
                        Dim intIndex As Integer
                        ' Availability is matched on location, part and bin code together, not on
                        ' bin id. For example, part A at location L in bin B01 takes the decAvail
                        ' of the listInvBinExt entry with those same three values.
                        intIndex = listInvBinExt.FindIndex(Function(x) x.strLocName.Equals(objInvBinExtAux.strLocName) And x.strPartNumber.Equals(objInvBinExtAux.strPartNumber) And x.strBinCode.Equals(objInvBinExtAux.strBinCode))
                        ' When no entry matches, decAvail keeps the default value of InvBinExt.
                        If (intIndex > -1) Then
                            objInvBinExtAux.decAvail = listInvBinExt.Item(intIndex).decAvail
                        End If
                        listInvBinExtRowId.Add(objInvBinExtAux)
                    Next
                End If
            Next
            ' By-products read close-job bin data rather than WIP data, but are joined to grid
            ' rows by line number in the same way.
            listInvDocDTBin = dal.ListManCloseJobBin(lblDocInfoNumber.Text)
            For intLoop As Integer = 1 To flxByProducts.Rows.Count - 1
                Dim intLineNo As Integer = flxByProducts(intLoop, FlxProductGridCols.RowId)
                Dim strPartNumber As String = flxByProducts(intLoop, FlxProductGridCols.Number)
                Dim strLocName As String = flxByProducts(intLoop, FlxProductGridCols.Location)
                Dim listInvDocDTBinAux As List(Of InvDocDTBin) = listInvDocDTBin.Where(Function(x) x.intLineNo = intLineNo).ToList
                If listInvDocDTBinAux IsNot Nothing Then
                    For Each objInvDocDTBin As InvDocDTBin In listInvDocDTBinAux
                        Dim objInvBinExtAux As New InvBinExt
                        objInvBinExtAux.intRowId = intLineNo
                        objInvBinExtAux.strPartNumber = strPartNumber
                        objInvBinExtAux.strLocName = strLocName
                        objInvBinExtAux.strBinCode = objInvDocDTBin.strBinCode
                        objInvBinExtAux.lngBinId = objInvDocDTBin.lngBinId
                        objInvBinExtAux.decIssueQty = objInvDocDTBin.decQty
                        Dim intIndex As Integer
                        ' Availability here comes from listInvBinExtProduct, so components and
                        ' by-products never share availability figures.
                        intIndex = listInvBinExtProduct.FindIndex(Function(x) x.strLocName.Equals(objInvBinExtAux.strLocName) And x.strPartNumber.Equals(objInvBinExtAux.strPartNumber) And x.strBinCode.Equals(objInvBinExtAux.strBinCode))
                        If (intIndex > -1) Then
                            objInvBinExtAux.decAvail = listInvBinExtProduct.Item(intIndex).decAvail
                        End If
                        listInvBinExtRowIdProduct.Add(objInvBinExtAux)
                    Next
                End If
            Next
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
End Class
End Namespace
