' A Windows form moves customer or vendor records and documents from one tax code to another
' inside a single database transaction. Choosing a module radio button resets the document
' checkboxes and fills the From/To tax code combos, each paired with a hidden combo at the same
' indexes. It also preselects the module's default code in From. Every selection change passes
' through GoodToGo, which decides whether OK is enabled. OK first validates on the shared
' connection cn, then runs prTaxCode_Update once for each ticked option from 1 to 12, commits, and
' writes each returned count into its checkbox caption.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Public Class frmTaxesUpdate

    ''' <summary>
    ''' Checking optCustomers here raises optCustomers_CheckedChanged, which fills the tax code
    ''' lists; that handler does its work only while gbModule is enabled.
    ''' </summary>
    Private Sub frmTaxesUpdate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Radio captions are the global module names with an "s" appended, e.g. a name of "Debtor"
        ' becomes "Debtors".
        optCustomers.Text = PL_NameCustomer & "s"
        optVendors.Text = PL_NameVendors & "s"
        lblStatus.Text = ""

        optCustomers.Checked = True

    End Sub

#Region "Selections"

    ''' <summary>
    ''' Switching radio buttons raises this event on both buttons, so the unchecked case exits early
    ''' and only the newly selected module does the work. Customer mode ticks every document kind
    ''' and re-enables the four boxes that vendor mode disables.
    ''' </summary>
    Private Sub optCustomers_CheckedChanged(sender As Object, e As EventArgs) Handles optCustomers.CheckedChanged
        If gbModule.Enabled = True Then
            If optCustomers.Checked = False Then Exit Sub
            chkMasterfile.Checked = True
            chkOpenDAGRV.Text = "Open Delivery Advices"
            ' Tag keeps the base caption so the "(n)" count suffix can later be rebuilt from it
            ' instead of appended again.
            chkOpenDAGRV.Tag = chkOpenDAGRV.Text
            chkOpenDAGRV.Checked = True
            chkOpenOrders.Checked = True
            chkOpenQuotes.Checked = True
            chkOpenFHQ.Checked = True
            chkOpenFHQ.Enabled = True
            chkContractBilling.Checked = True
            chkContractBilling.Enabled = True
            chkWithholdingTax.Checked = True
            chkDelMethod.Checked = True
            chkDelMethod.Enabled = True
            chkRecallInvoices.Checked = True
            chkRecallJE.Checked = True
            chkRecallRecPayJnl.Text = "Saved Receipt Journals"
            chkRecallRecPayJnl.Tag = chkRecallRecPayJnl.Text
            chkRecallRecPayJnl.Checked = True
            chkPricelistIncl.Checked = True
            chkPricelistIncl.Enabled = True

            ' Despite its name this holds a combo index: the position of the last row whose
            ' bitDefCustomers is true. It stays 0 when no row is flagged, so the first code is
            ' chosen; with codes A, B, C and B flagged it becomes 1.
            Dim strInclusiveTaxCode As Integer = 0

            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' All four lists are cleared together so switching modules never appends
                ' duplicates, and each hidden list stays index-aligned with its visible partner.
                cboTaxCodeFrom.Items.Clear()
                cboTaxCodeFromHidden.Items.Clear()
                cboTaxCodeTo.Items.Clear()
                cboTaxCodeToHidden.Items.Clear()

                ' Column 0 is the display text "code - description", column 1 is the bare code
                ' later passed as a parameter, and column 2 is the customer default flag.
                ' intAllowedJournals 0 or 1 limits the list to codes allowed for customers.
                Dim sqlCmd As SqlCommand = New SqlCommand("SELECT strTaxCode + ' - ' + strDescription, strTaxCode, bitDefCustomers FROM tblTaxCodes " _
                                                  & "WHERE intAllowedJournals = 0 OR intAllowedJournals = 1 ORDER BY strTaxCode", cn)
                Using sqlReader As SqlDataReader = sqlCmd.ExecuteReader
                    Dim x As Integer

                    Do While sqlReader.Read
                        ' Add returns the new item's index, and the hidden lists receive items in
                        ' the same order, so index x means the same code in all four combos.
                        x = cboTaxCodeFrom.Items.Add(CStr(sqlReader.Item(0)))
                        cboTaxCodeFromHidden.Items.Add(CStr(sqlReader.Item(1)))
                        cboTaxCodeTo.Items.Add(CStr(sqlReader.Item(0)))
                        cboTaxCodeToHidden.Items.Add(CStr(sqlReader.Item(1)))

                        If CBool(sqlReader.Item(2)) = True Then
                            strInclusiveTaxCode = x
                        End If

                    Loop
                    ' Finally closes the shared connection, ignoring close errors, so each later
                    ' handler can open it again from a known state.
                    sqlReader.Close()

                End Using
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

            ' Setting SelectedIndex raises cboTaxCodeFrom_SelectedIndexChanged, which syncs the
            ' hidden From combo. To is left unselected after the Clear, so OK stays disabled until
            ' the user picks a To code.
            If cboTaxCodeFrom.Items.Count > 0 Then
                cboTaxCodeFrom.SelectedIndex = strInclusiveTaxCode
            End If


            GoodToGo()
        End If
    End Sub

    ''' <summary>
    ''' Vendor mode unchecks and disables freehand quotes, contract billing, delivery methods and
    ''' the inclusive pricelist. The OK loop therefore skips those options, and GoodToGo does not
    ''' count them.
    ''' </summary>
    Private Sub optVendors_CheckedChanged(sender As Object, e As EventArgs) Handles optVendors.CheckedChanged
        If gbModule.Enabled = True Then
            If optVendors.Checked = False Then Exit Sub
            ' The same checkbox covers delivery advices or GRVs depending on the module; in both
            ' cases it sends option 2.
            chkOpenDAGRV.Text = "Open GRV's"
            chkOpenDAGRV.Tag = chkOpenDAGRV.Text
            chkMasterfile.Checked = True
            chkOpenDAGRV.Checked = True
            chkOpenOrders.Checked = True
            chkOpenQuotes.Checked = True
            chkOpenFHQ.Checked = False
            chkOpenFHQ.Enabled = False
            chkContractBilling.Checked = False
            chkContractBilling.Enabled = False
            chkWithholdingTax.Checked = True
            chkDelMethod.Checked = False
            chkDelMethod.Enabled = False
            chkRecallInvoices.Checked = True
            chkRecallJE.Checked = True
            chkRecallRecPayJnl.Text = "Saved Payment Journals"
            chkRecallRecPayJnl.Tag = chkRecallRecPayJnl.Text
            chkRecallRecPayJnl.Checked = True
            chkPricelistIncl.Checked = False
            chkPricelistIncl.Enabled = False

            ' Index of the last row flagged bitDefVendors, defaulting to 0 as in customer mode.
            Dim strInclusiveTaxCode As Integer = 0

            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                cboTaxCodeFrom.Items.Clear()
                cboTaxCodeFromHidden.Items.Clear()
                cboTaxCodeTo.Items.Clear()
                cboTaxCodeToHidden.Items.Clear()

                ' intAllowedJournals 0 or 2 limits the list to codes allowed for vendors.
                Dim sqlCmd As SqlCommand = New SqlCommand("SELECT strTaxCode + ' - ' + strDescription, strTaxCode, bitDefVendors FROM tblTaxCodes " _
                                                  & "WHERE intAllowedJournals = 0 OR intAllowedJournals = 2 ORDER BY strTaxCode", cn)
                Using sqlReader As SqlDataReader = sqlCmd.ExecuteReader
                    Dim x As Integer

                    Do While sqlReader.Read
                        x = cboTaxCodeFrom.Items.Add(CStr(sqlReader.Item(0)))
                        cboTaxCodeFromHidden.Items.Add(CStr(sqlReader.Item(1)))
                        cboTaxCodeTo.Items.Add(CStr(sqlReader.Item(0)))
                        cboTaxCodeToHidden.Items.Add(CStr(sqlReader.Item(1)))

                        If CBool(sqlReader.Item(2)) = True Then
                            strInclusiveTaxCode = x
                        End If

                    Loop
                    sqlReader.Close()

                End Using
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

            If cboTaxCodeFrom.Items.Count > 0 Then
                cboTaxCodeFrom.SelectedIndex = strInclusiveTaxCode
            End If


            GoodToGo()
        End If
    End Sub

    ''' <summary>
    ''' Runs only while gbTaxCodes is enabled, so index changes made by code while OK_Button_Click
    ''' has the group disabled do not trigger it.
    ''' </summary>
    Private Sub cboTaxCodeFrom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTaxCodeFrom.SelectedIndexChanged
        If gbTaxCodes.Enabled = True Then
            lblStatus.Text = ""
            lblStatus.ForeColor = Color.Black

            ' After a successful update, gbDocuments is still disabled and the captions carry
            ' counts. Picking a new From code restores every caption from its Tag and re-enables
            ' the group for another run.
            If gbDocuments.Enabled = False Then
                chkMasterfile.Text = CStr(chkMasterfile.Tag)
                chkOpenDAGRV.Text = CStr(chkOpenDAGRV.Tag)
                chkOpenOrders.Text = CStr(chkOpenOrders.Tag)
                chkOpenQuotes.Text = CStr(chkOpenQuotes.Tag)
                chkOpenFHQ.Text = CStr(chkOpenFHQ.Tag)
                chkContractBilling.Text = CStr(chkContractBilling.Tag)
                chkWithholdingTax.Text = CStr(chkWithholdingTax.Tag)
                chkDelMethod.Text = CStr(chkDelMethod.Tag)
                chkRecallInvoices.Text = CStr(chkRecallInvoices.Tag)
                chkRecallJE.Text = CStr(chkRecallJE.Tag)
                chkRecallRecPayJnl.Text = CStr(chkRecallRecPayJnl.Tag)
                chkPricelistIncl.Text = CStr(chkPricelistIncl.Tag)
                gbDocuments.Enabled = True
            End If

            ' Keeps the hidden combo on the same index, so its Text yields the bare code used as
            ' @SQTaxCodeFrom.
            cboTaxCodeFromHidden.SelectedIndex = cboTaxCodeFrom.SelectedIndex

            GoodToGo()
        End If
    End Sub

    Private Sub cboTaxCodeTo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTaxCodeTo.SelectedIndexChanged
        If gbTaxCodes.Enabled = True Then
            cboTaxCodeToHidden.SelectedIndex = cboTaxCodeTo.SelectedIndex
            GoodToGo()
        End If
    End Sub

    ''' <summary>
    ''' Enables OK only when both combos have a selection and at least one document box is ticked.
    ''' Any exception while checking leaves OK disabled.
    ''' </summary>
    Private Sub GoodToGo()
        Try
            ' Maximum 0 empties the progress bar whenever the selection is re-evaluated.
            proStatusBar.Maximum = 0

            If cboTaxCodeFrom.SelectedIndex = -1 Then
                OK_Button.Enabled = False
                Exit Sub
            End If

            If cboTaxCodeTo.SelectedIndex = -1 Then
                OK_Button.Enabled = False
                Exit Sub
            End If

            ' Boxes disabled in vendor mode are also unchecked there, so they never make this test
            ' pass.
            If chkMasterfile.Checked = False And chkOpenDAGRV.Checked = False _
                And chkOpenOrders.Checked = False And chkOpenQuotes.Checked = False _
                And chkOpenFHQ.Checked = False And chkContractBilling.Checked = False _
                And chkWithholdingTax.Checked = False And chkDelMethod.Checked = False _
                And chkRecallInvoices.Checked = False And chkRecallJE.Checked = False _
                And chkRecallRecPayJnl.Checked = False And chkPricelistIncl.Checked = False Then
                OK_Button.Enabled = False
                Exit Sub
            End If
        Catch
            OK_Button.Enabled = False
            Exit Sub
        End Try

        OK_Button.Enabled = True
    End Sub

    ''' <summary>
    ''' One handler serves all twelve document boxes, so ticking or unticking any of them
    ''' re-evaluates OK.
    ''' </summary>
    Private Sub chk_CheckedChanged(sender As Object, e As EventArgs) Handles chkDelMethod.CheckedChanged, chkMasterfile.CheckedChanged, chkOpenDAGRV.CheckedChanged, chkOpenOrders.CheckedChanged, chkOpenQuotes.CheckedChanged, chkOpenFHQ.CheckedChanged, chkContractBilling.CheckedChanged, chkPricelistIncl.CheckedChanged, chkWithholdingTax.CheckedChanged, chkRecallInvoices.CheckedChanged, chkRecallJE.CheckedChanged, chkRecallRecPayJnl.CheckedChanged
        GoodToGo()
    End Sub

