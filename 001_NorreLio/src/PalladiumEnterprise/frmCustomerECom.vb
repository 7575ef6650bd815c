' A dialog for linking eCommerce customers: each row of the flxLinkedCustomers grid is marked
' linked in column 0 and gets default account settings in columns 3 to 8. Load fills the term,
' department, tax code, currency, pricelist and category combo boxes from the database and picks
' their default entries. Ticking a row, or the Apply To All box, copies the current combo values
' into every targeted row, and unticking a row clears them. OK asks for confirmation while any row
' is still unticked, and the Tag value "Closing" stops grid edits from being processed once the
' form starts closing.
Namespace NorreLio.PalladiumEnterprise
Public Class frmCustomerECom

    ''' <summary>
    ''' FlxAfterEdit reads this marker so that grid edits arriving while the form closes are
    ''' ignored.
    ''' </summary>
    Private Sub frmCustomerECom_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Tag = "Closing"
    End Sub

    Private Sub frmCustomerECom_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both captions use the configured customer name, so the wording follows whatever
        ' PL_NameCustomer holds.
        Me.Text = "eCommerce Linked " & mSystemVariables.PL_NameCustomer & "s"
        chkApplyAll.Text = "Apply To All Missing Linked " & mSystemVariables.PL_NameCustomer & "s"

        Dim iDPI As Integer

        Try
            ' The shared connection is opened only if it is not already open, and the Finally
            ' block closes it again whatever happens.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            Dim cmdCategories As New SqlClient.SqlCommand("SELECT strCustCategory FROM tblCustomerCat WHERE bitInactive = 0 ORDER BY strCustCategory", mSystemVariables.cn)
            Dim DDef As Boolean

            Using drdCategories As SqlClient.SqlDataReader = cmdCategories.ExecuteReader
                Do While drdCategories.Read
                    cboCategory.Items.Add(CStr(drdCategories(0)))
                Loop

                drdCategories.Close()
            End Using

            ' A single active category is selected automatically, which saves a selection that the
            ' row validation would otherwise demand.
            If cboCategory.Items.Count = 1 Then
                cboCategory.SelectedIndex = 0
            End If

            ' cboTaxCode shows "code - description" while cboTaxCodeHidden holds the bare code at
            ' the same index, so the two lists must be filled in step for FlxAfterEdit to map a
            ' selection back to its code.
            Dim cmdTaxCodes As New SqlClient.SqlCommand("SELECT strTaxCode + ' - ' + strDescription, strTaxCode, bitDefCustomers FROM tblTaxCodes WHERE intAllowedJournals = 0 OR intAllowedJournals = 1 ORDER BY strTaxCode", mSystemVariables.cn)

            Using drdTaxCodes As SqlClient.SqlDataReader = cmdTaxCodes.ExecuteReader
                Do While drdTaxCodes.Read
                    Dim intThisItem As Integer = cboTaxCode.Items.Add(CStr(drdTaxCodes(0)))
                    cboTaxCodeHidden.Items.Add(CStr(drdTaxCodes(1)))
                    ' Each row flagged as the customer default moves the selection, so if several
                    ' are flagged the last one read wins.
                    If drdTaxCodes(2) Then
                        cboTaxCode.SelectedIndex = intThisItem
                    End If
                Loop

                drdTaxCodes.Close()
            End Using
            ' With no flagged default, the first tax code is used, so a selection exists whenever
            ' any tax code is loaded.
            If cboTaxCode.SelectedIndex < 0 And cboTaxCode.Items.Count > 0 Then cboTaxCode.SelectedIndex = 0

            ' The query has no ORDER BY, so terms appear in the order the server returns them, and
            ' with no default flagged no term is selected.
            Dim cmdTerms As New SqlClient.SqlCommand("SELECT strTerm, bitDefCustomers FROM tblTerms WHERE (intAllowedIn = 0 OR intAllowedIn = 2)", mSystemVariables.cn)

            Using drdTerms As SqlClient.SqlDataReader = cmdTerms.ExecuteReader
                Do While drdTerms.Read
                    Dim intListCount As Integer = cboTerms.Items.Add(CStr(drdTerms(0)))
                    If drdTerms(1) Then
                        cboTerms.SelectedIndex = intListCount
                    End If
                Loop

                drdTerms.Close()
            End Using

            ' cboCurrency shows names and cboCurrencyCodes holds codes at matching indexes, both
            ' sorted by name and both pointed at the home currency row.
            Dim cmdCurrency As New SqlClient.SqlCommand("SELECT strCurrency, strCurrName, bitHome FROM tblCurrency ORDER BY strCurrName", mSystemVariables.cn)
            Using drdCurrency As SqlClient.SqlDataReader = cmdCurrency.ExecuteReader
                Do While drdCurrency.Read
                    Dim intListCount As Integer = cboCurrency.Items.Add(CStr(drdCurrency(1)))
                    cboCurrencyCodes.Items.Add(CStr(drdCurrency(0)))
                    If drdCurrency(2) Then
                        cboCurrency.SelectedIndex = intListCount
                        cboCurrencyCodes.SelectedIndex = intListCount
                    End If
                Loop
                drdCurrency.Close()
            End Using
            cboCurrencyCodes.Enabled = mSystemVariables.PL_MulticurrencyEnabled
            ' The code list is then reselected by exact match on the home currency code; if that
            ' code is not in the list the index becomes -1 and nothing is selected.
            cboCurrencyCodes.SelectedIndex = cboCurrencyCodes.FindStringExact(mSystemVariables.PL_HomeCurrencyCode)

            DDef = False
            ' Every row of tblCoOpts is read and the last value wins, so DDef stays False when the
            ' table is empty.
            Dim cmdDep As New SqlClient.SqlCommand("SELECT bitARDefDept FROM tblCoOpts", mSystemVariables.cn)
            Using drdDep As SqlClient.SqlDataReader = cmdDep.ExecuteReader
                Do While drdDep.Read()
                    DDef = drdDep(0)
                Loop
                drdDep.Close()
            End Using

            ' "- None -" is always index 0, which is why department searches start at 1 and index
            ' 0 is written as an empty department.
            cboDepartment.Items.Add("- None -")
            cboDepartment.SelectedIndex = 0

            Dim cmdDepartments As New SqlClient.SqlCommand("SELECT intDept, strDesc FROM tblDepartments WHERE bitInactive = 0", mSystemVariables.cn)
            Using drdDepartments As SqlClient.SqlDataReader = cmdDepartments.ExecuteReader
                Do While drdDepartments.Read()
                    cboDepartment.Items.Add(CStr(drdDepartments(0)) & " " & CStr(drdDepartments(1)))
                Loop
                drdDepartments.Close()
            End Using

            cboDepartment.Enabled = mSystemVariables.PL_DepartmentsEnabled
            ' The user's default department is picked only when departments are enabled and the
            ' company option is on, and a value that CInt cannot convert raises an error that ends
            ' in the Catch block.
            If mSystemVariables.PL_DepartmentsEnabled And DDef Then
                If mSystemVariables.PL_oCurrentUser.ARDefaultDepartment.Length > 0 Then
                    For cl As Integer = 1 To cboDepartment.Items.Count - 1
                        ' The department number is taken from the entry text up to the first
                        ' space, the same parse used when column 4 is filled.
                        If CInt(Split(CStr(cboDepartment.Items.Item(cl)), " ")(0)) = CInt(mSystemVariables.PL_oCurrentUser.ARDefaultDepartment) Then
                            cboDepartment.SelectedIndex = cl
                        End If
                    Next
                Else
                    cboDepartment.SelectedIndex = 0
                End If
            End If

            Dim cmdPricelist As New SqlClient.SqlCommand("SELECT strPricelist FROM tblPriceData ORDER BY strPricelist", mSystemVariables.cn)
            Using drdPricelist As SqlClient.SqlDataReader = cmdPricelist.ExecuteReader
                Do While drdPricelist.Read
                    cboPricelist.Items.Add(CStr(drdPricelist(0)))
                Loop
                drdPricelist.Close()
            End Using

            ' FindStringExact gives -1 when "REGULAR" is not present, leaving no pricelist
            ' selected until the user picks one.
            cboPricelist.SelectedIndex = cboPricelist.FindStringExact("REGULAR")

        Catch ex As Exception
            ' Exit Sub still runs the Finally block, but it skips the DPI font adjustment below.
            Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub

        Finally
            Try
                ' Errors raised while closing are swallowed so they cannot hide the result of the
                ' load.
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

        Using grfScreen As Graphics = Me.CreateGraphics
            iDPI = grfScreen.DpiX
            Dim iDPIy As Integer = grfScreen.DpiY
        End Using

        ' Only horizontal DPI strictly between 100 and 125 triggers the resize, e.g. 120 does,
        ' while 96 and 144 do not.
        If iDPI > 100 And iDPI < 125 Then
            Dim ProcessedControls As List(Of String) = New List(Of String)
            Dim field As New FontResize()
            ' Change Form Font sizes
            FontResize.ChangeFontSize(Me, ProcessedControls)
        End If

    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Any answer except Yes keeps the dialog open, and an error inside CheckMappingComplete
        ' also counts as incomplete and shows this prompt.
        If Not CheckMappingComplete() Then
            If MessageBox.Show("There are missing " & mSystemVariables.PL_NameCustomer & " Links, and will be ignored while saving." & vbCrLf & vbCrLf & mSystemVariables.PL_MessageDisplay, Application.ProductName,
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub flxItemVendors_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxLinkedCustomers.AfterEdit
        FlxAfterEdit(e.Col, e.Row)
    End Sub

    Friend Function FlxAfterEdit(Col As Integer, Row As Integer) As Boolean
        ' Once FormClosing has set the Tag, edits committed during closing make no changes to the
        ' row.
        If Not Me.Tag = "Closing" Then
            Try
                If Col = 0 Then
                    ' Only column 0, the link tick, is acted on, and unticking clears all six
                    ' settings columns of that row.
                    If Not CBool(flxLinkedCustomers.Item(Row, Col)) Then
                        flxLinkedCustomers.Item(Row, 3) = ""
                        flxLinkedCustomers.Item(Row, 4) = ""
                        flxLinkedCustomers.Item(Row, 5) = ""
                        flxLinkedCustomers.Item(Row, 6) = ""
                        flxLinkedCustomers.Item(Row, 7) = ""
                        flxLinkedCustomers.Item(Row, 8) = ""
                    Else
                        ' Each failed check leaves the row ticked but with its settings columns
                        ' unchanged, so the user must untick and tick again after picking a value.
                        If cboTerms.SelectedIndex < 0 Then
                            MessageBox.Show("Please enter a Payment Term to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Try
                        End If
                        If cboDepartment.Enabled And cboDepartment.SelectedIndex < 0 Then
                            MessageBox.Show("Please enter a Department to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Try
                        End If
                        If cboTaxCode.SelectedIndex < 0 Then
                            MessageBox.Show("Please enter a Default Tax Code to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Try
                        End If
                        If cboCurrencyCodes.Enabled And cboCurrencyCodes.SelectedIndex < 0 Then
                            MessageBox.Show("Please enter a Currency to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Try
                        End If
                        If cboPricelist.SelectedIndex < 0 Then
                            MessageBox.Show("Please enter a Pricelist to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Try
                        End If
                        If cboCategory.SelectedIndex < 0 Then
                            MessageBox.Show("Please enter a Category to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Try
                        End If

                        ' Columns 3 to 8 receive terms, department number, tax code, currency
                        ' code, pricelist and category, in that order, the same layout chkApplyAll
                        ' uses.
                        flxLinkedCustomers.Item(Row, 3) = cboTerms.Text
                        If cboDepartment.SelectedIndex = 0 Or Not cboDepartment.Enabled Then
                            flxLinkedCustomers.Item(Row, 4) = ""
                        Else
                            ' The department number is the text before the first space, e.g. "12
                            ' Sales" is stored as 12.
                            flxLinkedCustomers.Item(Row, 4) = CInt(Split(cboDepartment.Text, " ")(0))
                        End If
                        If cboTaxCode.SelectedIndex < 0 Then
                            flxLinkedCustomers.Item(Row, 5) = ""
                        Else
                            ' The hidden list at the same index supplies the bare tax code, e.g. a
                            ' displayed "S - Standard" would store "S".
                            Dim strTaxCode As String = cboTaxCodeHidden.Items.Item(cboTaxCode.SelectedIndex)
                            flxLinkedCustomers.Item(Row, 5) = strTaxCode
                        End If
                        flxLinkedCustomers.Item(Row, 6) = cboCurrencyCodes.Text
                        flxLinkedCustomers.Item(Row, 7) = cboPricelist.Text
                        flxLinkedCustomers.Item(Row, 8) = cboCategory.Text

                    End If
                End If

            Catch ex As Exception
                Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
            End Try
        End If
    End Function

    Private Function CheckMappingComplete() As Boolean
        Try
            ' Rows are checked from index 1, and the first row whose column 0 converts to False
            ' makes the whole mapping incomplete.
            For lvlLCv1 As Integer = 1 To flxLinkedCustomers.Rows.Count - 1
                If Not CBool(flxLinkedCustomers.Item(lvlLCv1, 0)) Then
                    Return False
                End If
            Next
            Return True

        Catch ex As Exception
            Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Return False
        End Try
    End Function

    Private Sub chkApplyAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkApplyAll.CheckedChanged
        Try
            ' Disable the Apply All button until all changes are made. 
            chkApplyAll.Enabled = False
            ' When a check fails the box stays disabled, and only a change in one of the combos
            ' handled by cbo_SelectedIndexChanged enables it again.
            If cboTerms.SelectedIndex < 0 Then
                MessageBox.Show("Please enter a Payment Term to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If cboDepartment.Enabled And cboDepartment.SelectedIndex < 0 Then
                MessageBox.Show("Please enter a Department to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If cboTaxCode.SelectedIndex < 0 Then
                MessageBox.Show("Please enter a Default Tax Code to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If cboCurrencyCodes.Enabled And cboCurrencyCodes.SelectedIndex < 0 Then
                MessageBox.Show("Please enter a Currency to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If cboPricelist.SelectedIndex < 0 Then
                MessageBox.Show("Please enter a Pricelist to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If cboCategory.SelectedIndex < 0 Then
                MessageBox.Show("Please enter a Category to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Only unticked rows are ticked and filled, so rows that are already linked keep the
            ' settings they were given.
            For lvlLCv1 As Integer = 1 To flxLinkedCustomers.Rows.Count - 1
                If Not CBool(flxLinkedCustomers.Item(lvlLCv1, 0)) Then
                    flxLinkedCustomers.Item(lvlLCv1, 0) = True
                    flxLinkedCustomers.Item(lvlLCv1, 3) = cboTerms.Text
                    If cboDepartment.SelectedIndex = 0 Or Not cboDepartment.Enabled Then
                        flxLinkedCustomers.Item(lvlLCv1, 4) = ""
                    Else
                        flxLinkedCustomers.Item(lvlLCv1, 4) = CInt(Split(cboDepartment.Text, " ")(0))
                    End If
                    If cboTaxCode.SelectedIndex < 0 Then
                        flxLinkedCustomers.Item(lvlLCv1, 5) = ""
                    Else
                        Dim strTaxCode As String = cboTaxCodeHidden.Items.Item(cboTaxCode.SelectedIndex)
                        flxLinkedCustomers.Item(lvlLCv1, 5) = strTaxCode
                    End If
                    flxLinkedCustomers.Item(lvlLCv1, 6) = cboCurrencyCodes.Text
                    flxLinkedCustomers.Item(lvlLCv1, 7) = cboPricelist.Text
                    flxLinkedCustomers.Item(lvlLCv1, 8) = cboCategory.Text
                End If
            Next

        Catch ex As Exception
            Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    ''' <summary>
    ''' The currency combo is not among these handlers, so changing only the currency does not
    ''' enable Apply To All again.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPricelist.SelectedIndexChanged, cboTerms.SelectedIndexChanged, cboDepartment.SelectedIndexChanged, cboCategory.SelectedIndexChanged, cboTaxCode.SelectedIndexChanged
        chkApplyAll.Enabled = True
    End Sub

    Private Sub cmdCategory_Click(sender As Object, e As EventArgs) Handles cmdCategory.Click
        Dim frmCustCategory As New frmCustomerCats
        Dim strCurrentCategory As String = ""

        ' The category is remembered by text because the list is rebuilt after the maintenance
        ' dialog closes.
        If cboCategory.SelectedIndex >= 0 Then
            strCurrentCategory = cboCategory.Text
        End If

        frmCustCategory.ShowDialog(Me)

        'Reload categories
        cboCategory.Items.Clear()

        ' Only list items whose ImageIndex is 0 are added back, so categories shown with any other
        ' image drop out of the combo.
        For Each mySovItem As ListViewItem In frmCustCategory.lvwCategories.Items
            If mySovItem.ImageIndex = 0 Then
                cboCategory.Items.Add(mySovItem.Text)
            End If
        Next

        'Now reselect category if there was one
        If Len(strCurrentCategory) > 0 Then
            ' If the remembered category is no longer listed, FindStringExact returns -1 and the
            ' combo is left without a selection.
            cboCategory.SelectedIndex = cboCategory.FindStringExact(strCurrentCategory)
        End If

        ' A form shown with ShowDialog is not disposed on close, which is what allows its list
        ' view to be read above, so it is disposed here.
        frmCustCategory.Dispose()

    End Sub

End Class
End Namespace
