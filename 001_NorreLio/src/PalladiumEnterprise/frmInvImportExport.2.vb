' Reads an Excel workbook into the flxImportExport grid with the grid's own LoadExcel and keeps it
' only when it fits one of six fixed column layouts. The layout is picked by cboFilter (item type)
' and cboFormat (with or without the numbering-convention columns). Data flows one way through a
' single event handler: file to grid, grid header row to positional checks, then grid body to a
' per-row rewrite of the buy and sell columns. The handler reads the dialog and both combo boxes,
' and writes only the grid and the form's cursor. One Catch turns every failure into an empty grid
' plus an error dialog.
Imports DevComponents.DotNetBar
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.Utilities.Utils
Imports Palladium.Common.Utilities.ExcelFactory
Imports Palladium.Common.Utilities.DialogUtils
Imports Palladium.Common.Utilities
Imports Palladium.BS.Utility
Imports Palladium.Constants
Imports Microsoft.Office.Interop
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvImportExport
    Inherits System.Windows.Forms.Form

#Region "Initialization Functions"

    ''' <summary>
    ''' Loads an Excel sheet into flxImportExport and accepts it only if its layout matches the item
    ''' type chosen in cboFilter and the format chosen in cboFormat (1 is Item Numbering Convention,
    ''' anything else is Standard). The steps run in a fixed order: clear the grid, pick and load
    ''' the file, add a numbered index column, drop blank-header columns, check the column count,
    ''' check every header by position, then replace bad conversion factors. Every rejection is an
    ''' exception thrown inside the Try, so the Catch leaves an empty grid rather than a
    ''' half-checked sheet.
    ''' </summary>
    Private Sub btnLoadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadFile.Click
        ' The grid reset, the dialog and the load all sit inside the Try. Any exception raised by
        ' LoadExcel itself therefore takes the same path as a layout rejection: the grid is
        ' emptied, the error is shown and the cursor is restored.
        Try
            'Clear flexgrid
            With Me
                ' Keeping one row leaves only the header row. With Cols.Count and Cols.Fixed at 0,
                ' LoadExcel starts from an empty grid, so nothing from a previous file remains,
                ' even if the dialog is cancelled next.
                .flxImportExport.Rows.Count = 1
                .flxImportExport.Cols.Count = 0
                .flxImportExport.Cols.Fixed = 0
            End With

            'Display dialog
            If Me.ofdExcel.ShowDialog(Me) <> DialogResult.OK Then Return

            'Get selected file
            Dim strFileName As String = Me.ofdExcel.FileName
            ' Len returns 0 for Nothing as well as for "", so both cases end the load with the
            ' grid already cleared.
            If Len(strFileName) = 0 Then Return

            ' The cursor is set only after the dialog closes, so the user does not pick a file
            ' under a busy cursor. The Finally restores it on every exit path.
            Me.Cursor = Cursors.WaitCursor

            ' The header checks below read the sheet's top row from grid row 0, which depends on
            ' loading with IncludeFixedCells.
            Me.flxImportExport.LoadExcel(strFileName, FileFlags.IncludeFixedCells)

            'Insert column for index
            Me.flxImportExport.Cols.Insert(0)
            ' Column 0 becomes the only fixed column and everything from column 1 on is sheet
            ' data. That is why the header indexes below start at 1 and why the expected counts
            ' include this column.
            Me.flxImportExport.Cols.Fixed = 1
            ' Column 0 is created after the load, so it gets its width here. The value 24 is fixed
            ' and does not grow with the number of rows in the sheet.
            Me.flxImportExport.Cols(0).Width = 24
            ' A height of -1 lets the header row take the grid's default height.
            Me.flxImportExport.Rows(0).Height = -1

            'Update index
            For i As Integer = 1 To Me.flxImportExport.Rows.Count - 1
                ' Rows are numbered by grid index, so the first data row (row 1) shows 1 and the
                ' header row 0 is left unnumbered. Numbering before blank columns are dropped does
                ' not affect these numbers, because only columns are removed.
                Me.flxImportExport(i, 0) = i
                ' Each data row gets the default height, like the header row, so all rows share
                ' one uniform height whatever LoadExcel gave them.
                Me.flxImportExport.Rows(i).Height = -1
            Next

            ' This test runs right after the index column is inserted, so a count of 1 means
            ' LoadExcel brought in no columns at all. A sheet whose columns all have blank headers
            ' passes it. Its columns are then all dropped below, leaving one column, and for
            ' cboFilter 0, 1 or 2 it fails the count check instead, with that layout's message.
            If Me.flxImportExport.Cols.Count <= 1 Then
                ' This is the only rejection not tied to a column or a layout. It can appear
                ' whatever cboFilter and cboFormat hold, because it is raised before either is
                ' read.
                Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")
            End If

            'Delete blank columns
            For j As Integer = Me.flxImportExport.Cols.Count - 1 To 1 Step -1
                ' Nothing is tested first, with OrElse, because CStr(Nothing) gives Nothing and
                ' reading .Length on it would throw. A column whose top-row cell is empty is
                ' removed together with all its data rows. The loop runs from the last column down
                ' so that removing column j does not shift the columns still to be visited. It
                ' stops at 1 so that the index column 0, which has no header text, is never
                ' removed.
                If Me.flxImportExport(0, j) Is Nothing OrElse CStr(Me.flxImportExport(0, j)).Length = 0 Then
                    ' Removing column j shifts every column to its right down by one. For example,
                    ' headers A, blank, C load as grid columns 1, 2 and 3; column 2 is removed and
                    ' C becomes column 2. Any data typed under a blank header is dropped with its
                    ' column and no message is shown.
                    Me.flxImportExport.Cols.Remove(j)
                End If
            Next

            'Check to ensure that all required columns are included.
            Dim ColCount As Integer = 0
            ' Every expected count includes the index column 0 inserted above. The counts are
            ' checked only after blank-header columns are dropped, so a sheet with trailing empty
            ' columns still passes. For example, Inventory (INC) expects 63: the index column plus
            ' 62 sheet columns. Changing a layout means changing both its count here and every
            ' header index after the changed column below.
            If Me.cboFormat.SelectedIndex = 1 Then

                ' cboFilter index 0 is Inventory, 1 is Services and 2 is Buyouts. Any other index,
                ' including -1 when nothing is selected, matches no branch, so no count is
                ' enforced for it.
                If Me.cboFilter.SelectedIndex = 0 Then
                    'Inventory
                    ColCount = 63
                    ' Inventory (INC) is the Standard Inventory layout plus seven columns:
                    ' bitItemNumConvUsed, strItemSegment1 to 4, strInvNumConv and strVoucherCode.
                    ' That is why the count rises from 56 to 63.
                    If Me.flxImportExport.Cols.Count <> ColCount Then
                        ' The six expected counts (63, 50, 49, 56, 44 and 41) all differ. An
                        ' unaltered sheet of another of these layouts therefore stops at a count
                        ' check before a single header is compared. For example, a Standard
                        ' Inventory sheet gives 56, not 63, and is rejected with this message.
                        Throw New ImportArgumentException("Please verify that you are importing a proper Inventory (Item Numbering Convention) data set.")
                    End If
                ElseIf Me.cboFilter.SelectedIndex = 2 Then
                    'Buyouts
                    ColCount = 50
                    ' Buyouts (INC) adds the six numbering-convention columns, but no
                    ' strVoucherCode, to the Standard Buyouts layout: 44 + 6 = 50.
                    If Me.flxImportExport.Cols.Count <> ColCount Then
                        ' Example: a Services (INC) sheet gives 49, one short of 50, and is
                        ' rejected here. Its first 23 headers still match Buyouts (INC), so
                        ' without this count the mismatch would only show at column 24.
                        Throw New ImportArgumentException("Please verify that you are importing a proper Buyouts (Item Numbering Convention) data set.")
                    End If
                ElseIf Me.cboFilter.SelectedIndex = 1 Then
                    'Service
                    ColCount = 49
                    ' Services (INC) adds decBuyToStock and decSellFromStock at columns 10 and 12,
                    ' plus the six numbering-convention columns, to the Standard Services layout:
                    ' 41 + 2 + 6 = 49.
                    If Me.flxImportExport.Cols.Count <> ColCount Then
                        ' Example: a Buyouts (INC) sheet with 50 columns fails here, and so does
                        ' an Inventory (INC) sheet with 63. The message names the item type
                        ' selected in cboFilter, not the one that was actually loaded.
                        Throw New ImportArgumentException("Please verify that you are importing a proper Services (Item Numbering Convention) data set.")
                    End If
                End If

            Else

                ' Each Standard count is smaller than its INC count by the columns the
                ' numbering-convention format adds: 56 = 63 − 7, 44 = 50 − 6 and 41 = 49 − 8. A
                ' sheet saved in one format and loaded with the other therefore fails at the
                ' count, before any header is read.
                If Me.cboFilter.SelectedIndex = 0 Then
                    'Inventory
                    ColCount = 56
                    ' Example: an Inventory (INC) sheet reaches 63 here, seven over 56. A sheet
                    ' that carries the numbering-convention columns is therefore rejected when the
                    ' Standard format is chosen.
                    If Me.flxImportExport.Cols.Count <> ColCount Then
                        Throw New ImportArgumentException("Please verify that you are importing a proper Inventory (Standard) data set.")
                    End If
                ElseIf Me.cboFilter.SelectedIndex = 2 Then
                    'Buyouts
                    ColCount = 44
                    ' Example: a Buyouts (INC) sheet gives 50 and fails by six. A Standard
                    ' Services sheet gives 41 and fails by three.
                    If Me.flxImportExport.Cols.Count <> ColCount Then
                        Throw New ImportArgumentException("Please verify that you are importing a proper Buyouts (Standard) data set.")
                    End If
                ElseIf Me.cboFilter.SelectedIndex = 1 Then
                    'Service
                    ColCount = 41
                    ' A mismatch in either direction is rejected, so one extra column with a
                    ' header fails the same way as a missing one.
                    If Me.flxImportExport.Cols.Count <> ColCount Then
                        Throw New ImportArgumentException("Please verify that you are importing a proper Services (Standard) data set.")
                    End If
                End If

            End If

            'Strange result with starting index 1 but header is there...
            If StrComp("strPartNumber", Me.flxImportExport(0, 1), CompareMethod.Text) <> 0 Then
                ' From here on each header is found only by its position and compared with StrComp
                ' using CompareMethod.Text. That comparison ignores case, so "STRPARTNUMBER"
                ' passes, but a correctly named header in the wrong column fails. A Nothing cell
                ' is compared as an empty string and fails. The first mismatch throws, so only one
                ' bad header is reported per load. Columns 1 to 9 hold the same headers in all six
                ' layouts.
                Throw New ImportArgumentException("(Part Number): Import file is missing header (top row) and is therefore rejected.")
            End If

            ' Column 2 is read only after column 1 has passed. A sheet with its first two headers
            ' swapped is therefore reported as a Part Number problem, not a BarCode one.
            If StrComp("strBarCode", Me.flxImportExport(0, 2), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(BarCode): Import file is missing header (top row) and is therefore rejected.")
            End If

            ' A Text comparison ignores only case, so strBarCode and strBarCode2 still differ.
            ' Swapping the two barcode columns is caught at column 2.
            If StrComp("strBarCode2", Me.flxImportExport(0, 3), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(BarCode 2): Import file is missing header (top row) and is therefore rejected.")
            End If

            ' Headers must match as whole strings, and StrComp does not trim. A header typed as
            ' "strDesc " with a trailing space differs from "strDesc" and is rejected.
            If StrComp("strDesc", Me.flxImportExport(0, 4), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Desc): Import file is missing header (top row) and is therefore rejected.")
            End If

            ' The header cell is an Object and reaches StrComp converted to a String. A header
            ' that Excel holds as a number is compared by its text form and cannot match these
            ' names.
            If StrComp("strCategory", Me.flxImportExport(0, 5), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Category): Import file is missing header (top row) and is therefore rejected.")
            End If

            ' Because whole strings are compared, strSubCategory and strSubCategoryGroup, which
            ' share a prefix, can never satisfy each other's check.
            If StrComp("strSubCategory", Me.flxImportExport(0, 6), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Sub Category): Import file is missing header (top row) and is therefore rejected.")
            End If

            ' The bracketed part of each message is a readable field name, here "(Sub Category
            ' Group)", not the exact header text the sheet must carry.
            If StrComp("strSubCategoryGroup", Me.flxImportExport(0, 7), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Sub Category Group): Import file is missing header (top row) and is therefore rejected.")
            End If

            ' The buy and sell columns are interleaved: decBuyToStock at 10 follows the buy and
            ' stock units, and decSellFromStock at 12 follows strSellUnit at 11. Standard Services
            ' lacks both factor columns, so its strSellUnit moves up to 10.
            If StrComp("strBuyUnit", Me.flxImportExport(0, 8), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Buy Unit): Import file is missing header (top row) and is therefore rejected.")
            End If

            ' This is the last check common to every layout. From here on cboFormat and cboFilter
            ' are read a second time, rather than reusing the earlier result, to pick which header
            ' list to apply.
            If StrComp("strStockUnit", Me.flxImportExport(0, 9), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Stock Unit): Import file is missing header (top row) and is therefore rejected.")
            End If

            'Format category (Item Numbering Convention vs non INC)
            If Me.cboFormat.SelectedIndex = 1 Then

                ' The header branch repeats the selection the count branch made. For indexes 0, 1
                ' and 2, the header list used here therefore always belongs to the same layout
                ' whose count has already passed. Here 0 and 2 are tested by name and 1 falls to
                ' the Else, whereas the count branch tests all three.
                If Me.cboFilter.SelectedIndex = 0 Then
                    'Inventory (INC)
                    If StrComp("decBuyToStock", Me.flxImportExport(0, 10), CompareMethod.Text) <> 0 Then
                        ' Column 10 is where the layouts start to differ: it holds decBuyToStock
                        ' in every layout except Standard Services, where it holds strSellUnit.
                        ' From here on the messages ask the user to check the item type, because
                        ' the six layouts no longer agree.
                        Throw New ImportArgumentException("(Buy To Stock): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' strSellUnit keeps the shorter message without the item-type hint, like the
                    ' nine shared headers, although its position does move: it is 11 here and 10
                    ' in Standard Services.
                    If StrComp("strSellUnit", Me.flxImportExport(0, 11), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Sell Unit): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    ' decSellFromStock is the second column that the loop at the end of this
                    ' branch rewrites. Confirming its header here is what allows that loop to read
                    ' column 12 by number.
                    If StrComp("decSellFromStock", Me.flxImportExport(0, 12), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Sell From Stock): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' strAddInfo is at 13 in every layout that has decSellFromStock, and at 11 in
                    ' Standard Services, which has neither factor column.
                    If StrComp("strAddInfo", Me.flxImportExport(0, 13), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(AddInfo): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' strField1 to strField6 take columns 14 to 19 in five layouts and 12 to 17 in
                    ' Standard Services, always in numeric order.
                    If StrComp("strField1", Me.flxImportExport(0, 14), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field1): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField2", Me.flxImportExport(0, 15), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field2): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField3", Me.flxImportExport(0, 16), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field3): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField4", Me.flxImportExport(0, 17), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field4): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField5", Me.flxImportExport(0, 18), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field5): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' Because the count is checked first, a missing column only reaches these
                    ' header checks when some other column was added to balance it. In that case
                    ' the first header after the gap fails; for example, a sheet without strField6
                    ' but with an extra column at the end fails here, since column 19 then holds
                    ' decRepairCharge.
                    If StrComp("strField6", Me.flxImportExport(0, 19), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field6): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' decRepairCharge at 20 is the last header that the three INC layouts and
                    ' Standard Inventory and Buyouts all hold at the same position.
                    If StrComp("decRepairCharge", Me.flxImportExport(0, 20), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Repair Cost Charge): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("bitInvSerialType", Me.flxImportExport(0, 21), CompareMethod.Text) <> 0 Then
                        ' bitInvSerialType and strInvSerialType (columns 21 and 22) exist only in
                        ' the Inventory layouts. Buyouts and Services put decDefSaleQty at 21
                        ' instead, so from there on each Inventory column sits at least two places
                        ' higher than its counterpart in the other types.
                        Throw New ImportArgumentException("(Serial / Lot Item Type Flag): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' Example: a Buyouts sheet padded to 63 columns would pass the count, then
                    ' fail at column 21 with the Serial / Lot Item Type Flag message, because its
                    ' column 21 holds decDefSaleQty.
                    If StrComp("strInvSerialType", Me.flxImportExport(0, 22), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Serial / Lot Item Type): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' decDefSaleQty is at 23 in both Inventory layouts, 21 in both Buyouts layouts
                    ' and in Services (INC), and 19 in Standard Services.
                    If StrComp("decDefSaleQty", Me.flxImportExport(0, 23), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Default Sale Quantity): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' strExtendedDesc follows decDefSaleQty in every layout: 24 here, 22 in both
                    ' Buyouts layouts and in Services (INC), and 20 in Standard Services.
                    If StrComp("strExtendedDesc", Me.flxImportExport(0, 24), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Extended Description): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' bitInactive is at 25 here, 23 in both Buyouts layouts and in Services (INC),
                    ' and 21 in Standard Services. It is the last column before the Services
                    ' layouts leave out the next two.
                    If StrComp("bitInactive", Me.flxImportExport(0, 25), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Inactive): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' bitWebstoreItem appears in both Inventory and both Buyouts layouts, but in
                    ' neither Services layout.
                    If StrComp("bitWebstoreItem", Me.flxImportExport(0, 26), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Webstore Item): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' strDimProCode at 27 is present wherever bitWebstoreItem is. The two later
                    ' flags bitDimProSales and bitDimProPurchases exist only in the Inventory
                    ' layouts.
                    If StrComp("strDimProCode", Me.flxImportExport(0, 27), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Dimension Profile): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("bitItemNumConvUsed", Me.flxImportExport(0, 28), CompareMethod.Text) <> 0 Then
                        ' Columns 28 to 33 (bitItemNumConvUsed, strItemSegment1 to 4,
                        ' strInvNumConv) form the numbering-convention block, which is present
                        ' only when cboFormat is 1. In the Standard Inventory layout, column 28
                        ' holds strRSTTerminalSync instead.
                        Throw New ImportArgumentException("(Item Numbering Convention Used): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' The four segment headers must appear in order 1 to 4. A sheet with segments
                    ' 3 and 4 swapped fails at strItemSegment3.
                    If StrComp("strItemSegment1", Me.flxImportExport(0, 29), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Item Segment 1): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strItemSegment2", Me.flxImportExport(0, 30), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Item Segment 2): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strItemSegment3", Me.flxImportExport(0, 31), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Item Segment 3): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strItemSegment4", Me.flxImportExport(0, 32), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Item Segment 4): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' strInvNumConv closes the six-column numbering-convention block that begins
                    ' with bitItemNumConvUsed at 28.
                    If StrComp("strInvNumConv", Me.flxImportExport(0, 33), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Item Numbering Convention): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' strVoucherCode is present in Inventory (INC) at 34, Services (INC) at 30 and
                    ' Standard Services at 22. It is absent from Standard Inventory and from both
                    ' Buyouts layouts.
                    If StrComp("strVoucherCode", Me.flxImportExport(0, 34), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Voucher Code): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strRSTTerminalSync", Me.flxImportExport(0, 35), CompareMethod.Text) <> 0 Then
                        ' strVoucherCode is absent from both Buyouts layouts. Together with the
                        ' two serial-type columns, that puts strRSTTerminalSync at 35 here but at
                        ' 32 in Buyouts (INC).
                        Throw New ImportArgumentException("(RST Terminal Sync): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' The message label differs from the header text: this check reports "Use Last
                    ' Received Cost" for the header bitUseLPPOnPO. A user has to map the label
                    ' back to the header the sheet needs.
                    If StrComp("bitUseLPPOnPO", Me.flxImportExport(0, 36), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Use Last Received Cost): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' bitUseLPPOnPO, decCostOnPO and decStandardCost keep this order directly
                    ' after strRSTTerminalSync in all six layouts. Only their starting column
                    ' moves: 36 here, 33 in Buyouts (INC), 32 in Services (INC), 29 in Standard
                    ' Inventory, 27 in Standard Buyouts and 24 in Standard Services.
                    If StrComp("decCostOnPO", Me.flxImportExport(0, 37), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Default Item Cost): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decStandardCost", Me.flxImportExport(0, 38), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Standard Cost): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strBOMNotes", Me.flxImportExport(0, 39), CompareMethod.Text) <> 0 Then
                        ' strBOMNotes appears only in the Inventory layouts. decW follows it here
                        ' at 40, while in Buyouts (INC) it sits at 36: two serial-type columns,
                        ' strVoucherCode and strBOMNotes fewer.
                        Throw New ImportArgumentException("(BOM Notes): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' decW, decH, decD, decCube, decMass, decVolumetricWeight, strUnitOfMeasure
                    ' and decFactor form an eight-column run in this fixed order in every layout.
                    ' Only its start moves: 40 here, 33 in Standard Inventory, 36 in Buyouts
                    ' (INC), 30 in Standard Buyouts, 35 in Services (INC) and 27 in Standard
                    ' Services.
                    If StrComp("decW", Me.flxImportExport(0, 40), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Width): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' The match is by position only. A sheet with the Height and Depth columns
                    ' swapped fails here at decH, even though both headers are present.
                    If StrComp("decH", Me.flxImportExport(0, 41), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Height): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decD", Me.flxImportExport(0, 42), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Depth): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decCube", Me.flxImportExport(0, 43), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Cube): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decMass", Me.flxImportExport(0, 44), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Mass): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decVolumetricWeight", Me.flxImportExport(0, 45), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Volumetric Weight): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strUnitOfMeasure", Me.flxImportExport(0, 46), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Unit of Measure): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decFactor", Me.flxImportExport(0, 47), CompareMethod.Text) <> 0 Then
                        ' decFactor is at 47 here. It is at 40 in Standard Inventory, 43 in
                        ' Buyouts (INC) and 42 in Services (INC), so the header index and the
                        ' expected count must move together when a column is added before it.
                        Throw New ImportArgumentException("(Factor): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("bitInclInvForecast", Me.flxImportExport(0, 48), CompareMethod.Text) <> 0 Then
                        ' Columns 48 to 56 (forecasting, the two dimension profile flags, work
                        ' centre and the ordering figures) appear only in the Inventory layouts.
                        ' This block is a large part of why the Inventory counts exceed those of
                        ' the other types.
                        Throw New ImportArgumentException("(Inventory Forecasting): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' bitDimProSales and bitDimProPurchases belong only to the Inventory layouts,
                    ' while strDimProCode at 27 also appears in both Buyouts layouts.
                    If StrComp("bitDimProSales", Me.flxImportExport(0, 49), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Dimension Profile Sales): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("bitDimProPurchases", Me.flxImportExport(0, 50), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Dimension Profile Purchases): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' The label "(Work Centre)" is shown for the header strInvWCCode, so the
                    ' message text alone does not give the header spelling.
                    If StrComp("strInvWCCode", Me.flxImportExport(0, 51), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Work Centre): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decSafetyFactorPer", Me.flxImportExport(0, 52), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Safety Factor): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decOrderLeadTime", Me.flxImportExport(0, 53), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Order Lead Time): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decDaysSalesinStock", Me.flxImportExport(0, 54), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Days Sales in Stock): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decEconomicOrderQty", Me.flxImportExport(0, 55), CompareMethod.Text) <> 0 Then
                        ' The message says "Economic Order Factor" while the header checked is
                        ' decEconomicOrderQty.
                        Throw New ImportArgumentException("(Economic Order Factor): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' decMinimumOrderQuantity at 56 ends the Inventory-only block, and strPOSDesc
                    ' must follow it directly at 57.
                    If StrComp("decMinimumOrderQuantity", Me.flxImportExport(0, 56), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Minimum Order Quantity): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strPOSDesc", Me.flxImportExport(0, 57), CompareMethod.Text) <> 0 Then
                        ' strPOSDesc, strHSCode, strHSDesc and strURACode are the last four
                        ' checked headers in every layout. They sit at 57 to 60 here, 50 to 53 in
                        ' Standard Inventory, 44 to 47 in Buyouts (INC), 38 to 41 in Standard
                        ' Buyouts, 43 to 46 in Services (INC) and 35 to 38 in Standard Services.
                        Throw New ImportArgumentException("(POS Desc): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    ' From strPOSDesc on, the messages go back to the shorter wording without the
                    ' item-type hint, in every layout.
                    If StrComp("strHSCode", Me.flxImportExport(0, 58), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(HS Code): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    If StrComp("strHSDesc", Me.flxImportExport(0, 59), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(HS Desc): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    ' strURACode at 60 is the last header compared. The count of 63 means columns
                    ' 61 and 62 must also exist with non-blank headers, but their text is not
                    ' compared, so any header there passes.
                    If StrComp("strURACode", Me.flxImportExport(0, 60), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(URA Code): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    'Format chart: Sell from stock
                    For i As Integer = 1 To Me.flxImportExport.Rows.Count - 1
                        ' In the Item Numbering Convention layouts of Inventory, Buyouts and
                        ' Services, column 10 is decBuyToStock and column 12 is decSellFromStock.
                        ' That is why these two indexes are hard-coded, and a header change that
                        ' moves either column must move these indexes too. Only a value below zero
                        ' is replaced by one: -2 becomes 1, while 0 and 0.5 are kept. The cell is
                        ' compared as an Object, which relies on late binding and so needs Option
                        ' Strict Off.
                        If Me.flxImportExport(i, 10) < Decimal.Zero Then
                            ' The replacement is written into the grid cell itself, so the user
                            ' sees 1 in place of the negative value once the load finishes.
                            Me.flxImportExport(i, 10) = Decimal.One
                        End If
                        ' Column 12 goes through CDec, while column 10 does not. CDec(Nothing)
                        ' gives 0, which is not below zero, so an empty cell here stays empty.
                        ' Text that does not convert to Decimal throws, and the Catch clears the
                        ' whole grid. The loop starts at row 1, so the header text in row 0 never
                        ' reaches CDec.
                        If CDec(Me.flxImportExport(i, 12)) < Decimal.Zero Then
                            ' Columns 10 and 12 are tested separately in each row. A row with -2
                            ' at 10 and -5 at 12 has both set to 1, and a row with -2 at 10 and 4
                            ' at 12 changes only column 10.
                            Me.flxImportExport(i, 12) = Decimal.One
                        End If
                    Next


                ElseIf Me.cboFilter.SelectedIndex = 2 Then
                    'Buyouts (INC)
                    If StrComp("decBuyToStock", Me.flxImportExport(0, 10), CompareMethod.Text) <> 0 Then
                        ' Buyouts (INC) checks columns 10 to 20 with exactly the same headers as
                        ' Inventory (INC); the two layouts start to differ at column 21.
                        Throw New ImportArgumentException("(Buy To Stock): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strSellUnit", Me.flxImportExport(0, 11), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Sell Unit): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    If StrComp("decSellFromStock", Me.flxImportExport(0, 12), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Sell From Stock): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strAddInfo", Me.flxImportExport(0, 13), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(AddInfo): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField1", Me.flxImportExport(0, 14), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field1): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField2", Me.flxImportExport(0, 15), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field2): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField3", Me.flxImportExport(0, 16), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field3): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField4", Me.flxImportExport(0, 17), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field4): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField5", Me.flxImportExport(0, 18), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field5): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField6", Me.flxImportExport(0, 19), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field6): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decRepairCharge", Me.flxImportExport(0, 20), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Repair Cost Charge): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decDefSaleQty", Me.flxImportExport(0, 21), CompareMethod.Text) <> 0 Then
                        ' Buyouts has no serial-type columns, so decDefSaleQty is at 21 here
                        ' rather than at 23 as in Inventory (INC).
                        Throw New ImportArgumentException("(Default Sale Quantity): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' strExtendedDesc is at 22 in Buyouts (INC), two places below Inventory (INC)
                    ' because the serial-type pair is missing.
                    If StrComp("strExtendedDesc", Me.flxImportExport(0, 22), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Extended Description): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' bitInactive at 23 is the last header Buyouts (INC) shares by position with
                    ' Services (INC).
                    If StrComp("bitInactive", Me.flxImportExport(0, 23), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Inactive): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' Buyouts keeps bitWebstoreItem and strDimProCode, which Services lacks.
                    ' Column 24 is therefore the first where Buyouts (INC) and Services (INC)
                    ' differ.
                    If StrComp("bitWebstoreItem", Me.flxImportExport(0, 24), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Webstore Item): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' strDimProCode at 25 directly precedes the numbering-convention block in
                    ' Buyouts (INC), as it does at 27 in Inventory (INC).
                    If StrComp("strDimProCode", Me.flxImportExport(0, 25), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Dimension Profile): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("bitItemNumConvUsed", Me.flxImportExport(0, 26), CompareMethod.Text) <> 0 Then
                        ' The numbering-convention block sits at 26 to 31 in Buyouts (INC), two
                        ' places lower than in Inventory (INC) because the serial-type columns are
                        ' missing.
                        Throw New ImportArgumentException("(Item Numbering Convention Used): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strItemSegment1", Me.flxImportExport(0, 27), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Item Segment 1): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strItemSegment2", Me.flxImportExport(0, 28), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Item Segment 2): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strItemSegment3", Me.flxImportExport(0, 29), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Item Segment 3): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strItemSegment4", Me.flxImportExport(0, 30), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Item Segment 4): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' strInvNumConv at 31 closes the block that opened at 26.
                    If StrComp("strInvNumConv", Me.flxImportExport(0, 31), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Item Numbering Convention): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strRSTTerminalSync", Me.flxImportExport(0, 32), CompareMethod.Text) <> 0 Then
                        ' Buyouts has no strVoucherCode, so strRSTTerminalSync directly follows
                        ' strInvNumConv here.
                        Throw New ImportArgumentException("(RST Terminal Sync): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' The three cost columns run from 33 to 35 here, right after
                    ' strRSTTerminalSync at 32.
                    If StrComp("bitUseLPPOnPO", Me.flxImportExport(0, 33), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Use Last Received Cost): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decCostOnPO", Me.flxImportExport(0, 34), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Default Item Cost): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decStandardCost", Me.flxImportExport(0, 35), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Standard Cost): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decW", Me.flxImportExport(0, 36), CompareMethod.Text) <> 0 Then
                        ' Buyouts has no strBOMNotes, so the dimension columns start at 36, right
                        ' after decStandardCost.
                        Throw New ImportArgumentException("(Width): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decH", Me.flxImportExport(0, 37), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Height): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decD", Me.flxImportExport(0, 38), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Depth): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decCube", Me.flxImportExport(0, 39), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Cube): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decMass", Me.flxImportExport(0, 40), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Mass): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decVolumetricWeight", Me.flxImportExport(0, 41), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Volumetric Weight): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strUnitOfMeasure", Me.flxImportExport(0, 42), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Unit of Measure): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decFactor", Me.flxImportExport(0, 43), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Factor): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' The four closing headers take 44 to 47 here, straight after decFactor at 43.
                    If StrComp("strPOSDesc", Me.flxImportExport(0, 44), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(POS Desc): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    If StrComp("strHSCode", Me.flxImportExport(0, 45), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(HS Code): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    If StrComp("strHSDesc", Me.flxImportExport(0, 46), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(HS Desc): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    ' strURACode at 47 is the last header compared. The count of 50 requires
                    ' columns 48 and 49 as well, but any non-blank header text there passes.
                    If StrComp("strURACode", Me.flxImportExport(0, 47), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(URA Code): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    'Format chart: Sell from stock
                    For i As Integer = 1 To Me.flxImportExport.Rows.Count - 1
                        ' The header checks just above confirm that columns 10 and 12 are
                        ' decBuyToStock and decSellFromStock in Buyouts (INC) as well, so the same
                        ' below-zero replacement applies here.
                        If Me.flxImportExport(i, 10) < Decimal.Zero Then
                            ' Only cells below zero are rewritten, and each one gets a Decimal.
                            ' Every other cell keeps the value LoadExcel gave it.
                            Me.flxImportExport(i, 10) = Decimal.One
                        End If
                        ' A text value in column 12 that CDec cannot convert rejects the whole
                        ' Buyouts (INC) sheet through the Catch, even though every header above
                        ' has already passed.
                        If CDec(Me.flxImportExport(i, 12)) < Decimal.Zero Then
                            Me.flxImportExport(i, 12) = Decimal.One
                        End If
                    Next


                Else
                    'Services (INC)
                    If StrComp("decBuyToStock", Me.flxImportExport(0, 10), CompareMethod.Text) <> 0 Then
                        ' This Else is taken for any cboFilter index other than 0 and 2, not only
                        ' for 1.
                        Throw New ImportArgumentException("(Buy To Stock): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' strSellUnit is at 11 in Services (INC), one place higher than its column 10
                    ' in Standard Services.
                    If StrComp("strSellUnit", Me.flxImportExport(0, 11), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Sell Unit): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    ' decSellFromStock at 12 is required in Services (INC) but not in Standard
                    ' Services, where column 12 holds strField1.
                    If StrComp("decSellFromStock", Me.flxImportExport(0, 12), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Sell From Stock): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strAddInfo", Me.flxImportExport(0, 13), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(AddInfo): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField1", Me.flxImportExport(0, 14), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field1): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField2", Me.flxImportExport(0, 15), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field2): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField3", Me.flxImportExport(0, 16), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field3): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField4", Me.flxImportExport(0, 17), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field4): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField5", Me.flxImportExport(0, 18), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field5): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField6", Me.flxImportExport(0, 19), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field6): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decRepairCharge", Me.flxImportExport(0, 20), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Repair Cost Charge): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' decDefSaleQty is at 21 here and at 19 in Standard Services. The two-column
                    ' gap is the pair of factor columns.
                    If StrComp("decDefSaleQty", Me.flxImportExport(0, 21), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Default Sale Quantity): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strExtendedDesc", Me.flxImportExport(0, 22), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Extended Description): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' bitInactive at 23 is followed directly by the numbering-convention block in
                    ' Services (INC).
                    If StrComp("bitInactive", Me.flxImportExport(0, 23), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Inactive): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("bitItemNumConvUsed", Me.flxImportExport(0, 24), CompareMethod.Text) <> 0 Then
                        ' Services (INC) has neither the serial-type columns nor bitWebstoreItem
                        ' and strDimProCode, so its numbering-convention block starts at column
                        ' 24.
                        Throw New ImportArgumentException("(Item Numbering Convention Used): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strItemSegment1", Me.flxImportExport(0, 25), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Item Segment 1): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strItemSegment2", Me.flxImportExport(0, 26), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Item Segment 2): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strItemSegment3", Me.flxImportExport(0, 27), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Item Segment 3): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strItemSegment4", Me.flxImportExport(0, 28), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Item Segment 4): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' strInvNumConv at 29 ends the block that started at 24.
                    If StrComp("strInvNumConv", Me.flxImportExport(0, 29), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Item Numbering Convention): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strVoucherCode", Me.flxImportExport(0, 30), CompareMethod.Text) <> 0 Then
                        ' strVoucherCode follows strInvNumConv in Services (INC), in the same
                        ' relative position as in Inventory (INC).
                        Throw New ImportArgumentException("(Voucher Code): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' strRSTTerminalSync sits at 31, right after strVoucherCode at 30.
                    If StrComp("strRSTTerminalSync", Me.flxImportExport(0, 31), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(RST Terminal Sync): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("bitUseLPPOnPO", Me.flxImportExport(0, 32), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Use Last Received Cost): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decCostOnPO", Me.flxImportExport(0, 33), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Default Item Cost): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' decStandardCost at 34 ends the three cost columns that start at 32. There is
                    ' no strBOMNotes, so decW follows at 35.
                    If StrComp("decStandardCost", Me.flxImportExport(0, 34), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Standard Cost): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decW", Me.flxImportExport(0, 35), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Width): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decH", Me.flxImportExport(0, 36), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Height): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decD", Me.flxImportExport(0, 37), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Depth): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decCube", Me.flxImportExport(0, 38), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Cube): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decMass", Me.flxImportExport(0, 39), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Mass): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decVolumetricWeight", Me.flxImportExport(0, 40), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Volumetric Weight): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strUnitOfMeasure", Me.flxImportExport(0, 41), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Unit of Measure): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decFactor", Me.flxImportExport(0, 42), CompareMethod.Text) <> 0 Then
                        ' decFactor is at 42 here and at 34 in Standard Services. The difference
                        ' of eight comes from decBuyToStock, decSellFromStock and the six
                        ' numbering-convention columns.
                        Throw New ImportArgumentException("(Factor): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' The four closing headers take 43 to 46 in Services (INC), straight after
                    ' decFactor at 42.
                    If StrComp("strPOSDesc", Me.flxImportExport(0, 43), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(POS Desc): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    If StrComp("strHSCode", Me.flxImportExport(0, 44), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(HS Code): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    If StrComp("strHSDesc", Me.flxImportExport(0, 45), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(HS Desc): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    ' strURACode at 46 is the last header compared. The count of 49 requires
                    ' columns 47 and 48 as well, and any non-blank header text there passes.
                    If StrComp("strURACode", Me.flxImportExport(0, 46), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(URA Code): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    'Format chart: Sell from stock
                    For i As Integer = 1 To Me.flxImportExport.Rows.Count - 1
                        ' Services (INC) is the only Services layout with decBuyToStock and
                        ' decSellFromStock, at columns 10 and 12. It therefore gets the same
                        ' treatment as the other INC layouts: a value below zero becomes one, for
                        ' example -3 gives 1.
                        If Me.flxImportExport(i, 10) < Decimal.Zero Then
                            ' This Else is taken for any cboFilter index other than 0 and 2, so
                            ' this loop also runs with no item type selected, as long as every
                            ' Services (INC) header matched.
                            Me.flxImportExport(i, 10) = Decimal.One
                        End If
                        ' Examples: -0.5 at column 12 becomes 1, while 0 and 7 stay as loaded. An
                        ' empty cell gives 0 through CDec and is left empty.
                        If CDec(Me.flxImportExport(i, 12)) < Decimal.Zero Then
                            Me.flxImportExport(i, 12) = Decimal.One
                        End If
                    Next

                End If
            Else

                ' In the Standard branch the header checks again name indexes 0 and 2 and leave
                ' every other value, including no selection, to the Standard Services list.
                If Me.cboFilter.SelectedIndex = 0 Then
                    'Inventory
                    If StrComp("decBuyToStock", Me.flxImportExport(0, 10), CompareMethod.Text) <> 0 Then
                        ' Standard Inventory shares columns 1 to 27 with Inventory (INC); the two
                        ' layouts start to differ at column 28.
                        Throw New ImportArgumentException("(Buy To Stock): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' strSellUnit is at 11 in Standard Inventory, the same as in every layout that
                    ' has decBuyToStock.
                    If StrComp("strSellUnit", Me.flxImportExport(0, 11), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Sell Unit): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    ' decSellFromStock at 12 is required here, although the loop at the end of
                    ' this branch does not rewrite it.
                    If StrComp("decSellFromStock", Me.flxImportExport(0, 12), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Sell From Stock): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strAddInfo", Me.flxImportExport(0, 13), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(AddInfo): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField1", Me.flxImportExport(0, 14), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field1): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField2", Me.flxImportExport(0, 15), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field2): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField3", Me.flxImportExport(0, 16), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field3): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField4", Me.flxImportExport(0, 17), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field4): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField5", Me.flxImportExport(0, 18), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field5): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField6", Me.flxImportExport(0, 19), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field6): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decRepairCharge", Me.flxImportExport(0, 20), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Repair Cost Charge): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' bitInvSerialType at 21 matches its place in Inventory (INC). The serial-type
                    ' pair sits at the same position in both Inventory layouts.
                    If StrComp("bitInvSerialType", Me.flxImportExport(0, 21), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Serial / Lot Item Type Flag): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strInvSerialType", Me.flxImportExport(0, 22), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Serial / Lot Item Type): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' decDefSaleQty at 23 lies after the serial-type pair, as in Inventory (INC).
                    If StrComp("decDefSaleQty", Me.flxImportExport(0, 23), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Default Sale Quantity): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strExtendedDesc", Me.flxImportExport(0, 24), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Extended Description): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("bitInactive", Me.flxImportExport(0, 25), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Inactive): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("bitWebstoreItem", Me.flxImportExport(0, 26), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Webstore Item): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' strDimProCode at 27 is the last column Standard Inventory shares by position
                    ' with Inventory (INC).
                    If StrComp("strDimProCode", Me.flxImportExport(0, 27), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Dimension Profile): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strRSTTerminalSync", Me.flxImportExport(0, 28), CompareMethod.Text) <> 0 Then
                        ' Without the numbering-convention block and strVoucherCode,
                        ' strRSTTerminalSync sits at 28 here, seven places lower than the 35 it
                        ' occupies in Inventory (INC).
                        Throw New ImportArgumentException("(RST Terminal Sync): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' The three cost columns take 29 to 31 here, right after strRSTTerminalSync at
                    ' 28.
                    If StrComp("bitUseLPPOnPO", Me.flxImportExport(0, 29), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Use Last Received Cost): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decCostOnPO", Me.flxImportExport(0, 30), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Default Item Cost): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decStandardCost", Me.flxImportExport(0, 31), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Standard Cost): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strBOMNotes", Me.flxImportExport(0, 32), CompareMethod.Text) <> 0 Then
                        ' strBOMNotes is at 32 here and at 39 in Inventory (INC).
                        Throw New ImportArgumentException("(BOM Notes): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' decW at 33 directly follows strBOMNotes at 32, as in Inventory (INC), where
                    ' the pair sits at 39 and 40.
                    If StrComp("decW", Me.flxImportExport(0, 33), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Width): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decH", Me.flxImportExport(0, 34), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Height): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decD", Me.flxImportExport(0, 35), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Depth): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decCube", Me.flxImportExport(0, 36), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Cube): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decMass", Me.flxImportExport(0, 37), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Mass): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decVolumetricWeight", Me.flxImportExport(0, 38), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Volumetric Weight): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strUnitOfMeasure", Me.flxImportExport(0, 39), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Unit of Measure): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' decFactor at 40 is followed directly by the forecasting and ordering block
                    ' that starts at 41.
                    If StrComp("decFactor", Me.flxImportExport(0, 40), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Factor): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' bitInclInvForecast at 41 opens the nine Inventory-only columns, seven places
                    ' below their start in Inventory (INC).
                    If StrComp("bitInclInvForecast", Me.flxImportExport(0, 41), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Inventory Forecasting): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("bitDimProSales", Me.flxImportExport(0, 42), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Dimension Profile Sales): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("bitDimProPurchases", Me.flxImportExport(0, 43), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Dimension Profile Purchases): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strInvWCCode", Me.flxImportExport(0, 44), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Work Centre): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decSafetyFactorPer", Me.flxImportExport(0, 45), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Safety Factor): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decOrderLeadTime", Me.flxImportExport(0, 46), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Order Lead Time): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decDaysSalesinStock", Me.flxImportExport(0, 47), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Days Sales in Stock): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decEconomicOrderQty", Me.flxImportExport(0, 48), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Economic Order Factor): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decMinimumOrderQuantity", Me.flxImportExport(0, 49), CompareMethod.Text) <> 0 Then
                        ' Columns 41 to 49 are the Inventory-only forecasting and ordering
                        ' columns, in the same order as columns 48 to 56 of Inventory (INC).
                        Throw New ImportArgumentException("(Minimum Order Quantity): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' The four closing headers take 50 to 53 here, straight after
                    ' decMinimumOrderQuantity at 49.
                    If StrComp("strPOSDesc", Me.flxImportExport(0, 50), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(POS Desc): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    If StrComp("strHSCode", Me.flxImportExport(0, 51), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(HS Code): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    If StrComp("strHSDesc", Me.flxImportExport(0, 52), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(HS Desc): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    ' strURACode at 53 is the last header compared. The count of 56 requires
                    ' columns 54 and 55 as well, and any non-blank header text there passes.
                    If StrComp("strURACode", Me.flxImportExport(0, 53), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(URA Code): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    'Format chart: Sell from stock
                    For i As Integer = 1 To Me.flxImportExport.Rows.Count - 1
                        ' In the Standard Inventory layout column 10 is decBuyToStock, and it is
                        ' the only column this loop touches; column 12 is left as loaded. An empty
                        ' cell (Nothing) and any value below zero both become one, while zero and
                        ' positive values stay. For example, Nothing gives 1, -4 gives 1, 0 stays
                        ' 0 and 12 stays 12.
                        If Me.flxImportExport(i, 10) Is Nothing Then
                            ' Nothing is tested before CDec because CDec(Nothing) gives 0, which
                            ' is not below zero. Without this branch an empty cell would stay
                            ' empty instead of becoming 1.
                            Me.flxImportExport(i, 10) = Decimal.One
                        ElseIf CDec(Me.flxImportExport(i, 10)) < Decimal.Zero Then
                            ' CDec throws on text that is not a number. A Standard Inventory sheet
                            ' with such a value in column 10 is therefore cleared by the Catch,
                            ' even though all its headers passed.
                            Me.flxImportExport(i, 10) = Decimal.One
                        End If

                    Next

                ElseIf Me.cboFilter.SelectedIndex = 2 Then
                    'Buyouts
                    If StrComp("decBuyToStock", Me.flxImportExport(0, 10), CompareMethod.Text) <> 0 Then
                        ' Standard Buyouts matches Standard Inventory up to column 20. After that
                        ' it has no serial-type columns, no strBOMNotes and no forecasting block.
                        Throw New ImportArgumentException("(Buy To Stock): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' strSellUnit is at 11 in Standard Buyouts, matching Standard Inventory.
                    If StrComp("strSellUnit", Me.flxImportExport(0, 11), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Sell Unit): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    ' decSellFromStock must be present at 12, but this branch's loop reads only
                    ' column 10, so the value is checked by header and never rewritten.
                    If StrComp("decSellFromStock", Me.flxImportExport(0, 12), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Sell From Stock): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strAddInfo", Me.flxImportExport(0, 13), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(AddInfo): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField1", Me.flxImportExport(0, 14), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field1): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField2", Me.flxImportExport(0, 15), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field2): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField3", Me.flxImportExport(0, 16), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field3): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField4", Me.flxImportExport(0, 17), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field4): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField5", Me.flxImportExport(0, 18), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field5): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField6", Me.flxImportExport(0, 19), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field6): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decRepairCharge", Me.flxImportExport(0, 20), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Repair Cost Charge): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' decDefSaleQty is at 21 because Standard Buyouts has no serial-type pair, the
                    ' same position it has in Buyouts (INC).
                    If StrComp("decDefSaleQty", Me.flxImportExport(0, 21), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Default Sale Quantity): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strExtendedDesc", Me.flxImportExport(0, 22), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Extended Description): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("bitInactive", Me.flxImportExport(0, 23), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Inactive): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' bitWebstoreItem at 24 and strDimProCode at 25 hold the same places as in
                    ' Buyouts (INC). The two Buyouts layouts first differ at column 26.
                    If StrComp("bitWebstoreItem", Me.flxImportExport(0, 24), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Webstore Item): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strDimProCode", Me.flxImportExport(0, 25), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Dimension Profile): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strRSTTerminalSync", Me.flxImportExport(0, 26), CompareMethod.Text) <> 0 Then
                        ' strRSTTerminalSync directly follows strDimProCode at 26, since the
                        ' Standard layouts have no numbering-convention block and Buyouts has no
                        ' strVoucherCode.
                        Throw New ImportArgumentException("(RST Terminal Sync): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("bitUseLPPOnPO", Me.flxImportExport(0, 27), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Use Last Received Cost): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' The three cost columns take 27 to 29 here, right after strRSTTerminalSync at
                    ' 26.
                    If StrComp("decCostOnPO", Me.flxImportExport(0, 28), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Default Item Cost): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decStandardCost", Me.flxImportExport(0, 29), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Standard Cost): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' decW at 30 follows decStandardCost directly, since Standard Buyouts has no
                    ' strBOMNotes.
                    If StrComp("decW", Me.flxImportExport(0, 30), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Width): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decH", Me.flxImportExport(0, 31), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Height): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decD", Me.flxImportExport(0, 32), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Depth): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decCube", Me.flxImportExport(0, 33), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Cube): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decMass", Me.flxImportExport(0, 34), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Mass): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decVolumetricWeight", Me.flxImportExport(0, 35), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Volumetric Weight): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strUnitOfMeasure", Me.flxImportExport(0, 36), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Unit of Measure): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' decFactor at 37 is followed directly by strPOSDesc, because Buyouts has no
                    ' forecasting block.
                    If StrComp("decFactor", Me.flxImportExport(0, 37), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Factor): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' The four closing headers take 38 to 41 in Standard Buyouts.
                    If StrComp("strPOSDesc", Me.flxImportExport(0, 38), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(POS Desc): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    If StrComp("strHSCode", Me.flxImportExport(0, 39), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(HS Code): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    If StrComp("strHSDesc", Me.flxImportExport(0, 40), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(HS Desc): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    ' strURACode at 41 is the last header compared. The count of 44 requires
                    ' columns 42 and 43 as well, and any non-blank header text there passes.
                    If StrComp("strURACode", Me.flxImportExport(0, 41), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(URA Code): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    'Format chart: Sell from stock
                    For i As Integer = 1 To Me.flxImportExport.Rows.Count - 1
                        ' Same rule and same index as the Standard Inventory loop, because column
                        ' 10 is decBuyToStock in the Standard Buyouts layout as well. Nothing or a
                        ' value below zero becomes one, so -1 gives 1 and 3 stays 3.
                        If Me.flxImportExport(i, 10) Is Nothing Then
                            ' An empty buy-to-stock cell becomes 1, the same value a negative one
                            ' gets.
                            Me.flxImportExport(i, 10) = Decimal.One
                        ElseIf CDec(Me.flxImportExport(i, 10)) < Decimal.Zero Then
                            ' This loop runs only after every header check above has passed, so a
                            ' rejected sheet is never rewritten before the Catch clears it.
                            Me.flxImportExport(i, 10) = Decimal.One
                        End If

                    Next

                Else
                    'Services
                    If StrComp("strSellUnit", Me.flxImportExport(0, 10), CompareMethod.Text) <> 0 Then
                        ' In Standard Services column 10 is strSellUnit, not decBuyToStock. As a
                        ' result, columns up to decDefSaleQty sit two places lower than in
                        ' Services (INC); for example, decRepairCharge is at 18 here and at 20
                        ' there.
                        Throw New ImportArgumentException("(Sell Unit): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    ' strAddInfo at 11 directly follows strSellUnit at 10 in Standard Services.
                    If StrComp("strAddInfo", Me.flxImportExport(0, 11), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(AddInfo): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' The six field columns take 12 to 17 here, two places below the other
                    ' layouts.
                    If StrComp("strField1", Me.flxImportExport(0, 12), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field1): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField2", Me.flxImportExport(0, 13), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field2): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField3", Me.flxImportExport(0, 14), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field3): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField4", Me.flxImportExport(0, 15), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field4): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField5", Me.flxImportExport(0, 16), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field5): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strField6", Me.flxImportExport(0, 17), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Field6): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decRepairCharge", Me.flxImportExport(0, 18), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Repair Cost Charge): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' decDefSaleQty at 19 follows decRepairCharge, with no serial-type columns in
                    ' between.
                    If StrComp("decDefSaleQty", Me.flxImportExport(0, 19), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Default Sale Quantity): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strExtendedDesc", Me.flxImportExport(0, 20), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Extended Description): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' bitInactive at 21 is followed by strVoucherCode rather than bitWebstoreItem.
                    If StrComp("bitInactive", Me.flxImportExport(0, 21), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Inactive): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strVoucherCode", Me.flxImportExport(0, 22), CompareMethod.Text) <> 0 Then
                        ' strVoucherCode sits at 22, right after bitInactive, because Standard
                        ' Services has no bitWebstoreItem or strDimProCode.
                        Throw New ImportArgumentException("(Voucher Code): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' strRSTTerminalSync at 23 comes right after strVoucherCode at 22, in the same
                    ' order as in both INC layouts that carry strVoucherCode.
                    If StrComp("strRSTTerminalSync", Me.flxImportExport(0, 23), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(RST Terminal Sync): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("bitUseLPPOnPO", Me.flxImportExport(0, 24), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Use Last Received Cost): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' The three cost columns take 24 to 26 here, the lowest start of any layout.
                    If StrComp("decCostOnPO", Me.flxImportExport(0, 25), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Default Item Cost): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decStandardCost", Me.flxImportExport(0, 26), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Standard Cost): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' decW at 27 opens the eight-column dimension run, which ends with decFactor
                    ' at 34.
                    If StrComp("decW", Me.flxImportExport(0, 27), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Width): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decH", Me.flxImportExport(0, 28), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Height): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decD", Me.flxImportExport(0, 29), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Depth): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decCube", Me.flxImportExport(0, 30), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Cube): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decMass", Me.flxImportExport(0, 31), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Mass): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decVolumetricWeight", Me.flxImportExport(0, 32), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Volumetric Weight): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("strUnitOfMeasure", Me.flxImportExport(0, 33), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Unit of Measure): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    If StrComp("decFactor", Me.flxImportExport(0, 34), CompareMethod.Text) <> 0 Then
                        ' decFactor sits at 34, the lowest position it has in any of the six
                        ' layouts.
                        Throw New ImportArgumentException("(Factor): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
                    End If

                    ' The four closing headers take 35 to 38 in Standard Services.
                    If StrComp("strPOSDesc", Me.flxImportExport(0, 35), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(POS Desc): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    If StrComp("strHSCode", Me.flxImportExport(0, 36), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(HS Code): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    If StrComp("strHSDesc", Me.flxImportExport(0, 37), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(HS Desc): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    ' strURACode at 38 is the last header compared. The count of 41 requires
                    ' columns 39 and 40 as well, and any non-blank header text there passes.
                    If StrComp("strURACode", Me.flxImportExport(0, 38), CompareMethod.Text) <> 0 Then
                        ' Standard Services has no decBuyToStock or decSellFromStock column.
                        ' Unlike the other five layouts, it therefore ends without a
                        ' conversion-factor loop.
                        Throw New ImportArgumentException("(URA Code): Import file is missing header (top row) and is therefore rejected.")
                    End If

                End If
            End If

        Catch ex As Exception
            ' Any exception from the load, the count checks, the header checks or a conversion in
            ' the factor loops lands here. Resetting rows and columns discards whatever was
            ' loaded, so a rejected or partly converted sheet never stays in the grid. The next
            ' load sets Cols.Count and Cols.Fixed back to 0 before loading, so this reduced shape
            ' does not carry over.
            Me.flxImportExport.Rows.Count = 1
            ' Example: if CDec fails on row 5, rows 1 to 4 may already hold values set to 1.
            ' Cutting the grid back to the header row removes them along with every other data
            ' row.
            Me.flxImportExport.Cols.Count = 1
            ' The grid is left with one column, fixed like the index column of a loaded sheet, and
            ' a single row.
            Me.flxImportExport.Cols.Fixed = 1
            ' Every ImportArgumentException message names the column that failed in brackets, for
            ' example "(Sell Unit)", so the dialog tells the user which header to correct.
            ErrorDialog.Show(ex, Me, False)

        Finally
            ' This also runs on the early Returns after a cancelled dialog or an empty file name,
            ' where the cursor was never changed; setting Default again has no effect then.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region

End Class
End Namespace
