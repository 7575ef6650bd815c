' Narrows the link-by-items grid to rows whose value in column 1 or column 2 begins with one of up
' to two search words, hiding all other rows. The routine builds a condition filter from the
' search box text and picks the column from the search-by-number option. It then walks the data
' rows and sets each row's visibility. Exceptions are reported through the error dialog and not
' passed on.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPricelist
    Inherits System.Windows.Forms.Form

#Region "Filtering Functions for Linking Pricelists"

    ''' <summary>
    ''' Filter the LinkByItems records for the ones that match the filter.
    ''' </summary>
    Public Function FilterLinkToOtherPricelistByItemsRecords()
        Try
            Dim df As New C1.Win.C1FlexGrid.ConditionFilter()
            df.Condition1.Parameter = ""
            df.Condition2.Parameter = ""
            'Create the filter with Begins With condition for multi search(items separated by space)
            df.Condition1.Operator = C1.Win.C1FlexGrid.ConditionOperator.BeginsWith
            ' The conditions are OR'd, so a row matches if it begins with either word.
            df.AndConditions = False
            Dim iCol As Integer = 0
            If optLinkSearchByNumber.Checked = True Then
                iCol = 1
            Else
                iCol = 2
            End If

            ' Example: "ab  cd ef" splits into "ab", "", "cd" and "ef". The empty piece is
            ' skipped, "ab" and "cd" become the two parameters, and "ef" is ignored.
            Dim items() As String = txtLinkSearch.Text.Split(" ")
            If items.Length > 0 Then
                Dim iCounter As Integer = 0
                For Each item As String In items
                    If item <> "" Then
                        If iCounter = 0 Then
                            df.Condition1.Parameter = item
                        ElseIf iCounter = 1 Then
                            df.Condition2.Parameter = item
                        End If
                        ' The counter advances only for non-empty words.
                        iCounter = iCounter + 1
                    End If
                Next
            End If

            ' Condition2 gets the BeginsWith operator only when a second word was given.
            If df.Condition2.Parameter <> "" And Not df.Condition2.Parameter Is Nothing Then
                df.Condition2.Operator = C1.Win.C1FlexGrid.ConditionOperator.BeginsWith
            End If

            ' Repainting is suspended while each row's visibility changes, and EndUpdate redraws
            ' the grid once.
            flxLinkByItems.BeginUpdate()
            ' Starting at Rows.Fixed leaves the header rows untouched.
            For iRecord As Integer = flxLinkByItems.Rows.Fixed To flxLinkByItems.Rows.Count - 1
                Dim bShow As Boolean = False
                'Validate The Conditions
                If df.Apply(flxLinkByItems.Item(iRecord, iCol)) Then
                    bShow = True
                End If
                flxLinkByItems.Rows(iRecord).Visible = bShow
            Next
            flxLinkByItems.EndUpdate()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Function

#End Region


End Class
End Namespace
