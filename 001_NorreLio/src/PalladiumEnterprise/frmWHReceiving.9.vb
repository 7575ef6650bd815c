' Edits and saves twelve optional text fields attached to each line of the flxPurchases grid,
' which keeps them in columns 28 to 39. OptionalFields copies the used lines into a frmOptDocLines
' dialog and shows it. It then copies accepted edits back into the grid and, when btnRecord is
' disabled, writes them to tblOrderDocPGDT in one transaction. LoadOptionalFieldsAutoComplete
' fills the twelve cboField combo boxes with stored suggestion values from tblAutoComplete. Both
' methods share the form's connection cn and report failures through ErrorDialog rather than
' throwing.
Option Explicit On
Option Strict On
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports Palladium.Entities
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHReceiving
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns Nothing when no grid line is used, when a mandatory call finds the dialog already
    ''' satisfied, or on an error before the dialog. Otherwise it returns the DialogResult boxed as
    ''' Object, so callers must test for Nothing before comparing. blnMandatory is passed to the
    ''' dialog and also decides the early exit below.
    ''' </summary>
    Private Function OptionalFields(Optional ByVal blnMandatory As Boolean = False) As Object
        Try
            Dim blnCheck As Boolean = False
            ' Row 0 is the header, so data rows start at 1. A line counts as used when its column
            ' 1 text is non-empty, and one used line is enough to continue.
            For intPos As Integer = 1 To flxPurchases.Rows.Count - 1
                If Len(CStr(flxPurchases.Item(intPos, 1))) > 0 Then
                    blnCheck = True
                    Exit For
                End If
            Next

            ' With no used lines the dialog is never shown and the function's result stays
            ' Nothing.
            If blnCheck = False Then
                Exit Function
            End If

            ' Each used line becomes one dialog row. Column 1 is copied as is, then grid columns
            ' 28 to 39 go into dialog columns 2 to 13, an offset of 26; for example, grid column
            ' 30 lands in dialog column 4.
            Dim frmOptDocLines As New frmOptDocLines(frmOptDocLines.LoadType.Purchases, blnMandatory)
            For intPos As Integer = 1 To flxPurchases.Rows.Count - 1
                If Len(CStr(flxPurchases.Item(intPos, 1))) > 0 Then
                    With frmOptDocLines.flxOptional.Rows.Add
                        .Item(1) = CStr(flxPurchases.Item(intPos, 1))
                        .Item(2) = CStr(flxPurchases.Item(intPos, 28))
                        .Item(3) = CStr(flxPurchases.Item(intPos, 29))
                        .Item(4) = CStr(flxPurchases.Item(intPos, 30))
                        .Item(5) = CStr(flxPurchases.Item(intPos, 31))
                        .Item(6) = CStr(flxPurchases.Item(intPos, 32))
                        .Item(7) = CStr(flxPurchases.Item(intPos, 33))
                        .Item(8) = CStr(flxPurchases.Item(intPos, 34))
                        .Item(9) = CStr(flxPurchases.Item(intPos, 35))
                        .Item(10) = CStr(flxPurchases.Item(intPos, 36))
                        .Item(11) = CStr(flxPurchases.Item(intPos, 37))
                        .Item(12) = CStr(flxPurchases.Item(intPos, 38))
                        .Item(13) = CStr(flxPurchases.Item(intPos, 39))
                    End With
                End If
            Next

            ' A disabled btnRecord switches the dialog to Save mode. Only then are accepted edits
            ' also written to the database below; otherwise they stay in the grid only.
            Dim blnSave As Boolean = False
            If btnRecord.Enabled = False Then
                frmOptDocLines.OK_Button.Text = "Save"
                blnSave = True
            End If

            ' GoodToGo is read after the rows are loaded, so it can judge the filled dialog. In
            ' mandatory mode a true value skips showing the dialog entirely and leaves the grid
            ' unchanged.
            If blnMandatory AndAlso frmOptDocLines.GoodToGo Then
                Exit Function
            End If

            Dim dlgResult As Windows.Forms.DialogResult = frmOptDocLines.ShowDialog(Me)
            OptionalFields = dlgResult
            If dlgResult = Windows.Forms.DialogResult.OK Then
                ' Dialog row intPos is written back to grid row intPos, so the copy lines up only
                ' where dialog rows sit at the same positions as the grid rows they came from.
                ' Dialog rows with an empty column 1 are skipped.
                For intPos As Integer = 1 To frmOptDocLines.flxOptional.Rows.Count - 1
                    If Len(CStr(frmOptDocLines.flxOptional.Item(intPos, 1))) > 0 Then
                        ' A Nothing cell becomes an empty string, so the grid never holds Nothing
                        ' in these columns. The same mapping repeats for each of the twelve fields
                        ' with the offset of 26.
                        If frmOptDocLines.flxOptional.Item(intPos, 2) Is Nothing Then
                            flxPurchases.Item(intPos, 28) = ""
                        Else
                            flxPurchases.Item(intPos, 28) = CStr(frmOptDocLines.flxOptional.Item(intPos, 2))
                        End If

                        If frmOptDocLines.flxOptional.Item(intPos, 3) Is Nothing Then
                            flxPurchases.Item(intPos, 29) = ""
                        Else
                            flxPurchases.Item(intPos, 29) = CStr(frmOptDocLines.flxOptional.Item(intPos, 3))
                        End If

                        If frmOptDocLines.flxOptional.Item(intPos, 4) Is Nothing Then
                            flxPurchases.Item(intPos, 30) = ""
                        Else
                            flxPurchases.Item(intPos, 30) = CStr(frmOptDocLines.flxOptional.Item(intPos, 4))
                        End If

                        If frmOptDocLines.flxOptional.Item(intPos, 5) Is Nothing Then
                            flxPurchases.Item(intPos, 31) = ""
                        Else
                            flxPurchases.Item(intPos, 31) = CStr(frmOptDocLines.flxOptional.Item(intPos, 5))
                        End If

                        If frmOptDocLines.flxOptional.Item(intPos, 6) Is Nothing Then
                            flxPurchases.Item(intPos, 32) = ""
                        Else
                            flxPurchases.Item(intPos, 32) = CStr(frmOptDocLines.flxOptional.Item(intPos, 6))
                        End If

                        If frmOptDocLines.flxOptional.Item(intPos, 7) Is Nothing Then
                            flxPurchases.Item(intPos, 33) = ""
                        Else
                            flxPurchases.Item(intPos, 33) = CStr(frmOptDocLines.flxOptional.Item(intPos, 7))
                        End If

                        If frmOptDocLines.flxOptional.Item(intPos, 8) Is Nothing Then
                            flxPurchases.Item(intPos, 34) = ""
                        Else
                            flxPurchases.Item(intPos, 34) = CStr(frmOptDocLines.flxOptional.Item(intPos, 8))
                        End If

                        If frmOptDocLines.flxOptional.Item(intPos, 9) Is Nothing Then
                            flxPurchases.Item(intPos, 35) = ""
                        Else
                            flxPurchases.Item(intPos, 35) = CStr(frmOptDocLines.flxOptional.Item(intPos, 9))
                        End If

                        If frmOptDocLines.flxOptional.Item(intPos, 10) Is Nothing Then
                            flxPurchases.Item(intPos, 36) = ""
                        Else
                            flxPurchases.Item(intPos, 36) = CStr(frmOptDocLines.flxOptional.Item(intPos, 10))
                        End If

                        If frmOptDocLines.flxOptional.Item(intPos, 11) Is Nothing Then
                            flxPurchases.Item(intPos, 37) = ""
                        Else
                            flxPurchases.Item(intPos, 37) = CStr(frmOptDocLines.flxOptional.Item(intPos, 11))
                        End If

                        If frmOptDocLines.flxOptional.Item(intPos, 12) Is Nothing Then
                            flxPurchases.Item(intPos, 38) = ""
                        Else
                            flxPurchases.Item(intPos, 38) = CStr(frmOptDocLines.flxOptional.Item(intPos, 12))
                        End If

                        If frmOptDocLines.flxOptional.Item(intPos, 13) Is Nothing Then
                            flxPurchases.Item(intPos, 39) = ""
                        Else
                            flxPurchases.Item(intPos, 39) = CStr(frmOptDocLines.flxOptional.Item(intPos, 13))
                        End If
                    End If
                Next

                ' All rows are updated inside one transaction, so either every line's fields are
                ' saved or, on any failure, none are.
                If blnSave Then
                    Dim clsTrx As SqlTransaction = Nothing
                    Try
                        If cn.State <> ConnectionState.Open Then
                            cn.Open()
                        End If
                        clsTrx = cn.BeginTransaction
                        ' One command object is reused, with its parameters cleared and re-added
                        ' for each row. The row key is the document number from txtDocNumber plus
                        ' the line number in grid column 0.
                        Dim cmd As New SqlCommand("UPDATE tblOrderDocPGDT SET strLineField1 = @SQstrLineField1, strLineField2 = @SQstrLineField2, strLineField3 = @SQstrLineField3, strLineField4 = @SQstrLineField4, strLineField5 = @SQstrLineField5, strLineField6 = @SQstrLineField6, strLineField7 = @SQstrLineField7, strLineField8 = @SQstrLineField8, strLineField9 = @SQstrLineField9, strLineField10 = @SQstrLineField10, strLineField11 = @SQstrLineField11, strLineField12 = @SQstrLineField12 WHERE strOrdPGDocID = @SQstrDocID AND intLineNo = @SQintLineNo", cn, clsTrx)
                        ' This loop covers every grid row, not only used ones. CInt on column 0
                        ' throws if a row's line number is not numeric, which rolls back the whole
                        ' save.
                        For intPos As Integer = 1 To flxPurchases.Rows.Count - 1
                            cmd.Parameters.Clear()
                            cmd.Parameters.AddWithValue("@SQstrLineField1", CStr(flxPurchases.Item(intPos, 28)))
                            cmd.Parameters.AddWithValue("@SQstrLineField2", CStr(flxPurchases.Item(intPos, 29)))
                            cmd.Parameters.AddWithValue("@SQstrLineField3", CStr(flxPurchases.Item(intPos, 30)))
                            cmd.Parameters.AddWithValue("@SQstrLineField4", CStr(flxPurchases.Item(intPos, 31)))
                            cmd.Parameters.AddWithValue("@SQstrLineField5", CStr(flxPurchases.Item(intPos, 32)))
                            cmd.Parameters.AddWithValue("@SQstrLineField6", CStr(flxPurchases.Item(intPos, 33)))
                            cmd.Parameters.AddWithValue("@SQstrLineField7", CStr(flxPurchases.Item(intPos, 34)))
                            cmd.Parameters.AddWithValue("@SQstrLineField8", CStr(flxPurchases.Item(intPos, 35)))
                            cmd.Parameters.AddWithValue("@SQstrLineField9", CStr(flxPurchases.Item(intPos, 36)))
                            cmd.Parameters.AddWithValue("@SQstrLineField10", CStr(flxPurchases.Item(intPos, 37)))
                            cmd.Parameters.AddWithValue("@SQstrLineField11", CStr(flxPurchases.Item(intPos, 38)))
                            cmd.Parameters.AddWithValue("@SQstrLineField12", CStr(flxPurchases.Item(intPos, 39)))
                            cmd.Parameters.AddWithValue("@SQstrDocID", txtDocNumber.Text)
                            cmd.Parameters.AddWithValue("@SQintLineNo", CInt(flxPurchases.Item(intPos, 0)))
                            cmd.ExecuteNonQuery()
                        Next
                        clsTrx.Commit()
                    Catch ex As Exception
                        ' Rollback failures are swallowed so the original exception is the one
                        ' shown.
                        Try
                            If clsTrx IsNot Nothing Then
                                clsTrx.Rollback()
                            End If
                        Catch exx As Exception
                        End Try
                        ErrorDialog.Show(ex, Me, False)
                        ' Exit Function still runs the Finally block. The grid keeps the edited
                        ' values even though the database was rolled back.
                        Exit Function
                    Finally
                        ' The connection is closed whether or not it was already open before this
                        ' save. LoadOptionalFieldsAutoComplete differs: it only closes a
                        ' connection it opened itself.
                        Try
                            If cn.State <> ConnectionState.Closed Then
                                cn.Close()
                            End If
                        Catch cne As Exception
                        End Try
                    End Try
                End If
            End If
        Catch ex As Exception
            ' Any error outside the save, such as a failing cast from a grid cell, is shown, and
            ' the function returns whatever result was set so far.
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the suggestion lists of the twelve cboField combo boxes from tblAutoComplete.
    ''' blnOpen records whether this method opened cn, so a connection the caller already had open
    ''' is left open.
    ''' </summary>
    Private Sub LoadOptionalFieldsAutoComplete()
        Dim blnOpen As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnOpen = True
            End If

            ' Items and typed text are both cleared first, so a reload never mixes in old
            ' suggestions or stale input, even if the query then fails.
            cboField1.Items.Clear()
            cboField2.Items.Clear()
            cboField3.Items.Clear()
            cboField4.Items.Clear()
            cboField5.Items.Clear()
            cboField6.Items.Clear()
            cboField7.Items.Clear()
            cboField8.Items.Clear()
            cboField9.Items.Clear()
            cboField10.Items.Clear()
            cboField11.Items.Clear()
            cboField12.Items.Clear()

            cboField1.ResetText()
            cboField2.ResetText()
            cboField3.ResetText()
            cboField4.ResetText()
            cboField5.ResetText()
            cboField6.ResetText()
            cboField7.ResetText()
            cboField8.ResetText()
            cboField9.ResetText()
            cboField10.ResetText()
            cboField11.ResetText()
            cboField12.ResetText()

            Dim cmd As New SqlCommand("SELECT intField, strValue FROM tblAutoComplete WHERE intModule = @SQModule ORDER BY strValue", cn)
            ' AddWithValue returns the new parameter, whose type is then set to TinyInt instead of
            ' the type inferred from the enum value. Only rows for the AccountsPay module are
            ' read.
            cmd.Parameters.AddWithValue("@SQModule", Settings.mEntEnums.PL_AutoCompleteModule.AccountsPay).SqlDbType = SqlDbType.TinyInt
            ' Because the query orders by strValue, each combo receives its values already sorted.
            ' intField picks the target box, 1 going to cboField1 through 12 to cboField12; any
            ' other number is ignored.
            Using rdr As SqlDataReader = cmd.ExecuteReader
                Do While rdr.Read
                    Select Case CInt(rdr(0))
                        Case 1
                            cboField1.Items.Add(CStr(rdr(1)))
                        Case 2
                            cboField2.Items.Add(CStr(rdr(1)))
                        Case 3
                            cboField3.Items.Add(CStr(rdr(1)))
                        Case 4
                            cboField4.Items.Add(CStr(rdr(1)))
                        Case 5
                            cboField5.Items.Add(CStr(rdr(1)))
                        Case 6
                            cboField6.Items.Add(CStr(rdr(1)))
                        Case 7
                            cboField7.Items.Add(CStr(rdr(1)))
                        Case 8
                            cboField8.Items.Add(CStr(rdr(1)))
                        Case 9
                            cboField9.Items.Add(CStr(rdr(1)))
                        Case 10
                            cboField10.Items.Add(CStr(rdr(1)))
                        Case 11
                            cboField11.Items.Add(CStr(rdr(1)))
                        Case 12
                            cboField12.Items.Add(CStr(rdr(1)))
                    End Select
                Loop
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' Exit Sub still runs the Finally block, so a connection opened here is closed on
            ' failure too.
            Exit Sub
        Finally
            ' Close errors are swallowed so they cannot mask an error already shown.
            If blnOpen Then
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch cne As Exception
                End Try
            End If
        End Try
    End Sub

End Class
End Namespace
