' Populates the wizard's tax step: the tax name, the payable and receivable account boxes, a grid
' of target tax codes (flxTaxCodes) and a grid that maps source tax codes onto them
' (flxMapTaxCodes). If tblUtilityTaxDef already holds rows, everything is reloaded from the saved
' utility tables. Otherwise six fixed default codes are added, and the mapping grid is built from
' the source tables, using one of two table layouts chosen by bitEvo. Account lookups read
' flxImportGLAccounts, so that grid must already be filled before this runs. The shared connection
' cn is opened on entry and closed in the Finally block. The combo-list and completion routines
' run last, after the grids are filled.
Imports NorreLio.PalladiumEnterprise.mSystemVariables
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmImportPastelConvWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds both tax grids from scratch, so calling it again replaces the rows instead of
    ''' adding to them. Errors go to ErrorDialog and are not passed to the caller. After a failure
    ''' the grids keep only the rows added before the exception.
    ''' </summary>
    Private Sub LoadWizardMapTaxCodes()

        Try

            ' The connection may already be open from an earlier step, so it is opened only when
            ' needed. The Finally block closes it in every case, so a caller that needs cn open
            ' afterwards must reopen it.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Redraw stays off while rows are added one at a time, so each grid repaints only
            ' once, when the Finally block turns it back on.
            flxTaxCodes.Redraw = False
            ' A row count of 1 keeps the header row and drops every data row, which is why every
            ' loop over these grids starts at row 1.
            flxTaxCodes.Rows.Count = 1
            flxMapTaxCodes.Redraw = False
            flxMapTaxCodes.Rows.Count = 1

            ' Column 3 (journal scope) and column 4 (tax status) get fixed choice lists. The
            ' default rows below use exactly these strings, such as 'Sales Journals' and
            ' 'Taxable', so a change to a list entry must be made in those rows too.
            CType(flxTaxCodes.Cols(3), C1.Win.C1FlexGrid.RowCol).ComboList = "|All Journals|Sales Journals|Purchase Journals"
            CType(flxTaxCodes.Cols(4), C1.Win.C1FlexGrid.RowCol).ComboList = "|Exempt|Non-Taxable|Taxable"

            Dim sqlCmd As SqlCommand

            ' A saved row in tblUtilityTaxDef means this step has been completed before, and saved
            ' data takes priority over rebuilding from the source tables. A count of zero falls
            ' through to the default path.
            If CInt(New SqlCommand("SELECT COUNT(strTaxName) FROM tblUtilityTaxDef", cn).ExecuteScalar) > 0 Then

                ' The label tells the user that the grids show earlier saved work, not fresh
                ' source data.
                lblWizTaxCodeData.Text = "Data Loaded From Utility Steps"

                ' One batch returns three result sets in a fixed order: the definition, then the
                ' tax codes, then the mappings. The reader uses NextResult in the same order. Tax
                ' codes must load before mappings because the mapping loop looks codes up in
                ' flxTaxCodes.
                sqlCmd = New SqlCommand("SELECT * FROM tblUtilityTaxDef;SELECT * FROM tblUtilityTaxCodeExt ORDER BY strTaxCode;SELECT * FROM tblUtilityTaxCodesMap ORDER BY strTaxCode", cn)
                ' 900 seconds gives the batch fifteen minutes before SqlCommand times out; every
                ' command in this method uses the same value.
                sqlCmd.CommandTimeout = 900

                Using dr As SqlDataReader = sqlCmd.ExecuteReader

                    ' If the definition table holds several rows, each one overwrites the three
                    ' boxes, so the last row read wins. A NULL in any of the first three columns
                    ' cannot convert to text and sends control to the Catch.
                    While dr.Read
                        txtTaxName.Text = dr(0)
                        cboAccountAP.Text = dr(1)
                        cboAccountAR.Text = dr(2)
                    End While

                    ' Moves to the tax-code set; this happens only after every definition row has
                    ' been consumed.
                    dr.NextResult()

                    ' Each saved tax code becomes one grid row, copied column by column: code,
                    ' description, journal scope, tax status, rate, then two flags. The explicit
                    ' casts mean a NULL in any of these seven columns stops the load.
                    While dr.Read
                        With flxTaxCodes.Rows.Add
                            .Item(1) = CType(dr(0), String)
                            .Item(2) = CType(dr(1), String)
                            .Item(3) = CType(dr(2), String)
                            .Item(4) = CType(dr(3), String)
                            .Item(5) = CType(dr(4), Decimal)
                            .Item(6) = CType(dr(5), Boolean)
                            .Item(7) = CType(dr(6), Boolean)
                        End With
                    End While

                    dr.NextResult()

                    Dim i As Integer

                    Dim j As Integer

                    ' Each saved mapping fills the source code, description, rate and flag
                    ' directly. Reader columns 4 and 5 hold two target tax codes, which are
                    ' resolved against flxTaxCodes below.
                    While dr.Read
                        With flxMapTaxCodes.Rows.Add
                            .Item(1) = CType(dr(0), String)
                            .Item(2) = CType(dr(1), String)

                            .Item(3) = CType(dr(2), Decimal)
                            .Item(4) = CType(dr(3), Boolean)

                            ' Searches column 1 of flxTaxCodes for the first target code, ignoring
                            ' case. On a match the cell gets the code, a tab and the description;
                            ' for example '01' becomes '01' & vbTab & 'VAT on Sales'. With no
                            ' match the cell stays empty.
                            For i = 1 To flxTaxCodes.Rows.Count - 1
                                If StrComp(CType(flxTaxCodes.Item(i, 1), String), CType(dr(4), String), CompareMethod.Text) = 0 Then
                                    .Item(5) = CType(flxTaxCodes.Item(i, 1), String) & vbTab & CType(flxTaxCodes.Item(i, 2), String)
                                    Exit For
                                End If
                            Next

                            ' Runs the same search for the second target code and fills grid
                            ' column 6. The two searches are independent, so a mapping can resolve
                            ' one target and not the other.
                            For j = 1 To flxTaxCodes.Rows.Count - 1
                                If StrComp(CType(flxTaxCodes.Item(j, 1), String), CType(dr(5), String), CompareMethod.Text) = 0 Then
                                    .Item(6) = CType(flxTaxCodes.Item(j, 1), String) & vbTab & CType(flxTaxCodes.Item(j, 2), String)
                                    Exit For
                                End If
                            Next

                        End With
                    End While

                    dr.Close()

                End Using

            Else

                ' With no saved data, the label names the source the grid is built from, chosen
                ' only by bitEvo.
                If bitEvo = True Then
                    lblWizTaxCodeData.Text = "Data Loaded From Evolution"
                Else
                    lblWizTaxCodeData.Text = "Data Loaded From Pastel Partner"
                End If

                ' The tax name gets a fixed default, and the six rows below become the default
                ' target codes in both source layouts.
                txtTaxName.Text = "VAT"

115:
                ' The defaults come in pairs. 01 and 02 differ only in journal scope. 03 and 04
                ' repeat them with column 6 set True. The rate is written as text here, while the
                ' saved path writes a Decimal.
                With flxTaxCodes.Rows.Add
                    .Item(1) = "01"
                    .Item(2) = "VAT on Sales"
                    .Item(3) = "Sales Journals"
                    .Item(4) = "Taxable"
                    .Item(5) = "15.00"
                    .Item(6) = False
                    .Item(7) = True
                End With

                With flxTaxCodes.Rows.Add
                    .Item(1) = "02"
                    .Item(2) = "VAT on Purchases"
                    .Item(3) = "Purchase Journals"
                    .Item(4) = "Taxable"
                    .Item(5) = "15.00"
                    .Item(6) = False
                    .Item(7) = True
                End With

                With flxTaxCodes.Rows.Add
                    .Item(1) = "03"
                    .Item(2) = "VAT on Sales Inc"
                    .Item(3) = "Sales Journals"
                    .Item(4) = "Taxable"
                    .Item(5) = "15.00"
                    .Item(6) = True
                    .Item(7) = True
                End With

                With flxTaxCodes.Rows.Add
                    .Item(1) = "04"
                    .Item(2) = "VAT on Purchases Inc"
                    .Item(3) = "Purchase Journals"
                    .Item(4) = "Taxable"
                    .Item(5) = "15.00"
                    .Item(6) = True
                    .Item(7) = True
                End With

                ' Codes 05 and 06 both have a 0.00 rate, apply to all journals and have both flags
                ' False. They differ only in the tax status chosen from the column 4 list.
                With flxTaxCodes.Rows.Add
                    .Item(1) = "05"
                    .Item(2) = "Zero Rated VAT"
                    .Item(3) = "All Journals"
                    .Item(4) = "Non-Taxable"
                    .Item(5) = "0.00"
                    .Item(6) = False
                    .Item(7) = False
                End With

                With flxTaxCodes.Rows.Add
                    .Item(1) = "06"
                    .Item(2) = "VAT Exempt"
                    .Item(3) = "All Journals"
                    .Item(4) = "Exempt"
                    .Item(5) = "0.00"
                    .Item(6) = False
                    .Item(7) = False
                End With

116:
                ' bitEvo picks the source layout. One layout is a single row of numbered
                ' description and percent columns. The other is a set of history lines whose
                ' TaxType values are resolved one at a time.
                If bitEvo = True Then

                    ' Column positions matter. The 40 descriptions are at ordinals 0 to 39, the 40
                    ' percents at 40 to 79, then the control account and DefaultExclusive. The
                    ' loop below relies on description i and percent i being exactly 40 ordinals
                    ' apart. The CROSS JOIN returns nothing if either table is empty. ISNULL turns
                    ' a missing DefaultExclusive into 0, so its Boolean cast never sees NULL.
                    sqlCmd = New SqlCommand("SELECT TaxDesc01, TaxDesc02, TaxDesc03, TaxDesc04, TaxDesc05, TaxDesc06, TaxDesc07, TaxDesc08, TaxDesc09, TaxDesc10, TaxDesc11, TaxDesc12, TaxDesc13, TaxDesc14, TaxDesc15, TaxDesc16, TaxDesc17, TaxDesc18, TaxDesc19, TaxDesc20, TaxDesc21, TaxDesc22, TaxDesc23, TaxDesc24, TaxDesc25, TaxDesc26, TaxDesc27, TaxDesc28, TaxDesc29, TaxDesc30, TaxDesc31, TaxDesc32, TaxDesc33, TaxDesc34, TaxDesc35, TaxDesc36, TaxDesc37, TaxDesc38, TaxDesc39, TaxDesc40, " _
                                                                & "TaxPercent01, TaxPercent02, TaxPercent03, TaxPercent04, TaxPercent05, TaxPercent06, TaxPercent07, TaxPercent08, TaxPercent09, TaxPercent10, TaxPercent11, TaxPercent12, TaxPercent13, TaxPercent14, TaxPercent15, TaxPercent16, TaxPercent17, TaxPercent18, TaxPercent19, TaxPercent20, TaxPercent21, TaxPercent22, TaxPercent23, TaxPercent24, TaxPercent25, TaxPercent26, TaxPercent27, TaxPercent28, TaxPercent29, TaxPercent30, TaxPercent31, TaxPercent32, TaxPercent33, TaxPercent34, TaxPercent35, TaxPercent36, TaxPercent37, TaxPercent38, TaxPercent39, TaxPercent40, " _
                                                                & "TaxControlAcc, ISNULL(DefaultExclusive, 0) AS DefaultExclusive" _
                                                                & " FROM tblUtilityPervTaxDescription CROSS JOIN tblUtilityPervTaxParameters", cn)

                    sqlCmd.CommandTimeout = 900

                    Using dr As SqlDataReader = sqlCmd.ExecuteReader

                        Dim i As Integer

                        Dim j As Integer

                        ' When the join returns no row, the mapping grid stays empty and the
                        ' account boxes keep their previous values.
                        If dr.HasRows = True Then

                            ' Only the first joined row is read; any further rows from either
                            ' table are ignored.
                            dr.Read()

                            For i = 0 To 39
                                ' A slot is added only when both its description and its percent
                                ' are non-NULL. For example, with TaxDesc03 set and TaxPercent03
                                ' NULL, slot index 2 is skipped.
                                If Not dr.IsDBNull(i) And Not dr.IsDBNull(i + 40) Then

                                    With flxMapTaxCodes.Rows.Add

                                        ' Case n reads the columns numbered n + 1, such as Case 0
                                        ' reading TaxDesc01 and TaxPercent01. Adding or removing
                                        ' slots means keeping the SQL, the 0 to 39 range and these
                                        ' cases in step.
                                        Select Case i

                                            Case 0
                                                ' InStr returns the 1-based position of the first
                                                ' colon, so Substring(0, pos - 1) is the text before
                                                ' it. For '01:Standard', InStr returns 3 and the
                                                ' code becomes '01'. A description with no colon
                                                ' makes InStr return 0 and Substring throw, which
                                                ' sends control to the Catch and leaves the
                                                ' remaining slots unloaded.
                                                .Item(1) = dr("TaxDesc01").ToString.Substring(0, InStr(dr("TaxDesc01"), ":") - 1)
                                                ' The 1-based colon position equals the 0-based
                                                ' index just past the colon, so Substring(pos)
                                                ' returns the rest of the text. For '01: Standard
                                                ' Rate' that is ' Standard Rate', which is trimmed
                                                ' and then cut by Mid to at most 20 characters.
                                                .Item(2) = Mid(Trim(dr("TaxDesc01").ToString.Substring(InStr(dr("TaxDesc01"), ":"))), 1, 20)
                                                ' The percent is stored unscaled, so a column value
                                                ' of 15 stays 15.
                                                .Item(3) = CType(dr("TaxPercent01"), Decimal)
                                            Case 1
                                                .Item(1) = dr("TaxDesc02").ToString.Substring(0, InStr(dr("TaxDesc02"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc02").ToString.Substring(InStr(dr("TaxDesc02"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent02"), Decimal)
                                            Case 2
                                                .Item(1) = dr("TaxDesc03").ToString.Substring(0, InStr(dr("TaxDesc03"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc03").ToString.Substring(InStr(dr("TaxDesc03"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent03"), Decimal)
                                            Case 3
                                                .Item(1) = dr("TaxDesc04").ToString.Substring(0, InStr(dr("TaxDesc04"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc04").ToString.Substring(InStr(dr("TaxDesc04"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent04"), Decimal)
                                            Case 4
                                                .Item(1) = dr("TaxDesc05").ToString.Substring(0, InStr(dr("TaxDesc05"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc05").ToString.Substring(InStr(dr("TaxDesc05"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent05"), Decimal)
                                            Case 5
                                                .Item(1) = dr("TaxDesc06").ToString.Substring(0, InStr(dr("TaxDesc06"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc06").ToString.Substring(InStr(dr("TaxDesc06"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent06"), Decimal)
                                            Case 6
                                                .Item(1) = dr("TaxDesc07").ToString.Substring(0, InStr(dr("TaxDesc07"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc07").ToString.Substring(InStr(dr("TaxDesc07"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent07"), Decimal)
                                            Case 7
                                                .Item(1) = dr("TaxDesc08").ToString.Substring(0, InStr(dr("TaxDesc08"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc08").ToString.Substring(InStr(dr("TaxDesc08"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent08"), Decimal)
                                            Case 8
                                                .Item(1) = dr("TaxDesc09").ToString.Substring(0, InStr(dr("TaxDesc09"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc09").ToString.Substring(InStr(dr("TaxDesc09"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent09"), Decimal)
                                            Case 9
                                                .Item(1) = dr("TaxDesc10").ToString.Substring(0, InStr(dr("TaxDesc10"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc10").ToString.Substring(InStr(dr("TaxDesc10"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent10"), Decimal)
                                            Case 10
                                                .Item(1) = dr("TaxDesc11").ToString.Substring(0, InStr(dr("TaxDesc11"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc11").ToString.Substring(InStr(dr("TaxDesc11"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent11"), Decimal)
                                            Case 11
                                                .Item(1) = dr("TaxDesc12").ToString.Substring(0, InStr(dr("TaxDesc12"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc12").ToString.Substring(InStr(dr("TaxDesc12"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent12"), Decimal)
                                            Case 12
                                                .Item(1) = dr("TaxDesc13").ToString.Substring(0, InStr(dr("TaxDesc13"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc13").ToString.Substring(InStr(dr("TaxDesc13"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent13"), Decimal)
                                            Case 13
                                                .Item(1) = dr("TaxDesc14").ToString.Substring(0, InStr(dr("TaxDesc14"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc14").ToString.Substring(InStr(dr("TaxDesc14"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent14"), Decimal)
                                            Case 14
                                                .Item(1) = dr("TaxDesc15").ToString.Substring(0, InStr(dr("TaxDesc15"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc15").ToString.Substring(InStr(dr("TaxDesc15"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent15"), Decimal)
                                            Case 15
                                                .Item(1) = dr("TaxDesc16").ToString.Substring(0, InStr(dr("TaxDesc16"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc16").ToString.Substring(InStr(dr("TaxDesc16"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent16"), Decimal)
                                            Case 16
                                                .Item(1) = dr("TaxDesc17").ToString.Substring(0, InStr(dr("TaxDesc17"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc17").ToString.Substring(InStr(dr("TaxDesc17"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent17"), Decimal)
                                            Case 17
                                                .Item(1) = dr("TaxDesc18").ToString.Substring(0, InStr(dr("TaxDesc18"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc18").ToString.Substring(InStr(dr("TaxDesc18"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent18"), Decimal)
                                            Case 18
                                                .Item(1) = dr("TaxDesc19").ToString.Substring(0, InStr(dr("TaxDesc19"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc19").ToString.Substring(InStr(dr("TaxDesc19"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent19"), Decimal)
                                            Case 19
                                                .Item(1) = dr("TaxDesc20").ToString.Substring(0, InStr(dr("TaxDesc20"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc20").ToString.Substring(InStr(dr("TaxDesc20"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent20"), Decimal)
                                            Case 20
                                                .Item(1) = dr("TaxDesc21").ToString.Substring(0, InStr(dr("TaxDesc21"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc21").ToString.Substring(InStr(dr("TaxDesc21"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent21"), Decimal)
                                            Case 21
                                                .Item(1) = dr("TaxDesc22").ToString.Substring(0, InStr(dr("TaxDesc22"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc22").ToString.Substring(InStr(dr("TaxDesc22"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent22"), Decimal)
                                            Case 22
                                                .Item(1) = dr("TaxDesc23").ToString.Substring(0, InStr(dr("TaxDesc23"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc23").ToString.Substring(InStr(dr("TaxDesc23"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent23"), Decimal)
                                            Case 23
                                                .Item(1) = dr("TaxDesc24").ToString.Substring(0, InStr(dr("TaxDesc24"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc24").ToString.Substring(InStr(dr("TaxDesc24"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent24"), Decimal)
                                            Case 24
                                                .Item(1) = dr("TaxDesc25").ToString.Substring(0, InStr(dr("TaxDesc25"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc25").ToString.Substring(InStr(dr("TaxDesc25"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent25"), Decimal)
                                            Case 25
                                                .Item(1) = dr("TaxDesc26").ToString.Substring(0, InStr(dr("TaxDesc26"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc26").ToString.Substring(InStr(dr("TaxDesc26"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent26"), Decimal)
                                            Case 26
                                                .Item(1) = dr("TaxDesc27").ToString.Substring(0, InStr(dr("TaxDesc27"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc27").ToString.Substring(InStr(dr("TaxDesc27"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent27"), Decimal)
                                            Case 27
                                                .Item(1) = dr("TaxDesc28").ToString.Substring(0, InStr(dr("TaxDesc28"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc28").ToString.Substring(InStr(dr("TaxDesc28"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent28"), Decimal)
                                            Case 28
                                                .Item(1) = dr("TaxDesc29").ToString.Substring(0, InStr(dr("TaxDesc29"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc29").ToString.Substring(InStr(dr("TaxDesc29"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent29"), Decimal)
                                            Case 29
                                                .Item(1) = dr("TaxDesc30").ToString.Substring(0, InStr(dr("TaxDesc30"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc30").ToString.Substring(InStr(dr("TaxDesc30"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent30"), Decimal)
                                            Case 30
                                                .Item(1) = dr("TaxDesc31").ToString.Substring(0, InStr(dr("TaxDesc31"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc31").ToString.Substring(InStr(dr("TaxDesc31"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent31"), Decimal)
                                            Case 31
                                                .Item(1) = dr("TaxDesc32").ToString.Substring(0, InStr(dr("TaxDesc32"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc32").ToString.Substring(InStr(dr("TaxDesc32"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent32"), Decimal)
                                            Case 32
                                                .Item(1) = dr("TaxDesc33").ToString.Substring(0, InStr(dr("TaxDesc33"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc33").ToString.Substring(InStr(dr("TaxDesc33"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent33"), Decimal)
                                            Case 33
                                                .Item(1) = dr("TaxDesc34").ToString.Substring(0, InStr(dr("TaxDesc34"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc34").ToString.Substring(InStr(dr("TaxDesc34"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent34"), Decimal)
                                            Case 34
                                                .Item(1) = dr("TaxDesc35").ToString.Substring(0, InStr(dr("TaxDesc35"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc35").ToString.Substring(InStr(dr("TaxDesc35"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent35"), Decimal)
                                            Case 35
                                                .Item(1) = dr("TaxDesc36").ToString.Substring(0, InStr(dr("TaxDesc36"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc36").ToString.Substring(InStr(dr("TaxDesc36"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent36"), Decimal)
                                            Case 36
                                                .Item(1) = dr("TaxDesc37").ToString.Substring(0, InStr(dr("TaxDesc37"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc37").ToString.Substring(InStr(dr("TaxDesc37"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent37"), Decimal)
                                            Case 37
                                                .Item(1) = dr("TaxDesc38").ToString.Substring(0, InStr(dr("TaxDesc38"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc38").ToString.Substring(InStr(dr("TaxDesc38"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent38"), Decimal)
                                            Case 38
                                                .Item(1) = dr("TaxDesc39").ToString.Substring(0, InStr(dr("TaxDesc39"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc39").ToString.Substring(InStr(dr("TaxDesc39"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent39"), Decimal)
                                            Case 39
                                                .Item(1) = dr("TaxDesc40").ToString.Substring(0, InStr(dr("TaxDesc40"), ":") - 1)
                                                .Item(2) = Mid(Trim(dr("TaxDesc40").ToString.Substring(InStr(dr("TaxDesc40"), ":"))), 1, 20)
                                                .Item(3) = CType(dr("TaxPercent40"), Decimal)

                                        End Select

                                        ' DefaultExclusive comes from the same joined row for
                                        ' every slot, so each mapping added here gets the same
                                        ' flag.
                                        .Item(4) = CType(dr("DefaultExclusive"), Boolean)

                                    End With

                                End If
                            Next

                            ' The trimmed control account is matched against column 1 of
                            ' flxImportGLAccounts, ignoring case. On the first match, both the
                            ' payable and receivable boxes get that row's column 6 and its column
                            ' 2 description. With no match, or an empty accounts grid, the four
                            ' boxes keep what they held before.
                            For j = 1 To flxImportGLAccounts.Rows.Count - 1
                                If StrComp(Trim(CType(dr("TaxControlAcc"), String)), CType(flxImportGLAccounts.Item(j, 1), String), CompareMethod.Text) = 0 Then

                                    cboAccountAP.Text = CType(flxImportGLAccounts.Item(j, 6), String) '6
                                    txtAcctDescPurchases.Text = CType(flxImportGLAccounts.Item(j, 2), String)

                                    cboAccountAR.Text = CType(flxImportGLAccounts.Item(j, 6), String) '6
                                    txtAcctDescSales.Text = CType(flxImportGLAccounts.Item(j, 2), String)

                                    Exit For

                                End If
                            Next


                        End If

                        dr.Close()

                    End Using

                    'tblUtilityPervHistoryLines

                Else

                    ' Filling a DataSet first leaves cn free for the commands issued inside the
                    ' loop. A SqlConnection cannot run a second command while a reader on it is
                    ' still open, unless multiple active result sets are enabled.
                    Dim dstPervasive As New DataSet
                    Dim adpPervasive As New SqlDataAdapter
                    ' The DocumentType list limits which history lines supply tax types; only the
                    ' TaxType column is fetched.
                    Dim cmdPervasive As New SqlCommand("SELECT TaxType FROM tblUtilityPervHistoryLines WHERE DocumentType IN (3, 4, 8, 9)", cn)
                    cmdPervasive.CommandTimeout = 900
                    adpPervasive.SelectCommand = cmdPervasive
                    adpPervasive.Fill(dstPervasive, "HistoryLines")

                    Dim bitFound As Boolean
                    Dim lngCode As Integer
                    Dim lngTax As Integer
                    Dim lngAcct As Integer

                    ' Each history line is visited in turn. A mapping row is added only the first
                    ' time its trimmed TaxType appears, so types '1', '1', '0' produce two rows,
                    ' '1' then '0'.
                    For lngCode = 0 To dstPervasive.Tables(0).Rows.Count - 1

                        bitFound = False

                        ' The duplicate check scans every mapping row added so far, ignoring case,
                        ' so the work grows with the number of lines times the number of distinct
                        ' types.
                        For lngTax = 1 To flxMapTaxCodes.Rows.Count - 1
                            If StrComp(Trim(dstPervasive.Tables(0).Rows(lngCode)("TaxType")), CType(flxMapTaxCodes.Item(lngTax, 1), String), CompareMethod.Text) = 0 Then
                                bitFound = True
                                Exit For
                            End If
                        Next

                        If bitFound = False Then
                            With flxMapTaxCodes.Rows.Add
                                ' Column 1 holds the trimmed TaxType text, the same value the
                                ' Select Case statements below switch on.
                                .Item(1) = Trim(dstPervasive.Tables(0).Rows(lngCode)("TaxType"))

                                ' This runs again for each new tax type. TOP 1 means only the
                                ' first description row is used. If the table is empty, the While
                                ' body never runs and column 2 stays blank.
                                Dim cmdCustomerName As New SqlCommand("SELECT TOP 1 TaxDesc01, TaxDesc02, TaxDesc03, TaxDesc04, TaxDesc05, TaxDesc06, TaxDesc07, TaxDesc08, TaxDesc09, TaxDesc10 FROM tblUtilityPervTaxDescription", cn)
                                cmdCustomerName.CommandTimeout = 900
                                Using drdCustomer As SqlDataReader = cmdCustomerName.ExecuteReader
                                    While drdCustomer.Read
                                        ' Type '0' gets a fixed label. Types '1' to '10' take
                                        ' description ordinal type - 1; for example, '3' reads
                                        ' TaxDesc03 at ordinal 2, trimmed and cut to 20
                                        ' characters. Any other text, such as '11' or '01', leaves
                                        ' column 2 empty.
                                        Select Case Trim(dstPervasive.Tables(0).Rows(lngCode)("TaxType"))

                                            Case "0"
                                                .Item(2) = "No Tax"
                                            Case "1"
                                                .Item(2) = Mid(Trim(drdCustomer(0)), 1, 20)
                                            Case "2"
                                                .Item(2) = Mid(Trim(drdCustomer(1)), 1, 20)
                                            Case "3"
                                                .Item(2) = Mid(Trim(drdCustomer(2)), 1, 20)
                                            Case "4"
                                                .Item(2) = Mid(Trim(drdCustomer(3)), 1, 20)
                                            Case "5"
                                                .Item(2) = Mid(Trim(drdCustomer(4)), 1, 20)
                                            Case "6"
                                                .Item(2) = Mid(Trim(drdCustomer(5)), 1, 20)
                                            Case "7"
                                                .Item(2) = Mid(Trim(drdCustomer(6)), 1, 20)
                                            Case "8"
                                                .Item(2) = Mid(Trim(drdCustomer(7)), 1, 20)
                                            Case "9"
                                                .Item(2) = Mid(Trim(drdCustomer(8)), 1, 20)
                                            Case "10"
                                                .Item(2) = Mid(Trim(drdCustomer(9)), 1, 20)
                                        End Select
                                    End While
                                    drdCustomer.Close()
                                End Using

                                ' TaxControlAcc is at ordinal 0, DefaultExclusive at 2, and
                                ' TaxPercent01 to TaxPercent10 at 3 to 12, so the percent for type
                                ' n is at ordinal n + 2.
                                Dim cmdTaxParameters As New SqlCommand("SELECT TOP 1 TaxControlAcc, TaxProvisionAcc, DefaultExclusive, TaxPercent01, TaxPercent02, TaxPercent03, TaxPercent04, TaxPercent05, TaxPercent06, TaxPercent07, TaxPercent08, TaxPercent09, TaxPercent10 FROM tblUtilityPervTaxParameters", cn)
                                cmdTaxParameters.CommandTimeout = 900
                                Using drdCustomer As SqlDataReader = cmdTaxParameters.ExecuteReader
                                    While drdCustomer.Read
                                        ' Type '0' gets a zero rate. For types '1' to '10', a
                                        ' positive percent is divided by 100, so 15 becomes 0.15;
                                        ' zero or a negative value is kept unchanged. Other types
                                        ' leave column 3 empty. A NULL percent for the matching
                                        ' type makes the Decimal cast throw and ends the load
                                        ' through the Catch.
                                        Select Case Trim(dstPervasive.Tables(0).Rows(lngCode)("TaxType"))

                                            Case "0"
                                                .Item(3) = 0D
                                            Case "1"
                                                .Item(3) = IIf(CType(drdCustomer(3), Decimal) > 0, CType(drdCustomer(3), Decimal) / 100, CType(drdCustomer(3), Decimal))
                                            Case "2"
                                                .Item(3) = IIf(CType(drdCustomer(4), Decimal) > 0, CType(drdCustomer(4), Decimal) / 100, CType(drdCustomer(4), Decimal))
                                            Case "3"
                                                .Item(3) = IIf(CType(drdCustomer(5), Decimal) > 0, CType(drdCustomer(5), Decimal) / 100, CType(drdCustomer(5), Decimal))
                                            Case "4"
                                                .Item(3) = IIf(CType(drdCustomer(6), Decimal) > 0, CType(drdCustomer(6), Decimal) / 100, CType(drdCustomer(6), Decimal))
                                            Case "5"
                                                .Item(3) = IIf(CType(drdCustomer(7), Decimal) > 0, CType(drdCustomer(7), Decimal) / 100, CType(drdCustomer(7), Decimal))
                                            Case "6"
                                                .Item(3) = IIf(CType(drdCustomer(8), Decimal) > 0, CType(drdCustomer(8), Decimal) / 100, CType(drdCustomer(8), Decimal))
                                            Case "7"
                                                .Item(3) = IIf(CType(drdCustomer(9), Decimal) > 0, CType(drdCustomer(9), Decimal) / 100, CType(drdCustomer(9), Decimal))
                                            Case "8"
                                                .Item(3) = IIf(CType(drdCustomer(10), Decimal) > 0, CType(drdCustomer(10), Decimal) / 100, CType(drdCustomer(10), Decimal))
                                            Case "9"
                                                .Item(3) = IIf(CType(drdCustomer(11), Decimal) > 0, CType(drdCustomer(11), Decimal) / 100, CType(drdCustomer(11), Decimal))
                                            Case "10"
                                                .Item(3) = IIf(CType(drdCustomer(12), Decimal) > 0, CType(drdCustomer(12), Decimal) / 100, CType(drdCustomer(12), Decimal))

                                        End Select

                                        ' A NULL DefaultExclusive reads as False. AndAlso stops
                                        ' before the cast, so CType never receives NULL.
                                        .Item(4) = Not drdCustomer.IsDBNull(2) AndAlso CType(drdCustomer(2), Boolean)

                                        ' This is the same control-account lookup as in the other
                                        ' layout. It repeats for each new tax type but always
                                        ' reads the same TOP 1 row, so the boxes get the same
                                        ' values each time.
                                        For lngAcct = 1 To flxImportGLAccounts.Rows.Count - 1
                                            If StrComp(Trim(CType(drdCustomer(0), String)), CType(flxImportGLAccounts.Item(lngAcct, 1), String), CompareMethod.Text) = 0 Then

                                                cboAccountAP.Text = CType(flxImportGLAccounts.Item(lngAcct, 6), String)
                                                txtAcctDescPurchases.Text = CType(flxImportGLAccounts.Item(lngAcct, 2), String)

                                                cboAccountAR.Text = CType(flxImportGLAccounts.Item(lngAcct, 6), String)
                                                txtAcctDescSales.Text = CType(flxImportGLAccounts.Item(lngAcct, 2), String)

                                                Exit For

                                            End If
                                        Next

                                    End While
                                    drdCustomer.Close()
                                End Using

                            End With
                        End If
                    Next

                    dstPervasive = Nothing

                End If

                ' Only the rebuilt mapping grid is sorted here, ascending on the source code in
                ' column 1. Saved mappings keep the order from ORDER BY strTaxCode in the query.
                flxMapTaxCodes.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 1)

            End If

        Catch ex As Exception
            ' The error is shown to the user and then swallowed, so the caller cannot tell a
            ' failed load from a complete one.
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Redraw is turned back on before the follow-up calls, so the grids show whatever rows
            ' were loaded, including after a failure.
            flxTaxCodes.Redraw = True
            flxMapTaxCodes.Redraw = True
            ' These two calls run in the Finally block after the grids are filled, so they also
            ' run on the partial rows left by an error.
            MapTaxCodesComboList()
            CheckWizardTaxCodesCompleted()
            ' Closing has its own empty Try, so a failure while closing is ignored and never
            ' escapes the method.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

End Class
End Namespace
