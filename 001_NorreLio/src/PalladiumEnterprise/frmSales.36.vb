' Lets the user view and edit the twelve optional fields of each filled sales line in a modal
' dialog, then writes the edits back into the sales grid. Sales grid columns 24 to 35 map to
' dialog columns 2 to 13, and column 1, the filled-row marker, is copied as is. A list of sales
' row indexes, built in the same order the dialog rows are added, ties each dialog row back to its
' source row. When the record button is disabled, the confirmed values are also written to the
' invoice or order line table on the shared connection cn, inside one transaction.
Imports Palladium.BusinessService
Imports Palladium.DataAccess
Imports Palladium.Entities
Imports Palladium.ViewModels
Imports Palladium.Views
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' No return type is declared, so the result is an Object. It holds the dialog's DialogResult
    ''' once the dialog is shown, and Nothing when there are no filled lines, when the mandatory
    ''' check passes without showing the dialog, or when an error occurs.
    ''' </summary>
    Private Function OptionalFields(Optional blnMandatory As Boolean = False)
        Try
            Dim OptItems As Boolean = False
            ' Row 0 is skipped, and a row counts as filled when column 1 is non-empty. Finding a
            ' single filled row is enough to go on.
            For i As Integer = 1 To flxSales.Rows.Count - 1
                If Len(CStr(flxSales(i, 1))) > 0 Then
                    OptItems = True
                    Exit For
                End If
            Next

            ' With no filled rows there is nothing to edit, so the dialog is never created.
            If OptItems = False Then Exit Function

            ' The Using block disposes the dialog on every exit, including the early Exit Function
            ' paths inside it.
            Using OptDialog As New frmOptDocLines(frmOptDocLines.LoadType.Sales, blnMandatory)
            ' Entry k holds the sales row behind the (k+1)th dialog row. Blank sales rows are not
            ' added to the dialog, so dialog and grid row numbers can differ.
            Dim rowMap As New System.Collections.Generic.List(Of Integer)

            For i As Integer = 1 To flxSales.Rows.Count - 1
                If Len(CStr(flxSales(i, 1))) > 0 Then
                    rowMap.Add(i)
                    ' Each appended dialog row gets column 1 plus the twelve line fields. Dialog
                    ' columns 2 to 13 take sales columns 24 to 35 one to one.
                    With OptDialog.flxOptional.Rows.Add
                        .Item(1) = CStr(flxSales(i, 1))
                        .Item(2) = CStr(flxSales(i, 24))
                        .Item(3) = CStr(flxSales(i, 25))
                        .Item(4) = CStr(flxSales(i, 26))
                        .Item(5) = CStr(flxSales(i, 27))
                        .Item(6) = CStr(flxSales(i, 28))
                        .Item(7) = CStr(flxSales(i, 29))
                        .Item(8) = CStr(flxSales(i, 30))
                        .Item(9) = CStr(flxSales(i, 31))
                        .Item(10) = CStr(flxSales(i, 32))
                        .Item(11) = CStr(flxSales(i, 33))
                        .Item(12) = CStr(flxSales(i, 34))
                        .Item(13) = CStr(flxSales(i, 35))
                    End With
                End If
            Next

            Dim SaveFields As Boolean = False

            ' A disabled record button is the condition for persisting the edits directly to the
            ' database. The OK button is relabelled Save so the user knows confirming will save.
            If btnRecord.Enabled = False Then
                OptDialog.OK_Button.Text = "Save"
                SaveFields = True
            End If

            ' In mandatory mode the dialog's own GoodToGo check can skip showing the dialog
            ' entirely. The function then returns Nothing and nothing is written.
            If blnMandatory Then
                If OptDialog.GoodToGo = True Then Exit Function
            End If

            ' The dialog is shown modally with this form as owner, and the result is returned
            ' whether or not it is OK.
            Dim result As DialogResult = OptDialog.ShowDialog(Me)
            OptionalFields = result

            If result = Windows.Forms.DialogResult.OK Then

                ' Dialog row i is written back to the sales row it was built from.
                For i As Integer = 1 To OptDialog.flxOptional.Rows.Count - 1
                    If Len(CStr(OptDialog.flxOptional(i, 1))) > 0 Then
                        ' This relies on dialog rows starting at row 1 in the order they were
                        ' added. For example, if sales rows 1, 3 and 4 are filled, rowMap is [1,
                        ' 3, 4], so dialog row 2 maps to rowMap(1), which is sales row 3.
                        Dim s As Integer = rowMap(i - 1)
                        ' An empty dialog cell becomes an empty string rather than Nothing, so the
                        ' later CStr and CType reads of these columns see text.
                        If OptDialog.flxOptional(i, 2) Is Nothing Then
                            flxSales(s, 24) = ""
                        Else
                            flxSales(s, 24) = CStr(OptDialog.flxOptional(i, 2))
                        End If
                        If OptDialog.flxOptional(i, 3) Is Nothing Then
                            flxSales(s, 25) = ""
                        Else
                            flxSales(s, 25) = CStr(OptDialog.flxOptional(i, 3))
                        End If
                        If OptDialog.flxOptional(i, 4) Is Nothing Then
                            flxSales(s, 26) = ""
                        Else
                            flxSales(s, 26) = CStr(OptDialog.flxOptional(i, 4))
                        End If
                        If OptDialog.flxOptional(i, 5) Is Nothing Then
                            flxSales(s, 27) = ""
                        Else
                            flxSales(s, 27) = CStr(OptDialog.flxOptional(i, 5))
                        End If
                        If OptDialog.flxOptional(i, 6) Is Nothing Then
                            flxSales(s, 28) = ""
                        Else
                            flxSales(s, 28) = CStr(OptDialog.flxOptional(i, 6))
                        End If
                        If OptDialog.flxOptional(i, 7) Is Nothing Then
                            flxSales(s, 29) = ""
                        Else
                            flxSales(s, 29) = CStr(OptDialog.flxOptional(i, 7))
                        End If
                        If OptDialog.flxOptional(i, 8) Is Nothing Then
                            flxSales(s, 30) = ""
                        Else
                            flxSales(s, 30) = CStr(OptDialog.flxOptional(i, 8))
                        End If
                        If OptDialog.flxOptional(i, 9) Is Nothing Then
                            flxSales(s, 31) = ""
                        Else
                            flxSales(s, 31) = CStr(OptDialog.flxOptional(i, 9))
                        End If
                        If OptDialog.flxOptional(i, 10) Is Nothing Then
                            flxSales(s, 32) = ""
                        Else
                            flxSales(s, 32) = CStr(OptDialog.flxOptional(i, 10))
                        End If
                        If OptDialog.flxOptional(i, 11) Is Nothing Then
                            flxSales(s, 33) = ""
                        Else
                            flxSales(s, 33) = CStr(OptDialog.flxOptional(i, 11))
                        End If
                        If OptDialog.flxOptional(i, 12) Is Nothing Then
                            flxSales(s, 34) = ""
                        Else
                            flxSales(s, 34) = CStr(OptDialog.flxOptional(i, 12))
                        End If
                        If OptDialog.flxOptional(i, 13) Is Nothing Then
                            flxSales(s, 35) = ""
                        Else
                            flxSales(s, 35) = CStr(OptDialog.flxOptional(i, 13))
                        End If
                    End If
                Next

                ' The save runs only after OK, and only when the record button was disabled before
                ' the dialog opened.
                If SaveFields Then
                    Dim trans As SqlTransaction = Nothing

                    Try

                        ' The connection is opened only if needed. The Finally block closes it
                        ' again, so it is left closed whichever way this block ends.
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        trans = cn.BeginTransaction
                        Dim cmd As New SqlCommand
                        Dim strSQL As String = ""
                        cmd.Connection = cn
                        cmd.Transaction = trans

                        ' Invoices and credit notes share the invoice line table. Every other
                        ' transaction type updates the order line table. The two tables use
                        ' different document ID columns in the WHERE clause.
                        If TransactionType = frmSales.SalesType.Invoice Or TransactionType = frmSales.SalesType.CreditNote Then
                            strSQL = "UPDATE tblInvoiceDocDT SET strLineField1 = @SQstrLineField1, strLineField2 = @SQstrLineField2, strLineField3 = @SQstrLineField3, strLineField4 = @SQstrLineField4, strLineField5 = @SQstrLineField5, strLineField6 = @SQstrLineField6, strLineField7 = @SQstrLineField7, strLineField8 = @SQstrLineField8, strLineField9 = @SQstrLineField9, strLineField10 = @SQstrLineField10, strLineField11 = @SQstrLineField11, strLineField12 = @SQstrLineField12 WHERE strInvDocID = @SQstrDocID AND intLineNo = @SQintLineNo"
                        Else
                            strSQL = "UPDATE tblOrderDocDT SET strLineField1 = @SQstrLineField1, strLineField2 = @SQstrLineField2, strLineField3 = @SQstrLineField3, strLineField4 = @SQstrLineField4, strLineField5 = @SQstrLineField5, strLineField6 = @SQstrLineField6, strLineField7 = @SQstrLineField7, strLineField8 = @SQstrLineField8, strLineField9 = @SQstrLineField9, strLineField10 = @SQstrLineField10, strLineField11 = @SQstrLineField11, strLineField12 = @SQstrLineField12 WHERE strOrdDocID = @SQstrDocID AND intLineNo = @SQintLineNo"
                        End If
                        cmd.CommandText = strSQL

                        ' Every filled grid row is updated, and the twelve line fields come from
                        ' columns 24 to 35.
                        For r As Integer = 1 To flxSales.Rows.Count - 1
                            ' Blank rows are skipped, the same test used to build the dialog.
                            If Len(CStr(flxSales(r, 1))) = 0 Then Continue For
                            ' One command is reused for every row, so its parameters are cleared
                            ' before each row's values are added.
                            cmd.Parameters.Clear()
                            cmd.Parameters.AddWithValue("@SQstrLineField1", CType(flxSales(r, 24), String))
                            cmd.Parameters.AddWithValue("@SQstrLineField2", CType(flxSales(r, 25), String))
                            cmd.Parameters.AddWithValue("@SQstrLineField3", CType(flxSales(r, 26), String))
                            cmd.Parameters.AddWithValue("@SQstrLineField4", CType(flxSales(r, 27), String))
                            cmd.Parameters.AddWithValue("@SQstrLineField5", CType(flxSales(r, 28), String))
                            cmd.Parameters.AddWithValue("@SQstrLineField6", CType(flxSales(r, 29), String))
                            cmd.Parameters.AddWithValue("@SQstrLineField7", CType(flxSales(r, 30), String))
                            cmd.Parameters.AddWithValue("@SQstrLineField8", CType(flxSales(r, 31), String))
                            cmd.Parameters.AddWithValue("@SQstrLineField9", CType(flxSales(r, 32), String))
                            cmd.Parameters.AddWithValue("@SQstrLineField10", CType(flxSales(r, 33), String))
                            cmd.Parameters.AddWithValue("@SQstrLineField11", CType(flxSales(r, 34), String))
                            cmd.Parameters.AddWithValue("@SQstrLineField12", CType(flxSales(r, 35), String))
                            cmd.Parameters.AddWithValue("@SQstrDocID", txtDocNumber.Text)
                            ' Column 0 holds the line number that, together with the document
                            ' number in txtDocNumber, identifies the row to update.
                            cmd.Parameters.AddWithValue("@SQintLineNo", CType(flxSales(r, 0), Integer))
                            cmd.ExecuteNonQuery()
                        Next
                        ' The commit happens only after every row's update has run, so a failure
                        ' on any row reaches the rollback before anything is committed.
                        trans.Commit()

                    Catch ex As Exception
                        Try
                            ' Errors from the rollback are swallowed, so the original exception is
                            ' the one shown to the user.
                            If Not trans Is Nothing Then trans.Rollback()
                        Catch

                        End Try
                        ErrorDialog.Show(ex, Me, False)
                        ' Leaving here skips nothing further except the dialog's disposal, which
                        ' the Using block still performs.
                        Exit Function
                    Finally
                        Try
                            ' A failure while closing is ignored, so it cannot replace an
                            ' exception already being reported.
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch

                        End Try
                    End Try
                End If
            End If
            End Using

        Catch ex As Exception
            ' Errors from building, showing or writing back the dialog are reported here. The
            ' function then returns Nothing.
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Function
End Class
End Namespace
