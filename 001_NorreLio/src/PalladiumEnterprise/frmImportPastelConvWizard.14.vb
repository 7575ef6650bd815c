' Saves the wizard's on-screen choices into utility tables: inventory categories, locations, items
' and services; sales persons; terms; and tax codes. Each method follows the same path. It opens
' the shared connection cn if needed, starts a transaction, deletes every existing row from its
' tables and inserts one row for each list view item or grid row. If anything throws, it rolls
' back, shows the error through ErrorDialog and does not rethrow. The Finally block always tries
' to close cn. Text values are cut with Mid to fixed maximum lengths before they are inserted.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmImportPastelConvWizard
    Inherits System.Windows.Forms.Form

#Region "Save Wizard Selections"

    ''' <summary>
    ''' Replaces the contents of tblUtilityInvCat, tblUtilityInvLoc and tblUtilityInv in one
    ''' transaction, so a failure on any row leaves all three tables as they were before the call.
    ''' </summary>
    Private Sub SaveWizardInventory()
        Dim cnt As Integer
        Dim ltran As SqlClient.SqlTransaction = Nothing
        Try
            ' The connection is opened only when it is not already open. The Finally below closes
            ' it either way, so callers get it back closed.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ltran = cn.BeginTransaction

            'Delete all records 
            Dim cmdDeleteAll As New SqlCommand("DELETE FROM tblUtilityInvCat", cn, ltran)
            ' Deleting before inserting makes a repeated save replace the earlier rows instead of
            ' adding duplicates. Nothing is visible to other connections until Commit.
            cmdDeleteAll.ExecuteNonQuery()
            cmdDeleteAll = New SqlCommand("DELETE FROM tblUtilityInvLoc", cn, ltran)
            cmdDeleteAll.ExecuteNonQuery()
            cmdDeleteAll = New SqlCommand("DELETE FROM tblUtilityInv", cn, ltran)
            cmdDeleteAll.ExecuteNonQuery()

            ' List view items are indexed from 0, so every item is saved. Text is the first column
            ' and SubItems(1) the second. Mid(s, 1, 20) keeps at most the first 20 characters and
            ' leaves shorter strings unchanged.
            For cnt = 0 To Me.lvwInvCategories.Items.Count - 1
                'Insert Row
                Dim cmdInv As New SqlCommand("INSERT INTO tblUtilityInvCat VALUES (@SQCategory,@SQDesc)", cn, ltran)
                cmdInv.Parameters.AddWithValue("@SQCategory", Mid(Me.lvwInvCategories.Items(cnt).Text, 1, 20))
                cmdInv.Parameters.AddWithValue("@SQDesc", Mid(Me.lvwInvCategories.Items(cnt).SubItems(1).Text, 1, 100))
                cmdInv.ExecuteNonQuery()
            Next

            For cnt = 0 To Me.lvwInvLocations.Items.Count - 1
                'Insert Row
                Dim cmdInv As New SqlCommand("INSERT INTO tblUtilityInvLoc VALUES (@SQLocName,@SQDesc)", cn, ltran)
                cmdInv.Parameters.AddWithValue("@SQLocName", Mid(Me.lvwInvLocations.Items(cnt).Text, 1, 10))
                cmdInv.Parameters.AddWithValue("@SQDesc", Mid(Me.lvwInvLocations.Items(cnt).SubItems(1).Text, 1, 100))
                cmdInv.ExecuteNonQuery()
            Next

            Dim strAccountSet As String
            ' Grid loops start at 1, so row 0 of the grid is never written. The item and service
            ' grids share one column layout, with columns 1 to 14 used here.
            For cnt = 1 To Me.flxImportInvItem.Rows.Count - 1
                strAccountSet = ""
                ' InStr returns 0 when the cell has no tab, and then the whole cell is used.
                ' Otherwise only the text before the first tab is kept, for example "ABC<tab>Some
                ' text" gives Mid(..., 1, 4 - 1) = "ABC".
                If InStr(CStr(Me.flxImportInvItem(cnt, 3)), vbTab) = 0 Then
                    strAccountSet = CStr(Me.flxImportInvItem(cnt, 3))
                Else
                    strAccountSet = Mid(CStr(Me.flxImportInvItem(cnt, 3)), 1, InStr(CStr(Me.flxImportInvItem(cnt, 3)), vbTab) - 1)
                End If
                'Insert Row
                Dim cmdInv As New SqlCommand("INSERT INTO tblUtilityInv VALUES (@SQPartNumber,@SQDesc,@SQType,@SQAcctSet,@SQCategory,@SQBarCode,@SQBuyUnit,@SQStockUnit,@SQInactive,@SQField1,@SQField2,@SQField3,@SQField4,@SQField5,@SQField6)", cn, ltran)
                ' The INSERT has no column list, so these parameters must stay in the same order
                ' as the columns of tblUtilityInv.
                cmdInv.Parameters.AddWithValue("@SQPartNumber", Mid(CStr(Me.flxImportInvItem(cnt, 1)), 1, 50))
                cmdInv.Parameters.AddWithValue("@SQDesc", Mid(CStr(Me.flxImportInvItem(cnt, 2)), 1, 500))
                ' Item rows are stored with type 1, and service rows below with type 4 in the same
                ' table. This value is the only thing that tells the two apart after the save.
                cmdInv.Parameters.AddWithValue("@SQType", 1)
                cmdInv.Parameters.AddWithValue("@SQAcctSet", Mid(strAccountSet, 1, 20))
                cmdInv.Parameters.AddWithValue("@SQCategory", Mid(CStr(Me.flxImportInvItem(cnt, 4)), 1, 20))
                cmdInv.Parameters.AddWithValue("@SQBarCode", Mid(CStr(Me.flxImportInvItem(cnt, 5)), 1, 300))
                cmdInv.Parameters.AddWithValue("@SQBuyUnit", Mid(CStr(Me.flxImportInvItem(cnt, 6)), 1, 15))
                cmdInv.Parameters.AddWithValue("@SQStockUnit", Mid(CStr(Me.flxImportInvItem(cnt, 7)), 1, 15))
                ' CBool throws on text that is neither boolean nor numeric, and that exception
                ' rolls back the whole inventory save.
                cmdInv.Parameters.AddWithValue("@SQInactive", CBool(Me.flxImportInvItem(cnt, 8)))
                cmdInv.Parameters.AddWithValue("@SQField1", Mid(CStr(Me.flxImportInvItem(cnt, 9)), 1, 50))
                cmdInv.Parameters.AddWithValue("@SQField2", Mid(CStr(Me.flxImportInvItem(cnt, 10)), 1, 20))
                cmdInv.Parameters.AddWithValue("@SQField3", Mid(CStr(Me.flxImportInvItem(cnt, 11)), 1, 50))
                cmdInv.Parameters.AddWithValue("@SQField4", Mid(CStr(Me.flxImportInvItem(cnt, 12)), 1, 50))
                cmdInv.Parameters.AddWithValue("@SQField5", Mid(CStr(Me.flxImportInvItem(cnt, 13)), 1, 50))
                cmdInv.Parameters.AddWithValue("@SQField6", Mid(CStr(Me.flxImportInvItem(cnt, 14)), 1, 50))
                cmdInv.ExecuteNonQuery()
            Next
            ' This loop is the same as the item loop except for the grid it reads and the type
            ' value written.
            For cnt = 1 To Me.flxImportInvService.Rows.Count - 1
                strAccountSet = ""
                If InStr(CStr(Me.flxImportInvService(cnt, 3)), vbTab) = 0 Then
                    strAccountSet = CStr(Me.flxImportInvService(cnt, 3))
                Else
                    strAccountSet = Mid(CStr(Me.flxImportInvService(cnt, 3)), 1, InStr(CStr(Me.flxImportInvService(cnt, 3)), vbTab) - 1)
                End If
                'Insert Row
                Dim cmdInv As New SqlCommand("INSERT INTO tblUtilityInv VALUES (@SQPartNumber,@SQDesc,@SQType,@SQAcctSet,@SQCategory,@SQBarCode,@SQBuyUnit,@SQStockUnit,@SQInactive,@SQField1,@SQField2,@SQField3,@SQField4,@SQField5,@SQField6)", cn, ltran)
                cmdInv.Parameters.AddWithValue("@SQPartNumber", Mid(CStr(Me.flxImportInvService(cnt, 1)), 1, 50))
                cmdInv.Parameters.AddWithValue("@SQDesc", Mid(CStr(Me.flxImportInvService(cnt, 2)), 1, 500))
                cmdInv.Parameters.AddWithValue("@SQType", 4)
                cmdInv.Parameters.AddWithValue("@SQAcctSet", Mid(strAccountSet, 1, 20))
                cmdInv.Parameters.AddWithValue("@SQCategory", Mid(CStr(Me.flxImportInvService(cnt, 4)), 1, 20))
                cmdInv.Parameters.AddWithValue("@SQBarCode", Mid(CStr(Me.flxImportInvService(cnt, 5)), 1, 300))
                cmdInv.Parameters.AddWithValue("@SQBuyUnit", Mid(CStr(Me.flxImportInvService(cnt, 6)), 1, 15))
                cmdInv.Parameters.AddWithValue("@SQStockUnit", Mid(CStr(Me.flxImportInvService(cnt, 7)), 1, 15))
                cmdInv.Parameters.AddWithValue("@SQInactive", CBool(Me.flxImportInvService(cnt, 8)))
                cmdInv.Parameters.AddWithValue("@SQField1", Mid(CStr(Me.flxImportInvService(cnt, 9)), 1, 50))
                cmdInv.Parameters.AddWithValue("@SQField2", Mid(CStr(Me.flxImportInvService(cnt, 10)), 1, 20))
                cmdInv.Parameters.AddWithValue("@SQField3", Mid(CStr(Me.flxImportInvService(cnt, 11)), 1, 50))
                cmdInv.Parameters.AddWithValue("@SQField4", Mid(CStr(Me.flxImportInvService(cnt, 12)), 1, 50))
                cmdInv.Parameters.AddWithValue("@SQField5", Mid(CStr(Me.flxImportInvService(cnt, 13)), 1, 50))
                cmdInv.Parameters.AddWithValue("@SQField6", Mid(CStr(Me.flxImportInvService(cnt, 14)), 1, 50))
                cmdInv.ExecuteNonQuery()
            Next
            ' Commit runs only after every delete and insert has succeeded.
            ltran.Commit()

        Catch ex As Exception
            Try
                ' The rollback has its own Try so that a failure while rolling back cannot replace
                ' the original exception shown next.
                If Not ltran Is Nothing Then : ltran.Rollback() : End If
            Catch
            End Try
            ' The exception is handled here and not rethrown, so the caller cannot tell that the
            ' save failed.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Closing in Finally runs on both success and failure. Errors from Close are
                ' swallowed.
                If cn.State <> ConnectionState.Closed Then : cn.Close() : End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Replaces tblUtilitySalesPersons with one row per list view item. The item Text is the code,
    ''' SubItems(1) the name and SubItems(2) the inactive flag as text.
    ''' </summary>
    Private Sub SaveWizardSalesPersons()
        Dim cnt As Integer
        Dim ltran As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ltran = cn.BeginTransaction
            Dim cmdDeleteAll As New SqlCommand("DELETE FROM tblUtilitySalesPersons", cn, ltran)
            cmdDeleteAll.ExecuteNonQuery()

            For cnt = 0 To Me.lvwSalesPersons.Items.Count - 1
                'Insert Row
                Dim cmdInv As New SqlCommand("INSERT INTO tblUtilitySalesPersons VALUES (@SQCode,@SQSalesName,@SQInactive)", cn, ltran)
                ' The parameter order must match the column order of tblUtilitySalesPersons,
                ' because the INSERT names no columns.
                cmdInv.Parameters.AddWithValue("@SQCode", Mid(Me.lvwSalesPersons.Items(cnt).Text, 1, 20))
                cmdInv.Parameters.AddWithValue("@SQSalesName", Mid(Me.lvwSalesPersons.Items(cnt).SubItems(1).Text, 1, 50))
                ' The inactive text goes through CBool, so "True" or "False" works, but an empty
                ' string throws and rolls back every sales person row.
                cmdInv.Parameters.AddWithValue("@SQInactive", CBool(Me.lvwSalesPersons.Items(cnt).SubItems(2).Text))
                cmdInv.ExecuteNonQuery()
            Next
            ltran.Commit()
        Catch ex As Exception
            Try
                ' A null ltran means the exception came before BeginTransaction succeeded, so
                ' there is nothing to roll back.
                If Not ltran Is Nothing Then : ltran.Rollback() : End If
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then : cn.Close() : End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Replaces tblUtilityTerms with one pair per grid row: the term from column 1 and the term it
    ''' is mapped to from column 2.
    ''' </summary>
    Private Sub SaveWizardTerms()
        Dim cnt As Integer
        Dim ltran As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ltran = cn.BeginTransaction
            Dim cmdDeleteAll As New SqlCommand("DELETE FROM tblUtilityTerms", cn, ltran)
            cmdDeleteAll.ExecuteNonQuery()

            ' Starts at row 1 like the other grid loops, so row 0 is skipped.
            For cnt = 1 To Me.flxMapTerms.Rows.Count - 1
                'Insert Row
                Dim cmdInv As New SqlCommand("INSERT INTO tblUtilityTerms VALUES (@SQPPTerm,@SQTerm)", cn, ltran)
                ' Both values are cut to at most 50 characters before insert.
                cmdInv.Parameters.AddWithValue("@SQPPTerm", Mid(CStr(Me.flxMapTerms(cnt, 1)), 1, 50))
                cmdInv.Parameters.AddWithValue("@SQTerm", Mid(CStr(Me.flxMapTerms(cnt, 2)), 1, 50))
                cmdInv.ExecuteNonQuery()
            Next
            ltran.Commit()
        Catch ex As Exception
            Try
                If Not ltran Is Nothing Then : ltran.Rollback() : End If
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then : cn.Close() : End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds three tax tables in one transaction: the tax definition, the tax code list from
    ''' flxTaxCodes and the tax code mapping from flxMapTaxCodes.
    ''' </summary>
    Private Sub SaveWizardTaxCodes()
        Dim cnt As Integer
        Dim ltran As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ltran = cn.BeginTransaction

            'Delete all records 
            Dim cmdDeleteAll As New SqlCommand("DELETE FROM tblUtilityTaxDef", cn, ltran)
            ' All three delete commands are created first and then run in the order below, inside
            ' the same transaction.
            Dim cmdDeleteAll2 As New SqlCommand("DELETE FROM tblUtilityTaxCodeExt", cn, ltran)
            Dim cmdDeleteAll3 As New SqlCommand("DELETE FROM tblUtilityTaxCodesMap", cn, ltran)
            cmdDeleteAll.ExecuteNonQuery()
            cmdDeleteAll2.ExecuteNonQuery()
            cmdDeleteAll3.ExecuteNonQuery()
            ' The tax definition row is written only when both account combos have text. Otherwise
            ' tblUtilityTaxDef is left empty after the delete above.
            If Me.cboAccountAP.Text.Length > 0 And Me.cboAccountAR.Text.Length > 0 Then
                Dim cmdTaxDef As New SqlCommand("INSERT INTO tblUtilityTaxDef VALUES (@SQTaxName,@SQPurchAcct,@SQSalesAcct)", cn, ltran)
                cmdTaxDef.Parameters.AddWithValue("@SQTaxName", Mid(Me.txtTaxName.Text, 1, 50))
                cmdTaxDef.Parameters.AddWithValue("@SQPurchAcct", mSysFunctions.GetAccountNumber(Me.cboAccountAP.Text))
                cmdTaxDef.Parameters.AddWithValue("@SQSalesAcct", mSysFunctions.GetAccountNumber(Me.cboAccountAR.Text))
                cmdTaxDef.ExecuteNonQuery()
            End If
            ' Each row of flxTaxCodes gives one tblUtilityTaxCodeExt row, with columns 1 to 7
            ' mapped in parameter order.
            For cnt = 1 To Me.flxTaxCodes.Rows.Count - 1
                'Insert Row
                Dim cmdTax As New SqlCommand("INSERT INTO tblUtilityTaxCodeExt VALUES (@SQTaxCode,@SQTaxName,@SQJournals,@SQStatus,@SQRate,@SQIncluded,@SQRefundable)", cn, ltran)
                cmdTax.Parameters.AddWithValue("@SQTaxCode", Mid(CStr(Me.flxTaxCodes(cnt, 1)), 1, 15))
                cmdTax.Parameters.AddWithValue("@SQTaxName", Mid(CStr(Me.flxTaxCodes(cnt, 2)), 1, 50))
                cmdTax.Parameters.AddWithValue("@SQJournals", Mid(CStr(Me.flxTaxCodes(cnt, 3)), 1, 50))
                cmdTax.Parameters.AddWithValue("@SQStatus", Mid(CStr(Me.flxTaxCodes(cnt, 4)), 1, 25))
                ' CDec throws on non-numeric rate text, which aborts and rolls back the whole tax
                ' save, including the deletes.
                cmdTax.Parameters.AddWithValue("@SQRate", CDec(Me.flxTaxCodes(cnt, 5)))
                cmdTax.Parameters.AddWithValue("@SQIncluded", CBool(Me.flxTaxCodes(cnt, 6)))
                cmdTax.Parameters.AddWithValue("@SQRefundable", CBool(Me.flxTaxCodes(cnt, 7)))
                cmdTax.ExecuteNonQuery()
            Next
            Dim strTaxCodeSales As String
            Dim strTaxCodePurchases As String
            ' Columns 5 and 6 get the same before-first-tab trimming as the inventory account set.
            ' Each is then cut to at most 15 characters.
            For cnt = 1 To Me.flxMapTaxCodes.Rows.Count - 1
                ' Both strings are reset on every row, so a value from the previous row is never
                ' carried over.
                strTaxCodeSales = "" : strTaxCodePurchases = ""
                If InStr(CStr(Me.flxMapTaxCodes(cnt, 5)), vbTab) = 0 Then
                    strTaxCodeSales = CStr(Me.flxMapTaxCodes(cnt, 5))
                Else
                    strTaxCodeSales = Mid(CStr(Me.flxMapTaxCodes(cnt, 5)), 1, InStr(CStr(Me.flxMapTaxCodes(cnt, 5)), vbTab) - 1)
                End If
                If InStr(CStr(Me.flxMapTaxCodes(cnt, 6)), vbTab) = 0 Then
                    strTaxCodePurchases = CStr(Me.flxMapTaxCodes(cnt, 6))
                Else
                    strTaxCodePurchases = Mid(CStr(Me.flxMapTaxCodes(cnt, 6)), 1, InStr(CStr(Me.flxMapTaxCodes(cnt, 6)), vbTab) - 1)
                End If
                'Insert Row
                Dim cmdTax As New SqlCommand("INSERT INTO tblUtilityTaxCodesMap VALUES (@SQTaxCode,@SQTaxName,@SQRate,@SQExclusive,@SQTaxCodeSales,@SQTaxCodePurchases)", cn, ltran)
                cmdTax.Parameters.AddWithValue("@SQTaxCode", Mid(CStr(Me.flxMapTaxCodes(cnt, 1)), 1, 15))
                cmdTax.Parameters.AddWithValue("@SQTaxName", Mid(CStr(Me.flxMapTaxCodes(cnt, 2)), 1, 50))
                ' The rate and exclusive flag are converted the same way as in the tax code loop,
                ' with the same risk that bad text aborts the save.
                cmdTax.Parameters.AddWithValue("@SQRate", CDec(Me.flxMapTaxCodes(cnt, 3)))
                cmdTax.Parameters.AddWithValue("@SQExclusive", CBool(Me.flxMapTaxCodes(cnt, 4)))
                cmdTax.Parameters.AddWithValue("@SQTaxCodeSales", Mid(strTaxCodeSales, 1, 15))
                cmdTax.Parameters.AddWithValue("@SQTaxCodePurchases", Mid(strTaxCodePurchases, 1, 15))
                cmdTax.ExecuteNonQuery()
            Next
            ' The commit covers all three deletes and every insert, so a partial tax setup is
            ' never saved.
            ltran.Commit()
        Catch ex As Exception
            Try
                If Not ltran Is Nothing Then : ltran.Rollback() : End If
            Catch
            End Try
            ' As in the other methods, the error is shown and swallowed, and the caller is not
            ' told.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Leaves the connection closed so the next save method can open it again.
                If cn.State <> ConnectionState.Closed Then : cn.Close() : End If
            Catch
            End Try
        End Try
    End Sub
#End Region

End Class
End Namespace
