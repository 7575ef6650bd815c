' Implements event handlers for the vendor form. They maintain a withholding-tax exemption list
' through a tax picker, keep at least one invoice workflow option ticked, fetch the latest
' exchange rate into an item-vendor grid cell, and reload provinces. They also connect to a
' separate SQL Server with typed-in credentials to list company databases, and pick liability and
' prepayment accounts. Most handlers open the shared connection cn and close it in a Finally
' block. The exchange-rate handler is the exception: it closes cn only if it opened it itself.
' ItemsSync is a plain holder pairing a part number with a checked flag.
Imports NorreLio.Palladium.Common.Database
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.POS
Imports NorreLio.Palladium.Common.Reports
Imports NorreLio.Palladium.Common.Formatting
Imports NorreLio.Palladium.Common.Dates
Imports C1.C1Excel
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports DevComponents.DotNetBar
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.User
Imports NorreLio.Palladium.Common.MultipleCurrencies
Imports PallComLibSt

Namespace NorreLio.PalladiumEnterprise

    Partial Public Class frmVendor
        Inherits System.Windows.Forms.Form


#Region " Code added to fix the Windows form designer "
#End Region

        ''' <summary>
        ''' Fills the picker with every tax name from tblTaxDef that is not already in lstWTExempt.
        ''' The match is case-insensitive (CompareMethod.Text), so "vat" in the list hides "VAT"
        ''' from the picker.
        ''' </summary>
        Private Sub cmdWTAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdWTAdd.Click

            Dim frmTaxDefPicker As New frmTaxDefPicker

            Try

                ' The Finally block below closes cn whether or not this handler opened it.
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                Dim cmdTaxDef As New SqlCommand("SELECT strTaxName FROM tblTaxDef ORDER BY strTaxName", cn)

                Using dtrTaxDef As SqlDataReader = cmdTaxDef.ExecuteReader

                    While dtrTaxDef.Read

                        Dim strTaxName As String

                        strTaxName = dtrTaxDef(0)

                        For inti As Integer = 0 To lstWTExempt.Items.Count - 1
                            If StrComp(strTaxName, lstWTExempt.Items(inti), CompareMethod.Text) = 0 Then
                                ' Blanking the name marks it as already exempted; the Len check
                                ' below then skips it.
                                strTaxName = ""
                                Exit For
                            End If
                        Next

                        If Len(strTaxName) > 0 Then
                            frmTaxDefPicker.lvwTaxDef.Items.Add(CStr(dtrTaxDef(0)))
                        End If

                    End While

                    dtrTaxDef.Close()

                End Using

            Catch ex As Exception
                ' On a query failure the picker is disposed and never shown.
                ErrorDialog.Show(ex, Me, False)
                frmTaxDefPicker.Dispose()
                Exit Sub
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch

                End Try
            End Try

            ' The dialog is shown only after cn has been closed. This line assumes the picker
            ' returns OK only when at least one row is selected, and it adds only the first
            ' selected row.
            If frmTaxDefPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                lstWTExempt.Items.Add(frmTaxDefPicker.lvwTaxDef.SelectedItems.Item(0).Text)
            End If
            frmTaxDefPicker.Dispose()

        End Sub

        Private Sub cmdWTRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdWTRemove.Click

            If lstWTExempt.SelectedItems.Count = 0 Then Exit Sub

            ' Only the item at SelectedIndex is removed, even if several items are selected.
            lstWTExempt.Items.RemoveAt(lstWTExempt.SelectedIndex)

        End Sub

        Private Sub cboWTTaxCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboWTTaxCode.SelectedIndexChanged
            GoodToGo()
        End Sub

        ''' <summary>
        ''' Keeps the rule that at least one workflow option stays ticked. Unticking the last one
        ''' ticks all three again. The CheckedChanged events this raises find at least one box
        ''' ticked, so they do nothing.
        ''' </summary>
        Private Sub chkInvWorkflow_CheckedChanged(sender As Object, e As EventArgs) Handles chkInvWorkflowNew.CheckedChanged, chkInvWorkflowPO.CheckedChanged, chkInvWorkflowGRV.CheckedChanged

            If Not chkInvWorkflowNew.Checked And Not chkInvWorkflowGRV.Checked And Not chkInvWorkflowPO.Checked Then

                chkInvWorkflowNew.Checked = True
                chkInvWorkflowGRV.Checked = True
                chkInvWorkflowPO.Checked = True

            End If

        End Sub

        Private Sub flxItemVendors_CellButtonClick(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxItemVendors.CellButtonClick

            ' Only the button in column 7, the exchange-rate column, is handled.
            If e.Col <> 7 Then Exit Sub

            If Len(cboCurrencyCodes.Text) = 0 Then Exit Sub

            ' The home currency always gets a rate of exactly 1, with no database lookup.
            If StrComp(cboCurrencyCodes.Text, PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then

                flxItemVendors.Item(e.Row, 7) = 1D

                Exit Sub

            End If

            ' Tracks whether this handler opened cn, so a connection a caller already had open is
            ' left open afterwards.
            Dim OpenedCn As Boolean = False

            Try

                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                    OpenedCn = True
                End If

                ' Picks the rate on the latest date on or before today for the chosen currency.
                ' For example, with rates stored on day 3 and day 9 of a month and today being day
                ' 5, the day-3 rate is used.
                Dim cmdRate As New SqlCommand("SELECT decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate = (SELECT MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate <= @SQTransDate)", cn)

                cmdRate.Parameters.AddWithValue("@SQCurrency", cboCurrencyCodes.Text)
                cmdRate.Parameters.AddWithValue("@SQTransDate", Date.Today)

                Using dtrRate As SqlDataReader = cmdRate.ExecuteReader
                    ' If the currency has no rate on or before today, the cell keeps its current
                    ' value.
                    If dtrRate.HasRows Then
                        dtrRate.Read()
                        flxItemVendors.Item(e.Row, 7) = CDec(dtrRate(0))
                    End If
                    dtrRate.Close()
                End Using

            Catch ex As Exception

                ErrorDialog.Show(ex, Me, False)

            Finally

                If OpenedCn Then
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch

                    End Try
                End If

            End Try

        End Sub

        Private Sub txtWebsite_TextChanged(sender As Object, e As EventArgs) Handles txtWebsite.TextChanged

            ' The open-website button is usable only while an address is entered.
            If txtWebsite.Text.Length > 0 Then
                btnWebsite.Enabled = True
            Else
                btnWebsite.Enabled = False
            End If

        End Sub

        Private Sub btnWebsite_Click(sender As Object, e As EventArgs) Handles btnWebsite.Click
            Try
                If Not txtWebsite.Text.StartsWith("http://") Then
                    Throw New Palladium.Common.Settings.InvalidUserOperationException("Website Address Not Valid. It Must Start With 'http://'")
                End If
                ' Hands the address to the shell, which opens it with the default handler.
                Process.Start(txtWebsite.Text)
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try
        End Sub

        Private Sub cboProvince_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProvince.SelectedIndexChanged

            GoodToGo()

        End Sub

        Private Sub cmdProvince_Click(sender As Object, e As EventArgs) Handles cmdProvince.Click

            ' Remembers the current province text so it can be selected again after the list is
            ' reloaded.
            Dim selectedValue As String = cboProvince.SelectedItem

            Dim frmProvince As New frmProvince

            ' If the province editor is cancelled, the list and selection are left as they are.
            If frmProvince.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            RefreshProvince()
            ' FindStringExact returns -1 if the remembered province no longer exists, which clears
            ' the selection.
            cboProvince.SelectedIndex = cboProvince.FindStringExact(selectedValue)

            ' When a province is mandatory, the required marker shows whenever nothing is
            ' selected.
            If PL_StateProvMandatory Then
                If cboProvince.SelectedIndex = -1 Then
                    lblProvReq.Visible = True
                    Exit Sub
                Else
                    lblProvReq.Visible = False
                End If
            End If

        End Sub

        ''' <summary>
        ''' Reloads provinces in alphabetical order and leaves nothing selected; callers reselect
        ''' what they need.
        ''' </summary>
        Private Sub RefreshProvince()

            Try

                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                cboProvince.Items.Clear()

                Dim cmdProvince As New SqlCommand("SELECT strProvince FROM tblProvince ORDER BY strProvince", cn)

                Using dtrProvince As SqlDataReader = cmdProvince.ExecuteReader

                    While dtrProvince.Read

                        cboProvince.Items.Add(CStr(dtrProvince(0)))

                    End While

                    dtrProvince.Close()

                End Using

                cboProvince.SelectedIndex = -1

            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch

                End Try
            End Try

        End Sub

        ''' <summary>
        ''' Lists databases on the given server that are online (state 0), writable and not in
        ''' standby. It keeps those clDBOpts recognises as company databases, skips PL_PCDatabase,
        ''' and adds each name without its prefix. The combo is appended to, not cleared, so callers
        ''' clear it first.
        ''' </summary>
        Public Sub RefreshCompanies(sqlConn As SqlConnection)
            Try
                Dim dbOpts As New clDBOpts(sqlConn, clDBOpts.PalladiumApplication.PalladiumGeneralLedger)
                Dim tbl As New DataTable
                Dim distCmd As SqlCommand

                distCmd = New SqlCommand("SELECT sys.databases.name,user_access from sys.databases WHERE is_in_standby = 0 AND sys.databases.state = 0 AND is_read_only = 0", sqlConn)
                Dim dbData As SqlDataAdapter

                dbData = New SqlDataAdapter(distCmd)
                dbData.Fill(tbl)

                For Each dt As DataRow In tbl.Rows
                    Dim coName As String = dt(0)
                    Dim userAccess As Integer = dt(1)
                    If dbOpts.IsPalladiumCompanyDatabase(coName) Then
                        If PL_PCDatabase <> coName Then
                            Me.cboCompany.Items.Add(dbOpts.ReturnCoNameWithoutPrefix(coName))
                        End If
                    End If

                Next

                ' Selects the first company found, if any.
                If Me.cboCompany.Items.Count > 0 Then Me.cboCompany.SelectedIndex = 0

            Catch ex As Exception
                ' Errors are shown centred on screen and parented to a new, never-shown form
                ' instead of this form.
                Dim frmP As New Form()
                ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                ErrorDialog.Show(ex, frmP, False)
            End Try
        End Sub

        Private Sub btnConnect_Click(sender As Object, e As EventArgs) Handles btnConnect.Click
            ' Cleared here because RefreshCompanies only appends.
            Me.cboCompany.Items.Clear()
            Me.ValidateConnection()
        End Sub

        ''' <summary>
        ''' Builds a SQL authentication connection string, using the URL field as the data source
        ''' plus the account number and password. It opens the connection and lists companies. It
        ''' returns False without any message if a field is blank or the open fails.
        ''' RefreshCompanies handles its own errors, so a failed listing still returns True.
        ''' </summary>
        Public Function ValidateConnection() As Boolean
            Dim connectionSuccess As Boolean = False
            ' And, unlike AndAlso, checks all three fields; the result is the same.
            If Not String.IsNullOrWhiteSpace(txtURLAddress.Text) And
                Not String.IsNullOrWhiteSpace(txtERPAccountNo.Text) And
                Not String.IsNullOrWhiteSpace(txtERPPassword.Text) Then
                Dim erpBuilder As New SqlConnectionStringBuilder()
                erpBuilder.DataSource = txtURLAddress.Text
                erpBuilder.UserID = txtERPAccountNo.Text
                erpBuilder.Password = txtERPPassword.Text
                Dim erpConnectionString As String = erpBuilder.ConnectionString
                Using sqlConn As SqlConnection = New SqlConnection(erpConnectionString)
                    Try
                        sqlConn.Open()
                        connectionSuccess = True
                        RefreshCompanies(sqlConn)
                        ' The company combo is enabled only after a successful open.
                        cboCompany.Enabled = True
                    Catch ex As Exception
                        connectionSuccess = False
                    Finally
                        ' The connection is closed here and then disposed by the Using block, so
                        ' it is never kept for later calls.
                        sqlConn.Close()
                    End Try
                End Using
            End If

            Return connectionSuccess
        End Function

        Private Sub cmdFindAPc_Click(sender As Object, e As EventArgs) Handles cmdFindAPc.Click

            ' Restricts the picker to liability accounts with no department requirement. On OK,
            ' both the account-and-department string and the description are copied.
            Dim frmAccountPicker As New frmAccountPicker(frmAccountPicker.AcctToFind.Liability, False, False, "", "", PL_DepartmentReq.None, Nothing, False, "", Nothing, False)

            If frmAccountPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                txtAcctAPc.Text = frmAccountPicker.strPickedAcctDeptString
                txtDescAPc.Text = frmAccountPicker.strPickedAccountDesc

            End If

        End Sub

        Private Sub cmdFindPrePayc_Click(sender As Object, e As EventArgs) Handles cmdFindPrePayc.Click

            ' Restricts the prepayment account to asset or liability accounts, excluding bank
            ' accounts.
            Dim frmAccountPicker As New frmAccountPicker(frmAccountPicker.AcctToFind.AssetLiabilityNoBank, False, False, "", "", PL_DepartmentReq.None, Nothing, False, "", Nothing, False)

            If frmAccountPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                txtAcctPrePayc.Text = frmAccountPicker.strPickedAcctDeptString
                txtDescPrePayc.Text = frmAccountPicker.strPickedAccountDesc

            End If

        End Sub
    End Class


    ''' <summary>
    ''' Pairs a part number with a checked flag through simple properties that store values in
    ''' private fields.
    ''' </summary>
    Public Class ItemsSync

        Private strPartNumberText As String
        Private blnIsCheckedText As Boolean

        Public Property strPartNumber As String
            Get
                Return strPartNumberText
            End Get
            Set(value As String)
                strPartNumberText = value
            End Set
        End Property

        Public Property blnIsChecked As Boolean
            Get
                Return blnIsCheckedText
            End Get
            Set(value As Boolean)
                blnIsCheckedText = value
            End Set
        End Property

    End Class

End Namespace
