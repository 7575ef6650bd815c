' Fills the wizard's inventory import step: the category and location list views, plus two grids
' that split rows into stock items and service items. It reads from one of three sources, checked
' in this order. First are the tblUtilityInv tables, if any of them hold rows; next is the
' existing tblInv data; last are the extracted tblUtilityPerv tables, read as Evolution or Pastel
' Partner according to bitEvo. For each row, the account-set cell is looked up in the
' flxAccountSetInv or flxAccountSetServ grid, and BuildAccountSetsComboList runs before any row is
' read. The shared connection cn is opened here and closed again in the Finally block, which also
' restores drawing and calls CheckWizardImportInventoryCompleted.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmImportPastelConvWizard
    Inherits Form

#Region "LoadWizardImportInventory"

    ''' <summary>
    ''' Every branch fills the same grid layout: 1 code, 2 description, 3 account set, 4 category, 5
    ''' barcode, 6 buy unit, 7 stock unit, 8 inactive flag, and 9 to 14 the six user fields. Code
    ''' that reads these grids depends on that column order.
    ''' </summary>
    Private Sub LoadWizardImportInventory()

        Try
            ' The connection is opened only when it is not already open. The Finally block closes
            ' it whenever it is not closed, so a caller that had it open before the call finds it
            ' closed afterwards.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Each BeginUpdate here is matched by an EndUpdate in the Finally block, so the lists
            ' are repainted even when loading fails.
            lvwInvCategories.BeginUpdate()
            lvwInvCategories.Items.Clear()

            lvwInvLocations.BeginUpdate()
            lvwInvLocations.Items.Clear()

            ' Redraw stays off during the bulk row adds and is switched back on in the Finally
            ' block.
            flxImportInvItem.Redraw = False
            flxImportInvService.Redraw = False

            ' Setting Rows.Count to 1 keeps only row 0, which the loops below treat as the heading
            ' row because they start at 1. Without this, repeated calls would append duplicate
            ' rows.
            flxImportInvItem.Rows.Count = 1
            flxImportInvService.Rows.Count = 1

            ' Runs before any account-set lookup below, since those lookups read flxAccountSetInv
            ' and flxAccountSetServ.
            BuildAccountSetsComboList()

            ' Adds the non-null counts of all three utility tables. Any row in any of them selects
            ' this branch. For example, 0 parts, 3 categories and 0 locations gives a sum of 3, so
            ' this branch is taken and both grids stay empty.
            If CInt(New SqlCommand("Select SUM(RowCnt) FROM (Select COUNT(strPartNumber) As RowCnt FROM tblUtilityInv UNION ALL Select COUNT(strCategory) As RowCnt FROM tblUtilityInvCat UNION ALL Select COUNT(strLocName) As RowCnt FROM tblUtilityInvLoc) Z", cn).ExecuteScalar) > 0 Then

                lblWizImportInvData.Text = "Data Loaded From Utility Steps"

                ' One batch returns three result sets: categories, then locations, then parts. The
                ' reads below consume them in that same order, moving on with NextResult, so the
                ' SELECT order and the loop order must match.
                Dim dt As New SqlCommand("Select * FROM tblUtilityInvCat ORDER BY strCategory;Select * FROM tblUtilityInvLoc ORDER BY strLocName;Select * FROM tblUtilityInv ORDER BY strPartNumber, intType", cn)
                ' 900 seconds, which is longer than the default command timeout, for large tables.
                dt.CommandTimeout = 900
                Using sdr As SqlDataReader = dt.ExecuteReader
                    While sdr.Read
                        ' Reads columns by position from Select *, so the first two table columns
                        ' must be the code and the description. A NULL in either makes CStr throw,
                        ' which sends control to the outer Catch.
                        lvwInvCategories.Items.Add(CStr(sdr(0))).SubItems.Add(CStr(sdr(1)))
                    End While
                    sdr.NextResult()
                    While sdr.Read
                        lvwInvLocations.Items.Add(CStr(sdr(0))).SubItems.Add(CStr(sdr(1)))
                    End While
                    sdr.NextResult()
                    While sdr.Read
                        ' Only intType 1 goes to the item grid; every other type value goes to the
                        ' service grid.
                        If CInt(sdr(2)) = 1 Then

                            Dim r As Row = flxImportInvItem.Rows.Add

                            r.Item(1) = CStr(sdr(0))
                            r.Item(2) = CStr(sdr(1))

                            ' Compares column 1 of each account-set row with the stored account
                            ' set, ignoring case, and stops at the first match. The cell stores
                            ' the grid's code, a tab, then its column 2. For example, a stored
                            ' "retail" matching a row "RETAIL" gives "RETAIL", a tab, and that
                            ' row's column 2.
                            For i As Integer = 1 To flxAccountSetInv.Rows.Count - 1
                                If StrComp(CStr(flxAccountSetInv(i, 1)), CStr(sdr(3)), CompareMethod.Text) = 0 Then
                                    r.Item(3) = CStr(flxAccountSetInv(i, 1)) & Chr(9) & CStr(flxAccountSetInv(i, 2))
                                    Exit For
                                End If
                            Next i

                            r.Item(4) = CStr(sdr(4))
                            r.Item(5) = CStr(sdr(5))
                            ' A blank buy unit becomes "EA", and the next test does the same for
                            ' the stock unit. Only this branch applies that default; the tblInv
                            ' branch copies units as stored.
                            If CStr(sdr(6)).Length = 0 Then
                                r.Item(6) = "EA"
                            Else
                                r.Item(6) = CStr(sdr(6))
                            End If
                            If CStr(sdr(7)).Length = 0 Then
                                r.Item(7) = "EA"
                            Else
                                r.Item(7) = CStr(sdr(7))
                            End If
                            ' CBool needs a value that converts to Boolean; a NULL here throws
                            ' into the outer Catch.
                            r.Item(8) = CBool(sdr(8))
                            r.Item(9) = CStr(sdr(9))
                            r.Item(10) = CStr(sdr(10))
                            r.Item(11) = CStr(sdr(11))
                            r.Item(12) = CStr(sdr(12))
                            r.Item(13) = CStr(sdr(13))
                            r.Item(14) = CStr(sdr(14))

                        Else

                            Dim r As Row = flxImportInvService.Rows.Add

                            r.Item(1) = CStr(sdr(0))
                            r.Item(2) = CStr(sdr(1))

                            For i As Integer = 1 To flxAccountSetServ.Rows.Count - 1
                                If StrComp(CStr(flxAccountSetServ(i, 1)), CStr(sdr(3)), CompareMethod.Text) = 0 Then
                                    r.Item(3) = CStr(flxAccountSetServ(i, 1)) & Chr(9) & CStr(flxAccountSetServ(i, 2))
                                    Exit For
                                End If
                            Next i

                            r.Item(4) = CStr(sdr(4))
                            r.Item(5) = CStr(sdr(5))
                            If CStr(sdr(6)).Length = 0 Then
                                r.Item(6) = "EA"
                            Else
                                r.Item(6) = CStr(sdr(6))
                            End If
                            If CStr(sdr(7)).Length = 0 Then
                                r.Item(7) = "EA"
                            Else
                                r.Item(7) = CStr(sdr(7))
                            End If
                            r.Item(8) = CBool(sdr(8))
                            r.Item(9) = CStr(sdr(9))
                            r.Item(10) = CStr(sdr(10))
                            r.Item(11) = CStr(sdr(11))
                            r.Item(12) = CStr(sdr(12))
                            r.Item(13) = CStr(sdr(13))
                            r.Item(14) = CStr(sdr(14))

                        End If
                    End While
                    sdr.Close()
                End Using

            ElseIf CInt(New SqlCommand("Select COUNT(strPartNumber) FROM tblInv", cn).ExecuteScalar) > 0 Then

                ' Reached only when the utility tables are all empty and tblInv has at least one
                ' part.
                lblWizImportInvData.Text = "Data Loaded From Palladium"

                ' Parts come from fnTblInvLocationsAll, excluding intType 5. DISTINCT collapses
                ' rows that are identical in every listed column, so two such rows give one grid
                ' row, while rows differing in any column stay separate. The column list fixes the
                ' positions read below.
                Dim dt As New SqlCommand("Select DISTINCT * FROM tblInvCat ORDER BY strCategory;Select DISTINCT strLocName, strDesc FROM tblInvLoc ORDER BY strLocName;Select DISTINCT strPartNumber,strDesc,intType,strAcctSet,strCategory,strBarCode,strBuyUnit,strStockUnit,bitInactive,strField1,strField2,strField3,strField4,strField5,strField6 FROM dbo.fnTblInvLocationsAll() tblInv WHERE intType <> 5 ORDER BY strPartNumber, intType", cn)
                ' Same long timeout as the utility branch.
                dt.CommandTimeout = 900
                Using sdr As SqlDataReader = dt.ExecuteReader
                    While sdr.Read
                        lvwInvCategories.Items.Add(CStr(sdr(0))).SubItems.Add(CStr(sdr(1)))
                    End While
                    sdr.NextResult()
                    While sdr.Read
                        lvwInvLocations.Items.Add(CStr(sdr(0))).SubItems.Add(CStr(sdr(1)))
                    End While
                    sdr.NextResult()
                    ' The type split matches the utility branch: type 1 goes to items, anything
                    ' else to services.
                    While sdr.Read
                        If CInt(sdr(2)) = 1 Then

                            Dim r As Row = flxImportInvItem.Rows.Add

                            r.Item(1) = CStr(sdr(0))
                            r.Item(2) = CStr(sdr(1))
                            ' The stored account set is matched against the account-set grid as
                            ' for the utility tables. With no match, column 3 stays blank.
                            r.Item(3) = ""
                            For i As Integer = 1 To flxAccountSetInv.Rows.Count - 1
                                If StrComp(CStr(flxAccountSetInv(i, 1)), CStr(sdr(3)), CompareMethod.Text) = 0 Then
                                    r.Item(3) = CStr(flxAccountSetInv(i, 1)) & Chr(9) & CStr(flxAccountSetInv(i, 2))
                                    Exit For
                                End If
                            Next i
                            ' From here the values are copied straight across, with no trimming,
                            ' truncation or "EA" default.
                            r.Item(4) = CStr(sdr(4))
                            r.Item(5) = CStr(sdr(5))
                            r.Item(6) = CStr(sdr(6))
                            r.Item(7) = CStr(sdr(7))
                            r.Item(8) = CBool(sdr(8))
                            r.Item(9) = CStr(sdr(9))
                            r.Item(10) = CStr(sdr(10))
                            r.Item(11) = CStr(sdr(11))
                            r.Item(12) = CStr(sdr(12))
                            r.Item(13) = CStr(sdr(13))
                            r.Item(14) = CStr(sdr(14))

                        Else

                            ' The service row follows the same rules as the item row above, using
                            ' flxAccountSetServ for the lookup.
                            Dim r As Row = flxImportInvService.Rows.Add

                            r.Item(1) = CStr(sdr(0))
                            r.Item(2) = CStr(sdr(1))
                            r.Item(3) = ""
                            For i As Integer = 1 To flxAccountSetServ.Rows.Count - 1
                                If StrComp(CStr(flxAccountSetServ(i, 1)), CStr(sdr(3)), CompareMethod.Text) = 0 Then
                                    r.Item(3) = CStr(flxAccountSetServ(i, 1)) & Chr(9) & CStr(flxAccountSetServ(i, 2))
                                    Exit For
                                End If
                            Next i
                            r.Item(4) = CStr(sdr(4))
                            r.Item(5) = CStr(sdr(5))
                            r.Item(6) = CStr(sdr(6))
                            r.Item(7) = CStr(sdr(7))
                            r.Item(8) = CBool(sdr(8))
                            r.Item(9) = CStr(sdr(9))
                            r.Item(10) = CStr(sdr(10))
                            r.Item(11) = CStr(sdr(11))
                            r.Item(12) = CStr(sdr(12))
                            r.Item(13) = CStr(sdr(13))
                            r.Item(14) = CStr(sdr(14))

                        End If
                    End While
                    sdr.Close()
                End Using

            Else

                ' bitEvo decides both this label and how categories are matched to account sets
                ' further down.
                If bitEvo Then
                    lblWizImportInvData.Text = "Data Loaded From Evolution"
                Else
                    lblWizImportInvData.Text = "Data Loaded From Pastel Partner"
                End If

                ' Counts item codes that collide once trimmed and cut to 50 characters, the same
                ' form used for grid column 1 below. For example, " AB1" and "AB1 " both become
                ' "AB1", which counts as one duplicate and makes the stored procedure run. It runs
                ' before the reads that follow, so the grid sees its result.
                If CInt(New SqlCommand("Select COUNT(Z.ItemCode) FROM (Select SUBSTRING(LTRIM(RTRIM(ItemCode)), 1, 50) As ItemCode " & _
                            "FROM tblUtilityPervInventory " & _
                            "GROUP BY SUBSTRING(LTRIM(RTRIM(ItemCode)), 1, 50) " & _
                            "HAVING COUNT(ItemCode) > 1) Z", cn).ExecuteScalar) > 0 Then
                    Dim cmdDupFix As New SqlCommand("SPDataExtractorItemDuplicateFix", cn)
                    cmdDupFix.CommandType = CommandType.StoredProcedure
                    cmdDupFix.ExecuteNonQuery()
                End If

                ' Category codes are trimmed and cut to 20 characters and descriptions to 100.
                ' Locations below are cut to 10 and 100.
                Dim dsInvCat As New SqlCommand("Select ICCode, ICDesc FROM tblUtilityPervInventoryCategory ORDER BY ICCode", cn)
                dsInvCat.CommandTimeout = 900
                Using sdr As SqlDataReader = dsInvCat.ExecuteReader
                    While sdr.Read
                        lvwInvCategories.Items.Add(Mid(Trim(CStr(sdr(0))), 1, 20)).SubItems.Add(Mid(Trim(CStr(sdr(1))), 1, 100))
                    End While
                    sdr.Close()
                End Using
                Dim dsInvLoc As New SqlCommand("Select StoreCode, Description FROM tblUtilityPervMultiStore ORDER BY StoreCode", cn)
                dsInvLoc.CommandTimeout = 900
                Using sdr As SqlDataReader = dsInvLoc.ExecuteReader
                    While sdr.Read
                        lvwInvLocations.Items.Add(Mid(Trim(CStr(sdr(0))), 1, 10)).SubItems.Add(Mid(Trim(CStr(sdr(1))), 1, 100))
                    End While
                    sdr.Close()
                End Using
                ' ISNULL gives every column except ItemCode an empty or zero default before CStr,
                ' CBool and CInt are applied. The two added rows put one "<<BLANK-ITEM>>" row in
                ' the item grid (Physical 1) and one "<<BLANK-SERV>>" row in the service grid
                ' (Physical 0). The ORDER BY sorts the whole union by code.
                Dim dsInv As New SqlCommand("Select ItemCode, ISNULL(Description, ''), Physical, ISNULL(Category,''), " & _
                        "ISNULL(UnitSize,''), ISNULL(Blocked,0), ISNULL(UserDefText01,''), ISNULL(UserDefText02,''), ISNULL(UserDefText03,''), " & _
                        "ISNULL(UserDefNum01,''), ISNULL(UserDefNum02,''), ISNULL(UserDefNum03,''), ISNULL(Barcode,'') FROM tblUtilityPervInventory " & _
                        "UNION ALL " & _
                        "SELECT '<<BLANK-ITEM>>', 'Blank Item Code', 1, '', '', 0, '', '', '', '', '', '', '' " & _
                        "UNION ALL " & _
                        "SELECT '<<BLANK-SERV>>', 'Blank Service Code', 0, '', '', 0, '', '', '', '', '', '', '' " & _
                        "ORDER BY ItemCode", cn)
                dsInv.CommandTimeout = 900
                Using sdr As SqlDataReader = dsInv.ExecuteReader
                    While sdr.Read
                        ' The test is reversed compared with the branches above: Physical 0 means
                        ' service, and any other value means item.
                        If CInt(sdr(2)) = 0 Then

                            Dim r As Row = flxImportInvService.Rows.Add

                            ' Code is cut to 50 characters and description to 500 after trimming.
                            r.Item(1) = Mid(Trim(CStr(sdr(0))), 1, 50)
                            r.Item(2) = Mid(Trim(CStr(sdr(1))), 1, 500)

                            ' Any error while mapping the category leaves column 3 blank and
                            ' column 4 "DEFAULT", and the row is still kept. For example, a
                            ' non-numeric Pastel category fails CInt and lands in this Catch.
                            Try

                                ' Evolution categories are tested as text, so an empty one means
                                ' none. Pastel categories are tested as numbers, so 0 means none.
                                ' Because "Or" evaluates both operands, the CInt runs even when
                                ' the category list is empty.
                                If bitEvo = True Then

                                    'This will map the categories extracted from Evolution
                                    If lvwInvCategories.Items.Count = 0 Or CStr(sdr(3)).Length = 0 Then
                                        r.Item(3) = ""
                                        r.Item(4) = "DEFAULT"
                                    Else

                                        ' When the grid has exactly one account set (Rows.Count is
                                        ' 2), that set is used for every categorised row without
                                        ' comparing categories. It stores only the code from
                                        ' column 1, with no tab or column 2.
                                        If flxAccountSetServ.Rows.Count - 1 = 1 Then
                                            r.Item(3) = CStr(flxAccountSetServ(1, 1))
                                        Else

                                            Dim strFound As String = ""

                                            ' Matches the category, trimmed and cut to 20
                                            ' characters, against column 5 of the service
                                            ' account-set grid, ignoring case; the first match
                                            ' wins. An unmatched category leaves an empty string.
                                            For i As Integer = 1 To flxAccountSetServ.Rows.Count - 1
                                                If StrComp(CStr(flxAccountSetServ(i, 5)), Mid(Trim(CStr(sdr(3))), 1, 20), CompareMethod.Text) = 0 Then
                                                    strFound = CStr(flxAccountSetServ(i, 1)) & Chr(9) & CStr(flxAccountSetServ(i, 2))
                                                    Exit For
                                                End If
                                            Next i

                                            r.Item(3) = strFound

                                        End If

                                        ' The category is kept only when an account set was
                                        ' resolved. Otherwise column 4 becomes "DEFAULT", even if
                                        ' the row had a category.
                                        If CStr(r.Item(3)).Length = 0 Then
                                            r.Item(4) = "DEFAULT"
                                        Else
                                            r.Item(4) = Mid(Trim(CStr(sdr(3))), 1, 20)
                                        End If

                                    End If

                                Else

                                    'By default this will map the categories extracted from Pastel
                                    If lvwInvCategories.Items.Count = 0 Or CInt(sdr(3)) = 0 Then
                                        r.Item(3) = ""
                                        r.Item(4) = "DEFAULT"
                                    Else

                                        ' Same single-account-set shortcut as the Evolution path
                                        ' above.
                                        If flxAccountSetServ.Rows.Count - 1 = 1 Then
                                            r.Item(3) = CStr(flxAccountSetServ(1, 1))
                                        Else

                                            Dim strFound As String = ""

                                            ' The same column 5 match as the Evolution path,
                                            ' applied to the Pastel category text.
                                            For i As Integer = 1 To flxAccountSetServ.Rows.Count - 1
                                                If StrComp(CStr(flxAccountSetServ(i, 5)), Mid(Trim(CStr(sdr(3))), 1, 20), CompareMethod.Text) = 0 Then
                                                    strFound = CStr(flxAccountSetServ(i, 1)) & Chr(9) & CStr(flxAccountSetServ(i, 2))
                                                    Exit For
                                                End If
                                            Next i

                                            r.Item(3) = strFound

                                        End If

                                        If CStr(r.Item(3)).Length = 0 Then
                                            r.Item(4) = "DEFAULT"
                                        Else
                                            r.Item(4) = Mid(Trim(CStr(sdr(3))), 1, 20)
                                        End If

                                    End If

                                End If

                            Catch ex As Exception
                                r.Item(3) = ""
                                r.Item(4) = "DEFAULT"
                            End Try

                            ' The barcode goes to column 5, cut to 300 characters.
                            r.Item(5) = Mid(Trim(CStr(sdr(12))), 1, 300)
                            ' The single UnitSize value fills both the buy and stock unit columns.
                            ' A blank value gives "EA" in both, and any other value is cut to 15
                            ' characters.
                            If LTrim(RTrim(CStr(sdr(4)))).Length = 0 Then
                                r.Item(6) = "EA"
                                r.Item(7) = "EA"
                            Else
                                r.Item(6) = Mid(Trim(CStr(sdr(4))), 1, 15)
                                r.Item(7) = Mid(Trim(CStr(sdr(4))), 1, 15)
                            End If

                            ' Blocked becomes the inactive flag; ISNULL turns a missing value into
                            ' 0, which gives False.
                            r.Item(8) = CBool(sdr(5))
                            ' UserDefText01 to 03 fill columns 9 to 11 and UserDefNum01 to 03 fill
                            ' columns 12 to 14, each trimmed and cut to 50 characters.
                            r.Item(9) = Mid(Trim(CStr(sdr(6))), 1, 50)
                            r.Item(10) = Mid(Trim(CStr(sdr(7))), 1, 50)
                            r.Item(11) = Mid(Trim(CStr(sdr(8))), 1, 50)
                            r.Item(12) = Mid(Trim(CStr(sdr(9))), 1, 50)
                            r.Item(13) = Mid(Trim(CStr(sdr(10))), 1, 50)
                            r.Item(14) = Mid(Trim(CStr(sdr(11))), 1, 50)

                        Else

                            ' Mirrors the service branch, but uses flxAccountSetInv and matches
                            ' the category against its column 7 instead of column 5.
                            Dim r As Row = flxImportInvItem.Rows.Add

                            r.Item(1) = Mid(Trim(CStr(sdr(0))), 1, 50)
                            r.Item(2) = Mid(Trim(CStr(sdr(1))), 1, 500)

                            Try

                                If bitEvo = True Then

                                    'This will map the categories extracted from Evolution
                                    If lvwInvCategories.Items.Count = 0 Or CStr(sdr(3)).Length = 0 Then
                                        r.Item(3) = ""
                                        r.Item(4) = "DEFAULT"
                                    Else

                                        ' Single-account-set shortcut for items, storing only the
                                        ' code from column 1.
                                        If flxAccountSetInv.Rows.Count - 1 = 1 Then
                                            r.Item(3) = CStr(flxAccountSetInv(1, 1))
                                        Else

                                            Dim strFound As String = ""

                                            ' Item categories are matched against column 7 of
                                            ' flxAccountSetInv, ignoring case, and the first match
                                            ' wins.
                                            For i As Integer = 1 To flxAccountSetInv.Rows.Count - 1
                                                If StrComp(CStr(flxAccountSetInv(i, 7)), Mid(Trim(CStr(sdr(3))), 1, 20), CompareMethod.Text) = 0 Then
                                                    strFound = CStr(flxAccountSetInv(i, 1)) & Chr(9) & CStr(flxAccountSetInv(i, 2))
                                                    Exit For
                                                End If
                                            Next i

                                            r.Item(3) = strFound

                                        End If

                                        If CStr(r.Item(3)).Length = 0 Then
                                            r.Item(4) = "DEFAULT"
                                        Else
                                            r.Item(4) = Mid(Trim(CStr(sdr(3))), 1, 20)
                                        End If

                                    End If

                                Else

                                    'By default this will map the categories extracted from Pastel
                                    If lvwInvCategories.Items.Count = 0 Or CInt(sdr(3)) = 0 Then
                                        r.Item(3) = ""
                                        r.Item(4) = "DEFAULT"
                                    Else

                                        If flxAccountSetInv.Rows.Count - 1 = 1 Then
                                            r.Item(3) = CStr(flxAccountSetInv(1, 1))
                                        Else

                                            Dim strFound As String = ""

                                            For i As Integer = 1 To flxAccountSetInv.Rows.Count - 1
                                                If StrComp(CStr(flxAccountSetInv(i, 7)), Mid(Trim(CStr(sdr(3))), 1, 20), CompareMethod.Text) = 0 Then
                                                    strFound = CStr(flxAccountSetInv(i, 1)) & Chr(9) & CStr(flxAccountSetInv(i, 2))
                                                    Exit For
                                                End If
                                            Next i

                                            r.Item(3) = strFound

                                        End If

                                        ' As for services, an unresolved account set forces the
                                        ' category to "DEFAULT".
                                        If CStr(r.Item(3)).Length = 0 Then
                                            r.Item(4) = "DEFAULT"
                                        Else
                                            r.Item(4) = Mid(Trim(CStr(sdr(3))), 1, 20)
                                        End If

                                    End If

                                End If

                            Catch ex As Exception
                                r.Item(3) = ""
                                r.Item(4) = "DEFAULT"
                            End Try

                            ' The barcode, units, flag and user fields follow the same truncation
                            ' and "EA" rules as the service row.
                            r.Item(5) = Mid(Trim(CStr(sdr(12))), 1, 300)
                            If LTrim(RTrim(CStr(sdr(4)))).Length = 0 Then
                                r.Item(6) = "EA"
                                r.Item(7) = "EA"
                            Else
                                r.Item(6) = Mid(Trim(CStr(sdr(4))), 1, 15)
                                r.Item(7) = Mid(Trim(CStr(sdr(4))), 1, 15)
                            End If

                            r.Item(8) = CBool(sdr(5))
                            r.Item(9) = Mid(Trim(CStr(sdr(6))), 1, 50)
                            r.Item(10) = Mid(Trim(CStr(sdr(7))), 1, 50)
                            r.Item(11) = Mid(Trim(CStr(sdr(8))), 1, 50)
                            r.Item(12) = Mid(Trim(CStr(sdr(9))), 1, 50)
                            r.Item(13) = Mid(Trim(CStr(sdr(10))), 1, 50)
                            r.Item(14) = Mid(Trim(CStr(sdr(11))), 1, 50)

                        End If
                    End While
                    sdr.Close()
                End Using
            End If

        Catch ex As Exception
            ' On any error both lists are emptied and the error is shown. Grid rows added before
            ' the failure are not removed.
            lvwInvCategories.Items.Clear()
            lvwInvLocations.Items.Clear()
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Runs on success and on failure, balancing the BeginUpdate and Redraw calls made
            ' before loading.
            lvwInvCategories.EndUpdate()
            lvwInvLocations.EndUpdate()
            flxImportInvItem.Redraw = True
            flxImportInvService.Redraw = True
            ' Called after every load attempt, whichever source was used and whether or not it
            ' failed.
            CheckWizardImportInventoryCompleted(False)
            ' Errors while closing are swallowed so they cannot replace an error already shown.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

#End Region

End Class
End Namespace
