' Lets the user enter dimensions for a line of the bulk RFQ's required-items grid, and attach
' files to the RFQ. LoadDimensions checks that the part uses its dimension profile for purchases.
' It then opens a dimensions dialog seeded with the row's saved entries. On OK, it replaces those
' entries in DimensionsList and writes the dialog total back as the row's quantity. Each row is
' tied to its entries by a GUID kept in the grid. The file button and drag-drop on both panels
' share strTempGuid as the transaction key.
Option Explicit On

Imports GrapeCity.ActiveReports
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPurchasesBulkRFQ
    Inherits System.Windows.Forms.Form

    Private Sub LoadDimensions(Row As Integer)

        Try
            If flxRequiredItems(Row, eRequiredItems.DimensionProfile) = "" Then
                Throw New InvalidUserOperationException("Dimension Profile Not Set Up For This Item.")
            End If

            Dim stSQL As String = "SELECT bitDimProPurchases " &
                                  "FROM tblInv " &
                                  "WHERE strPartNumber = @SQPartNumber"

            Dim sqlCmd As New SqlClient.SqlCommand(stSQL, cn)

            sqlCmd.Parameters.AddWithValue("@SQPartNumber", CStr(flxRequiredItems(Row, eRequiredItems.PartNumber)))

            ' When the part's purchases dimension flag is false, the method returns quietly
            ' without opening the dialog.
            If CBool(sqlCmd.ExecuteScalar()) = False Then Exit Sub

            Dim NewSalesDimensionsForm As New frmSalesDimensions(True, False)

            NewSalesDimensionsForm.strDimProCode = CStr(flxRequiredItems(Row, eRequiredItems.DimensionProfile))

            ' The GUID is created on first use and stays in the grid, so later calls find the same
            ' saved entries.
            If flxRequiredItems(Row, eRequiredItems.DimensionGuid) Is Nothing Then
                flxRequiredItems(Row, eRequiredItems.DimensionGuid) = Guid.NewGuid
            End If

            NewSalesDimensionsForm.oDimensions = Me.DimensionsList.FirstOrDefault(Function(dr As LineDimensionProfile) dr.DocGUID = CType(flxRequiredItems(Row, eRequiredItems.DimensionGuid), Guid))

            If Not IsNothing(NewSalesDimensionsForm.oDimensions) Then
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                Dim cmd As New SqlClient.SqlCommand("SELECT COUNT(intLineNo) FROM tblDimProLines WHERE strDimProCode = @SQstrDimProCode AND bitVisible = 1", cn)
                cmd.Parameters.AddWithValue("@SQstrDimProCode", flxRequiredItems(Row, eRequiredItems.DimensionProfile))

                Dim CountDimProLines As Object = CInt(cmd.ExecuteScalar)

                Dim CountInDimPro As Object = NewSalesDimensionsForm.oDimensions.ProfileItems.FindAll(Function(x) x.LineNo = 1 And x.Visible = True).Count

                If CountDimProLines <> CountInDimPro Then
                    ' Yes clears the seed so the dialog opens empty. No leaves the row and its
                    ' saved entries untouched.
                    If MessageBox.Show("The Dimension Profile Has Changed. Continuing Will Remove All prior Entries For The Line." & vbNewLine & vbNewLine &
                                       PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        NewSalesDimensionsForm.oDimensions = Nothing
                    Else
                        Exit Sub
                    End If
                End If
            End If

            If NewSalesDimensionsForm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                ' All earlier entries for this GUID are removed first, so the row never holds two
                ' sets. FindAll returns a separate list, so removing from DimensionsList inside
                ' the loop is allowed.
                For Each lr In Me.DimensionsList.FindAll(Function(x) x.DocGUID = CType(flxRequiredItems(Row, eRequiredItems.DimensionGuid), Guid))
                    Me.DimensionsList.Remove(lr)
                Next

                With NewSalesDimensionsForm

                    flxRequiredItems(Row, eRequiredItems.Quantity) = .nudTotal.Value

                    Application.DoEvents()

                    Dim orw As New LineDimensionProfile With {.DocGUID = CType(flxRequiredItems(Row, eRequiredItems.DimensionGuid), Guid)}

                    ' Data starts at row 1. The column range skips the first and last grid
                    ' columns, so a 6-column grid stores columns 1 to 4.
                    For Line As Integer = 1 To .flxSalesDimensions.Rows.Count - 1
                        For Col As Integer = 1 To .flxSalesDimensions.Cols.Count - 2
                            Dim crw As New Dimensions

                            crw.LineNo = Line
                            crw.ColNo = Col
                            crw.Value = CDec(.flxSalesDimensions(Line, Col))
                            crw.ColHeading = .flxSalesDimensions.Cols(Col).Caption
                            crw.Visible = .flxSalesDimensions.Cols(Col).Visible
                            crw.AllowEditing = .flxSalesDimensions.Cols(Col).AllowEditing
                            orw.ProfileItems.Add(crw)
                        Next
                    Next

                    Me.DimensionsList.Add(orw)

                    ' Sends the new quantity through the same after-edit routine the Quantity
                    ' column uses.
                    FlxAfterEdit_Items(eRequiredItems.Quantity, Row, False)

                End With
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' The connection is closed whatever happened above, and any error from closing is
            ' ignored.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch : End Try
        End Try

    End Sub

    Private Sub btnFiles_Click(sender As Object, e As EventArgs) Handles btnFiles.Click

        With New frmFileBrowser
            .TransactionType = frmFileBrowser.eTransactionTypes.APBulkRequestForQuotations
            ' strTempGuid is the same key that drag-drop uses below, so files from both routes
            ' land on this RFQ.
            .TransactionID = Me.strTempGuid

            .ShowDialog(Me)
        End With

    End Sub

    Private Sub Panel_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Panel1.DragDrop, Panel2.DragDrop
        clCommonFunctions.FileDragDrop(sender, e, strTempGuid, btnFiles)
    End Sub

    Private Sub Panel_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Panel1.DragEnter, Panel2.DragEnter
        clCommonFunctions.FileDragEnter(sender, e)
    End Sub


End Class
End Namespace
