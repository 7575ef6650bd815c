' Maintains customer categories in tblCustomerCat: it lists them, creates, edits and deletes them,
' and keeps the per-category user access rows in tblCustomerCatSec. RefreshForm fills the list
' view. The New and Edit handlers fill a frmCustomerCat dialog and show it again and again until a
' save inside one transaction succeeds, then call DoSearch to select the saved name. Each handler
' opens the connection when it needs it and closes it in Finally. Column positions read from
' SELECT * and written by INSERT VALUES follow the order of TblCustomerCatCols.
Imports System.Data.SqlClient
Imports System.Environment
Imports System.Transactions
Imports Palladium.Constants
Imports RennoLia
Imports PalComLibDB
Imports PalComLibTx
Imports Palladium
Imports PalladiumControls
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmCustomerCats

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        Call BackToHome(Me)
    End Sub

    Private Sub frmCustomerCats_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The window title is built from the configurable customer term, so it follows whatever
        ' that constant holds.
        Me.Text = PL_NameCustomer & " Categories"
        tslCoName.Text = PL_CurrentCompanyName
        Call RefreshForm()
    End Sub

    ''' <summary>
    ''' Reloads the list from the database and tries to put the selection back at the same row
    ''' position afterwards.
    ''' </summary>
    Sub RefreshForm()

        'Store Current Selected Item, if anything selected
        Dim SelectedCriteriaId As Integer = -1
        If Me.lvwCategories.SelectedItems.Count > 0 Then
            ' The saved value is the row index, not the category name, so after a reload the same
            ' position is selected even if a different category now sits there.
            SelectedCriteriaId = Me.lvwCategories.SelectedItems(0).Index
        End If

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' BeginUpdate stops the list from repainting while it is cleared and refilled; the
            ' EndUpdate in Finally ensures it is always released, even after an error.
            lvwCategories.BeginUpdate()
            lvwCategories.Items.Clear()
            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn
            ' With the inactive toggle off, only rows with bitInactive = 0 are shown; with it on,
            ' every category is listed. Both queries sort by name.
            If btnInactive.Checked = False Then
                cmd.CommandText = "SELECT * FROM tblCustomerCat WHERE bitInactive = 0 ORDER BY strCustCategory"
            Else
                cmd.CommandText = "SELECT * FROM tblCustomerCat ORDER BY strCustCategory"
            End If
            Using myReader As SqlDataReader = cmd.ExecuteReader
                Do While myReader.Read
                    ' Positional reads: 0 is the category name, 1 the description and 2 the
                    ' inactive flag, matching the first three members of TblCustomerCatCols.
                    Dim lstItem As ListViewItem = Me.lvwCategories.Items.Add(CStr(myReader(0)))
                    lstItem.SubItems.Add(CStr(myReader(1)))
                    ' Image 0 marks an active category and image 1 an inactive one.
                    If CBool(myReader(2)) = False Then
                        lstItem.ImageIndex = 0
                    Else
                        lstItem.ImageIndex = 1
                    End If
                Loop
                myReader.Close()
            End Using
        Catch ex As Exception
            ' On a load failure the list is emptied rather than left half filled, and the error is
            ' reported.
            lvwCategories.Items.Clear()
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwCategories.EndUpdate()
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

        'Restore selected item - if any
        Try
            ' Nothing is restored if nothing was selected before or if the reload returned no
            ' rows.
            If SelectedCriteriaId <> -1 AndAlso Not Me.lvwCategories.Items.Count = 0 Then
                'Item may have been deleted, select last item if out of range check
                If SelectedCriteriaId > Me.lvwCategories.Items.Count - 1 Then SelectedCriteriaId = Me.lvwCategories.Items.Count - 1
                'Ensure Selected Item is Visible
                Me.lvwCategories.Items.Item(SelectedCriteriaId).Selected = True
                ' Scrolling to the last item first and then back to the selected one makes the
                ' list scroll upward, so the selection ends up at the top of the view instead of
                ' the bottom.
                Me.lvwCategories.EnsureVisible(Me.lvwCategories.Items.Count - 1)
                Me.lvwCategories.EnsureVisible(SelectedCriteriaId)
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Opens a blank category dialog. On OK it inserts the category, its discount rows and its
    ''' access list in one transaction, and shows the dialog again if the save fails.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim nFrm As New frmCustomerCat
        ' Every existing user starts in the no-access list; the dialog lets them be moved into the
        ' allowed list.
        Call nFrm.LoadTaxCodes()
        'Get Available Users
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT strUserName FROM tblUsers", cn)
            Using myReader As SqlDataReader = cmd.ExecuteReader
                Do While myReader.Read
                    nFrm.lstNoAccess.Items.Add(CStr(myReader(0)))
                Loop
                myReader.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try
        ' A new category has no sales history, so the chart is hidden rather than left empty.
        nFrm.C1Chart1.Visible = False
100:    Do While nFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK
            Dim cmdTrans As SqlTransaction = Nothing
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' The transaction covers the category insert, the discount seed and the security
                ' rows, so a failure at any step leaves none of them behind.
                cmdTrans = cn.BeginTransaction
                'Insert new Customer Category
                Dim cmd As New SqlClient.SqlCommand("INSERT INTO tblCustomerCat VALUES (@SQLoc,@SQDesc,@SQInactive,@SQIsHP,@SQDefDep,@SQDefIns,@SQDefFinChrge,@SQstrInstallSaleFC,@SQstrInstallSaleTaxCode,@SQintArrPenalty,GetDate())", cn, cmdTrans)

                cmd.Parameters.AddWithValue("@SQLoc", nFrm.txtItem.Text)
                cmd.Parameters.AddWithValue("@SQDesc", nFrm.txtDesc.Text)
                cmd.Parameters.AddWithValue("@SQInactive", nFrm.chkInactive.Checked)
                cmd.Parameters.AddWithValue("@SQIsHP", nFrm.chkHPCat.Checked)
                ' Deposit, instalment, finance charge and arrears penalty come from the dialog
                ' only for an HP category; otherwise they are stored as zero and the tax code as
                ' NULL. The finance-charge item text is saved in both cases.
                If nFrm.chkHPCat.Checked = True Then
                    cmd.Parameters.AddWithValue("@SQDefDep", nFrm.nudDefDep.Value)
                    cmd.Parameters.AddWithValue("@SQDefIns", nFrm.nudDefIns.Value)
                    cmd.Parameters.AddWithValue("@SQDefFinChrge", nFrm.nudDefFinChrge.Value)

                    cmd.Parameters.AddWithValue("@SQintArrPenalty", nFrm.nudArrearsPenalty.Value)

                    cmd.Parameters.AddWithValue("@SQstrInstallSaleFC", nFrm.txtInstallFCItem.Text)
                    If nFrm.cboInstallTaxCode.Text <> "" Then
                        ' The hidden combo holds the stored tax codes at the same indexes as the
                        ' visible combo, so the visible selection index picks the code to save.
                        ' The edit handler uses the same pairing in reverse.
                        Dim FC As String = nFrm.cboInstallTaxCodeHidden.Items(nFrm.cboInstallTaxCode.SelectedIndex)
                        cmd.Parameters.AddWithValue("@SQstrInstallSaleTaxCode", FC)
                    Else
                        cmd.Parameters.AddWithValue("@SQstrInstallSaleTaxCode", DBNull.Value)
                    End If
                Else
                    cmd.Parameters.AddWithValue("@SQDefDep", 0D)
                    cmd.Parameters.AddWithValue("@SQDefIns", 0D)
                    cmd.Parameters.AddWithValue("@SQDefFinChrge", 0D)
                    cmd.Parameters.AddWithValue("@SQintArrPenalty", 0D)
                    cmd.Parameters.AddWithValue("@SQstrInstallSaleFC", nFrm.txtInstallFCItem.Text)
                    cmd.Parameters.AddWithValue("@SQstrInstallSaleTaxCode", DBNull.Value)
                End If
                cmd.ExecuteNonQuery()
                ' Seeds the discount matrix with one row per inventory category for the new
                ' customer category, each with discount 0. For example, 4 rows in tblInvCat give 4
                ' new rows, because the cross join is filtered to this one customer category.
                Dim cmd1 As New SqlCommand("INSERT INTO tblDiscountMatrix SELECT tblCustomerCat.strCustCategory, tblInvCat.strCategory, 0, GetDate() FROM tblInvCat CROSS JOIN tblCustomerCat WHERE tblCustomerCat.strCustCategory = @SQCategory", cn, cmdTrans)
                cmd1.Parameters.AddWithValue("@SQCategory", nFrm.txtItem.Text)
                cmd1.ExecuteNonQuery()
                'Set Security Settings
                'First Clear out old settings
                Dim cmdDel As New SqlCommand("DELETE FROM tblCustomerCatSec WHERE strCustCategory = @SQCatName", cn, cmdTrans)
                cmdDel.Parameters.AddWithValue("@SQCatName", nFrm.txtItem.Text)
                cmdDel.ExecuteNonQuery()
                'Now Write out current settings - if needed
                If nFrm.chkEnableSecurity.Checked = True And nFrm.lstAllowed.Items.Count > 0 Then
                    For i As Integer = 0 To nFrm.lstAllowed.Items.Count - 1
                        Dim cmd4 As New SqlCommand("INSERT INTO tblCustomerCatSec VALUES (@SQCatName,@SQstrUserName)", cn, cmdTrans)
                        cmd4.Parameters.AddWithValue("@SQCatName", nFrm.txtItem.Text)
                        cmd4.Parameters.AddWithValue("@SQstrUserName", CStr(nFrm.lstAllowed.Items(i)))
                        cmd4.ExecuteNonQuery()
                    Next
                End If

                cmdTrans.Commit()
                MainForm.RefreshAllForms()
                ' The list is reloaded here only in VPN mode; DoSearch then selects the saved name
                ' in whatever rows the list holds.
                If PL_VPNModeOn = True Then Me.RefreshForm()
                Call DoSearch(nFrm.txtItem.Text)
                Exit Do
            Catch ex As Exception
                Try
                    ' A rollback failure is swallowed so that the error shown is the one that made
                    ' the save fail.
                    If cmdTrans IsNot Nothing Then cmdTrans.Rollback()
                Catch
                End Try
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If Not cn.State = ConnectionState.Closed Then cn.Close()
                Catch
                End Try

            End Try
        Loop
    End Sub

    ''' <summary>
    ''' Loads the selected category into the dialog with its sales chart and access lists. On OK it
    ''' updates the row by its old name, so renaming works, then rewrites the penalty rates and
    ''' access rows in one transaction.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If lvwCategories.SelectedItems.Count = 0 Then Exit Sub

        Dim eFrm As New frmCustomerCat
        Call eFrm.LoadTaxCodes()
        'Get Data
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Check for POS Documents
            Dim cmdPOSDocs As New SqlCommand("SELECT COUNT(*) FROM tblPOSDrs WHERE intStatus in (0,1) and intOfflineTerminalId is not null", cn)
            If CInt(cmdPOSDocs.ExecuteScalar) > 0 Then
                eFrm.txtItem.ReadOnly = True
                eFrm.toolTip.SetToolTip(eFrm.txtItem, "Cannot change Customer Category Name whilst POS Drawers are Open. Please Cashup the Drawers and then try again.")
            End If
            Dim cmd As New SqlCommand("SELECT * FROM tblCustomerCat WHERE strCustCategory = @SQCatName", cn)
            cmd.Parameters.AddWithValue("@SQCatName", lvwCategories.SelectedItems(0).Text)
            Using myReader As SqlDataReader = cmd.ExecuteReader
                ' The result of Read is not checked; if the category no longer exists, the
                ' positional reads below throw, the Catch shows the error and the dialog is never
                ' opened.
                myReader.Read()
                With eFrm
                    .txtItem.Text = myReader(0)
                    .txtDesc.Text = myReader(1)
                    .chkInactive.Checked = myReader(2)
                    .chkHPCat.Checked = myReader(3)
                    ' HP fields are loaded only for HP categories; otherwise the dialog keeps its
                    ' default values for them.
                    If .chkHPCat.Checked = True Then
                        eFrm.nudDefDep.Value = myReader(4)
                        eFrm.nudDefIns.Value = myReader(5)
                        eFrm.nudDefFinChrge.Value = myReader(6)
                        ' Index 9 is the arrears penalty, after the two install-sale columns at 7
                        ' and 8, matching the TblCustomerCatCols order.
                        eFrm.nudArrearsPenalty.Value = myReader(9)
                        'Install Sales FC
                        eFrm.txtInstallFCItem.Text = ""
                        If Not myReader.IsDBNull(7) Then eFrm.txtInstallFCItem.Text = myReader(7)
                        If Not myReader.IsDBNull(8) Then
                            Try
                                ' The stored tax code is looked up in the hidden combo and its
                                ' index is applied to the visible one. If the code is not found,
                                ' FindStringExact returns -1 and the combo is left with no
                                ' selection; any error here is ignored.
                                eFrm.cboInstallTaxCode.SelectedIndex = eFrm.cboInstallTaxCodeHidden.FindStringExact(myReader(8))
                            Catch
                            End Try
                        End If
                    End If
                    myReader.Close()
                End With
            End Using

            'Chart Data
            With eFrm
                ' Monthly sales totals, excluding tax, for invoices of customers in this category,
                ' from the start of last year to the end of the current year, leaving out history
                ' transactions. Months with no invoices produce no row, so the chart has gaps
                ' rather than zero bars.
                Dim cmdChartData As New SqlClient.SqlCommand("SELECT DATEPART(yyyy, tblInvoiceDoc.dteJournalDate), DATEPART(m,tblInvoiceDoc.dteJournalDate) AS Month, ISNULL(SUM(tblInvoiceDocDT.decLineTotExc),0) AS TotalSales FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID WHERE (tblInvoiceDoc.strCustName IN (SELECT strCustName FROM tblCustomers WHERE strCustCategory = @SQCat)) AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblInvoiceDoc.bitHistoryTrans = 0) GROUP BY DATEPART(yyyy, tblInvoiceDoc.dteJournalDate), DATEPART(m,tblInvoiceDoc.dteJournalDate) ORDER BY DATEPART(yyyy, tblInvoiceDoc.dteJournalDate), DATEPART(m,tblInvoiceDoc.dteJournalDate)", cn)
                cmdChartData.Parameters.AddWithValue("@SQCat", lvwCategories.SelectedItems(0).Text)
                cmdChartData.Parameters.AddWithValue("@SQStart", mSysVariables.dteLYStarted)
                cmdChartData.Parameters.AddWithValue("@SQEnd", mSysVariables.dteCurrentYearEnds)
                Dim ds As C1.Win.C1Chart.ChartDataSeries
                Dim ax As C1.Win.C1Chart.Axis
                Dim i As Integer
                'Reset so only 1 series
                .C1Chart1.ChartArea.Inverted = False
                .C1Chart1.ChartGroups(0).ChartType = C1.Win.C1Chart.Chart2DTypeEnum.Bar
                With .C1Chart1.ChartGroups(0).ChartData.SeriesList
                    .Clear()
                    ds = .AddNewSeries
                    ' individual series properties:
                    ds.LineStyle.Color = Color.FromArgb(173, 207, 214)
                End With
                ax = .C1Chart1.ChartArea.AxisX
                With ax
                    ' ValueLabels makes the X axis show only the labels added in the second read
                    ' pass, one per month.
                    .AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels
                    .Text = ""
                End With
                With .C1Chart1.ChartArea.AxisY
                    .AnnoFormat = C1.Win.C1Chart.FormatEnum.NumericCurrency
                    .Text = ""
                End With
                'Pre-Scan for No of Records to Prebuffer Series
                i = 0
                ' First pass only counts rows so that the series arrays can be sized before
                ' filling. For example, 14 months with sales give a PointData length of 14 and
                ' indexes 0 to 13 in the second pass.
                Using myReader As SqlDataReader = cmdChartData.ExecuteReader
                    Do While myReader.Read
                        i = i + 1
                    Loop
                End Using
                ds.PointData.Length = i

                i = 0
                ' The same command is run a second time. Each row becomes a point dated the first
                ' of its year and month, with the monthly total as Y and a short month-year label
                ' at that X value.
                Using myReader As SqlDataReader = cmdChartData.ExecuteReader
                    Do While myReader.Read
                        'Chart Point Value
                        Dim strPeriod As Date = New Date(myReader(0), myReader(1), 1)
                        ds.X(i) = strPeriod
                        ds.Y(i) = CDec(myReader(2))
                        'Chart Area X Axis Value Label
                        ax.ValueLabels.Add(strPeriod, Format(strPeriod, "MMM yy"))
                        i = i + 1
                    Loop
                    myReader.Close()
                End Using
                ds.Label = "Sales"
                .C1Chart1.Legend.Visible = False
                .C1Chart1.Legend.Text = ""
                .C1Chart1.Header.Visible = False
                .C1Chart1.Header.Text = "Customer Sales Trends"
                .C1Chart1.Footer.Visible = True
                .C1Chart1.Footer.Text = "Category Sales - Previous & Current Years"
            End With
            'Security Settings
            Dim cmd2 As New SqlCommand("SELECT strUserName FROM tblCustomerCatSec WHERE strCustCategory = @SQCatName", cn)
            cmd2.Parameters.AddWithValue("@SQCatName", lvwCategories.SelectedItems(0).Text)
            Using myReader As SqlDataReader = cmd2.ExecuteReader
                Do While myReader.Read
                    eFrm.lstAllowed.Items.Add(CStr(myReader(0)))
                Loop
                myReader.Close()
            End Using
            ' Security shows as enabled exactly when at least one allowed-user row exists, which
            ' mirrors how the save handlers write rows only when enabled and non-empty.
            If eFrm.lstAllowed.Items.Count > 0 Then
                eFrm.chkEnableSecurity.Checked = True
            Else
                eFrm.chkEnableSecurity.Checked = False
            End If

            'Add Users with no access
            Dim cmd4 As New SqlCommand("SELECT strUserName FROM tblUsers WHERE strUserName NOT IN (SELECT strUserName FROM tblCustomerCatSec WHERE strCustCategory = @SQCatName)", cn)
            cmd4.Parameters.AddWithValue("@SQCatName", lvwCategories.SelectedItems(0).Text)
            Using myReader As SqlDataReader = cmd4.ExecuteReader
                Do While myReader.Read
                    eFrm.lstNoAccess.Items.Add(CStr(myReader(0)))
                Loop
                myReader.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' If loading fails the dialog is not shown; the Finally block still closes the
            ' connection.
            Exit Sub
        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

100:    Do While eFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK
            Dim cmdTrans As SqlTransaction = Nothing
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                cmdTrans = cn.BeginTransaction
                'Update
                Dim cmd3 As New SqlClient.SqlCommand("UPDATE tblCustomerCat SET strCustCategory = @SQLoc,strDesc = @SQDesc,bitInactive = @SQInactive, bitIsHP = @SQIsHP,decISDefDep = @SQDefDep, decISDefIns = @SQDefIns, decISDefFinChrge = @SQDefFinChrge, strInstallSaleFC = @SQstrInstallSaleFC, strInstallSaleTaxCode = @SQstrInstallSaleTaxCode, decArrPenalty = @SQintArrPenalty WHERE strCustCategory = @SQOldName", cn, cmdTrans)
                cmd3.Parameters.AddWithValue("@SQLoc", eFrm.txtItem.Text)
                cmd3.Parameters.AddWithValue("@SQDesc", eFrm.txtDesc.Text)
                cmd3.Parameters.AddWithValue("@SQInactive", eFrm.chkInactive.Checked)
                cmd3.Parameters.AddWithValue("@SQIsHP", eFrm.chkHPCat.Checked)
                If eFrm.chkHPCat.Checked = True Then
                    cmd3.Parameters.AddWithValue("@SQDefDep", eFrm.nudDefDep.Value)
                    cmd3.Parameters.AddWithValue("@SQDefIns", eFrm.nudDefIns.Value)
                    cmd3.Parameters.AddWithValue("@SQDefFinChrge", eFrm.nudDefFinChrge.Value)
                    cmd3.Parameters.AddWithValue("@SQintArrPenalty", eFrm.nudArrearsPenalty.Value)
                    cmd3.Parameters.AddWithValue("@SQstrInstallSaleFC", eFrm.txtInstallFCItem.Text)
                    If eFrm.cboInstallTaxCode.Text <> "" Then
                        Dim FC As String = eFrm.cboInstallTaxCodeHidden.Items(eFrm.cboInstallTaxCode.SelectedIndex)
                        cmd3.Parameters.AddWithValue("@SQstrInstallSaleTaxCode", FC)
                    Else
                        cmd3.Parameters.AddWithValue("@SQstrInstallSaleTaxCode", DBNull.Value)
                    End If
                Else
                    cmd3.Parameters.AddWithValue("@SQDefDep", 0D)
                    cmd3.Parameters.AddWithValue("@SQDefIns", 0D)
                    cmd3.Parameters.AddWithValue("@SQDefFinChrge", 0D)
                    cmd3.Parameters.AddWithValue("@SQintArrPenalty", 0D)
                    cmd3.Parameters.AddWithValue("@SQstrInstallSaleFC", eFrm.txtInstallFCItem.Text)
                    cmd3.Parameters.AddWithValue("@SQstrInstallSaleTaxCode", DBNull.Value)
                End If
                ' The old name comes from the list selection, which stays the same while the modal
                ' dialog is open.
                cmd3.Parameters.AddWithValue("@SQOldName", lvwCategories.SelectedItems(0).Text)
                cmd3.ExecuteNonQuery()


                'Update any HP Penalty Interest Rate to New Settings, but ONLY if UnSettled Invoice and Change needed!
                If eFrm.chkHPCat.Checked Then
                    ' For HP categories, changes the penalty rate on payment plans of this
                    ' category's customers only where the invoice is not settled (no transaction
                    ' row, or bitSettled 0) and the rate differs. For example, with a new penalty
                    ' of 2.5 an unsettled plan at 2.0 becomes 2.5, and a settled plan keeps 2.0.
                    Dim cmdUpdatePenalty As New SqlCommand("UPDATE tblPaymentPlan SET decPenaltyInterestRate = @SQArrPenalty FROM " +
                                                            "(SELECT INV.strInvDocID FROM tblCustomers CUST " +
                                                            "INNER JOIN tblInvoiceDoc INV ON CUST.strCustName = INV.strCustName " +
                                                            "INNER JOIN tblPaymentPlan PP ON INV.strInvDocID = PP.strInvDocID " +
                                                            "LEFT JOIN tblCustTrans CT ON INV.strInvDocID = CT.strInvDocID " +
                                                            "WHERE (CUST.strCustCategory = @SQCustCat) AND (ISNULL(CT.bitSettled,0) = 0) " +
                                                            "AND (PP.decPenaltyInterestRate <> @SQArrPenalty)) Z " +
                                                            "WHERE tblPaymentPlan.strInvDocID = Z.strInvDocID", cn, cmdTrans)
                    ' The category is matched by the name from the dialog, which is the new name
                    ' after a rename.
                    cmdUpdatePenalty.Parameters.AddWithValue("@SQCustCat", eFrm.txtItem.Text)
                    cmdUpdatePenalty.Parameters.AddWithValue("@SQArrPenalty", eFrm.nudArrearsPenalty.Value)
                    cmdUpdatePenalty.ExecuteNonQuery()
                End If

                'Set Security Settings
                'First Clear out old settings
                Dim cmdDel As New SqlCommand("DELETE FROM tblCustomerCatSec WHERE strCustCategory = @SQCatName", cn, cmdTrans)
                cmdDel.Parameters.AddWithValue("@SQCatName", eFrm.txtItem.Text)
                cmdDel.ExecuteNonQuery()
                'Now Write out current settings - if needed
                If eFrm.chkEnableSecurity.Checked = True And eFrm.lstAllowed.Items.Count > 0 Then
                    For i As Integer = 0 To eFrm.lstAllowed.Items.Count - 1
                        Dim cmd5 As New SqlCommand("INSERT INTO tblCustomerCatSec VALUES (@SQCatName,@SQstrUserName)", cn, cmdTrans)
                        cmd5.Parameters.AddWithValue("@SQCatName", eFrm.txtItem.Text)
                        cmd5.Parameters.AddWithValue("@SQstrUserName", CStr(eFrm.lstAllowed.Items(i)))
                        cmd5.ExecuteNonQuery()
                    Next
                End If

                cmdTrans.Commit()
                MainForm.RefreshAllForms()
                If PL_VPNModeOn = True Then Me.RefreshForm()
                Call DoSearch(eFrm.txtItem.Text)
                Exit Do
            Catch ex As Exception
                Try
                    If cmdTrans IsNot Nothing Then cmdTrans.Rollback()
                Catch
                End Try
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If Not cn.State = ConnectionState.Closed Then cn.Close()
                Catch
                End Try

            End Try
        Loop
    End Sub

    ''' <summary>
    ''' Activating a row, for example by double-click or Enter, opens the same edit path as the Edit
    ''' button.
    ''' </summary>
    Private Sub lvwCategories_ItemActivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwCategories.ItemActivate
        btnEdit.PerformClick()
    End Sub

    ''' <summary>
    ''' Deletes only the tblCustomerCat row, with no transaction, and refuses while offline POS
    ''' drawers are open. Confirmation is asked only on the Delete-key path.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lvwCategories.SelectedItems.Count = 0 Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Check for POS Documents
            Dim cmdPOSDocs As New SqlCommand("SELECT COUNT(*) FROM tblPOSDrs WHERE intStatus in (0,1) and intOfflineTerminalId is not null", cn)
            If CInt(cmdPOSDocs.ExecuteScalar) > 0 Then
                ' The exception is thrown into this method's own Catch, so the user sees the
                ' message through the same error dialog as database errors, and no delete runs.
                Throw New InvalidUserOperationException("Cannot remove Customer Category (" & lvwCategories.SelectedItems(0).Text & ") whilst POS Drawers are Open. Please Cashup the Drawers and then try again.")
            End If

            'Delete
            Dim cmd As New SqlClient.SqlCommand("DELETE FROM tblCustomerCat WHERE strCustCategory = @SQLocName", cn)
            cmd.Parameters.AddWithValue("@SQLocName", lvwCategories.SelectedItems(0).Text)
            cmd.ExecuteNonQuery()
            MainForm.RefreshAllForms()
            If PL_VPNModeOn = True Then Me.RefreshForm()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try
    End Sub

    ''' <summary>
    ''' The Delete key deletes only when the Delete button is enabled and a row is selected, so it
    ''' obeys the same state as the button.
    ''' </summary>
    Private Sub lvwCategories_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwCategories.KeyDown
        If e.KeyCode = Keys.Delete And btnDelete.Enabled = True AndAlso Me.lvwCategories.SelectedItems.Count <> 0 Then
            ' With Yes/No buttons, anything other than No means Yes, and the button's click
            ' handler then does the delete.
            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
                btnDelete.PerformClick()
            End If
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    ''' <summary>
    ''' Searches on every keystroke, so the selection follows the typed text.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    ''' <summary>
    ''' Selects the first row whose name, or failing that whose description, starts with the search
    ''' text, ignoring case. A passed argument takes priority over the search box, and the method
    ''' does nothing when both are empty.
    ''' </summary>
    Private Sub DoSearch(Optional ByVal SearchText As String = "")
        If Len(Me.txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub
        Dim strSearch As String = ""
        If Len(SearchText) > 0 Then
            strSearch = SearchText
        Else
            strSearch = Me.txtSearch.Text
        End If
        Dim li As ListViewItem
        Try
            For i As Integer = 0 To lvwCategories.Items.Count - 1
                li = lvwCategories.Items(i)
                ' Mid takes as many leading characters as the search text has, so "ret" matches
                ' "Retail". A shorter name gives a shorter string and therefore no match.
                If StrComp(strSearch, Mid(li.Text, 1, Len(strSearch)), CompareMethod.Text) = 0 Then
                    li.Selected = True
                    ' Scrolling to the end first, then back to the match, leaves the found row
                    ' near the top of the view.
                    lvwCategories.EnsureVisible(lvwCategories.Items.Count - 1)
                    li.EnsureVisible()
                    Exit For
                ElseIf StrComp(strSearch, Mid(li.SubItems(1).Text, 1, Len(strSearch)), CompareMethod.Text) = 0 Then
                    li.Selected = True
                    lvwCategories.EnsureVisible(lvwCategories.Items.Count - 1)
                    li.EnsureVisible()
                    Exit For
                End If
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The inactive button works as a toggle, so the list is reloaded with the new filter.
    ''' </summary>
    Private Sub btnInactive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInactive.Click
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Member values 0 to 9 match the positional column indexes used in this form: the reads in
    ''' RefreshForm and the Edit handler (for example decArrPenalty = 9 matches myReader(9)) and the
    ''' order of the INSERT VALUES list, whose final date column has no member.
    ''' </summary>
    Friend Enum TblCustomerCatCols
        strCustCategory
        strDesc
        bitInactive
        bitIsHp
        decISDefDep
        decISDefIns
        decISDefFinChrge
        strInstallSaleFC
        strInstallSaleTaxCode
        decArrPenalty
    End Enum
End Class
End Namespace
