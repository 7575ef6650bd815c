' Defines the transaction kinds and column indexes for the serial and lot number grid. It also
' reads a company lot option, records dimension entries for one grid row through a modal dialog,
' and lists the lot numbers created on the grid. LoadDimensions links a row to its entry in
' DimensionsList through a GUID kept in the DimensionGuid column. It writes the dialog's total
' back into Quantity and reruns the grid's after-edit step. Both database methods open the shared
' connection cn when needed and close it in Finally.
Imports Palladium.Common
Imports NorreLio.PalladiumEnterprise.mSerialNumbers

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSerialNumbers
    Inherits System.Windows.Forms.Form

#Region "Enums"

    ''' <summary>
    ''' Members take default numbering from zero, which the inline numbers follow, so inserting a
    ''' member shifts every value after it.
    ''' </summary>
    Friend Enum TranType
        PurchaseInvoice     ' Purchase invoice 
        SalesInvoice        ' sales invoice
        GRV                 'goods received voucher
        InventoryAdjIn      'Inventory Adjustment in
        InventoryAdjOut     'Inventory Adjustment out
        InvAssemblyComponents   ' when the inventory assemblies transaction is being created the componets should be removed
        InvAssembledItems       ' The items as they use to be called should be added once save
        InventoryStockIn        ' 7
        InventoryStockOut       ' 8
        InvTransferIn       ' Bin Transfers - (Deprecated) 9
        InvTransferOut      ' Bin Transfers - (Deprecated) 10
        InvManufactureComponents ' the sub components of the orignal item - 11
        InvManufactureAssembly  'Thes newly built items that will replace the old ones 12
        InvRepackOriginal       '13
        InvRepackagedItems       ' 14
        DA                      '15
    End Enum

    ''' <summary>
    ''' Members are used directly as column indexes into flxSerialNumbers, so their order must match
    ''' the grid's column layout.
    ''' </summary>
    Friend Enum flxSerialNoCols

        LastDoc
        Location
        Bin
        SerialLotNo
        Quantity
        Unit
        AutoLoadSN
        ExpirationDT
        OldSerialLot
        OldQty
        OldExpDT
        LastStatus
        SerialLotType
        LineNumber
        DimensionGuid
        Dimensions
        LotExists
        BinId
        AvailQty
        IsNewLotNumber
    End Enum

