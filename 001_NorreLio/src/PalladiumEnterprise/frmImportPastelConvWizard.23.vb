' Drives several mapping pages of an import wizard: filling the terms grid from the database,
' building drop-down lists from other grids, and moving account sets into inventory and service
' grids. Each grid edit, pick, insert or delete ends with a completion check that turns btnNext on
' or off, so the user cannot move on while mappings are blank. LoadWizardMapTerms opens the shared
' connection cn and always closes it again in its Finally block. The blnAccSetAsset flag links the
' inventory account-set grid's BeforeEdit and AfterEdit handlers. BuildAccountSetsComboList must
' run again after account-set rows are deleted so the import grids stop offering removed codes.
Option Explicit On

Imports DevExpress.Docs
Imports DevExpress.Utils
Imports System.Math
Imports System.IO
Imports MimeKit
Imports System.Net.Mail
Imports PallComLibDB
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraEditors.Controls
Imports Microsoft.Office.Interop

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmImportPastelConvWizard
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Skips header row 0 and joins each tax code and its description as
    ''' "code&lt;tab&gt;description|". For example, rows (V, Standard) and (E, Exempt) give
    ''' "V&lt;tab&gt;Standard|E&lt;tab&gt;Exempt|". One string feeds both mapping columns 5 and 6,
    ''' and key column 0 makes the code the stored value.
    ''' </summary>
    Private Sub MapTaxCodesComboList()
        '***********************************************************************************
        ' Purpose:	Builds the combo list for the tax codes. Works from the tax codes grid and
        '           Builds a tab delimited list to be used in a drop down style combobox
        '***********************************************************************************
        Dim strListMapTax As String = ""

        For iPos As Integer = 1 To flxTaxCodes.Rows.Count - 1
            strListMapTax = strListMapTax & CStr(flxTaxCodes(iPos, 1)) & vbTab & CStr(flxTaxCodes(iPos, 2)) & "|"
        Next
        flxMapTaxCodes.Cols(5).DataMap = New C1.Win.C1FlexGrid.MultiColumnDictionary(strListMapTax, 0, False)
        flxMapTaxCodes.Cols(6).DataMap = New C1.Win.C1FlexGrid.MultiColumnDictionary(strListMapTax, 0, False)
    End Sub

    ''' <summary>
    ''' Only an OK result writes the picked term into column 2 of the clicked row. Cancel leaves the
    ''' cell as it was. The completion check then runs so the first full mapping can enable Next.
    ''' </summary>
    Private Sub flxMapTerms_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxMapTerms.CellButtonClick
        '***********************************************************************************
        ' Purpose:	Open a form to get user to pick a terms item.
        '***********************************************************************************
        Try
            Dim frm As New frmTermsPicker
            If frm.ShowDialog(Me) = DialogResult.OK Then
                flxMapTerms(e.Row, 2) = frm.strPickedTerm
                CheckWizardMapTermsCompleted()
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Commits any edit still open before checking, so text being typed counts. With chkWizTerms
    ''' ticked, no rows are checked and Next is enabled. Any error leaves Next disabled.
    ''' </summary>
    Private Sub CheckWizardMapTermsCompleted()
        '**********************************************************************************
        'Purpose:	Cycles through the rows in the grid and ensures that all the rows have
        '           been mapped
        '**********************************************************************************
        flxMapTerms.FinishEditing()

        Try
            If chkWizTerms.Checked = False Then
                ' A single blank column 2 in any data row is enough to disable Next and stop the
                ' scan.
                For iPos As Integer = 1 To flxMapTerms.Rows.Count - 1
                    If CStr(flxMapTerms(iPos, 2)) = "" Then
                        btnNext.Enabled = False
                        Exit Sub
                    End If
                Next
            End If
            btnNext.Enabled = True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            btnNext.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Tries three sources in turn. Saved mappings in tblUtilityTerms come first. If there are
    ''' none, distinct terms are read from the customer and supplier masters, and the bitEvo flag
    ''' decides between the TermsCode and PaymentTerms columns. The Finally block restores drawing,
    ''' reruns the completion check and closes the connection whether or not loading failed.
    ''' </summary>
    Private Sub LoadWizardMapTerms()
        '***********************************************************************************
        ' Purpose:	Opens the table and populates the grid with the terms
        '***********************************************************************************

        ' Open the terms tables and load the data
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            flxMapTerms.Redraw = False
            ' Setting the count to 1 keeps only the header row, so a reload replaces the rows
            ' instead of appending duplicates.
            flxMapTerms.Rows.Count = 1

            ' COUNT on a column skips NULLs, so a table whose strPPTerm values are all NULL counts
            ' as empty and the source-table branch runs instead.
            Dim lngNumRows As Integer = CInt(New SqlCommand("SELECT COUNT(strPPTerm) FROM tblUtilityTerms", cn).ExecuteScalar)

            If lngNumRows > 0 Then
                lblWizTermsData.Text = "Data Loaded From Utility Steps"
                ' Reads by position: the first column becomes the source term (grid column 1) and
                ' the second the mapped term (column 2). The SQL ORDER BY already sorts these
                ' rows, so this branch does not sort the grid afterwards.
                Dim cmd As New SqlCommand("SELECT * FROM tblUtilityTerms ORDER BY strPPTerm", cn)
                ' The timeout is in seconds, so 900 allows 15 minutes.
                cmd.CommandTimeout = 900
                Using reader As SqlDataReader = cmd.ExecuteReader

                    Do While reader.Read

                        Dim r As C1.Win.C1FlexGrid.Row = flxMapTerms.Rows.Add

                        r(1) = CStr(reader(0))
                        r(2) = CStr(reader(1))

                    Loop

                    reader.Close()

                End Using
            Else
                If bitEvo Then
                    'Cant group here cause of Null values passed down from client file.
                    lblWizTermsData.Text = "Data Loaded From Evolution"
                    ' UNION ALL keeps duplicates between customers and suppliers, and the outer
                    ' DISTINCT then removes them. ISNULL(...,'') <> '' drops both NULL and empty
                    ' codes.
                    Dim cmd As New SqlCommand("SELECT DISTINCT Z.TermsCode " & _
                                              "FROM (SELECT DISTINCT TermsCode FROM tblUtilityPervCustomerMaster UNION ALL SELECT DISTINCT TermsCode FROM tblUtilityPervSupplierMaster) Z " & _
                        "WHERE ISNULL(Z.TermsCode, '') <> '' " & _
                        "ORDER BY Z.TermsCode", cn)
                    cmd.CommandTimeout = 900
                    Using reader As SqlDataReader = cmd.ExecuteReader

                        Do While reader.Read

                            Dim r As C1.Win.C1FlexGrid.Row = flxMapTerms.Rows.Add

                            ' Trimming lets padded codes match "30". That one code gets a default
                            ' mapping; every other term is left blank for the user to map.
                            r(1) = Trim(CStr(reader(0)))
                            If Trim(CStr(reader(0))) = "30" Then
                                r(2) = "30 Days From Invoice"
                            End If

                        Loop

                        reader.Close()

                    End Using
                Else
                    lblWizTermsData.Text = "Data Loaded From Pastel Partner"
                    ' Unlike the bitEvo query, this one does not filter out blank terms.
                    Dim cmd As New SqlCommand("SELECT DISTINCT Z.PaymentTerms " & _
                                                  "FROM (SELECT DISTINCT PaymentTerms FROM tblUtilityPervCustomerMaster UNION ALL SELECT DISTINCT PaymentTerms FROM tblUtilityPervSupplierMaster) Z " & _
                                                  "WHERE Z.PaymentTerms IS NOT NULL " & _
                                                        "ORDER BY Z.PaymentTerms", cn)

                    cmd.CommandTimeout = 900
                    Using reader As SqlDataReader = cmd.ExecuteReader

                        Do While reader.Read

                            Dim r As C1.Win.C1FlexGrid.Row = flxMapTerms.Rows.Add

                            r(1) = Trim(CStr(reader(0)))
                            If Trim(CStr(reader(0))) = "30" Then
                                r(2) = "30 Days From Invoice"
                            End If

                        Loop

                        reader.Close()

                    End Using

                    ' Adds terms that appear only on history documents of types 3, 4, 8 and 9 and
                    ' not in either master, comparing trimmed values. The IS NOT NULL filter in
                    ' the subquery matters: one NULL in a NOT IN list would make the condition
                    ' unknown for every row and return nothing. Headers whose Terms is NULL are
                    ' not returned either.
                    Dim cmdHist As New SqlCommand("SELECT DISTINCT Terms " & _
                                               "FROM tblUtilityPervHistoryHeader " & _
                                                "WHERE DocumentType IN (3, 4, 8, 9) " & _
                                                  "AND LTrim(RTrim(Terms)) NOT IN (SELECT DISTINCT LTrim(RTrim(Z.PaymentTerms)) " & _
                                                    "FROM (SELECT DISTINCT PaymentTerms FROM tblUtilityPervCustomerMaster UNION ALL SELECT DISTINCT PaymentTerms FROM tblUtilityPervSupplierMaster) Z " & _
                                                    "WHERE Z.PaymentTerms IS NOT NULL)", cn)

                    cmdHist.CommandTimeout = 900
                    Using reader As SqlDataReader = cmdHist.ExecuteReader

                        Do While reader.Read

                            Dim r As C1.Win.C1FlexGrid.Row = flxMapTerms.Rows.Add

                            r(1) = Trim(CStr(reader(0)))
                            If Trim(CStr(reader(0))) = "30" Then
                                r(2) = "30 Days From Invoice"
                            End If

                        Loop

                        reader.Close()

                    End Using
                End If
                ' History rows are appended after the master rows, so this sort on column 1 puts
                ' the combined list back into ascending order.
                flxMapTerms.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 1)

            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            flxMapTerms.Redraw = True
            CheckWizardMapTermsCompleted()
            ' A failure while closing is ignored so it cannot replace an error already shown or
            ' stop the handler from finishing.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'Skip
            End Try
        End Try

    End Sub

