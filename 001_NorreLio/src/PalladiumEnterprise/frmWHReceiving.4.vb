' Handles button clicks and double-clicks on the purchases grid. The column of the clicked button
' decides the action: a location picker, a bin picker, an extended-description editor, dimensions,
' or a serial refresh. For the location column on rows flagged in column 45, the row's serial
' collection in UserData is either restored from its Old fields or stashed into them. Whether it
' is restored depends on whether the newly picked location matches the stashed one.
' Double-clicking a row whose column 43 marks a sales order opens that document in a new sales
' form.
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports DevExpress.Entity.Model
Imports DevExpress.XtraEditors
Imports MimeKit
Imports System.Data.SqlClient
Imports Palladium.Controls
Imports Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHReceiving
    Inherits System.Windows.Forms.Form

    Private Sub flxPurchases_CellButtonClick(sender As Object, e As RowColEventArgs) Handles flxPurchases.CellButtonClick
        ' Rows with an empty column 1 or a zero column 4 get no button action; both checks run
        ' before the Try, so they are not covered by its error handling.
        If Len(CStr(flxPurchases(e.Row, 1))) = 0 Then Exit Sub
        If CDec(flxPurchases(e.Row, 4)) = 0 Then Exit Sub
        Try


            If e.Col = 3 Then
                ' The picker is shown only if AllowSerialLotRowChange permits editing this row.
                If AllowSerialLotRowChange(e.Row) = False Then Exit Sub
                Dim newDlg As New frmInvLocationPicker(flxPurchases(e.Row, 1), True, flxPurchases(e.Row, 21), False)
                If newDlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                flxPurchases(e.Row, 3) = newDlg.lvwInventory.SelectedItems(0).Text
                ' When column 21 is not 5, the bin items for the part, picked location and column
                ' 60 are reloaded and the row's quantity is checked against them.
                If CInt(flxPurchases(e.Row, 21)) <> 5 Then
                    getAllBinItems(flxPurchases(e.Row, 1), flxPurchases(e.Row, 3), CInt(flxPurchases(e.Row, 60)), txtDocNumber.Text)
                    CheckQtyAvailableInBin(e.Row)
                End If
                If CBool(flxPurchases(e.Row, 45)) = True Then
                    Dim sers As clSerialNumbers = flxPurchases.Rows(e.Row).UserData

                    If sers Is Nothing = False Then
                        ' Only the first entry's OldLocation is checked to decide whether a stash
                        ' exists.
                        If sers(0).OldLocation.Length > 0 Then
                            ' The comparison ignores case. If the picked location differs from the
                            ' stashed one, nothing is changed and the stash is kept.
                            If StrComp(sers(0).OldLocation, flxPurchases(e.Row, 3), vbTextCompare) = 0 Then
                                flxPurchases(e.Row, 44) = "Assigned"
                                Dim tQty As Decimal = 0
                                For i = 1 To sers.Count
                                    sers(i - 1).SerialNumber = sers(i - 1).OldSerialNumberGRV
                                    sers(i - 1).Location = sers(i - 1).OldLocation
                                    sers(i - 1).Quantity = sers(i - 1).OldQuantity
                                    sers(i - 1).ExpiryDate = sers(i - 1).OldExpiryDate
                                    sers(i - 1).LastDoc = sers(i - 1).OldLastDoc
                                    sers(i - 1).LastStatus = sers(i - 1).OldLastStatus
                                    sers(i - 1).SerialLotType = sers(i - 1).OldSerialLotType
                                    sers(i - 1).LineNumber = sers(i - 1).OldLineNumber

                                    sers(i - 1).OldSerialNumberGRV = ""
                                    sers(i - 1).OldLocation = ""
                                    ' After restoring, the Old fields are reset to defaults, with
                                    ' OldQuantity set to 1 rather than 0.
                                    sers(i - 1).OldQuantity = 1
                                    sers(i - 1).OldExpiryDate = Date.Now
                                    sers(i - 1).OldLastDoc = ""
                                    sers(i - 1).OldLastStatus = 0
                                    sers(i - 1).OldSerialLotType = 0
                                    sers(i - 1).OldLineNumber = 0
                                    ' Restored quantities are summed; for example, entries of 2, 1
                                    ' and 1 give 4, and that total replaces column 4 when it
                                    ' differs.
                                    tQty += sers(i - 1).Quantity
                                Next
                                If tQty <> CDec(flxPurchases(e.Row, 4)) Then
                                    flxPurchases(e.Row, 4) = tQty
                                End If
                            End If
                        Else

                            flxPurchases(e.Row, 44) = "Unassigned"
                            ' Stays 1 if the lookup throws. ExecuteScalar's result replaces it
                            ' otherwise.
                            Dim sType As Integer = 1
                            Try
                                If cn.State <> ConnectionState.Open Then cn.Open()
                                Dim gCmd As New SqlCommand("SELECT ISNULL(tblInvSerialTypes.intType,0) FROM tblInv INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPart", cn)
                                gCmd.Parameters.AddWithValue("@SQPart", flxPurchases(e.Row, 1))
                                sType = gCmd.ExecuteScalar()
                            Catch ex As Exception
                                ErrorDialog.Show(ex, Me, False)
                            Finally
                                Try
                                    ' Errors while closing are swallowed so the stash loop below
                                    ' still runs.
                                    If cn.State <> ConnectionState.Closed Then cn.Close()
                                Catch

                                End Try

                            End Try
                            For i = 1 To sers.Count
                                ' Each entry's current values move into its Old fields before
                                ' being blanked, so a later pick of the same location can restore
                                ' them.
                                sers(i - 1).OldSerialNumberGRV = sers(i - 1).SerialNumber
                                sers(i - 1).OldLocation = sers(i - 1).Location
                                sers(i - 1).OldQuantity = sers(i - 1).Quantity
                                sers(i - 1).OldExpiryDate = sers(i - 1).ExpiryDate
                                sers(i - 1).OldLastDoc = sers(i - 1).LastDoc
                                sers(i - 1).OldLastStatus = sers(i - 1).LastStatus
                                sers(i - 1).OldSerialLotType = sers(i - 1).SerialLotType
                                sers(i - 1).OldLineNumber = sers(i - 1).LineNumber

                                sers(i - 1).SerialNumber = ""
                                sers(i - 1).Location = ""
                                ' With type 1 the blank entry gets quantity 0; any other type gets
                                ' 1.
                                If sType = 1 Then
                                    sers(i - 1).Quantity = 0
                                Else
                                    sers(i - 1).Quantity = 1
                                End If
                                sers(i - 1).ExpiryDate = Date.Now
                                sers(i - 1).LastDoc = ""
                                sers(i - 1).LastStatus = 0
                                sers(i - 1).SerialLotType = sType
                                sers(i - 1).LineNumber = 0
                            Next
                            ' Redisplays the now-blank assignments for the row.
                            RefreshSerialNumbers(e.Row)
                        End If
                    End If
                End If
            ElseIf e.Col = 5 Then
                openBinPicker(e.Row)
            ElseIf e.Col = 2 Then
                Dim dl As New frmExtendedDescription
                dl.txtExtendedDesc.HtmlText = flxPurchases(e.Row, 58)
                If dl.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                flxPurchases(e.Row, 58) = dl.txtExtendedDesc.HtmlText
            ElseIf e.Col = 4 Then
                LoadDimensions(e.Row)
            ElseIf e.Col = 44 Then
                RefreshSerialNumbers(e.Row)
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' Any failure clears the whole row's content and moves the selection to its column 1.
            flxPurchases.Rows(e.Row).Clear(ClearFlags.Content)
            flxPurchases.Select(e.Row, 1, True)
        End Try
    End Sub


    Private Sub flxPurchases_DoubleClick(sender As Object, e As EventArgs) Handles flxPurchases.DoubleClick
        ' A grid with only one row has nothing to open.
        If flxPurchases.Rows.Count = 1 Then Exit Sub
        ' Column 43 holds the bookmark type and column 42 the document to load.
        If Len(flxPurchases(CInt(flxPurchases.Row), 43)) = 0 Then Exit Sub
        If flxPurchases(CInt(flxPurchases.Row), 43) = PL_BookmarkType.SalesOrder Then
            Dim newFrm As New frmSales(frmSales.SalesType.SalesOrder, False, False, False, "", "")
            newFrm.Show()
            ' The form is shown and set topmost before the document is loaded into it.
            newFrm.TopMost = True
            newFrm.LoadDocument(flxPurchases(CInt(flxPurchases.Row), 42))
        End If
    End Sub


End Class
End Namespace