#End Region
    ''' <summary>
    ''' Reads one company flag and converts the scalar to Boolean; any error is shown to the user
    ''' and the method returns False.
    ''' </summary>
    Private Function FetchLotOverUnder() As Boolean
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Return New SqlClient.SqlCommand("SELECT bitInvLotsOverUnder FROM tblCoOpts", cn).ExecuteScalar
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Return False
        Finally
            ' The nested Try stops a failed Close from replacing the value already returned.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Function
    Private Sub LoadDimensions(Row As Integer)
        ' Skipped while importing, because the dialog below is modal and would wait for input.
        If blnImporting Then Exit Sub

        Dim frmSalesDimensions As frmSalesDimensions = Nothing
        Try
            frmSalesDimensions = New frmSalesDimensions(blnAccountsPayable, True)

            '---------Need to Show Dimenstions --------------------
            frmSalesDimensions.strDimProCode = strDimProCode
            frmSalesDimensions.txtSerialNumber.Text = CStr(flxSerialNumbers(Row, flxSerialNoCols.SerialLotNo))
            ' The GUID is created on first use, so the same row finds its saved entry in
            ' DimensionsList when it is opened again.
            If flxSerialNumbers(Row, flxSerialNoCols.DimensionGuid) Is Nothing Then
                flxSerialNumbers(Row, flxSerialNoCols.DimensionGuid) = Guid.NewGuid
            End If
            ' FirstOrDefault yields Nothing for a row with no saved entry, so the dialog opens
            ' empty.
            frmSalesDimensions.oDimensions = (From dims In DimensionsList Where dims.DocGUID = CType(flxSerialNumbers(Row, flxSerialNoCols.DimensionGuid), Guid)).FirstOrDefault

            If Not IsNothing(frmSalesDimensions.oDimensions) Then
                Dim BinCount As Integer
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim DimProCount As New SqlClient.SqlCommand("SELECT COUNT(intLineNo) FROM tblDimProLines WHERE strDimProCode = @SQstrDimProCode AND bitVisible = 1", cn)
                DimProCount.Parameters.AddWithValue("@SQstrDimProCode", strDimProCode)
                BinCount = CType(DimProCount.ExecuteScalar, Integer)

                If BinCount <> frmSalesDimensions.oDimensions.ProfileItems.FindAll(Function(x) x.LineNo = 1 And x.Visible = True).Count Then
                    If MessageBox.Show("The Dimension Profile Has Changed. Continuing Will Remove All prior Entries For The Line." & vbCrLf & vbCrLf & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                        Exit Sub
                    Else
                        frmSalesDimensions.oDimensions = Nothing
                    End If
                End If
            End If


            ' On Cancel the grid and DimensionsList are left unchanged, and the flag tells the
            ' caller to stop.
            If frmSalesDimensions.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                blnCancelAutoBuild = True
                Exit Sub
            End If

            ' FindAll returns a separate list, so removing from DimensionsList inside the loop is
            ' allowed. This keeps one entry per GUID.
            For Each dim1 As LineDimensionProfile In DimensionsList.FindAll(Function(x) x.DocGUID = CType(flxSerialNumbers(Row, flxSerialNoCols.DimensionGuid), Guid))
                DimensionsList.Remove(dim1)
            Next

            With frmSalesDimensions
                flxSerialNumbers(Row, flxSerialNoCols.Quantity) = .nudTotal.Value
                flxSerialNumbers(Row, flxSerialNoCols.Dimensions) = .strDimensions
                Application.DoEvents()
                Dim dimensionProfile As New LineDimensionProfile
                dimensionProfile.DocGUID = CType(flxSerialNumbers(Row, flxSerialNoCols.DimensionGuid), Guid)
                ' Loops start at 1 to skip the dialog grid's header row and column, and stop at
                ' Cols.Count - 2 to leave out its last column. For example, a 5-column grid copies
                ' columns 1 to 3.
                For intDimRow As Integer = 1 To .flxSalesDimensions.Rows.Count - 1
                    For intCol As Integer = 1 To .flxSalesDimensions.Cols.Count - 2
                        Dim dim1 As New Dimensions
                        dim1.LineNo = intDimRow
                        dim1.ColNo = intCol
                        dim1.Value = CDec(.flxSalesDimensions(intDimRow, intCol))
                        dim1.ColHeading = .flxSalesDimensions.Cols(intCol).Caption
                        dim1.Visible = .flxSalesDimensions.Cols(intCol).Visible
                        dim1.AllowEditing = .flxSalesDimensions.Cols(intCol).AllowEditing
                        dimensionProfile.ProfileItems.Add(dim1)
                    Next
                Next
                DimensionsList.Add(dimensionProfile)
            End With
            ' Sends the new quantity through the same after-edit handling as a value typed into
            ' the Quantity column.
            FlxAfterEdit(flxSerialNoCols.Quantity, Row, False, False)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            If frmSalesDimensions IsNot Nothing Then frmSalesDimensions.Dispose()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Returns lot numbers from rows with a non-empty lot and IsNewLotNumber set to True, starting
    ''' after header row 0. Duplicates are kept.
    ''' </summary>
    Private Function GetCreatedLotNumbers() As List(Of String)
        Dim CreatedLots As New List(Of String)
        For Row As Integer = 1 To flxSerialNumbers.Rows.Count - 1
            If flxSerialNumbers(Row, flxSerialNoCols.SerialLotNo) <> String.Empty Then
                If Not IsNothing(flxSerialNumbers(Row, flxSerialNoCols.IsNewLotNumber)) Then
                    If flxSerialNumbers(Row, flxSerialNoCols.IsNewLotNumber) = True Then
                        CreatedLots.Add(flxSerialNumbers(Row, flxSerialNoCols.SerialLotNo))
                    End If
                End If
            End If
        Next
        Return CreatedLots
    End Function

End Class
End Namespace