#Region "Client Account Sets"

    ''' <summary>
    ''' Arms blnAccSetAsset when editing starts on column 3 and the cell's current value contains no
    ''' tab character, which includes a blank cell. The AfterEdit handler below reads the flag.
    ''' </summary>
    Private Sub flxAccountSetInv_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAccountSetInv.BeforeEdit

        '***********************************************************************************
        ' Purpose:	Determine if it is to the activity account
        '***********************************************************************************
        If e.Col = 3 AndAlso InStr(flxAccountSetInv(e.Row, e.Col), vbTab) = 0 Then
            blnAccSetAsset = True
        End If
    End Sub

    Private Sub flxAccountSetInv_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAccountSetInv.AfterEdit
        '***********************************************************************************
        ' Purpose:	Populates the Other accounts if they are not yet populated
        '***********************************************************************************
        Try
            ' Runs only for an armed column 3 edit that left a value. That value is copied into
            ' every other row whose column 3 is still blank, and filled rows are not overwritten.
            ' Example: rows 1 to 3, row 2 holds "1000", and the user enters "2000" in row 1; row 3
            ' becomes "2000" and row 2 keeps "1000".
            If e.Col = 3 AndAlso (flxAccountSetInv(e.Row, 3) <> "" And blnAccSetAsset) Then
                For iPos As Integer = 1 To flxAccountSetInv.Rows.Count - 1
                    If iPos <> e.Row And flxAccountSetInv(iPos, 3) = "" Then
                        flxAccountSetInv(iPos, 3) = flxAccountSetInv(e.Row, 3)
                    End If
                Next
                ' Disarms the flag only after a non-blank entry. An edit that leaves the cell
                ' blank keeps it armed for the next column 3 edit.
                blnAccSetAsset = False
            End If

            CheckWizardAccountSetsCompleted()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)

        End Try
    End Sub


    ''' <summary>
    ''' The service grid has no auto-fill and only reruns the completion check.
    ''' </summary>
    Private Sub flxAccountSetServ_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAccountSetServ.AfterEdit

        CheckWizardAccountSetsCompleted()

    End Sub


    ''' <summary>
    ''' Column 0 of the unassigned grid holds the type. "Inventory" adds a row to the inventory
    ''' grid, "Service" to the service grid, and "Both" or blank to both. Any other text adds no
    ''' row, yet the row is still lost when the grid is cleared.
    ''' </summary>
    Private Sub btnAssignAS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAssignAS.Click
        '***********************************************************************************
        ' Purpose:	Moves the items from the unassigned account set grid to the inventory
        '           or service item grid as per their type
        '***********************************************************************************

        Dim strAccountSetCode As String

        Try
            flxAccountSetInv.Redraw = False
            flxAccountSetServ.Redraw = False

            For iPos As Integer = 1 To flxUnassignedAS.Rows.Count - 1

                strAccountSetCode = flxUnassignedAS(iPos, 0)
                If strAccountSetCode <> "Both" AndAlso strAccountSetCode <> "" Then
                    If strAccountSetCode = "Inventory" Then
                        ' Inventory
                        With flxAccountSetInv.Rows.Add
                            ' Prefixing IV_ and SV_ keeps codes distinct when one source set goes
                            ' to both grids. The unprefixed code is kept in the last column. For
                            ' example, "GEN" of type Both becomes "IV_GEN" and "SV_GEN", and each
                            ' row stores "GEN".
                            .Item(1) = "IV_" & CStr(flxUnassignedAS(iPos, 1))
                            .Item(2) = CStr(flxUnassignedAS(iPos, 2))
                            ' Column 3 starts blank for the user to fill, which is the column the
                            ' inventory AfterEdit handler auto-fills.
                            .Item(3) = ""
                            .Item(4) = CStr(flxUnassignedAS(iPos, 3))
                            .Item(5) = CStr(flxUnassignedAS(iPos, 4))
                            .Item(6) = CStr(flxUnassignedAS(iPos, 5))
                            .Item(7) = CStr(flxUnassignedAS(iPos, 1))
                        End With
                    ElseIf strAccountSetCode = "Service" Then
                        With flxAccountSetServ.Rows.Add
                            .Item(1) = "SV_" & CStr(flxUnassignedAS(iPos, 1))
                            .Item(2) = CStr(flxUnassignedAS(iPos, 2))
                            .Item(3) = CStr(flxUnassignedAS(iPos, 3))
                            .Item(4) = CStr(flxUnassignedAS(iPos, 4))
                            .Item(5) = CStr(flxUnassignedAS(iPos, 1))
                        End With
                    End If
                Else
                    ' Both, or no type given
                    With flxAccountSetInv.Rows.Add
                        .Item(1) = "IV_" & CStr(flxUnassignedAS(iPos, 1))
                        .Item(2) = CStr(flxUnassignedAS(iPos, 2))
                        .Item(3) = ""
                        .Item(4) = CStr(flxUnassignedAS(iPos, 3))
                        .Item(5) = CStr(flxUnassignedAS(iPos, 4))
                        .Item(6) = CStr(flxUnassignedAS(iPos, 5))
                        .Item(7) = CStr(flxUnassignedAS(iPos, 1))
                    End With

                    With flxAccountSetServ.Rows.Add
                        .Item(1) = "SV_" & CStr(flxUnassignedAS(iPos, 1))
                        .Item(2) = CStr(flxUnassignedAS(iPos, 2))
                        .Item(3) = CStr(flxUnassignedAS(iPos, 3))
                        .Item(4) = CStr(flxUnassignedAS(iPos, 4))
                        .Item(5) = CStr(flxUnassignedAS(iPos, 1))
                    End With
                End If
            Next
            ' Emptying the source grid and disabling the button means assignment runs once and
            ' rows cannot be added twice.
            flxUnassignedAS.Rows.Count = 1

            ' A grid left with only its header gets a default set, so each grid ends with at least
            ' one data row.
            If flxAccountSetInv.Rows.Count = 1 Then
                With flxAccountSetInv.Rows.Add
                    .Item(1) = "INVENTORY"
                    .Item(2) = "Inventory Account Set"
                    .Item(7) = "INVENTORY"
                End With
            End If

            If flxAccountSetServ.Rows.Count = 1 Then
                With flxAccountSetServ.Rows.Add
                    .Item(1) = "SERVICE"
                    .Item(2) = "Service Account Set"
                    .Item(5) = "SERVICE"
                End With
            End If
            btnAssignAS.Enabled = False

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Drawing is restored and completion rechecked even if the transfer failed partway.
            flxAccountSetInv.Redraw = True
            flxAccountSetServ.Redraw = True
            CheckWizardAccountSetsCompleted()
        End Try
    End Sub

    ''' <summary>
    ''' Acts only while the grid is editable and a data row (not header row 0) is current. The code
    ''' is read before the row is removed, then any inventory import item using it, compared without
    ''' regard to case, has its account set blanked. The combo lists are rebuilt so the deleted code
    ''' is no longer offered.
    ''' </summary>
    Private Sub DeleteRowToolStripMenuItemASInv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRowToolStripMenuItemASInv.Click
        '***********************************************************************************
        ' Purpose:	Deletes the selected row from the grid.
        '***********************************************************************************
        Dim strSetCode As String = ""
        If flxAccountSetInv.AllowEditing Then
            If flxAccountSetInv.Row >= 1 Then
                strSetCode = flxAccountSetInv(flxAccountSetInv.Row, 1)
                flxAccountSetInv.Rows.Remove(flxAccountSetInv.Row)
                For iPos As Integer = 1 To flxImportInvItem.Rows.Count - 1
                    If StrComp(flxImportInvItem(iPos, 3), strSetCode, vbTextCompare) = 0 Then
                        flxImportInvItem(iPos, 3) = ""
                    End If
                Next
                BuildAccountSetsComboList()
                CheckWizardAccountSetsCompleted()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the inventory delete for the service grid and the service import items. Both combo
    ''' lists are rebuilt, not just the service one.
    ''' </summary>
    Private Sub DeleteRowToolStripMenuItemASServ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRowToolStripMenuItemASServ.Click
        '***********************************************************************************
        ' Purpose:	Deletes the selected row from the grid.
        '***********************************************************************************
        Dim strSetCode As String = ""
        If flxAccountSetServ.AllowEditing Then
            If flxAccountSetServ.Row >= 1 Then
                strSetCode = flxAccountSetServ(flxAccountSetServ.Row, 1)
                flxAccountSetServ.Rows.Remove(flxAccountSetServ.Row)
                For iPos As Integer = 1 To flxImportInvService.Rows.Count - 1
                    If StrComp(flxImportInvService(iPos, 3), strSetCode, vbTextCompare) = 0 Then
                        flxImportInvService(iPos, 3) = ""
                    End If
                Next

                BuildAccountSetsComboList()
                CheckWizardAccountSetsCompleted()
            End If
        End If
    End Sub


    Private Sub InsertRowBelowToolStripMenuItemASInv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertRowBelowToolStripMenuItemASInv.Click
        '***********************************************************************************
        ' Purpose:	Inserts a new row below the current row.
        '***********************************************************************************
        If flxAccountSetInv.AllowEditing Then
            ' Inserting at Row + 1 places the blank row directly below the current one. The select
            ' then moves the cursor to column 1 of that new row.
            flxAccountSetInv.Rows.Insert(flxAccountSetInv.Row + 1)
            flxAccountSetInv.Select(flxAccountSetInv.Row + 1, 1, True)
            CheckWizardAccountSetsCompleted()
        End If
    End Sub

    Private Sub InsertRowBelowToolStripMenuItemASServ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertRowBelowToolStripMenuItemASServ.Click
        '***********************************************************************************
        ' Purpose:	Inserts a new row below the current row.
        '***********************************************************************************
        If flxAccountSetServ.AllowEditing Then
            ' Same insert-and-select as the inventory grid, applied to the service grid.
            flxAccountSetServ.Rows.Insert(flxAccountSetServ.Row + 1)
            flxAccountSetServ.Select(flxAccountSetServ.Row + 1, 1, True)
            CheckWizardAccountSetsCompleted()
        End If
    End Sub


    ''' <summary>
    ''' Uses the same "code&lt;tab&gt;description|" format as the tax-code list. ComboList supplies
    ''' the editor's choices and the DataMap, keyed on the code part, ties stored codes back to the
    ''' list. Both lists are always rebuilt together from the current grid rows, so rows removed
    ''' since the last call drop out of the choices.
    ''' </summary>
    Private Sub BuildAccountSetsComboList()
        '***********************************************************************************
        ' Purpose:	Builds the account set combo lists for the inventory and service
        '           item grids used in the import.
        '***********************************************************************************
        Dim strListInv As String = ""
        Dim strListServ As String = ""

        For iPos As Integer = 1 To flxAccountSetInv.Rows.Count - 1
            strListInv = strListInv & CStr(flxAccountSetInv(iPos, 1)) & vbTab & CStr(flxAccountSetInv(iPos, 2)) & "|"
        Next
        For iPos As Integer = 1 To flxAccountSetServ.Rows.Count - 1
            strListServ = strListServ & CStr(flxAccountSetServ(iPos, 1)) & vbTab & CStr(flxAccountSetServ(iPos, 2)) & "|"
        Next
        flxImportInvItem.Cols(3).ComboList = strListInv
        flxImportInvService.Cols(3).ComboList = strListServ
        flxImportInvItem.Cols(3).DataMap = New C1.Win.C1FlexGrid.MultiColumnDictionary(strListInv, 0, False)
        flxImportInvService.Cols(3).DataMap = New C1.Win.C1FlexGrid.MultiColumnDictionary(strListServ, 0, False)
    End Sub

#End Region

End Class
End Namespace
