' Lets the journal entry grid `flxEntries` refuse edits to a cell by setting `e.Cancel` in its
' BeforeEdit handler. Each rule reads other columns of the same row, so which cells can be edited
' depends on what has already been filled in. The handler also swaps the cell button image to suit
' the column.
Imports System.Data.SqlClient
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports Microsoft.Office.Interop
Imports GrapeCity.ActiveReports.Export.Word
Imports C1.Win.C1SuperTooltip
Imports GrapeCity.ActiveReports.Export
Imports System.Runtime.CompilerServices

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form


    Private Sub flxEntries_BeforeEdit(sender As Object, e As RowColEventArgs)
        Dim btnImg As System.Drawing.Image
        ' Row 0 is skipped, so header cells never run the rules below.
        If e.Row <> 0 Then


            ' Columns past 3 stay locked until both column 2 and column 3 hold text.
            If e.Col > 3 Then
                If Len(CStr(flxEntries.Item(e.Row, 2))) = 0 Or Len(CStr(flxEntries.Item(e.Row, 3))) = 0 Then
                    e.Cancel = True
                End If
            End If
            If e.Col = 6 Then
                ' Column 6 can be edited only on rows whose column 1 text does not contain "GL".
                If Convert.ToString(flxEntries.Item(e.Row, 1)).Contains("GL") Then
                    e.Cancel = True
                Else
                    e.Cancel = False
                End If
            End If

            If e.Col = 8 Or e.Col = 9 Then
                ' Once column 6 holds non-blank text, amounts in columns 8 and 9 cannot be typed.
                If Not String.IsNullOrWhiteSpace(flxEntries.Item(e.Row, 6)) Then
                    e.Cancel = True
                End If
            End If
            If e.Col = 11 Or e.Col = 12 Then
                ' VB `Or` and `And` here evaluate every operand. Columns 11 and 12 are locked when
                ' column 10 is empty, or when column 6 is set and column 8, 9 or 12 is nonzero.
                If flxEntries.Item(e.Row, 10) Is Nothing Or (flxEntries.Item(e.Row, 6) IsNot Nothing And (flxEntries.Item(e.Row, 8) <> 0D Or flxEntries.Item(e.Row, 9) <> 0D)) Or (flxEntries.Item(e.Row, 6) IsNot Nothing And flxEntries.Item(e.Row, 12) <> 0D) Then
                    e.Cancel = True
                End If
            End If

            ' Entity
            If e.Col = 13 Then
                ' For example, a row with column 1 "AP" and zeros in columns 8, 9 and 12 gets
                ' cancelled. A row whose column 1 contains "GL" passes even with all zeros.
                If (CDec(flxEntries.Item(e.Row, 8)) = 0 And CDec(flxEntries.Item(e.Row, 9)) = 0) AndAlso (Not Convert.ToString(flxEntries.Item(e.Row, 1)).Contains("GL") And CDec(flxEntries.Item(e.Row, 12)) = 0) Then
                    e.Cancel = True
                End If
            End If

            'Project
            If e.Col = 14 Then
                If (CDec(flxEntries.Item(e.Row, 8)) = 0 And CDec(flxEntries.Item(e.Row, 9)) = 0) AndAlso (Not Convert.ToString(flxEntries.Item(e.Row, 1)).Contains("GL") And CDec(flxEntries.Item(e.Row, 12)) = 0) Then
                    e.Cancel = True
                End If
                ' Without an entity in column 13, the project can still be edited only when column
                ' 25 equals 15.
                If flxEntries.Item(e.Row, 13) Is Nothing Then
                    If flxEntries.Item(e.Row, 25) Is Nothing OrElse CInt(flxEntries.Item(e.Row, 25)) <> 15 Then
                        e.Cancel = True
                    End If
                End If

            End If

            ' Document number
            If e.Col = 15 Then
                If Convert.ToString(flxEntries.Item(e.Row, 1)).Contains("GL") Then
                    ' `And` binds tighter than `Or`, so a missing column 14 alone cancels.
                    ' Otherwise a missing column 13 cancels unless column 25 is 15.
                    If flxEntries.Item(e.Row, 13) Is Nothing And (flxEntries.Item(e.Row, 25) Is Nothing OrElse Not CInt(flxEntries.Item(e.Row, 25)) = 15) Or flxEntries.Item(e.Row, 14) Is Nothing Then
                        e.Cancel = True
                    End If
                Else
                    e.Cancel = True
                End If

            End If

            ' Document date
            If e.Col = 16 Then
                If Convert.ToString(flxEntries.Item(e.Row, 1)).Contains("GL") Then
                    If flxEntries.Item(e.Row, 13) Is Nothing And (flxEntries.Item(e.Row, 25) Is Nothing OrElse Not CInt(flxEntries.Item(e.Row, 25)) = 15) Or flxEntries.Item(e.Row, 14) Is Nothing Then

                        e.Cancel = True
                    End If

                Else
                    ' Rows without "GL" in column 1 never get a document date.
                    e.Cancel = True
                End If
            End If

            If e.Col = 26 Then

                btnImg = My.Resources.PaperclipSmall
            End If
            ' `btnImg` is left as `Nothing` for any column other than 26, so the paperclip image
            ' is cleared when other cells are edited.
            flxEntries.CellButtonImage = btnImg

        End If


    End Sub


End Class
End Namespace
