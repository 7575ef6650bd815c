' Fills the wizard's three account-set grids (unassigned groups, inventory sets and service sets)
' from the first source that has data: the utility tables, then the existing tblAccountSets table,
' and otherwise a build from the imported inventory groups and categories. GL account cells are
' filled by scanning flxImportGLAccounts, so that grid must already be loaded; a code with no
' match leaves its cell unset. Inventory cells are joined with tabs from GL columns 6, 2 and 8,
' and service cells add the account type description from oAcctLegend as a fourth field. The
' method opens and closes the shared connection cn itself, and on every path it ends by restoring
' redraw and calling CheckWizardAccountSetsCompleted.
Imports System.Data.SqlClient
Imports PCOMNet
Imports C1.Win.C1FlexGrid
Imports Microsoft.Office.Interop
Imports PalladiumCustomExtensions.PalladiumCustomExtensions
Imports NorreLio.FlexGridHelper



Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmImportPastelConvWizard
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Refills all three grids from scratch on each call, so repeated calls do not add duplicate
    ''' rows.
    ''' </summary>
    Private Sub LoadWizardAccountSets()

        Try

            ' The Finally block closes cn whenever it is not already closed, so a connection the
            ' caller left open is also closed when this method returns.
            If cn.State <> ConnectionState.Open Then
                'Open connection
                cn.Open()
            End If

            ' Redraw stays off while rows are added one at a time, and the Finally block turns it
            ' back on even after an error.
            flxUnassignedAS.Redraw = False
            flxAccountSetInv.Redraw = False
            flxAccountSetServ.Redraw = False
            ' A row count of 1 keeps only row 0, which every loop below skips by starting at index
            ' 1, so this clears all data rows.
            flxUnassignedAS.Rows.Count = 1
            flxAccountSetInv.Rows.Count = 1
            flxAccountSetServ.Rows.Count = 1
            ' New unassigned rows default to "Both" in this column, and the user picks from these
            ' choices before assigning a set.
            flxUnassignedAS.Cols(0).ComboList = "|Both|Inventory|Service"

            ' Both counts always run because VB's Or does not short-circuit. If either utility
            ' table has rows, the utility path is used even when the other table is empty.
            Dim blnUtilitySets As Integer = New SqlClient.SqlCommand("SELECT COUNT(strAcctSet) FROM tblUtilityAccountSets", cn).ExecuteScalar
            Dim blnUtilityUnAssignedSets As Integer = New SqlClient.SqlCommand("SELECT COUNT(strAcctSet) FROM tblUtilityAccountSetsUnassigned", cn).ExecuteScalar
            If blnUtilitySets > 0 Or blnUtilityUnAssignedSets > 0 Then
                'We have data from the utility
                lblWizAccountSetsData.Text = "Data Loaded From Utility Steps"

                ' Ordering by strAcctSet then blnService keeps the rows sorted by code in each
                ' grid. Column 2 is the service flag. Inventory rows read the sales, purchase,
                ' cost of sales and variance codes from columns 3 to 6, and service rows read
                ' their two codes from columns 4 and 5.
                Dim comSets As New SqlCommand("SELECT * FROM tblUtilityAccountSets ORDER BY strAcctSet, blnService", cn)
                comSets.CommandTimeout = 900

                Using reader As SqlDataReader = comSets.ExecuteReader()

                    Do While reader.Read()

                        ' A false flag sends the row to the inventory grid and a true flag sends
                        ' it to the service grid.
                        If CBool(reader(2)) = False Then

                            Dim objNewRow As Row
                            'Inventory
                            objNewRow = flxAccountSetInv.Rows.Add
                            objNewRow(1) = CStr(reader(0))
                            objNewRow(2) = CStr(reader(1))
                            'Sales Account
                            If CStr(reader(3)) = "0" Then
                                objNewRow(3) = ""
                            Else
                                For c As Integer = 1 To (flxImportGLAccounts.Rows.Count - 1)
                                    If StrComp(CStr(flxImportGLAccounts(c, 6)), reader(3), CompareMethod.Text) = 0 Then
                                        objNewRow(3) = CStr(flxImportGLAccounts(c, 6)) & vbTab & CStr(flxImportGLAccounts(c, 2)) & vbTab & CStr(flxImportGLAccounts(c, 8))
                                        Exit For
                                    End If
                                Next
                            End If
                            'Purch Account
                            If CStr(reader(4)) = "0" Then
                                objNewRow(4) = ""
                            Else
                                For c As Integer = 1 To (flxImportGLAccounts.Rows.Count - 1)
                                    If StrComp(CStr(flxImportGLAccounts(c, 6)), reader(4), CompareMethod.Text) = 0 Then
                                        objNewRow(4) = CStr(flxImportGLAccounts(c, 6)) & vbTab & CStr(flxImportGLAccounts(c, 2)) & vbTab & CStr(flxImportGLAccounts(c, 8))
                                        Exit For
                                    End If
                                Next
                            End If
                            'COS Account
                            If CStr(reader(5)) = "0" Then
                                objNewRow(5) = ""
                            Else
                                For c As Integer = 1 To (flxImportGLAccounts.Rows.Count - 1)
                                    If StrComp(CStr(flxImportGLAccounts(c, 6)), reader(5), CompareMethod.Text) = 0 Then
                                        objNewRow(5) = CStr(flxImportGLAccounts(c, 6)) & vbTab & CStr(flxImportGLAccounts(c, 2)) & vbTab & CStr(flxImportGLAccounts(c, 8))
                                        Exit For
                                    End If
                                Next
                            End If
                            'Variance Account
                            If CStr(reader(6)) = "0" Then
                                objNewRow(6) = ""
                            Else
                                For c As Integer = 1 To (flxImportGLAccounts.Rows.Count - 1)
                                    If StrComp(CStr(flxImportGLAccounts(c, 6)), reader(6), CompareMethod.Text) = 0 Then
                                        objNewRow(6) = CStr(flxImportGLAccounts(c, 6)) & vbTab & CStr(flxImportGLAccounts(c, 2)) & vbTab & CStr(flxImportGLAccounts(c, 8))
                                        Exit For
                                    End If
                                Next
                            End If
                            ' Column 7 of the inventory grid takes reader(7) unchanged, whereas
                            ' the Palladium path below derives it from the set code.
                            objNewRow(7) = CStr(reader(7))
                        Else
                            'Service
                            Dim objNewRow As Row
                            objNewRow = flxAccountSetServ.Rows.Add
                            objNewRow(1) = CStr(reader(0))
                            objNewRow(2) = CStr(reader(1))
                            'Sales Account
                            If CStr(reader(4)) = "0" Then
                                objNewRow(3) = ""
                            Else
                                For c As Integer = 1 To (flxImportGLAccounts.Rows.Count - 1)
                                    If StrComp(CStr(flxImportGLAccounts(c, 6)), reader(4), CompareMethod.Text) = 0 Then
                                        ' Service account cells carry a fourth tab-separated
                                        ' field: the description that oAcctLegend gives for the
                                        ' account type in GL column 7.
                                        objNewRow(3) = CStr(flxImportGLAccounts(c, 6)) & vbTab & CStr(flxImportGLAccounts(c, 2)) & vbTab & CStr(flxImportGLAccounts(c, 8)) & vbTab & oAcctLegend.AccType(flxImportGLAccounts(c, 7)).AccTypeDesc
                                        Exit For
                                    End If
                                Next
                            End If
                            'Var Account
                            If CStr(reader(5)) = "0" Then
                                objNewRow(4) = ""
                            Else
                                For c As Integer = 1 To (flxImportGLAccounts.Rows.Count - 1)
                                    If StrComp(CStr(flxImportGLAccounts(c, 6)), reader(5), CompareMethod.Text) = 0 Then
                                        objNewRow(4) = CStr(flxImportGLAccounts(c, 6)) & vbTab & CStr(flxImportGLAccounts(c, 2)) & vbTab & CStr(flxImportGLAccounts(c, 8)) & vbTab & oAcctLegend.AccType(flxImportGLAccounts(c, 7)).AccTypeDesc
                                        Exit For
                                    End If
                                Next
                            End If
                            ' For service rows, reader(7) goes to grid column 5, because the
                            ' service grid has no purchase, cost of sales or variance columns past
                            ' column 4.
                            objNewRow(5) = CStr(reader(7))

                        End If

                    Loop

                    reader.Close()

                End Using

                ' Unassigned rows keep the raw account codes, not the tab-joined display strings,
                ' because the build code later matches these cells directly against GL column 6.
                Dim comSetsUn As New SqlCommand("SELECT * FROM tblUtilityAccountSetsUnassigned ORDER BY strAcctSet", cn)
                comSetsUn.CommandTimeout = 900

                Using reader As SqlDataReader = comSetsUn.ExecuteReader()

                    Do While reader.Read()

                        Dim objNewRow As Row
                        objNewRow = flxUnassignedAS.Rows.Add
                        objNewRow(0) = "Both"
                        objNewRow(1) = CStr(reader(0))
                        objNewRow(2) = CStr(reader(1))
                        ' As in the assigned sets, "0" means no account, so the cell stays empty.
                        If CStr(reader(2)) = "0" Then objNewRow(3) = "" Else objNewRow(3) = CStr(reader(2))
                        If CStr(reader(3)) = "0" Then objNewRow(4) = "" Else objNewRow(4) = CStr(reader(3))
                        If CStr(reader(4)) = "0" Then objNewRow(5) = "" Else objNewRow(5) = CStr(reader(4))


                    Loop


                    reader.Close()

                End Using

                ' Exit Sub still runs the Finally block, but it skips the default-row and
                ' btnAssignAS code below. On this path the button keeps whatever state it already
                ' had.
                Exit Sub

            ElseIf CInt(New SqlClient.SqlCommand("SELECT COUNT(strAcctSet) FROM tblAccountSets", cn).ExecuteScalar) > 0 Then

                ' This path is reached only when both utility tables are empty. tblAccountSets
                ' stores the inventory accounts in columns 4 to 7 and the service accounts in
                ' columns 5 and 6, and there is no "0" check, so every value is looked up.
                lblWizAccountSetsData.Text = "Data Loaded From Palladium"


                Dim comSets As New SqlCommand("SELECT * FROM tblAccountSets ORDER BY strAcctSet, blnService", cn)
                comSets.CommandTimeout = 900

                Using reader As SqlDataReader = comSets.ExecuteReader()

                    Do While reader.Read()

                        If CBool(reader(2)) = False Then

                            Dim objNewRow As Row
                            'Inventory
                            objNewRow = flxAccountSetInv.Rows.Add
                            objNewRow(1) = CStr(reader(0))
                            objNewRow(2) = CStr(reader(1))
                            'Sales Account
                            For c As Integer = 1 To (flxImportGLAccounts.Rows.Count - 1)
                                If StrComp(CStr(flxImportGLAccounts(c, 6)), reader(4), CompareMethod.Text) = 0 Then
                                    objNewRow(3) = CStr(flxImportGLAccounts(c, 6)) & vbTab & CStr(flxImportGLAccounts(c, 2)) & vbTab & CStr(flxImportGLAccounts(c, 8))
                                    Exit For
                                End If
                            Next
                            'Purch Account
                            For c As Integer = 1 To (flxImportGLAccounts.Rows.Count - 1)
                                If StrComp(CStr(flxImportGLAccounts(c, 6)), reader(5), CompareMethod.Text) = 0 Then
                                    objNewRow(4) = CStr(flxImportGLAccounts(c, 6)) & vbTab & CStr(flxImportGLAccounts(c, 2)) & vbTab & CStr(flxImportGLAccounts(c, 8))
                                    Exit For
                                End If
                            Next
                            'COS Account
                            For c As Integer = 1 To (flxImportGLAccounts.Rows.Count - 1)
                                If StrComp(CStr(flxImportGLAccounts(c, 6)), reader(6), CompareMethod.Text) = 0 Then
                                    objNewRow(5) = CStr(flxImportGLAccounts(c, 6)) & vbTab & CStr(flxImportGLAccounts(c, 2)) & vbTab & CStr(flxImportGLAccounts(c, 8))
                                    Exit For
                                End If
                            Next
                            'Variance Account
                            For c As Integer = 1 To (flxImportGLAccounts.Rows.Count - 1)
                                If StrComp(CStr(flxImportGLAccounts(c, 6)), reader(7), CompareMethod.Text) = 0 Then
                                    objNewRow(6) = CStr(flxImportGLAccounts(c, 6)) & vbTab & CStr(flxImportGLAccounts(c, 2)) & vbTab & CStr(flxImportGLAccounts(c, 8))
                                    Exit For
                                End If
                            Next
                            ' Replace removes every case-sensitive "IV_" in the code, not only a
                            ' prefix. "IV_PARTS" gives "PARTS", while "iv_PARTS" stays unchanged.
                            objNewRow(7) = Replace(CStr(reader(0)), "IV_", "", , , CompareMethod.Binary)
                        Else
                            'Service
                            Dim objNewRow As Row
                            objNewRow = flxAccountSetServ.Rows.Add
                            objNewRow(1) = CStr(reader(0))
                            objNewRow(2) = CStr(reader(1))
                            'Sales Account
                            For c As Integer = 1 To (flxImportGLAccounts.Rows.Count - 1)
                                If StrComp(CStr(flxImportGLAccounts(c, 6)), reader(5), CompareMethod.Text) = 0 Then
                                    objNewRow(3) = CStr(flxImportGLAccounts(c, 6)) & vbTab & CStr(flxImportGLAccounts(c, 2)) & vbTab & CStr(flxImportGLAccounts(c, 8)) & vbTab & oAcctLegend.AccType(flxImportGLAccounts(c, 7)).AccTypeDesc
                                    Exit For
                                End If
                            Next
                            'Purch Account
                            For c As Integer = 1 To (flxImportGLAccounts.Rows.Count - 1)
                                If StrComp(CStr(flxImportGLAccounts(c, 6)), reader(6), CompareMethod.Text) = 0 Then
                                    objNewRow(4) = CStr(flxImportGLAccounts(c, 6)) & vbTab & CStr(flxImportGLAccounts(c, 2)) & vbTab & CStr(flxImportGLAccounts(c, 8)) & vbTab & oAcctLegend.AccType(flxImportGLAccounts(c, 7)).AccTypeDesc
                                    Exit For
                                End If
                            Next
                            ' This works the same way as the inventory case but strips "SV_", so
                            ' "SV_LABOUR" gives "LABOUR" in column 5.
                            objNewRow(5) = Replace(CStr(reader(0)), "SV_", "", , , CompareMethod.Binary)

                        End If

                    Loop

                    reader.Close()

                End Using

                Exit Sub

            Else 'We need to build it from scratch
                ' bitEvo changes only this label and the category query below. The group and
                ' category handling is otherwise the same for both sources.
                If bitEvo Then
                    lblWizAccountSetsData.Text = "Data Loaded From Evolution"
                Else
                    lblWizAccountSetsData.Text = "Data Loaded From Pastel Partner"
                End If
                ' Each inventory group first becomes an unassigned row. The rows that categories
                ' use are moved into the inventory or service grids further down, and only unused
                ' groups remain unassigned.
                Dim comINV As New SqlCommand("SELECT InvGroup, Description, SalesAcc, PurchAcc, COSAcc, Variance FROM tblUtilityPervInventoryGroups ORDER BY InvGroup", cn)
                comINV.CommandTimeout = 900

                Using reader As SqlDataReader = comINV.ExecuteReader()

                    Do While reader.Read()
                        ' These flags end the GL scan early once the sales, purchase and variance
                        ' accounts are all found. Until then a later GL row with the same source
                        ' code overwrites an earlier match, so the last match wins for any account
                        ' found before the scan ends.
                        Dim blnSales As Boolean = False
                        Dim blnPurch As Boolean = False
                        Dim blnVar As Boolean = False
                        Dim objNewRow As Row
                        objNewRow = flxUnassignedAS.Rows.Add
                        objNewRow(0) = "Both"
                        ' The group code is trimmed and cut to 20 characters, and the description
                        ' to 100 characters, before they are stored.
                        objNewRow(1) = Mid(Trim(CStr(reader(0))), 1, 20)
                        objNewRow(2) = Mid(Trim(CStr(reader(1))), 1, 100)
                        'find acct 1 combo
                        For c As Integer = 1 To (flxImportGLAccounts.Rows.Count - 1)
                            'get Sales code
                            If reader.IsDBNull(2) = False Then
                                ' Here the source account code is matched against GL column 1, and
                                ' the cell stores the mapped code from GL column 6. The category
                                ' loop below relies on that value to match GL column 6 again.
                                If StrComp(Trim(CStr(reader(2))), CStr(flxImportGLAccounts(c, 1)), CompareMethod.Text) = 0 Then
                                    objNewRow(3) = CStr(flxImportGLAccounts(c, 6))
                                    blnSales = True
                                End If
                            End If
                            If reader.IsDBNull(3) = False Then
                                If StrComp(Trim(CStr(reader(3))), CStr(flxImportGLAccounts(c, 1)), CompareMethod.Text) = 0 Then
                                    objNewRow(4) = CStr(flxImportGLAccounts(c, 6))
                                    blnPurch = True
                                End If
                            End If
                            If reader.IsDBNull(5) = False Then
                                If StrComp(Trim(CStr(reader(5))), CStr(flxImportGLAccounts(c, 1)), CompareMethod.Text) = 0 Then
                                    objNewRow(5) = CStr(flxImportGLAccounts(c, 6))
                                    blnVar = True
                                End If
                            End If
                            If blnSales And blnPurch And blnVar Then
                                Exit For
                            End If
                        Next


                    Loop

                    reader.Close()
                End Using

                'Next Get the INV Categories - there is not a one to one but a many to one relationship between categories and account sets
                'A physical item with category A is written as IV_A, a non-physical (service) item with category A is written as SV_A


                Dim strGroupHold As String = ""
                ' strGroupHold and intGroupCount record the previous category. An unassigned group
                ' is removed only after the reader has moved past every row for that category.
                Dim intGroupCount As Integer = 0

                Dim comINVCat As SqlCommand
                If bitEvo Then
                    ' For Evolution, empty and null categories are skipped. For Pastel Partner,
                    ' category "000" is skipped.
                    comINVCat = New SqlCommand("SELECT DISTINCT Category, Physical FROM tblUtilityPervInventory WHERE ISNULL(Category, '') <> '' ORDER BY Category, Physical", cn)
                Else
                    comINVCat = New SqlCommand("SELECT DISTINCT Category, Physical FROM tblUtilityPervInventory WHERE Category <> '000' ORDER BY Category, Physical", cn)
                End If
                comINVCat.CommandTimeout = 900

                Using reader As SqlDataReader = comINVCat.ExecuteReader()

                    Do While reader.Read()
                        'Loop through the invGroups
                        Dim strGroup As String = Mid(Trim(CStr(reader(0))), 1, 10)
                        'Using inventory (1) or service item (0) record the set
                        If StrComp(strGroup, strGroupHold, CompareMethod.Text) <> 0 And intGroupCount > 0 Then
                            'Check the previous groups for when we have multiple categories
                            For d As Integer = 1 To (flxUnassignedAS.Rows.Count - 1)
                                ' Only the first unassigned row with the previous group code is
                                ' removed. Exit For is needed because the loop bound is fixed when
                                ' the loop starts, so continuing after Rows.Remove would index
                                ' past the shrunken grid.
                                If StrComp(strGroupHold, CStr(flxUnassignedAS(d, 1)), CompareMethod.Text) = 0 Then
                                    'remove from unassigned accsts
                                    flxUnassignedAS.Rows.Remove(d)
                                    Exit For
                                End If
                            Next
                        End If
                        ' The flags reset for each category, so each new set row gets its own
                        ' early exit from the GL scan.
                        Dim blnOne As Boolean = False
                        Dim blnTwo As Boolean = False
                        Dim blnThree As Boolean = False
                        'Loop flxUnassignedAS to find
                        For d As Integer = 1 To (flxUnassignedAS.Rows.Count - 1)
                            If StrComp(strGroup, CStr(flxUnassignedAS(d, 1)), CompareMethod.Text) = 0 Then
                                ' Physical 0 creates a service set and any other value creates an
                                ' inventory set. Because the query orders by Category then
                                ' Physical, category A with both values gives "SV_A" first and
                                ' then "IV_A". Both sets come from the same unassigned group
                                ' before that group is removed.
                                If CInt(reader(1)) = 0 Then
                                    'Non-Inventory
                                    'Add Service Items into flxAccountSetServ
                                    Dim objNewRow As Row
                                    objNewRow = flxAccountSetServ.Rows.Add
                                    objNewRow(1) = "SV_" & CStr(flxUnassignedAS(d, 1))
                                    objNewRow(2) = CStr(flxUnassignedAS(d, 2))
                                    For e As Integer = 1 To (flxImportGLAccounts.Rows.Count - 1)
                                        'Balance Sheet check for combo
                                        If StrComp(CStr(flxUnassignedAS(d, 3)), CStr(flxImportGLAccounts(e, 6)), CompareMethod.Text) = 0 Then
                                            ' The unassigned row's column 3 fills the service
                                            ' column 3 and its column 4 fills service column 4.
                                            ' The unassigned column 5 is not used for service
                                            ' sets.
                                            objNewRow(3) = CStr(flxImportGLAccounts(e, 6)) & vbTab & CStr(flxImportGLAccounts(e, 2)) & vbTab & CStr(flxImportGLAccounts(e, 8)) & vbTab & oAcctLegend.AccType(flxImportGLAccounts(e, 7)).AccTypeDesc
                                            blnOne = True
                                        End If
                                        If StrComp(CStr(flxUnassignedAS(d, 4)), CStr(flxImportGLAccounts(e, 6)), CompareMethod.Text) = 0 Then
                                            objNewRow(4) = CStr(flxImportGLAccounts(e, 6)) & vbTab & CStr(flxImportGLAccounts(e, 2)) & vbTab & CStr(flxImportGLAccounts(e, 8)) & vbTab & oAcctLegend.AccType(flxImportGLAccounts(e, 7)).AccTypeDesc
                                            blnTwo = True
                                        End If
                                        If (blnOne And blnTwo) Then
                                            Exit For
                                        End If
                                    Next
                                    ' The bare group code, without the "SV_" prefix, goes in
                                    ' column 5, which matches what the Palladium path derives by
                                    ' stripping the prefix.
                                    objNewRow(5) = CStr(flxUnassignedAS(d, 1))
                                Else
                                    'Inventory
                                    'Add INV Items into flxAccountSetInv
                                    Dim objNewRow As Row
                                    objNewRow = flxAccountSetInv.Rows.Add
                                    ' There is no outer Exit For, so if several unassigned rows
                                    ' share this code, each one adds its own set row.
                                    objNewRow(1) = "IV_" & CStr(flxUnassignedAS(d, 1))
                                    objNewRow(2) = CStr(flxUnassignedAS(d, 2))
                                    ' The inventory set's column 3 is left blank. The group's
                                    ' sales, purchase and variance codes move one column right
                                    ' into columns 4, 5 and 6.
                                    objNewRow(3) = ""
                                    For e As Integer = 1 To (flxImportGLAccounts.Rows.Count - 1)
                                        'Balance Sheet check for combo
                                        If StrComp(CStr(flxUnassignedAS(d, 3)), CStr(flxImportGLAccounts(e, 6)), CompareMethod.Text) = 0 Then
                                            objNewRow(4) = CStr(flxImportGLAccounts(e, 6)) & vbTab & CStr(flxImportGLAccounts(e, 2)) & vbTab & CStr(flxImportGLAccounts(e, 8))
                                            blnOne = True
                                        End If
                                        If StrComp(CStr(flxUnassignedAS(d, 4)), CStr(flxImportGLAccounts(e, 6)), CompareMethod.Text) = 0 Then
                                            objNewRow(5) = CStr(flxImportGLAccounts(e, 6)) & vbTab & CStr(flxImportGLAccounts(e, 2)) & vbTab & CStr(flxImportGLAccounts(e, 8))
                                            blnTwo = True
                                        End If
                                        If StrComp(CStr(flxUnassignedAS(d, 5)), CStr(flxImportGLAccounts(e, 6)), CompareMethod.Text) = 0 Then
                                            objNewRow(6) = CStr(flxImportGLAccounts(e, 6)) & vbTab & CStr(flxImportGLAccounts(e, 2)) & vbTab & CStr(flxImportGLAccounts(e, 8))
                                            blnThree = True
                                        End If
                                        If (blnOne And blnTwo And blnThree) Then
                                            Exit For
                                        End If
                                    Next
                                    ' Column 7 holds the bare group code, like column 7 in the
                                    ' other two paths.
                                    objNewRow(7) = CStr(flxUnassignedAS(d, 1))
                                End If
                            End If
                        Next
                        ' The hold is updated after the current category is processed, so its
                        ' group stays available until a different category arrives.
                        strGroupHold = strGroup
                        intGroupCount = intGroupCount + 1
                    Loop

                    reader.Close()

                End Using

                'Remove Last Group 
                For c As Integer = 1 To (flxUnassignedAS.Rows.Count - 1)
                    ' The last category never triggers the change check inside the loop, so its
                    ' group is removed here. Groups that no category used stay in the unassigned
                    ' grid for the user to assign by hand.
                    If StrComp(strGroupHold, CStr(flxUnassignedAS(c, 1)), CompareMethod.Text) = 0 Then
                        'remove from unassigned accsts
                        flxUnassignedAS.Rows.Remove(c)
                        Exit For
                    End If
                Next

            End If

            ' Only the build path reaches these checks. With no unassigned rows and an empty
            ' inventory grid, a single INVENTORY set is added with no accounts filled in; the
            ' service check below does the same for SERVICE.
            If flxUnassignedAS.Rows.Count = 1 And flxAccountSetInv.Rows.Count = 1 Then
                Dim objNewRow As Row = flxAccountSetInv.Rows.Add
                objNewRow(1) = "INVENTORY"
                objNewRow(2) = "Inventory Account Set"
                objNewRow(7) = "INVENTORY"
            End If
            If flxUnassignedAS.Rows.Count = 1 And flxAccountSetServ.Rows.Count = 1 Then
                Dim objNewRow As Row = flxAccountSetServ.Rows.Add
                objNewRow(1) = "SERVICE"
                objNewRow(2) = "Service Account Set"
                objNewRow(5) = "SERVICE"
            End If

            ' Assigning is possible only while unassigned rows remain, since row 0 is the header.
            If flxUnassignedAS.Rows.Count = 1 Then
                btnAssignAS.Enabled = False
            Else
                btnAssignAS.Enabled = True
            End If

        Catch ex As Exception

            ' The error is shown and not rethrown, so the Finally block still restores the grids
            ' and runs the completion check on partly filled data.
            ErrorDialog.Show(ex, Me, False)

        Finally


            flxUnassignedAS.Redraw = True
            flxAccountSetInv.Redraw = True
            flxAccountSetServ.Redraw = True

            ' This runs after redraw is restored and after any error, so the wizard's completion
            ' state always reflects what the grids hold now.
            CheckWizardAccountSetsCompleted()

            Try
                'Close connection
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try

    End Sub

End Class
End Namespace
