' Prepares the customer editing form on load and checks its configurable mandatory fields when it
' closes. Loading relabels controls with the configured customer terminology. It reads
' optional-field captions and mandatory flags, naming-convention, control-account and ESD settings
' from the shared connection, then sets up spell checking, budget month labels and DPI font
' resizing. The load handler fills dicMandatoryFields with control names and mandatory bits, and
' the closing handler reads that dictionary back. Load must therefore have populated it before
' closing runs. When closing, any mandatory field left empty or unchecked goes to
' frmMandatoryFields, which can cancel the close or supply values that are written back into the
' controls.
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports NorreLio.Palladium.Common.Settings.mSysFunctions
Imports NorreLio.Palladium.Controls.Extensions

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCustomer
    Inherits System.Windows.Forms.Form

    Private Sub frmCustomer_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Any failure while setting up spell checking is swallowed by the empty Catch, so the form
        ' still loads, just without active spell checking on txtNotes.
        Try
            'Spell Checking
            If NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentSpellCheckDictionary <> PL_SpellCheckMode.PL_SpellCheckMode_None Then
                C1SpellChecker1.SetActiveSpellChecking(txtNotes, True)
                ' The main dictionary file sits next to the executable, while the user dictionary
                ' is a per-user file under the local application data folder, so words a user adds
                ' are kept separately for each Windows user.
                C1SpellChecker1.MainDictionary.FileName = Application.StartupPath & "\" & NorreLio.Palladium.Common.Settings.mSysFunctions.GetCurrentDictionaryFileName()
                C1SpellChecker1.UserDictionary.FileName = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\CustomDict.dct"
            End If
        Catch
        End Try

        ' Social links
        If txtFacebook.Text <> "" Then btnFacebook.Enabled = True
        ' The social link buttons are switched on here only when a stored link is already present
        ' at load time.
        If txtLinkedIn.Text <> "" Then btnLinkedIn.Enabled = True
        'End of social links

        lblCoReg.Text = mSystemVariables.PL_NameBusinessNo & ":"

        ' Headers and labels take their wording from mSystemVariables, so the same form follows
        ' whatever terms the system is configured with, for example another word for city or
        ' postal code.
        ColumnHeader9.Text = mSystemVariables.PL_NameCityProv
        ColumnHeader5.Text = mSystemVariables.PL_NameStateProv
        ColumnHeader6.Text = mSystemVariables.PL_NamePostal
        lblContact.Text = mSystemVariables.PL_NameContact & ":"
        lblContact2.Text = mSystemVariables.PL_NameContact2 & ":"
        lblDelMethod.Text = "Documents for this " & mSystemVariables.PL_NameCustomer
        chkInactive.Text = "Inactive " & mSystemVariables.PL_NameCustomer
        tpgInfo.Text = mSystemVariables.PL_NameCustomer & " Information"
        lblCustSince.Text = mSystemVariables.PL_NameCustomer & " Since:"
        lblCustomerPassword.Text = mSystemVariables.PL_NameCustomer & " Password:"
        chkTargets.Text = "Set Sales Targets for this " & mSystemVariables.PL_NameCustomer
        gbxInvWorkflow.Text = "Create " & mSystemVariables.PL_NameCustomer & " Invoice Methods"
        tpgLinked.Text = String.Format("Linked {0}s", mSystemVariables.PL_NameCustomer)
        tpgPrices.Text = String.Format("{0} Items", mSystemVariables.PL_NameCustomer)
        ' Grid columns 4 and 5 are addressed by position, so reordering the columns of
        ' flxItemCustomers would put these captions on the wrong columns.
        flxItemCustomers.Cols.Item(4).Caption = mSystemVariables.PL_NameCustomer & " Item Code"
        flxItemCustomers.Cols.Item(5).Caption = mSystemVariables.PL_NameCustomer & " Item Description"
        btnCustomerItems.Text = "Import " & mSystemVariables.PL_NameCustomer & " Items"
        ' The connection is shared through mSystemVariables and is only opened if it isn't already
        ' open; the Finally block after the optional-field section closes it again.
        If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

        ' ISNULL turns a null custom label into an empty string. If no row matches, ExecuteScalar
        ' returns Nothing, which CStr also turns into an empty string, so the group title falls
        ' back to just " Account".
        Dim cmdGetARAccTitle As New SqlClient.SqlCommand("SELECT ISNULL(strCustomLabel,'') FROM tblAccountClass WHERE strDefaultLabel = 'Accounts Receivable'", mSystemVariables.cn)

        grpAccReceivables.Text = CStr(cmdGetARAccTitle.ExecuteScalar) & " Account"

        Dim appImage As Image = My.Resources.Refresh
        flxItemCustomers.CellButtonImage = appImage

        Me.Text = mSystemVariables.PL_NameCustomer

        ' A new record gets a fresh GUID string once per form load; existing records keep whatever
        ' guidTempNumber already holds.
        If blnIsNew = True Then
            guidTempNumber = Guid.NewGuid.ToString
        End If

        If mSystemVariables.PL_DAFromSO = False Then
            chkInvWorkflowDA.Enabled = False
        End If

        ' Get Mandatory Option and Optional Fields
        Try
            ' Keys are control names (txtField1 to txtField12, chkField13 to chkField18) and
            ' values are the mandatory bits. The closing handler rebuilds each label's name from
            ' the key by dropping its first three characters.
            dicMandatoryFields = New Dictionary(Of String, Boolean)
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' Ordinals 0 to 11 are captions strRec1 to strRec12 and 12 to 23 are their bits. For
            ' the first twelve fields, caption ordinal i pairs with bit ordinal i + 12, e.g.
            ' ordinal 0 with ordinal 12. Fields 13 to 18 are read by column name instead.
            Dim cmdOptField As New SqlClient.SqlCommand("SELECT strRec1, strRec2, strRec3, strRec4, strRec5, strRec6, strRec7, strRec8, strRec9, strRec10, strRec11, strRec12, bitRec1, bitRec2, bitRec3, bitRec4, bitRec5, bitRec6, bitRec7, bitRec8, bitRec9, bitRec10, bitRec11, bitRec12, strRec13, strRec14, strRec15, strRec16, strRec17, strRec18, bitRec13, bitRec14, bitRec15, bitRec16, bitRec17, bitRec18 FROM tblOptFields", mSystemVariables.cn)
            Using drOptField As SqlClient.SqlDataReader = cmdOptField.ExecuteReader()
                ' Dictionary.Add throws on a repeated key, so a second row in tblOptFields with
                ' the same captions filled raises an ArgumentException that the outer Catch
                ' reports.
                While drOptField.Read
                    ' Field01
                    If Len(CStr(drOptField.Item(0))) > 0 Then
                        lblField1.Text = CStr(drOptField.Item(0)) & ":"
                        dicMandatoryFields.Add("txtField1", drOptField.Item(12))

                        ' Mandatory fields get the infoProvider error icon with the shared
                        ' mandatory message, which flags them to the user before any save is
                        ' attempted.
                        If CBool(drOptField.Item(12)) Then
                            infoProvider.SetError(txtField1, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If


                    ' Field02
                    If Len(CStr(drOptField.Item(1))) > 0 Then
                        lblField2.Text = CStr(drOptField.Item(1)) & ":"
                        dicMandatoryFields.Add("txtField2", drOptField.Item(13))

                        If CBool(drOptField.Item(13)) Then
                            infoProvider.SetError(txtField2, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If

                    ' Field03
                    If Len(CStr(drOptField.Item(2))) > 0 Then
                        lblField3.Text = CStr(drOptField.Item(2)) & ":"
                        dicMandatoryFields.Add("txtField3", drOptField.Item(14))

                        If CBool(drOptField.Item(14)) Then
                            infoProvider.SetError(txtField3, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    ' Field04
                    If Len(CStr(drOptField.Item(3))) > 0 Then
                        lblField4.Text = CStr(drOptField.Item(3)) & ":"
                        dicMandatoryFields.Add("txtField4", drOptField.Item(15))

                        If CBool(drOptField.Item(15)) Then
                            infoProvider.SetError(txtField4, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    ' Field05
                    If Len(CStr(drOptField.Item(4))) > 0 Then
                        lblField5.Text = CStr(drOptField.Item(4)) & ":"
                        dicMandatoryFields.Add("txtField5", drOptField.Item(16))

                        If CBool(drOptField.Item(16)) Then
                            infoProvider.SetError(txtField5, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    ' Field06
                    If Len(CStr(drOptField.Item(5))) > 0 Then
                        lblField6.Text = CStr(drOptField.Item(5)) & ":"
                        dicMandatoryFields.Add("txtField6", drOptField.Item(17))

                        If CBool(drOptField.Item(17)) Then
                            infoProvider.SetError(txtField6, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    ' Field07
                    If Len(CStr(drOptField.Item(6))) > 0 Then
                        lblField7.Text = CStr(drOptField.Item(6)) & ":"
                        dicMandatoryFields.Add("txtField7", drOptField.Item(18))
                        If CBool(drOptField.Item(18)) Then
                            infoProvider.SetError(txtField7, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    ' Field08
                    If Len(CStr(drOptField.Item(7))) > 0 Then
                        lblField8.Text = CStr(drOptField.Item(7)) & ":"

                        dicMandatoryFields.Add("txtField8", drOptField.Item(19))
                        If CBool(drOptField.Item(19)) Then
                            infoProvider.SetError(txtField8, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    ' Field09
                    If Len(CStr(drOptField.Item(8))) > 0 Then
                        lblField9.Text = CStr(drOptField.Item(8)) & ":"
                        dicMandatoryFields.Add("txtField9", drOptField.Item(20))

                        If CBool(drOptField.Item(20)) Then
                            infoProvider.SetError(txtField9, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    ' Field10
                    If Len(CStr(drOptField.Item(9))) > 0 Then
                        lblField10.Text = CStr(drOptField.Item(9)) & ":"
                        dicMandatoryFields.Add("txtField10", drOptField.Item(21))
                        If CBool(drOptField.Item(21)) Then
                            infoProvider.SetError(txtField10, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    ' Field11
                    If Len(CStr(drOptField.Item(10))) > 0 Then
                        lblField11.Text = CStr(drOptField.Item(10)) & ":"
                        dicMandatoryFields.Add("txtField11", drOptField.Item(22))
                        If CBool(drOptField.Item(22)) Then
                            infoProvider.SetError(txtField11, frmMandatoryFields.strMandatoryMessage)
                        End If

                    End If
                    ' Field12
                    If Len(CStr(drOptField.Item(11))) > 0 Then
                        lblField12.Text = CStr(drOptField.Item(11)) & ":"
                        dicMandatoryFields.Add("txtField12", drOptField.Item(23))

                        If CBool(drOptField.Item(23)) Then
                            infoProvider.SetError(txtField12, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    ' Field13
                    If Len(CStr(drOptField.Item("strRec13"))) > 0 Then
                        lblField13.Text = CStr(drOptField.Item("strRec13")) & ":"
                        dicMandatoryFields.Add("chkField13", drOptField.Item("bitRec13"))

                        If CBool(drOptField.Item("bitRec13")) Then
                            infoProvider.SetError(chkField13, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    ' Field14
                    If Len(CStr(drOptField.Item("strRec14"))) > 0 Then
                        lblField14.Text = CStr(drOptField.Item("strRec14")) & ":"
                        dicMandatoryFields.Add("chkField14", drOptField.Item("bitRec14"))

                        If CBool(drOptField.Item("bitRec14")) Then
                            infoProvider.SetError(chkField14, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    ' Field15
                    If Len(CStr(drOptField.Item("strRec15"))) > 0 Then
                        lblField15.Text = CStr(drOptField.Item("strRec15")) & ":"
                        dicMandatoryFields.Add("chkField15", drOptField.Item("bitRec15"))

                        If CBool(drOptField.Item("bitRec15")) Then
                            infoProvider.SetError(chkField15, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    ' Field16
                    If Len(CStr(drOptField.Item("strRec16"))) > 0 Then
                        lblField16.Text = CStr(drOptField.Item("strRec16")) & ":"
                        dicMandatoryFields.Add("chkField16", drOptField.Item("bitRec16"))
                        If CBool(drOptField.Item("bitRec16")) Then
                            infoProvider.SetError(chkField16, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                    ' Field17
                    If IsDBNull(drOptField.Item("strRec17")) = False Then
                        If Len(CStr(drOptField.Item("strRec17"))) > 0 Then
                            lblField17.Text = CStr(drOptField.Item("strRec17")) & ":"
                            dicMandatoryFields.Add("chkField17", drOptField.Item("bitRec17"))

                            If CBool(drOptField.Item("bitRec17")) Then
                                infoProvider.SetError(chkField17, frmMandatoryFields.strMandatoryMessage)
                            End If
                        End If
                    End If
                    ' Field18
                    If IsDBNull(drOptField.Item("strRec18")) = False Then
                        If Len(CStr(drOptField.Item("strRec18"))) > 0 Then
                            lblField18.Text = CStr(drOptField.Item("strRec18")) & ":"
                            dicMandatoryFields.Add("chkField18", drOptField.Item("bitRec18"))

                            If CBool(drOptField.Item("bitRec18")) Then
                                infoProvider.SetError(chkField18, frmMandatoryFields.strMandatoryMessage)
                            End If
                        End If
                    End If
                End While
                drOptField.Close()
            End Using

            ' Naming Convention
            Dim cmdNameConv As New SqlClient.SqlCommand("SELECT intRecCodeConvention,intRecCodeConSeg1CharCount,strRecCodeConSeg1CharType,intRecCodeConSeg2CharCount,strRecCodeConSeg2CharType,bitWithholdingTaxAR,bitAllowControlAccAR ,bitESDEanbled,strESDCountry  FROM tblCoOpts", mSystemVariables.cn)
            Using drNameConv As SqlClient.SqlDataReader = cmdNameConv.ExecuteReader()
                While drNameConv.Read
                    ' Segment counts and types are loaded only for convention codes 1 and 2; any
                    ' other code leaves the intCustNameSeg/strCustNameSeg variables as they were.
                    If CInt(drNameConv.Item(0)) = 2 Or CInt(drNameConv.Item(0)) = 1 Then

                        intCustNameSeg1Count = drNameConv.Item(1)
                        strCustNameSeg1Type = drNameConv.Item(2)
                        intCustNameSeg2Count = drNameConv.Item(3)
                        strCustNameSeg2Type = drNameConv.Item(4)

                    End If

                    pnlWithholdTax.Enabled = drNameConv.Item(5)

                    ' When per-customer control accounts are not allowed, both the receivables and
                    ' deposit account inputs are locked, and tooltips on their groups explain why.
                    If Not CBool(drNameConv.Item(6)) Then
                        txtAcctARc.Enabled = False
                        txtDescARc.Enabled = False
                        cmdFindARc.Enabled = False
                        toolTip.SetToolTip(grpAccReceivables, "Unique Control Accounts Per Customer is Currently Disabled")
                        txtAcctDepositc.Enabled = False
                        txtDescDepositc.Enabled = False
                        cmdFindDepositc.Enabled = False
                        toolTip.SetToolTip(grpPDepositAcc, "Unique Control Accounts Per Customer is Currently Disabled")

                    End If

                    ' With several rows the last row read wins. A NULL country leaves
                    ' strESDCountry at its previous value rather than clearing it.
                    bitESDEnabled = drNameConv.Item(7)

                    If IsDBNull(drNameConv.Item(8)) = False Then
                        strESDCountry = drNameConv.Item(8)
                    End If
                End While
                drNameConv.Close()
            End Using

            ' The Zambian VAT settings are loaded only when ESD is enabled and the stored country
            ' text equals the enum member name Zambia exactly.
            If bitESDEnabled = True And strESDCountry.Equals(Global.Palladium.Common.Enums.CountryTeleCodesEnum.Zambia.ToString) Then

                Dim cmdVATLength As New SqlClient.SqlCommand("select bitZambiaCustomerVATRequired,intZambiaCustomerVATLength from tblEFDRegisterSettings", mSystemVariables.cn)

                Using drIcomingDates As SqlClient.SqlDataReader = cmdVATLength.ExecuteReader
                    While drIcomingDates.Read
                        ' Only the last row of tblEFDRegisterSettings is kept if it has more than
                        ' one.
                        bitZambiaCustomerVATRequired = drIcomingDates(0)
                        intZambiaCustomerVATLength = drIcomingDates(1)
                    End While

                    drIcomingDates.Close()
                End Using

                ' The VAT box's length is capped only when VAT is required; e.g. a configured
                ' length of 10 makes TextBox10 accept at most 10 characters.
                If bitZambiaCustomerVATRequired = True Then
                    TextBox10.MaxLength = intZambiaCustomerVATLength
                End If

            End If

        Catch ex As Exception
            ' Any failure in the optional-field, naming or VAT reads is shown in the error dialog,
            ' and loading then carries on with the rest of the form.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' ConnectionState.Closed is 0, so any non-zero state converts to True here and the
                ' shared connection is closed; errors while closing are ignored.
                If mSystemVariables.cn.State Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try


        dtpDate.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate

        ' Credit control, payment terms and category editing follow the current user's
        ' permissions.
        gbxCreditControl.Enabled = mSystemVariables.PL_oCurrentUser.ARCreditControl
        gbxPayTerms.Enabled = mSystemVariables.PL_oCurrentUser.ARCreditControl
        cmdCategory.Enabled = mSystemVariables.PL_oCurrentUser.ARCategories

        ' For an existing customer the number as loaded is kept in strCustNameInDB before the file
        ' and child lists are refreshed. A new customer instead gets the first print method,
        ' locked.
        If blnIsNew = False Then
            strCustNameInDB = txtCustNumber.Text
            RefreshFiles()
            RefreshChildren()
        Else
            cboNAPrintMethod.SelectedIndex = 0
            cboNAPrintMethod.Enabled = False
        End If

        Try
            ' Budget label n shows the month that is n - 1 months after the financial year start.
            ' E.g. a year beginning in March gives March for lblBudget1, January for lblBudget11
            ' and February for lblBudget12. Any error leaves the labels unchanged.
            lblBudget1.Text = MonthName(NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan.Month) & ":"
            lblBudget2.Text = MonthName(DateAdd(DateInterval.Month, 1, NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan).Month) & ":"
            lblBudget3.Text = MonthName(DateAdd(DateInterval.Month, 2, NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan).Month) & ":"
            lblBudget4.Text = MonthName(DateAdd(DateInterval.Month, 3, NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan).Month) & ":"
            lblBudget5.Text = MonthName(DateAdd(DateInterval.Month, 4, NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan).Month) & ":"
            lblBudget6.Text = MonthName(DateAdd(DateInterval.Month, 5, NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan).Month) & ":"
            lblBudget7.Text = MonthName(DateAdd(DateInterval.Month, 6, NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan).Month) & ":"
            lblBudget8.Text = MonthName(DateAdd(DateInterval.Month, 7, NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan).Month) & ":"
            lblBudget9.Text = MonthName(DateAdd(DateInterval.Month, 8, NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan).Month) & ":"
            lblBudget10.Text = MonthName(DateAdd(DateInterval.Month, 9, NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan).Month) & ":"
            lblBudget11.Text = MonthName(DateAdd(DateInterval.Month, 10, NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan).Month) & ":"
            lblBudget12.Text = MonthName(DateAdd(DateInterval.Month, 11, NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan).Month) & ":"
        Catch
        End Try

        'CRM
        EnableCRM()
        'Email Password
        txtDocPassword.ReadOnly = Not mSystemVariables.PL_IsCustAttchEmailPassword
        ' The tooltip is set whether or not the password box is read-only, so users always see
        ' that a blank password disables it.
        toolTip.SetToolTip(txtDocPassword, "Leaving this Blank will Disable the Password for this " & mSystemVariables.PL_NameCustomer)

        Dim oCommonDB As New Global.Palladium.DataAccess.Repository.CommonAccessDB
        DefaultOptions = oCommonDB.GetDefaultNotesForVB
        GoodToGo()


        ' These ESD checks use DefaultOptions from the repository, not the bitESDEnabled and
        ' strESDCountry values read earlier. Only Kenya shows the PIN field and both split panels;
        ' every other case hides the PIN and collapses Panel1.
        If DefaultOptions.IsESDEnabled Then

            If DefaultOptions.ESDCountry = Global.Palladium.Common.Enums.CountryTeleCodesEnum.Kenya.ToString Then
                txtCustPin.Visible = True
                lblCustPin.Visible = True
                SplitContainer1.Panel1Collapsed = False
                SplitContainer1.Panel2Collapsed = False
            Else
                txtCustPin.Visible = False
                lblCustPin.Visible = False
                SplitContainer1.Panel1Collapsed = True
                SplitContainer1.Panel2Collapsed = False
            End If

        Else

            txtCustPin.Visible = False
            lblCustPin.Visible = False
            SplitContainer1.Panel1Collapsed = True
            SplitContainer1.Panel2Collapsed = False
        End If
        'verify dpi size
        Dim dpi As Integer
        ' The Graphics object exists only to read the screen DPI and is disposed at once by the
        ' Using block.
        Using grfx As Graphics = Me.CreateGraphics()
            dpi = grfx.DpiX
            Dim dpiY As Integer = grfx.DpiY
        End Using

        ' Fonts are resized only for a horizontal DPI strictly between 100 and 125. E.g. 120 DPI
        ' (125% of 96) qualifies, while 96 or 144 do not.
        If ((dpi > 100) And (dpi < 125)) Then
            'need to make sure that all controls get resized to the appropriate font for the size 125% screen scaling
            Dim lstOriginalControls As New List(Of String)
            Dim ctrlFontResize As New FontResize

            ctrlFontResize.ChangeFontSize(Me, lstOriginalControls)
        End If

        ' The custom date format is applied last, after every other control on the form has been
        ' configured.
        SetCustomDateFormat()

    End Sub

#Region "Form Closing"

    ''' <summary>
    ''' Gathers every mandatory field still missing a value and lets frmMandatoryFields collect the
    ''' values or block the close.
    ''' </summary>
    Private Sub frmCustomer_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim lstMandatoryFields As New List(Of MandatoryFieldsDetail)

        ' Mandatory Fields
        For Each kvp As KeyValuePair(Of String, Boolean) In dicMandatoryFields
            If kvp.Value = True Then
                ' Find searches nested containers too. The label name is rebuilt from the key,
                ' e.g. "chkField13".Substring(3) gives "Field13", so the label looked up is
                ' "lblField13".
                Dim arrTextBox() As Control = Me.Controls.Find(kvp.Key, True)
                Dim arrLabel() As Control = Me.Controls.Find(String.Format("lbl{0}", kvp.Key.Substring(3)), True)

                ' A field is checked only when exactly one control and one label match; any other
                ' count skips it silently.
                If arrTextBox.Length = 1 And arrLabel.Length = 1 Then
                    ' A checkbox counts as missing only when unchecked, so an indeterminate state
                    ' passes; any other control counts as missing when its Text is empty.
                    If TypeOf arrTextBox(0) Is CheckBox Then

                        If CType(arrTextBox(0), CheckBox).CheckState = CheckState.Unchecked Then
                            lstMandatoryFields.Add(New MandatoryFieldsDetail(arrLabel(0).Text, arrTextBox(0).Name, arrTextBox(0).GetType.Name, 50))
                        End If
                    Else
                        If arrTextBox(0).Text.Length = 0 Then
                            lstMandatoryFields.Add(New MandatoryFieldsDetail(arrLabel(0).Text, arrTextBox(0).Name, arrTextBox(0).GetType.Name, 50))
                        End If
                    End If

                End If
            End If
        Next

        ' Fill Mandatory Fields
        Dim frmMF As frmMandatoryFields
        ' OK is the default, so when no dialog is shown the close goes ahead.
        Dim dlgResult As DialogResult = Windows.Forms.DialogResult.OK
        ' The prompt is skipped when the form's own DialogResult is Cancel, so cancelling the
        ' customer form closes it without asking for mandatory values.
        If lstMandatoryFields.Count > 0 And Me.DialogResult <> Windows.Forms.DialogResult.Cancel Then
            frmMF = New frmMandatoryFields(lstMandatoryFields)
            dlgResult = frmMF.ShowDialog

            ' The close is cancelled if any fields are still outstanding or the dialog was
            ' cancelled. frmMF is disposed here because Exit Sub skips the Dispose below.
            If frmMF.OutStandingMandatoryFields > 0 Or dlgResult = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                frmMF.Dispose()
                Exit Sub
            Else
                If dlgResult = Windows.Forms.DialogResult.OK Then

                    ' Returned values are written back by control name again: checkboxes are
                    ' simply checked, and other controls get ControlValue as their Text.
                    For Each mandField As MandatoryFieldsDetail In frmMF.MandatoryFields
                        Dim arrTextBox() As Control = Me.Controls.Find(mandField.ControlName, True)

                        If TypeOf arrTextBox(0) Is CheckBox Then
                            CType(arrTextBox(0), CheckBox).Checked = True
                        Else
                            arrTextBox(0).Text = mandField.ControlValue
                        End If
                    Next

                End If

            End If
            ' The dialog is disposed on every path that created it but did not exit early.
            frmMF.Dispose()
        End If
    End Sub

#End Region


End Class
End Namespace
