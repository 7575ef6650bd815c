' Sets up a vendor maintenance form and keeps it valid and filled in while the user edits it. On
' load it relabels controls with configurable naming terms, reads optional-field captions and
' mandatory flags from tblOptFields, and reads the vendor-number convention and accounts-payable
' options from tblCoOpts into form-level fields. When a new vendor's name is typed, the
' text-changed handler uses those convention fields to build a vendor number through
' GeneratedVendNumber. That function reads the highest matching number in tblVendors and then
' counts upward until it finds an unused one. The shared connection cn is opened when needed and
' closed in Finally blocks, and most handlers finish by calling GoodToGo to re-check the form.
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports System.Linq
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.BusinessService.ServiceTypes
Imports System.Collections.Generic
Imports Palladium.ViewModels

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmVendor
    Inherits System.Windows.Forms.Form

#Region "Variables"

    'Declaring variables to get the naming convention from SQL and contain it in these variables
#End Region

#Region "Controls"
#End Region

    Private Sub frmVendor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Spell checking is set up only when a dictionary mode other than None is configured;
            ' any failure here is swallowed so the rest of the load still runs.
            If mSysVariables.PL_CurrentSpellCheckDictionary <> mEnums.PL_SpellCheckMode.None Then
                C1SpellChecker1.SetActiveSpellChecking(Me.txtNotes, True)
                C1SpellChecker1.MainDictionary.FileName = Application.StartupPath & "\" & mSysFunctions.GetCurrentDictionaryFileName()
                C1SpellChecker1.UserDictionary.FileName = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData) & "\" & "CustomDict.dct"
            End If
        Catch
        End Try
        ' Captions are built from configurable naming terms, so if PL_NameVendors held "Supplier",
        ' chkInactive would read "Inactive Supplier".
        lblCoReg.Text = PL_NameBusinessNo & ":"
        Me.chkInactive.Text = "Inactive " & PL_NameVendors
        Me.lblDelMethod.Text = "Documents for this " & PL_NameVendors
        Me.GroupBox4.Text = PL_NameVendors & " Type"
        Me.TabPage1.Text = PL_NameVendors & " Information"
        Me.Label20.Text = PL_NameVendors & " Since:"
        Me.lblCustomerName.Text = PL_NameCustomer & " Name:"
        Me.lblCustomerPassword.Text = PL_NameCustomer & " Password:"
        Me.chkLinkedCustomers.Text = "Linked " & PL_NameCustomer & "s"
        Me.chkSyncCust.Text = "Enable " & PL_NameCustomer & " Sync"
        Me.gbxCustDetails.Text = PL_NameCustomer & " Details"

        ' Grid columns are addressed by fixed index (3, 4, 6 here and 7, 8 in the currency
        ' handler), so reordering the grid's columns means updating these indices.
        flxItemVendors.Cols(3).Caption = PL_NameVendors & " Item Code"
        flxItemVendors.Cols(4).Caption = PL_NameVendors & " Item Description"
        flxItemVendors.Cols(6).Caption = PL_NameVendors & " Price"
        btnVendorPrices.Text = "Import " & PL_NameVendors & " Prices"
        gbxInvWorkflow.Text = "Create " & PL_NameVendors & " Invoice Methods"

        ' The connection opened here stays open through the optional-field queries below and is
        ' closed only in the Finally of the next Try block.
        If cn.State <> ConnectionState.Open Then
            cn.Open()
        End If
        ' ISNULL turns a NULL custom label into an empty string; if no row matches at all,
        ' ExecuteScalar gives Nothing and the caption becomes just " Account".
        Dim DefAC As New SqlClient.SqlCommand("SELECT ISNULL(strCustomLabel,'') FROM tblAccountClass WHERE strDefaultLabel = 'Accounts Payable'", cn)
        grpAccPayables.Text = DefAC.ExecuteScalar & " Account"

        gbxBuyer.Text = PL_NameBuyer

        Dim imgBut As System.Drawing.Image
        imgBut = CType(My.Resources.ResourceManager.GetObject("Refresh"), System.Drawing.Image)
        flxItemVendors.CellButtonImage = imgBut

        Me.Text = PL_NameVendors

        Dim intDpiX As Integer
        Try
            ' The dictionary is recreated on every load; if tblOptFields returned more than one
            ' row, the second Add of the same key would throw and jump to the Catch.
            dicMandatoryFields = New Dictionary(Of String, Boolean)
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Columns 0 to 11 are field captions and 12 to 23 are their mandatory flags, so the
            ' caption at index n pairs with the flag at n + 12 in every block below.
            Dim SQLcmd As New SqlCommand("SELECT strPay1, strPay2, strPay3, strPay4, strPay5, " & _
                                         "strPay6, strPay7, strPay8, strPay9, strPay10, " & _
                                         "strPay11, strPay12, bitPay1, bitPay2, bitPay3, " & _
                                         "bitPay4, bitPay5, bitPay6, bitPay7, bitPay8, " & _
                                         "bitPay9, bitPay10, bitPay11, bitPay12 " & _
                                         "FROM tblOptFields", cn)
            Using SQLdrAn As SqlClient.SqlDataReader = SQLcmd.ExecuteReader
                While SQLdrAn.Read
                    ' A blank caption leaves the field's label as designed and adds no dictionary
                    ' entry, so only captioned fields take part in mandatory checks.
                    If Len(CStr(SQLdrAn(0))) > 0 Then
                        lblField1.Text = SQLdrAn.Item(0) & ":"
                        ' Keyed by textbox name with the mandatory flag as value; mandatory fields
                        ' also get the error icon from infoProvider straight away.
                        dicMandatoryFields.Add("txtField1", CType(SQLdrAn.Item(12), Boolean))
                        If CBool(SQLdrAn.Item(12)) = True Then
                            infoProvider.SetError(txtField1, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If

                    If Len(CStr(SQLdrAn(1))) > 0 Then
                        lblField2.Text = SQLdrAn.Item(1) & ":"
                        dicMandatoryFields.Add("txtField2", CType(SQLdrAn.Item(13), Boolean))
                        If CBool(SQLdrAn.Item(13)) = True Then
                            infoProvider.SetError(txtField2, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    If Len(CStr(SQLdrAn(2))) > 0 Then
                        lblField3.Text = SQLdrAn.Item(2) & ":"
                        dicMandatoryFields.Add("txtField3", CType(SQLdrAn.Item(14), Boolean))
                        If CBool(SQLdrAn.Item(14)) = True Then
                            infoProvider.SetError(txtField3, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    If Len(CStr(SQLdrAn(3))) > 0 Then
                        lblField4.Text = SQLdrAn.Item(3) & ":"
                        dicMandatoryFields.Add("txtField4", CType(SQLdrAn.Item(15), Boolean))
                        If CBool(SQLdrAn.Item(15)) = True Then
                            infoProvider.SetError(txtField4, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    If Len(CStr(SQLdrAn(4))) > 0 Then
                        lblField5.Text = SQLdrAn.Item(4) & ":"
                        dicMandatoryFields.Add("txtField5", CType(SQLdrAn.Item(16), Boolean))
                        If CBool(SQLdrAn.Item(16)) = True Then
                            infoProvider.SetError(txtField5, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    If Len(CStr(SQLdrAn(5))) > 0 Then
                        lblField6.Text = SQLdrAn.Item(5) & ":"
                        dicMandatoryFields.Add("txtField6", CType(SQLdrAn.Item(17), Boolean))
                        If CBool(SQLdrAn.Item(17)) = True Then
                            infoProvider.SetError(txtField6, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    If Len(CStr(SQLdrAn(6))) > 0 Then
                        lblField7.Text = SQLdrAn.Item(6) & ":"
                        dicMandatoryFields.Add("txtField7", CType(SQLdrAn.Item(18), Boolean))
                        If CBool(SQLdrAn.Item(18)) = True Then
                            infoProvider.SetError(txtField7, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    If Len(CStr(SQLdrAn(7))) > 0 Then
                        lblField8.Text = SQLdrAn.Item(7) & ":"
                        dicMandatoryFields.Add("txtField8", CType(SQLdrAn.Item(19), Boolean))
                        If CBool(SQLdrAn.Item(19)) = True Then
                            infoProvider.SetError(txtField8, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    If Len(CStr(SQLdrAn(8))) > 0 Then
                        lblField9.Text = SQLdrAn.Item(8) & ":"
                        dicMandatoryFields.Add("txtField9", CType(SQLdrAn.Item(20), Boolean))
                        If CBool(SQLdrAn.Item(20)) = True Then
                            infoProvider.SetError(txtField9, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    If Len(CStr(SQLdrAn(9))) > 0 Then
                        lblField10.Text = SQLdrAn.Item(9) & ":"
                        dicMandatoryFields.Add("txtField10", CType(SQLdrAn.Item(21), Boolean))
                        If CBool(SQLdrAn.Item(21)) = True Then
                            infoProvider.SetError(txtField10, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    If Len(CStr(SQLdrAn(10))) > 0 Then
                        lblField11.Text = SQLdrAn.Item(10) & ":"
                        dicMandatoryFields.Add("txtField11", CType(SQLdrAn.Item(22), Boolean))
                        If CBool(SQLdrAn.Item(22)) = True Then
                            infoProvider.SetError(txtField11, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    If Len(CStr(SQLdrAn(11))) > 0 Then
                        lblField12.Text = SQLdrAn.Item(11) & ":"
                        dicMandatoryFields.Add("txtField12", CType(SQLdrAn.Item(23), Boolean))
                        If CBool(SQLdrAn.Item(23)) = True Then
                            infoProvider.SetError(txtField12, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                End While
                SQLdrAn.Close()
            End Using

            ' Reads the vendor-number convention (segment lengths and character types) used by
            ' GeneratedVendNumber, plus the withholding-tax and control-account flags.
            Dim SQLcmdPay As New SqlCommand("SELECT intPayCodeConvention,intPayCodeConSeg1CharCount,strPayCodeConSeg1CharType,intPayCodeConSeg2CharCount,strPayCodeConSeg2CharType,bitWithholdingTaxAP,bitAllowControlAccAP FROM tblCoOpts", cn)
            Using SQLdrPay As SqlClient.SqlDataReader = SQLcmdPay.ExecuteReader
                While SQLdrPay.Read
                    ' The segment settings are loaded only when the convention value is 1 or 2;
                    ' otherwise the segment fields keep whatever values they already hold.
                    If CInt(SQLdrPay.Item(0)) = 2 Or CInt(SQLdrPay.Item(0)) = 1 Then
                        intVendNameSeg1Count = SQLdrPay.Item(1)
                        strVendNameSeg1Type = SQLdrPay.Item(2)
                        intVendNameSeg2Count = SQLdrPay.Item(3)
                        strVendNameSeg2Type = SQLdrPay.Item(4)
                    End If
                    pnlWithholdTax.Enabled = SQLdrPay.Item(5)
                    ' When per-vendor control accounts are not allowed, both the payables and the
                    ' prepayment account pickers are disabled and a tooltip explains why.
                    If CBool(SQLdrPay.Item(6)) = False Then
                        txtAcctAPc.Enabled = False
                        txtDescAPc.Enabled = False
                        cmdFindAPc.Enabled = False
                        toolTip.SetToolTip(grpAccPayables, "Unique Control Accounts Per Vendor is Currently Disabled")
                        txtAcctPrePayc.Enabled = False
                        txtDescPrePayc.Enabled = False
                        cmdFindPrePayc.Enabled = False
                        toolTip.SetToolTip(grpPrepaymentAcc, "Unique Control Accounts Per Vendor is Currently Disabled")
                    End If
                End While
                SQLdrPay.Close()
            End Using
        Catch exc As Exception
            ' The error is reported without closing the form, and loading continues after the
            ' Finally.
            mSystemVariables.ErrorDialog.Show(exc, Me, False)
        Finally
            ' Closing is wrapped in its own Try so a failure while closing cannot hide the
            ' original error.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        dtpHistoryDate.Value = mSysVariables.dteSessionDate

        ' For an existing vendor, the number as loaded is kept in strVendNameInDB before any
        ' edits, and the file list is refreshed.
        If Not blnIsNew Then
            strVendNameInDB = txtVendorNumber.Text
            RefreshFiles()
        End If

        txtDocPassword.ReadOnly = Not PL_IsVendAttchEmailPassword
        toolTip.SetToolTip(txtDocPassword, "Leaving this Blank will Disable the Password for this " & PL_NameVendors)

        ' Validation runs once after all setup so that button states match the loaded data.
        GoodToGo()

        ' Fonts are resized only when horizontal DPI is strictly between 100 and 125; for example
        ' 120 qualifies, while 96 and 144 do not.
        Using grForm As System.Drawing.Graphics = Me.CreateGraphics()
            intDpiX = CInt(grForm.DpiX)
            Dim intDpiY As Integer = CInt(grForm.DpiY)
        End Using
        If 100 < intDpiX And 125 > intDpiX Then
            Dim lstExclude As New List(Of String)
            Dim objFontResize As New FontResize
            FontResize.ChangeFontSize(Me, lstExclude)
        End If
    End Sub

#Region "Accounts Payable Textboxes"
    ''' <summary>
    ''' If the stripped text is exactly 10 characters, 4165551234 becomes (416) 555-1234; any other
    ''' length leaves the text as typed.
    ''' </summary>
    Private Sub txtPhone_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPhone.Leave
        Dim dblTemp As String = txtPhone.Text
        dblTemp = mSysFunctions.StripCharsFromNumber(dblTemp)
        If Len(dblTemp) = 10 Then
            txtPhone.Text = "(" & Mid(dblTemp, 1, 3) & ") " & Mid(dblTemp, 4, 3) & "-" & Mid(dblTemp, 7, 4)
        End If
    End Sub

    ''' <summary>
    ''' Same 10-character formatting as the phone field, applied to the fax number.
    ''' </summary>
    Private Sub txtFax_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFax.Leave
        Dim dblTemp As String = txtFax.Text
        dblTemp = mSysFunctions.StripCharsFromNumber(dblTemp)
        If Len(dblTemp) = 10 Then
            txtFax.Text = "(" & Mid(dblTemp, 1, 3) & ") " & Mid(dblTemp, 4, 3) & "-" & Mid(dblTemp, 7, 4)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' One handler serves every listed text control; only a TextBox sender gets the name-specific
    ''' logic, while every sender gets revalidation and the Outlook button update.
    ''' </summary>
    Private Sub TextChangedHANDLER(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVendorName.TextChanged, _
                    TextBox2.TextChanged, TextBox3.TextChanged, txtCoReg.TextChanged, _
                    txtPhone.TextChanged, txtFax.TextChanged, txtEmail.TextChanged, _
                    txtContact.TextChanged, txtURLAddress.TextChanged, txtVendorNumber.TextChanged, _
                    txtCustomerName.TextChanged, txtERPAccountNo.TextChanged, txtERPPassword.TextChanged, _
                    txtCity.TextChanged, txtPostal.TextChanged, TextBox10.TextChanged, mtbVendorNumber.TextChanged
        If TypeOf sender Is TextBox Then
            Dim tb As TextBox = CType(sender, TextBox)
            ' Auto-numbering runs only for a new vendor whose number box is visible but disabled.
            ' The name must also have at least seg1 non-space characters; with a count of 3, "Acme
            ' Supply" gives the prefix "Acm".
            If tb.Name = "txtVendorName" AndAlso blnIsNew And txtVendorNumber.Visible And Not txtVendorNumber.Enabled And tb.Text.Replace(" ", "").Length >= intVendNameSeg1Count Then
                txtVendorNumber.Text = GeneratedVendNumber(tb.Text.Replace(" ", "").Substring(0, intVendNameSeg1Count))
            End If

            ' For a new vendor the document password follows the vendor number, and this also
            ' fires when the block above sets txtVendorNumber.Text, since that raises TextChanged
            ' again.
            If tb.Name = "txtVendorNumber" AndAlso blnIsNew Then
                txtDocPassword.Text = txtVendorNumber.Text
            End If
        End If
        GoodToGo()
        ' The Outlook button is usable only while an email address is present.
        If Len(txtEmail.Text) > 0 Then
            cmdOutlook.Enabled = True
        Else
            cmdOutlook.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Returns the next unused vendor number made of StartText plus a zero-padded sequence that is
    ''' seg2 digits long, or an empty string when StartText is too short.
    ''' </summary>
    Private Function GeneratedVendNumber(ByVal StartText As String) As String
        'checks the name of the vendor to see if it exists in the SQL database.
        Dim strReturnNumber As String
        Dim strseg2 As String
        'build result based on the naming convention

        'build up the 'seg1' of the naming convention to check if it exists in SQL
        'Go find out if there is a match in the DB
        'CHECK THE DB, if there is a match bump to the next number until you find one that is not in the db

        'check if the match is long enough to support the 'seg1' of the naming convention
        If StartText.Length < intVendNameSeg1Count Then
            strReturnNumber = ""
            Return strReturnNumber
        End If

        Try
            Dim intCount As Integer = 1
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            'Now need to query SQL to see if the vendor exists
            Dim strSQL As String = ""
            ' With type "A" the text prefix comes first and the number follows; otherwise the
            ' number comes first and the text is matched as a suffix. Either way, candidates must
            ' be exactly seg1 + seg2 characters long.
            If strVendNameSeg1Type = "A" Then
                strSQL = "SELECT TOP 1 strVendName FROM tblVendors WHERE strVendName LIKE @SQstart + '%' AND LEN(strVendName) = @SQLength ORDER BY strVendName DESC"
            Else
                strSQL = "SELECT TOP 1 strVendName FROM tblVendors WHERE strVendName LIKE '%' + @SQstart AND LEN(strVendName) = @SQLength ORDER BY strVendName DESC"
            End If

            Dim SQLcmd As New SqlClient.SqlCommand(strSQL, cn)
            SQLcmd.Parameters.AddWithValue("@SQstart", StartText)
            SQLcmd.Parameters.AddWithValue("@SQLength", intVendNameSeg1Count + intVendNameSeg2Count)

            Using SQLdrAn As SqlClient.SqlDataReader = SQLcmd.ExecuteReader
                ' The descending order makes the single row the highest matching name. Its numeric
                ' part (the trailing seg2 characters for "A", the leading ones otherwise) plus one
                ' becomes the start count. For example, with seg2 of 4, ACM0007 gives 8; a
                ' non-numeric part leaves the count at 1.
                While SQLdrAn.Read
                    'search for the matching number
                    If strVendNameSeg1Type = "A" Then
                        ' check if string sub string is an integer
                        If IsNumeric(CStr(SQLdrAn(0)).Substring(CStr(SQLdrAn(0)).Length - intVendNameSeg2Count, intVendNameSeg2Count)) Then _
                           intCount = CInt(CStr(SQLdrAn(0)).Substring(CStr(SQLdrAn(0)).Length - intVendNameSeg2Count, intVendNameSeg2Count)) + 1

                    Else
                        ' check if string sub string is an integer
                        If IsNumeric(CStr(SQLdrAn(0)).Substring(0, intVendNameSeg2Count)) Then _
                            intCount = CInt(CStr(SQLdrAn(0)).Substring(0, intVendNameSeg2Count)) + 1
                    End If
                End While
                SQLdrAn.Close()
            End Using

            ' Builds a format mask of seg2 zeros, for example "0000", so that 8.ToString("0000")
            ' gives "0008".
            strseg2 = ""
            For i As Integer = 0 To intVendNameSeg2Count - 1 Step 1
                strseg2 = strseg2 & "0"
            Next

            Dim strNewVendName As String = ""

            ' Probes upward until a name is free: if ACM0008 already exists, ACM0009 is tried
            ' next, and so on until the count query returns zero.
            Do
100:
                'check to see if a record already exists in sql
                If strVendNameSeg1Type = "A" Then
                    strNewVendName = String.Format("{0}{1}", StartText, intCount.ToString(strseg2))
                Else
                    ' The {1}{0} order puts the padded number before the text, for example
                    ' 0008ACM.
                    strNewVendName = String.Format("{1}{0}", StartText, intCount.ToString(strseg2))
                End If

                Dim SQLcmdcount As New SqlClient.SqlCommand("SELECT COUNT(strVendName) FROM tblVendors WHERE strVendName = @SQstrVendName", cn)
                SQLcmdcount.Parameters.AddWithValue("@SQstrVendName", strNewVendName)

                Dim intrecordcount As Integer = SQLcmdcount.ExecuteScalar()
                If intrecordcount <= 0 Then
                    Exit Do
                End If

                intCount += 1
            Loop

            ' If any step throws, this assignment is skipped and the function returns Nothing
            ' after showing the error.
            strReturnNumber = strNewVendName

        Catch exc As Exception
            mSystemVariables.ErrorDialog.Show(exc, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
        Return strReturnNumber
    End Function

#Region "Account Classes"
    ''' <summary>
    ''' Choosing a term listed in lstCODTermNames switches the tender type to Cash; if no "Cash"
    ''' entry exists, FindStringExact returns -1 and the selection is cleared.
    ''' </summary>
    Private Sub cboTerms_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTerms.SelectedIndexChanged
        If Not IsNothing(lstCODTermNames) Then
            If lstCODTermNames.Count > 0 Then
                If lstCODTermNames.Contains(cboTerms.Text) Then
                    'Set the Client Default to Cash
                    cboTenderTypes.SelectedIndex = cboTenderTypes.FindStringExact("Cash")
                End If
            End If
        End If
        GoodToGo()
    End Sub
    ''' <summary>
    ''' Department and category changes only need the form re-checked.
    ''' </summary>
    Private Sub cboDepartment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDepartment.SelectedIndexChanged
        GoodToGo()
    End Sub
    Private Sub cboCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCategory.SelectedIndexChanged
        GoodToGo()
    End Sub
#End Region

    Private Sub cboCurrency_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCurrency.SelectedIndexChanged
        ' The codes combo is kept index-aligned with the currency combo, so both must be filled in
        ' the same order.
        cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex
        If PL_MulticurrencyEnabled = True Then
            ' The case-insensitive comparison means "usd" and "USD" count as the home currency. A
            ' foreign currency shows the foreign-amount controls, makes grid columns 7 and 8
            ' editable and gives column 7 a cell button.
            If StrComp(cboCurrencyCodes.Text, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then

                lblForeign.Visible = True
                nudHistoryAmountF.Visible = True
                lblTotalF.Visible = True
                flxItemVendors.Cols(7).AllowEditing = True
                flxItemVendors.Cols(8).AllowEditing = True
                flxItemVendors.Cols(7).ComboList = "|..."
                flxItemVendors.DrawMode = DrawModeEnum.OwnerDraw

            Else
                ' For the home currency the foreign controls are hidden and the columns locked
                ' only when history is on; owner drawing is left as it was.
                If PL_HistoryOn = True Then
                    lblForeign.Visible = False
                    nudHistoryAmountF.Visible = False
                    lblTotalF.Visible = False
                    flxItemVendors.Cols(7).AllowEditing = False
                    flxItemVendors.Cols(8).AllowEditing = False
                End If
            End If
        Else
            ' With multicurrency off, only the foreign-amount controls are hidden, again only when
            ' history is on, and grid editing is not touched.
            If PL_HistoryOn = True Then
                lblForeign.Visible = False
                nudHistoryAmountF.Visible = False
                lblTotalF.Visible = False
            End If
        End If
        ' Revalidates after every currency change, whichever branch ran.
        GoodToGo()
    End Sub


End Class
End Namespace
