' Opens a dimension entry dialog for one sales grid row and stores the result as a
' LineDimensionProfile in DimensionsList. The entry is keyed by the GUID held in grid column 69.
' It only proceeds when the row has a profile code in column 55 and the part number in column 1
' has the bitDimProSales flag set in tblInv. If saved entries no longer match the profile, the
' user must agree to discard them first. After the dialog, the dialog total is written to column
' 4, the grid is flattened into profile items, and FlxAfterEdit runs on that column. The shared
' connection cn is opened as needed and closed in the Finally block.
Imports C1.Win.C1FlexGrid.Util
Imports C1.Win.C1FlexGrid
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports System.Math
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.ViewModels
Imports NorreLio.Palladium.DataAccess.Repository
Imports NorreLio.Palladium.Entities
Imports C1.Win.C1FlexGrid.Util.Base

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    Private Sub LoadDimensions(ByVal Row As Integer)
        Try
            'Confirm Row ObjectCode Is Assigned
            If flxSales(Row, 55) = "" Then
                ' Thrown inside the Try, so the Catch shows this message through ErrorDialog
                ' instead of letting it propagate.
                Throw New InvalidUserOperationException("Dimension Profile Not Set Up For This Item.")
            End If
            'Exit If Not Using Dimensions
            Dim StockItemDimPriCommand As SqlCommand
            StockItemDimPriCommand = New SqlCommand("SELECT bitDimProSales" &
                                    " FROM tblInv (NOLOCK)" &
                                    " WHERE strPartNumber = @SQPartNumber", cn)
            StockItemDimPriCommand.Parameters.AddWithValue("@SQPartNumber", CStr(flxSales(Row, 1)))
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' If the part number matches no row, ExecuteScalar returns Nothing and CBool gives
            ' False, so the sub exits quietly, just as it does for an unflagged item.
            If CBool(StockItemDimPriCommand.ExecuteScalar) = False Then Exit Sub
            'Set Up Entry Form
            Dim frmSalesDimensions As frmSalesDimensions
            frmSalesDimensions = New frmSalesDimensions(False, False)
            frmSalesDimensions.strDimProCode = flxSales(Row, 55)
            frmSalesDimensions.decPrice = flxSales(Row, 8)
            'Insure a trans detail GUID
            If flxSales(Row, 69) Is Nothing Then flxSales(Row, 69) = Guid.NewGuid()
            'Find matching dimensions line
            frmSalesDimensions.oDimensions = DimensionsList.FirstOrDefault(Function(x) x.DocGUID = CType(flxSales(Row, 69), Guid))
            'If the dimension profile has been changed warn user entries will need to be removed.
            If Not IsNothing(frmSalesDimensions.oDimensions) Then
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim DimensionsHeaderLineCount As New SqlCommand("SELECT COUNT(intLineNo)" &
                                  " FROM tblDimProLines (NOLOCK)" &
                                  " WHERE strDimProCode = @SQstrDimProCode AND bitVisible = 1", cn)
                DimensionsHeaderLineCount.Parameters.AddWithValue("@SQstrDimProCode", flxSales(Row, 55))
                Dim ProfileLineCount = CType(DimensionsHeaderLineCount.ExecuteScalar, Integer)
                ' Each visible profile line is stored as one visible column item on grid row 1.
                ' For example, a profile with 3 visible lines and saved entries with 4 visible
                ' items on row 1 gives 3 <> 4, which triggers the prompt.
                Dim GridLineCount = frmSalesDimensions.oDimensions.ProfileItems.FindAll(Function(x) x.LineNo = 1 And x.Visible = True).Count
                If ProfileLineCount <> GridLineCount Then
                    ' Answering No leaves the saved entries untouched. Answering Yes makes the
                    ' dialog start empty.
                    If (MessageBox.Show("The Dimension Profile Has Changed. Continuing Will Remove All prior Entries For The Line." & vbCrLf & vbCrLf & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes) Then Exit Sub
                    'clear current column data
                    frmSalesDimensions.oDimensions = Nothing
                End If
            End If
            'Show Form And Exit If Not OK
            If frmSalesDimensions.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            'Remove Prior entries
            For Each item As LineDimensionProfile In DimensionsList.FindAll(Function(x) x.DocGUID = CType(flxSales(Row, 69), Guid))
                ' FindAll returns a separate list, so removing from DimensionsList while looping
                ' over it is allowed.
                DimensionsList.Remove(item)
            Next
            'Update Dimension Values
            With frmSalesDimensions
                'Update Line Value
                If TransactionType = SalesType.CreditNote Or TransactionType = SalesType.CreditRequest Then
                    ' Credit documents store the total negated, so a dialog total of 12 becomes
                    ' -12.
                    flxSales(Row, 4) = .nudTotal.Value * -1
                Else
                    flxSales(Row, 4) = .nudTotal.Value
                End If
                'Start New
                Dim odimensions As New LineDimensionProfile
                odimensions.DocGUID = flxSales(Row, 69)
                'Write Each Row Of THe Grid To The Object
                For Line = 1 To .flxSalesDimensions.Rows.Count - 1
                    For Col = 1 To .flxSalesDimensions.Cols.Count - 2 'Last Column Is Spacer
                        Dim oprofileitem As New Dimensions
                        oprofileitem.LineNo = Line
                        oprofileitem.ColNo = Col
                        oprofileitem.Value = .flxSalesDimensions(Line, Col)
                        oprofileitem.ColHeading = .flxSalesDimensions.Cols(Col).Caption
                        oprofileitem.Visible = .flxSalesDimensions.Cols(Col).Visible
                        oprofileitem.AllowEditing = .flxSalesDimensions.Cols(Col).AllowEditing
                        'Force item to object
                        odimensions.ProfileItems.Add(oprofileitem)
                    Next
                Next
                'Force order line dimension profile
                DimensionsList.Add(odimensions)
            End With
            ' Runs the grid's normal post-edit handling for column 4, so values that depend on the
            ' new column 4 figure are recomputed.
            FlxAfterEdit(4, Row, False, False, False, False, False, False, False, False, 1D, False, False, False)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' The ConnectionState value is treated as a Boolean, so any state other than
                ' Closed (zero) triggers Close. Errors raised while closing are ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
End Class
End Namespace
