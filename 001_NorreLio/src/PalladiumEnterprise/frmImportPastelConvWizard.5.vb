' Handles the tax-code step of an import wizard, along with a helper that turns a raw GL account
' string into dash-separated segments. The handlers keep tax-code grid edits within fixed lengths
' and allowed values, and clear mappings when a tax code row is deleted. They also build customer
' and vendor dropdown lists from the tax codes. Each handler ends by calling
' CheckWizardTaxCodesCompleted, which re-evaluates whether btnNext is enabled.
Option Strict Off
Option Explicit On
Imports Palladium.DAL
Imports C1.Win.C1FlexGrid
Imports Palladium.Entities

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmImportPastelConvWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads each segment's format and length from the first row of the first table. Format -1 ends
    ''' the list, 0 pads with "A", and anything else pads with "0". Example: segment 1 is length 3
    ''' with format 0, segment 2 is length 2 with format 1, and segment 3 has format -1. Input
    ''' "AB12" gives "AB1", then the remainder "2" is padded to "20", so the result is "AB1-20".
    ''' </summary>
    Private Function GLAccountSegmentBuild(ByVal myDataSetGL As System.Data.DataSet, ByVal strGLAccSeg As String) As String
        'This function splits a GL Account into its respective segments.

        Try
            Dim strAccount As String = ""
            Dim intSegCount As Integer

            ' An unused first segment returns "" early, which also avoids calling Substring(1) on
            ' an empty result.
            If CInt(myDataSetGL.Tables(0).Rows(0).Item("intSeg1Format")) = -1 Then
                Return ""
            End If

            ' At most ten segments are read, and the columns intSeg1 to intSeg10 must exist. A
            ' missing column throws and falls through to the Catch.
            For intSegCount = 1 To 10
                If CInt(myDataSetGL.Tables(0).Rows(0).Item(String.Format("intSeg{0}Format", intSegCount))) = -1 Then
                    Exit For
                End If

                If CInt(myDataSetGL.Tables(0).Rows(0).Item(String.Format("intSeg{0}Format", intSegCount))) = 0 Then
                    strGLAccSeg = strGLAccSeg.PadRight(myDataSetGL.Tables(0).Rows(0).Item(String.Format("intSeg{0}Length", intSegCount)), "A")
                    strAccount = strAccount & "-" & strGLAccSeg.Substring(0, myDataSetGL.Tables(0).Rows(0).Item(String.Format("intSeg{0}Length", intSegCount)))
                Else
                    strGLAccSeg = strGLAccSeg.PadRight(myDataSetGL.Tables(0).Rows(0).Item(String.Format("intSeg{0}Length", intSegCount)), "0")
                    strAccount = strAccount & "-" & strGLAccSeg.Substring(0, myDataSetGL.Tables(0).Rows(0).Item(String.Format("intSeg{0}Length", intSegCount)))
                End If
                ' Padding happens before this line, so the remaining string always has at least
                ' the segment length. Substring therefore never runs past the end.
                strGLAccSeg = strGLAccSeg.Substring(myDataSetGL.Tables(0).Rows(0).Item(String.Format("intSeg{0}Length", intSegCount)))

            Next intSegCount

            ' Drops the leading dash added before the first segment.
            Return strAccount.Substring(1)
        Catch
            ' Any failure, such as no rows, a missing column or a non-numeric value, yields an
            ' empty account.
            Return ""
        End Try
    End Function

    Private Sub txtTaxName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTaxName.TextChanged
        CheckWizardTaxCodesCompleted()
    End Sub

    Private Sub cboAccountAP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAccountAP.TextChanged
        '    Get the description for the account code. That is the second column.
        txtAcctDescPurchases.Text = cboAccountAP.Columns(1).Value

        CheckWizardTaxCodesCompleted()
    End Sub

    Private Sub cboAccountAR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAccountAR.TextChanged
        '    Get the description for the account code. That is the second column.
        txtAcctDescSales.Text = cboAccountAR.Columns(1).Value

        CheckWizardTaxCodesCompleted()
    End Sub

    Private Sub flxTaxCodes_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxTaxCodes.AfterEdit
        ' Column 1 is the code (at most 2 characters), column 2 the description (at most 20),
        ' column 3 the journal type and column 4 the tax status.
        If e.Col = 1 Then
            If CStr(flxTaxCodes.Item(e.Row, e.Col)).Length > 2 Then
                ' Length is checked on the raw value but the value is trimmed before cutting. For
                ' example, " ABC" becomes "AB".
                flxTaxCodes.Item(e.Row, e.Col) = Mid(Trim(flxTaxCodes.Item(e.Row, e.Col)), 1, 2)
            End If
            MapTaxCodesComboList()
        End If

        If e.Col = 2 Then
            If CStr(flxTaxCodes.Item(e.Row, e.Col)).Length > 20 Then
                flxTaxCodes.Item(e.Row, e.Col) = Mid(Trim(flxTaxCodes.Item(e.Row, e.Col)), 1, 20)
            End If
            MapTaxCodesComboList()
        End If

        If e.Col = 3 Then
            ' The comparison ignores case. Any other value is blanked, which makes the row
            ' incomplete for the Next check.
            If Not (StrComp(flxTaxCodes.Item(e.Row, e.Col), "All Journals", CompareMethod.Text) = 0 Or StrComp(flxTaxCodes.Item(e.Row, e.Col), "Purchase Journals", CompareMethod.Text) = 0 Or StrComp(flxTaxCodes.Item(e.Row, e.Col), "Sales Journals", CompareMethod.Text) = 0) Then
                flxTaxCodes.Item(e.Row, e.Col) = ""
            End If
        End If

        If e.Col = 4 Then
            If Not (StrComp(flxTaxCodes.Item(e.Row, e.Col), "Exempt", CompareMethod.Text) = 0 Or StrComp(flxTaxCodes.Item(e.Row, e.Col), "Non-Taxable", CompareMethod.Text) = 0 Or StrComp(flxTaxCodes.Item(e.Row, e.Col), "Taxable", CompareMethod.Text) = 0) Then
                flxTaxCodes.Item(e.Row, e.Col) = ""
            End If
        End If


        CheckWizardTaxCodesCompleted()
    End Sub

    Private Sub flxMapTaxCodes_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxMapTaxCodes.AfterEdit
        CheckWizardTaxCodesCompleted()
    End Sub

    Private Sub DeleteRowToolStripMenuItemTC_Click(sender As Object, e As EventArgs) Handles DeleteRowToolStripMenuItemTC.Click
        If flxTaxCodes.AllowEditing = True Then
            ' Row 0 is excluded, and so is -1 when nothing is selected.
            If flxTaxCodes.Row < 1 Then
                Exit Sub
            End If
            Dim strTaxCodeValue As String = ""
            ' The code is read before the row is removed, because it is needed afterwards to find
            ' mappings that point at it.
            strTaxCodeValue = flxTaxCodes(flxTaxCodes.Row, 1)
            flxTaxCodes.Rows.Remove(flxTaxCodes.Row)

            '    Clear any mapped tax codes that referred to the deleted tax code.

            Dim intTC As Integer

            ' Columns 5 and 6 of the mapping grid hold tax codes. Blanking them keeps Next
            ' disabled unless chkWizTaxCodes is checked.
            For intTC = 1 To flxMapTaxCodes.Rows.Count - 1
                If StrComp(flxMapTaxCodes.Item(intTC, 5), strTaxCodeValue, CompareMethod.Text) = 0 Then
                    flxMapTaxCodes.Item(intTC, 5) = ""
                End If
                If StrComp(flxMapTaxCodes.Item(intTC, 6), strTaxCodeValue, CompareMethod.Text) = 0 Then
                    flxMapTaxCodes.Item(intTC, 6) = ""
                End If
            Next

            MapTaxCodesComboList()

            CheckWizardTaxCodesCompleted()
        End If
    End Sub

    Private Sub InsertRowBelowToolStripMenuItemTC_Click(sender As Object, e As EventArgs) Handles InsertRowBelowToolStripMenuItemTC.Click
        If flxTaxCodes.AllowEditing = True Then
            ' With no selection (Row = -1), Max forces the insert to row 1 so it never lands on
            ' row 0.
            Dim intNewRow As Integer = Math.Max(flxTaxCodes.Row + 1, 1)
            flxTaxCodes.Rows.Insert(intNewRow)
            flxTaxCodes.Select(intNewRow, 1, True)

            CheckWizardTaxCodesCompleted()
        End If
    End Sub

    ''' <summary>
    ''' The first letter of column 3 decides the lists. "A" adds the code to both lists, "S" only to
    ''' customers and "P" only to vendors; rows with any other or empty type are left out.
    ''' </summary>
    Private Sub BuildTaxCodesComboList()
        '   Starting at row 1, build the customer and vendor tax code lists from the code
        '   and description columns, by the journal type of each tax code.
        Dim strCustomerComboData As String = ""
        Dim strVendorComboData As String = ""
        Dim strType As String

        For i As Integer = 1 To flxTaxCodes.Rows.Count - 1
            strType = UCase(Mid(flxTaxCodes(i, 3), 1, 1))
            Select Case strType
                Case "A"
                    ' Each entry is code, tab, description, followed by "|". MultiColumnDictionary
                    ' uses column 0, the code, as the stored key.
                    strCustomerComboData = strCustomerComboData & CStr(flxTaxCodes(i, 1)) & vbTab & CStr(flxTaxCodes(i, 2)) & "|"
                    strVendorComboData = strVendorComboData & CStr(flxTaxCodes(i, 1)) & vbTab & CStr(flxTaxCodes(i, 2)) & "|"
                Case "S"
                    strCustomerComboData = strCustomerComboData & CStr(flxTaxCodes(i, 1)) & vbTab & CStr(flxTaxCodes(i, 2)) & "|"
                Case "P"
                    strVendorComboData = strVendorComboData & CStr(flxTaxCodes(i, 1)) & vbTab & CStr(flxTaxCodes(i, 2)) & "|"
            End Select
        Next i

        ' Column 3 of each import grid then shows only codes valid for that side.
        flxImportCustomers.Cols(3).DataMap = New C1.Win.C1FlexGrid.MultiColumnDictionary(strCustomerComboData, 0, False)
        flxImportVendors.Cols(3).DataMap = New C1.Win.C1FlexGrid.MultiColumnDictionary(strVendorComboData, 0, False)
    End Sub

    Private Sub CheckWizardTaxCodesCompleted()
        ' Pending cell edits are committed first, so the checks below see the values just typed.
        flxMapTaxCodes.FinishEditing()
        flxTaxCodes.FinishEditing()

        Try
            ' Any empty header field disables Next before the grids are examined.
            If txtTaxName.Text = "" Then
                btnNext.Enabled = False
                Exit Sub
            End If

            If txtAcctDescPurchases.Text = "" Then
                btnNext.Enabled = False
                Exit Sub
            End If

            If txtAcctDescSales.Text = "" Then
                btnNext.Enabled = False
                Exit Sub
            End If

            ' If the Wizard is not set to assume complete then all the fields have to be populated before allowing next.
            If Not chkWizTaxCodes.Checked Then
                Dim i As Integer

                ' Data rows start at 1. Every tax code row needs all four columns filled.
                For i = 1 To flxTaxCodes.Rows.Count - 1
                    If CStr(flxTaxCodes(i, 1)) = "" Or CStr(flxTaxCodes(i, 2)) = "" Or CStr(flxTaxCodes(i, 3)) = "" Or CStr(flxTaxCodes(i, 4)) = "" Then
                        btnNext.Enabled = False
                        Exit Sub
                    End If
                Next

                ' Every mapping row needs both columns 5 and 6 set.
                For i = 1 To flxMapTaxCodes.Rows.Count - 1
                    If CStr(flxMapTaxCodes(i, 5)) = "" Or CStr(flxMapTaxCodes(i, 6)) = "" Then
                        btnNext.Enabled = False
                        Exit Sub
                    End If
                Next
            End If

            btnNext.Enabled = True
        Catch Ex As Exception
            ' On an error the dialog is shown and Next stays disabled, so the wizard cannot
            ' advance past a failed check.
            mSystemVariables.ErrorDialog.Show(Ex, Me, False)
            btnNext.Enabled = False
        End Try
    End Sub

End Class
End Namespace