#End Region

    ''' <summary>
    ''' Works in two phases: a validation pass that opens and closes cn, then the update pass inside
    ''' a transaction. Controls are disabled first so nothing changes while either phase runs.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        OK_Button.Enabled = False
        Cancel_Button.Enabled = False
        gbModule.Enabled = False
        gbTaxCodes.Enabled = False
        gbDocuments.Enabled = False
        lblStatus.Text = "Validating ..."
        ' DoEvents lets the status label repaint before the blocking database calls.
        Application.DoEvents()

        Try
            proStatusBar.Maximum = 100
            Application.DoEvents()

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Both combos are built from the same query, so equal indexes mean the same tax code.
            If cboTaxCodeFrom.SelectedIndex = cboTaxCodeTo.SelectedIndex Then
                proStatusBar.Maximum = 0
                Throw New Global.NorreLio.Palladium.Common.Settings.InvalidUserOperationException("To Tax Code cannot be the same as From Tax Code.")
            End If

            ' If tblTaxCodeExt has no row for the code, ExecuteScalar returns Nothing and CBool
            ' gives False, so the code counts as non-inclusive.
            Dim sqlCmd As SqlCommand = New SqlCommand("SELECT bitIncluded FROM tblTaxCodeExt WHERE strTaxCode = @SQTaxCode", cn)
            sqlCmd.Parameters.AddWithValue("@SQTaxCode", cboTaxCodeFromHidden.Text)
            Dim blnTaxCodeFromInclusive As Boolean = CBool(sqlCmd.ExecuteScalar)

            Dim sqlCmd2 As SqlCommand = New SqlCommand("SELECT bitIncluded FROM tblTaxCodeExt WHERE strTaxCode = @SQTaxCode", cn)
            sqlCmd2.Parameters.AddWithValue("@SQTaxCode", cboTaxCodeToHidden.Text)
            Dim blnTaxCodeToInclusive As Boolean = CBool(sqlCmd2.ExecuteScalar)

            ' Both codes must agree on inclusive pricing. For example, an inclusive From with an
            ' exclusive To is rejected, and so is the reverse.
            If blnTaxCodeFromInclusive = True Then
                If blnTaxCodeToInclusive = False Then
                    proStatusBar.Maximum = 0
                    Throw New Global.NorreLio.Palladium.Common.Settings.InvalidUserOperationException("To Tax Code needs to contain an Inclusive Price Tax Code.")
                End If
            Else
                If blnTaxCodeToInclusive = True Then
                    proStatusBar.Maximum = 0
                    Throw New Global.NorreLio.Palladium.Common.Settings.InvalidUserOperationException("From Tax Code needs to contain an Inclusive Price Tax Code.")
                End If
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' gbTaxCodes is still disabled here, so clearing To does not reach
            ' cboTaxCodeTo_SelectedIndexChanged. The GoodToGo call below then sees -1 and keeps OK
            ' off until a new To code is chosen.
            cboTaxCodeTo.SelectedIndex = -1
            lblStatus.Text = ""
            proStatusBar.Maximum = 0
            gbModule.Enabled = True
            gbTaxCodes.Enabled = True
            gbDocuments.Enabled = True
            GoodToGo()
            Cancel_Button.Enabled = True
            ' Exit Sub skips the update phase; the Finally block still closes cn first.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' Declared outside the Try so the Catch can roll back whatever was started.
        Dim sqlTrans As SqlTransaction = Nothing

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' All twelve updates share this transaction, so they commit together or are rolled
            ' back together.
            sqlTrans = cn.BeginTransaction

            Dim intSQModule As Integer = 0

            Dim strModuleName As String = ""
            ' @SQModule is 1 for customers and 2 for vendors, matching the allowed-journal filters
            ' used when the lists were filled.
            If optCustomers.Checked = True Then
                intSQModule = 1
                strModuleName = PL_NameCustomer
            Else
                intSQModule = 2
                strModuleName = PL_NameVendors
            End If

            lblStatus.Text = "Generating " & strModuleName & " List ... "
            Application.DoEvents()

            Dim sqlCmd As SqlCommand = New SqlCommand("prTaxCode_Update", cn, sqlTrans)
            sqlCmd.CommandType = CommandType.StoredProcedure
            ' The timeout comes from the global report timeout, since one procedure call may
            ' rewrite many rows.
            sqlCmd.CommandTimeout = PL_ReportTimeout

            Dim t As Integer
            ' Each pass t sends the same number as @SQOption, so the updates run in a fixed order
            ' from master file (1) to inclusive pricelist (12), skipping unticked boxes.
            For t = 1 To 12
                Dim lngCtr As Long = 0

                ' Parameters are rebuilt every pass so the previous pass's @SQOption is not
                ' carried over or duplicated.
                sqlCmd.Parameters.Clear()

                sqlCmd.Parameters.AddWithValue("@SQModule", intSQModule)
                sqlCmd.Parameters.AddWithValue("@SQTaxCodeFrom", cboTaxCodeFromHidden.Text)
                sqlCmd.Parameters.AddWithValue("@SQTaxCodeTo", cboTaxCodeToHidden.Text)

                Select Case t
                    Case 1      'Master File
                        If chkMasterfile.Checked = True Then
                            lblStatus.Text = String.Format("Updating {0} ...", chkMasterfile.Tag)
                            Application.DoEvents()

                            sqlCmd.Parameters.AddWithValue("@SQOption", 1)
                            ' The scalar the procedure returns is shown as a count; if the
                            ' procedure returns no result, CLng(Nothing) yields 0.
                            lngCtr = CLng(sqlCmd.ExecuteScalar)

                            ' Built from Tag rather than Text, so a repeated run shows e.g. "Open
                            ' Orders (12)" instead of stacking suffixes.
                            chkMasterfile.Text = String.Format("{0} ({1})", chkMasterfile.Tag, lngCtr)
                        End If
                    Case 2      'Delivery Advice
                        If chkOpenDAGRV.Checked = True Then
                            lblStatus.Text = String.Format("Updating {0} ...", chkOpenDAGRV.Tag)
                            Application.DoEvents()

                            sqlCmd.Parameters.AddWithValue("@SQOption", 2)
                            lngCtr = CLng(sqlCmd.ExecuteScalar)

                            chkOpenDAGRV.Text = String.Format("{0} ({1})", chkOpenDAGRV.Tag, lngCtr)
                        End If
                    Case 3      'Sales Order
                        If chkOpenOrders.Checked = True Then
                            lblStatus.Text = String.Format("Updating {0} ...", chkOpenOrders.Tag)
                            Application.DoEvents()

                            sqlCmd.Parameters.AddWithValue("@SQOption", 3)
                            lngCtr = CLng(sqlCmd.ExecuteScalar)

                            chkOpenOrders.Text = String.Format("{0} ({1})", chkOpenOrders.Tag, lngCtr)
                        End If
                    Case 4      'Sales Quotes
                        If chkOpenQuotes.Checked = True Then
                            lblStatus.Text = String.Format("Updating {0} ...", chkOpenQuotes.Tag)
                            Application.DoEvents()

                            sqlCmd.Parameters.AddWithValue("@SQOption", 4)
                            lngCtr = CLng(sqlCmd.ExecuteScalar)

                            chkOpenQuotes.Text = String.Format("{0} ({1})", chkOpenQuotes.Tag, lngCtr)
                        End If
                    Case 5      'Freehand Quote
                        If chkOpenFHQ.Checked = True Then
                            lblStatus.Text = String.Format("Updating {0} ...", chkOpenFHQ.Tag)
                            Application.DoEvents()

                            sqlCmd.Parameters.AddWithValue("@SQOption", 5)
                            lngCtr = CLng(sqlCmd.ExecuteScalar)

                            chkOpenFHQ.Text = String.Format("{0} ({1})", chkOpenFHQ.Tag, lngCtr)
                        End If
                    Case 6      'Contract Billing
                        If chkContractBilling.Checked = True Then
                            lblStatus.Text = String.Format("Updating {0} ...", chkContractBilling.Tag)
                            Application.DoEvents()

                            sqlCmd.Parameters.AddWithValue("@SQOption", 6)
                            lngCtr = CLng(sqlCmd.ExecuteScalar)

                            chkContractBilling.Text = String.Format("{0} ({1})", chkContractBilling.Tag, lngCtr)
                        End If
                    Case 7      'Withholding Tax
                        If chkWithholdingTax.Checked = True Then
                            lblStatus.Text = String.Format("Updating {0} ...", chkWithholdingTax.Tag)
                            Application.DoEvents()

                            sqlCmd.Parameters.AddWithValue("@SQOption", 7)
                            lngCtr = CLng(sqlCmd.ExecuteScalar)

                            chkWithholdingTax.Text = String.Format("{0} ({1})", chkWithholdingTax.Tag, lngCtr)
                        End If
                    Case 8      'Warehouse Delivery Methods
                        If chkDelMethod.Checked = True Then
                            lblStatus.Text = String.Format("Updating {0} ...", chkDelMethod.Tag)
                            Application.DoEvents()

                            sqlCmd.Parameters.AddWithValue("@SQOption", 8)
                            lngCtr = CLng(sqlCmd.ExecuteScalar)

                            chkDelMethod.Text = String.Format("{0} ({1})", chkDelMethod.Tag, lngCtr)
                        End If
                    Case 9      'Saved Invoices
                        If chkRecallInvoices.Checked = True Then
                            lblStatus.Text = String.Format("Updating {0} ...", chkRecallInvoices.Tag)
                            Application.DoEvents()

                            sqlCmd.Parameters.AddWithValue("@SQOption", 9)
                            lngCtr = CLng(sqlCmd.ExecuteScalar)

                            chkRecallInvoices.Text = String.Format("{0} ({1})", chkRecallInvoices.Tag, lngCtr)
                        End If
                    Case 10     'Saved Journals
                        If chkRecallJE.Checked = True Then
                            lblStatus.Text = String.Format("Updating {0} ...", chkRecallJE.Tag)
                            Application.DoEvents()

                            sqlCmd.Parameters.AddWithValue("@SQOption", 10)
                            lngCtr = CLng(sqlCmd.ExecuteScalar)

                            chkRecallJE.Text = String.Format("{0} ({1})", chkRecallJE.Tag, lngCtr)
                        End If
                    Case 11     'Saved Payment / Receipt Journals
                        If chkRecallRecPayJnl.Checked = True Then
                            lblStatus.Text = String.Format("Updating {0} ...", chkRecallRecPayJnl.Tag)
                            Application.DoEvents()

                            sqlCmd.Parameters.AddWithValue("@SQOption", 11)
                            lngCtr = CLng(sqlCmd.ExecuteScalar)

                            chkRecallRecPayJnl.Text = String.Format("{0} ({1})", chkRecallRecPayJnl.Tag, lngCtr)
                        End If
                    Case 12     'Tax Inclusive Pricelist
                        If chkPricelistIncl.Checked = True Then
                            lblStatus.Text = String.Format("Updating {0} ...", chkPricelistIncl.Tag)
                            Application.DoEvents()

                            sqlCmd.Parameters.AddWithValue("@SQOption", 12)
                            lngCtr = CLng(sqlCmd.ExecuteScalar)

                            chkPricelistIncl.Text = String.Format("{0} ({1})", chkPricelistIncl.Tag, lngCtr)
                        End If

                End Select

            Next

            ' Committed only after every ticked option has run without an exception.
            sqlTrans.Commit()
            ' OK is turned off after success, and gbDocuments stays disabled because the Finally
            ' block does not re-enable it, which keeps the count captions on screen.
            OK_Button.Enabled = False
            lblStatus.ForeColor = Color.Blue
            lblStatus.Text = "Tax Code Global Update Completed Successfully"

        Catch ex As Exception
            Try
                ' sqlTrans is Nothing if opening cn or BeginTransaction failed. Rollback errors
                ' are swallowed so the dialog still reports the original exception.
                If sqlTrans IsNot Nothing Then sqlTrans.Rollback()
            Catch
            End Try

            ErrorDialog.Show(ex, Me, False)
            ' On failure the document boxes and OK are re-enabled so the user can adjust the
            ' selection and retry.
            gbDocuments.Enabled = True
            OK_Button.Enabled = True
            lblStatus.Text = ""
        Finally
            ' Runs after success or failure: clears the progress bar and unlocks the module and
            ' tax code groups.
            proStatusBar.Maximum = 0
            gbModule.Enabled = True
            gbTaxCodes.Enabled = True
            Cancel_Button.Enabled = True

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

End Class
End Namespace
