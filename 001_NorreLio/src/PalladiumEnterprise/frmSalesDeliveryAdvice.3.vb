' Code-behind for the delivery-advice form, covering its startup and its menu commands for new,
' open and moving between documents. The Load handler shares one connection, cn, with the other
' handlers. It reads the next document number, the optional-field captions and their mandatory
' flags, and the company options into form-level fields, then shapes the sales grid and the layout
' from those options. It calls ClearForm last, after the options are in place. Each handler that
' moves between documents first looks up a document ID through cn and then clears the form. It
' then calls LoadDeliveryAdvice, and closes cn in a Finally block even when the lookup fails.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.ReportDataHandler
Imports Palladium.BusinessService
Imports Palladium.Entities
Imports Palladium.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesDeliveryAdvice
    Inherits System.Windows.Forms.Form

    Private Sub frmWHReceiving_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try

            'Check if application is set to use spellchecking
            If mSysVariables.PL_CurrentSpellCheckDictionary <> mEnums.PL_SpellCheckMode.Disabled Then
                ' Spell checking is attached only to the notes box, and any failure in this block
                ' is swallowed, so a missing dictionary file never stops the form from loading.
                Me.C1SpellChecker1.SetActiveSpellChecking(Me.txtNotes, True)

                'Set the dictionaries for the spell checker
                Me.C1SpellChecker1.MainDictionary.FileName = Application.StartupPath & "\" & mSysFunctions.GetCurrentDictionaryFileName()
                ' The user dictionary comes from the per-user local application data folder, while
                ' the main dictionary is taken from the application folder.
                Me.C1SpellChecker1.UserDictionary.FileName = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\CustomDict.dct"
            End If
        Catch
        End Try

        'Get revision numbers!
        GetRevisionDetails()

        'Initialise dteStartEndDates
        dtePickerStartDate = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
        dtePickerEndDate = mSysVariables.dteCurrentYearEnds

        'Display current Company Name
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        btnRecord.Text = mSystemVariables.PL_NameRecord
        ' When the record name starts with "R", an ampersand is put in front of it so the R
        ' becomes the menu mnemonic; "Record" turns the placeholder "#Rec#" into "&Record", and
        ' any other name is inserted unchanged.
        mnuFileRecord.Text = mnuFileRecord.Text.Replace("#Rec#", IIf(mSystemVariables.PL_NameRecord.StartsWith("R"), "&" & mSystemVariables.PL_NameRecord, mSystemVariables.PL_NameRecord))

        'Set the customer label based on UserSettings (TRADE or CUST)
        lblCust.Text = mSystemVariables.PL_NameCustomer & ":"
        mnuNavPrevious.Text = "&Previous Document (" & mSystemVariables.PL_NameCustomer & ")"
        mnuNavNext.Text = "&Next Document (" & mSystemVariables.PL_NameCustomer & ")"

        'Hide the DISCOUNT percentage column
        flxSales.Cols(5).Visible = False 'Set to zero by default

        'Change all forms option availability...
        mnuFileFormsSetup.Enabled = mSystemVariables.PL_oCurrentUser.CompanySetup

        Try
            ' The connection is opened only if it is not already open, and the Finally block below
            ' closes it again whatever happens in between.
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Initialise lngNextDANumber
            Dim cmd As SqlCommand = New SqlCommand("SELECT ISNULL(MAX(lngDANumber), 0) + 1 FROM tblLastIDs", cn)
            ' ISNULL makes an empty table yield 1, so a fresh database starts at document number 1
            ' rather than failing on a NULL.
            Using rdr As SqlDataReader = cmd.ExecuteReader
                rdr.Read()
                lngNextDANumber = rdr(0)
                rdr.Close()
            End Using

            ' The tax codes are loaded for the sales side while the connection is still open.
            oTaxCodes = New Tax.clTaxCodes(Tax.modTxFunctions.PL_TaxType.Sales, cn)

            ' The delivery methods are loaded inside the same open-connection block as the other
            ' lookups.
            PopulateCboDelMethods()


            'Hide the DISCOUNT percentage column
            flxSales.Cols(9).Visible = False 'Set to zero by default

            'Initialize Dictionary
            dicMandatoryFields = New Generic.Dictionary(Of String, Boolean)

            'Assign SWAP MANDATORY FIELDS values
            Const strMandatoryQuery As String = "SELECT strRecDoc1, strRecDoc2, strRecDoc3, " _
                & "strRecDoc4, strRecDoc5, strRecDoc6, " _
                & "strRecDoc7, strRecDoc8, strRecDoc9, " _
                & "strRecDoc10, strRecDoc11, strRecDoc12, " _
                & "strRecDoc13, strRecDoc14, bitRecDoc1, " _
                & "bitRecDoc2, bitRecDoc3, bitRecDoc4, " _
                & "bitRecDoc5, bitRecDoc6, bitRecDoc7, " _
                & "bitRecDoc8, bitRecDoc9, bitRecDoc10, " _
                & "bitRecDoc11, bitRecDoc12, bitRecDoc13, " _
                & "bitRecDoc14 " _
                & "FROM tblOptFields"
            Dim cmdMandatory As SqlCommand = New SqlCommand(strMandatoryQuery, cn)
            Using _
                rdr As SqlDataReader = _
                    cmdMandatory.ExecuteReader
                ' Each row read adds its keys with Dictionary.Add, so a second row in tblOptFields
                ' with a non-empty label would repeat a key and throw. That would jump to the
                ' error dialog and skip the company-option reads below.
                Do While rdr.Read
                    ' Columns 0 to 13 are the labels and 14 to 27 their mandatory flags, so label
                    ' n pairs with flag n + 14 (label 0 with flag 14). An empty or NULL label keeps
                    ' the designer caption and adds no dictionary entry.
                    If Len(rdr(0).ToString()) > 0 Then
                        Me.lblField1.Text = CStr(rdr(0)) & ":"
                        dicMandatoryFields.Add("cboField1", CBool(rdr(14)))
                        If CBool(rdr(14)) Then
                            Me.infoProvider.SetError(Me.cboField1, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If

                    If Len(rdr(1).ToString()) > 0 Then
                        Me.lblField2.Text = CStr(rdr(1)) & ":"
                        dicMandatoryFields.Add("cboField2", CBool(rdr(15)))
                        If CBool(rdr(15)) Then
                            Me.infoProvider.SetError(Me.cboField2, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If

                    If Len(rdr(2).ToString()) > 0 Then
                        Me.lblField3.Text = CStr(rdr(2)) & ":"
                        dicMandatoryFields.Add("cboField3", CBool(rdr(16)))
                        If CBool(rdr(16)) Then
                            Me.infoProvider.SetError(Me.cboField3, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If

                    If Len(rdr(3).ToString()) > 0 Then
                        Me.lblField4.Text = CStr(rdr(3)) & ":"
                        dicMandatoryFields.Add("cboField4", CBool(rdr(17)))
                        If CBool(rdr(17)) Then
                            Me.infoProvider.SetError(Me.cboField4, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If

                    If Len(rdr(4).ToString()) > 0 Then
                        Me.lblField5.Text = CStr(rdr(4)) & ":"
                        dicMandatoryFields.Add("cboField5", CBool(rdr(18)))
                        If CBool(rdr(18)) Then
                            Me.infoProvider.SetError(Me.cboField5, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If

                    If Len(rdr(5).ToString()) > 0 Then
                        Me.lblField6.Text = CStr(rdr(5)) & ":"
                        dicMandatoryFields.Add("cboField6", CBool(rdr(19)))
                        If CBool(rdr(19)) Then
                            Me.infoProvider.SetError(Me.cboField6, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If

                    If Len(rdr(6).ToString()) > 0 Then
                        Me.lblField7.Text = CStr(rdr(6)) & ":"
                        dicMandatoryFields.Add("cboField7", CBool(rdr(20)))
                        If CBool(rdr(20)) Then
                            Me.infoProvider.SetError(Me.cboField7, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If

                    If Len(rdr(7).ToString()) > 0 Then
                        Me.lblField8.Text = CStr(rdr(7)) & ":"
                        dicMandatoryFields.Add("cboField8", CBool(rdr(21)))
                        If CBool(rdr(21)) Then
                            Me.infoProvider.SetError(Me.cboField8, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If

                    If Len(rdr(8).ToString()) > 0 Then
                        Me.lblField9.Text = CStr(rdr(8)) & ":"
                        dicMandatoryFields.Add("cboField9", CBool(rdr(22)))
                        If CBool(rdr(22)) Then
                            Me.infoProvider.SetError(Me.cboField9, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If

                    If Len(rdr(9).ToString()) > 0 Then
                        Me.lblField10.Text = CStr(rdr(9)) & ":"
                        dicMandatoryFields.Add("cboField10", CBool(rdr(23)))
                        If CBool(rdr(23)) Then
                            Me.infoProvider.SetError(Me.cboField10, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If

                    If Len(rdr(10).ToString()) > 0 Then
                        Me.lblField11.Text = CStr(rdr(10)) & ":"
                        dicMandatoryFields.Add("cboField11", CBool(rdr(24)))
                        If CBool(rdr(24)) Then
                            Me.infoProvider.SetError(Me.cboField11, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If

                    If Len(rdr(11).ToString()) > 0 Then
                        Me.lblField12.Text = CStr(rdr(11)) & ":"
                        dicMandatoryFields.Add("cboField12", CBool(rdr(25)))
                        If CBool(rdr(25)) Then
                            Me.infoProvider.SetError(Me.cboField12, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If

                    If Len(rdr(12).ToString()) > 0 Then
                        Me.lblField13.Text = CStr(rdr(12)) & ":"
                        ' Fields 13 and 14 are date pickers, so their dictionary keys and error
                        ' markers use the dtp controls instead of the cbo controls.
                        dicMandatoryFields.Add("dtpField13", CBool(rdr(26)))
                        If CBool(rdr(26)) Then
                            Me.infoProvider.SetError(Me.dtpField13, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If

                    If Len(rdr(13).ToString()) > 0 Then
                        Me.lblField14.Text = CStr(rdr(13)) & ":"
                        dicMandatoryFields.Add("dtpField14", CBool(rdr(27)))
                        If CBool(rdr(27)) Then
                            Me.infoProvider.SetError(Me.dtpField14, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                Loop
                rdr.Close()
            End Using

            Const strAutoPrintQuery As String = "SELECT bitARAutoPrintInv, " _
                & "bitARClearDocs, bitProjDelAdvice, bitARShowPricesDAProcess, " _
                & "bitARShowPricesDAPrint, bitActivateProcessingDocument, bitCustStockCodes, " _
                & "bitARDeliveryAdvice, intARConfirmDelDtOnSaleDoc,intSalesAccrualProcess,bitIsCustAttchEmailPassword " _
                & "FROM tblCoOpts"

            Dim cmd0 As SqlCommand = New SqlCommand(strAutoPrintQuery, cn)
            Using _
                rdr As SqlDataReader = _
                    cmd0.ExecuteReader

                ' If tblCoOpts has no row, none of these flags is assigned and each keeps whatever
                ' value it already held.
                If rdr.HasRows Then
                    rdr.Read()
                    blnAutoPrintInv = CBool(rdr(0))
                    blnARClearDocs = CBool(rdr(1))
                    blnAutoProjects = CBool(rdr(2))
                    blnShowPricesDAProcess = CBool(rdr(3))
                    blnShowPricesDAPrint = CBool(rdr(4))
                    blnActivateProcessingDoc = CBool(rdr(5))
                    blnCustStockCodes = CBool(rdr(6))
                    blnDeliveryAdvice = CBool(rdr(7))
                    ' The last three options are read by column name rather than by position, and
                    ' the first becomes the form's delivery-date confirmation setting.
                    ConfirmDeliveryDateOnSaleDocumentRequired = CType(rdr("intARConfirmDelDtOnSaleDoc"), mEnums.PL_ARConfirmDeliveryDateOnSale)
                    intDAAccrualType = CInt(rdr("intSalesAccrualProcess"))
                    PL_IsCustAttchEmailPassword = CBool(rdr("bitIsCustAttchEmailPassword"))
                End If
                rdr.Close()
            End Using

            'Hide the Serial Number column if no serial types exist
            If CInt(New SqlCommand("SELECT COUNT(strInvSerialType) FROM tblInvSerialTypes", cn).ExecuteScalar) = 0 Then
                ' Column 39 of the grid is hidden only when the serial-type count is zero; any
                ' serial type at all keeps it visible.
                Me.flxSales.Cols(39).Visible = False
            End If

            ' Inside this branch the flag is True, so columns 10 to 14 are always made visible
            ' here, and columns 1 to 5 get fixed widths; columns 6 to 9 are left as they are.
            If blnShowPricesDAProcess Then
                For intCount As Integer = 1 To 14 Step 1
                    Select Case intCount
                        Case 1
                            Me.flxSales.Cols(intCount).Width = 85
                        Case 2
                            Me.flxSales.Cols(intCount).Width = 200
                        Case 3
                            Me.flxSales.Cols(intCount).Width = 75
                        Case 4
                            Me.flxSales.Cols(intCount).Width = 60
                        Case 5
                            Me.flxSales.Cols(intCount).Width = 90
                        Case 10 To 14
                            Me.flxSales.Cols(intCount).Visible = blnShowPricesDAProcess
                    End Select
                Next
            Else
                ' Without prices in processing, the price panel is hidden and the table layout is
                ' moved to x = 950 to take its place.
                Me.Panel3.Visible = False
                Me.TableLayoutPanel1.Location = New System.Drawing.Point(950, 0)
            End If

            ' The connection has stayed open since the start of the block, so this check only
            ' guards against it having been closed by a call above.
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Check if negative balances are allowed
            Dim cmd1 As New SqlCommand("SELECT bitNegInv FROM tblCoOpts", cn)
            ' The scalar is converted implicitly to Boolean; bitNegInv is read from the first row
            ' the query returns.
            blnAllowNegInv = cmd1.ExecuteScalar
        Catch ex As Exception
            ' Any failure from the first lookup onward lands here, so later settings in the block
            ' keep their earlier values and the form still continues loading below.
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Errors while closing are swallowed so that a close failure cannot replace the error
            ' already shown.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        'Set default printing copies to 1...
        txtNoCopies.Text = mSysVariables.PL_UserSettings.NoSalesCopies

        'Clear company details and set new company record without current field values stored.
        ClearForm(True)

        ' The weight button and the two weight/volume spinners stay enabled only when processing
        ' documents are activated in the company options.
        If blnActivateProcessingDoc = False Then
            Me.btnItemsWeight.Enabled = False
            Me.nudWeightCL.Enabled = False
            Me.nudVolumetricCL.Enabled = False
        End If

        Dim DPIX As Integer
        Dim DPIY As Integer
        Using g As Graphics = Me.CreateGraphics()
            DPIX = CInt(g.DpiX)
            DPIY = CInt(g.DpiY)
        End Using

        ' Both bounds are strict, so only horizontal DPIs from 101 to 124 trigger the font resize;
        ' 96 and 125 do not, while 120 does. The vertical DPI is read but not tested.
        If 100 < DPIX And 125 > DPIX Then
            Dim FontSkip As List(Of String) = New List(Of String)
            Dim fs As New FontResize
            FontResize.ChangeFontSize(Me, FontSkip)
        End If

    End Sub

    Private Sub mnuFileNew_Click(sender As Object, e As System.EventArgs) Handles btnNew.Click, mnuFileNew.Click

        ' ClearForm's return value is not tested here, unlike in the open and numbered-navigation
        ' handlers.
        ClearForm(False)

        'Create temp folder for attached files
        General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        ' Both attachment buttons are refreshed with the paperclip images, the general one keyed
        ' by strTempGuid and the POD one by strPODGuid, using the current connection string.
        General.SetExistingPODFiles(strPODGuid, mSysVariables.PL_CurrentConnectionString, btnPOD, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        GetRevisionDetails()
    End Sub

    Private Sub mnuFileOpen_Click(sender As Object, e As System.EventArgs) Handles mnuFileOpen.Click

        Dim dlg As frmSalesDocPicker
        Dim strTmpDocID As String

        ' The picker is shown only when ClearForm returns True; otherwise the command does
        ' nothing.
        If ClearForm(False) = True Then
            dlg = New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.DeliveryAdvice, dtePickerStartDate, dtePickerEndDate, False, False, False, "", False, "")
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                strTmpDocID = dlg.strPickedDocNumber
                ' The chosen date range is written back on both OK and cancel, so the next open
                ' starts from the range the user last set.
                dtePickerStartDate = dlg.dtpStart.Value
                dtePickerEndDate = dlg.dtpEnd.Value
            Else
                dtePickerStartDate = dlg.dtpStart.Value
                dtePickerEndDate = dlg.dtpEnd.Value
                dlg.Dispose()
                ' On cancel the dialog is disposed and the handler exits before any document is
                ' loaded.
                Exit Sub
            End If
            dlg.Dispose()
            ' The picked number is read before the dialog is disposed and is loaded only after
            ' disposal.
            LoadDeliveryAdvice(strTmpDocID)
        End If
    End Sub

    Private Sub mnuNavPrevious_Click(sender As Object, e As System.EventArgs) Handles mnuNavPrevious.Click
        ' Moving by customer works only while a posted document is shown; otherwise the command
        ' has no effect.
        If blnPosted = True Then
            Dim strPrevDocID As String

            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' This takes the highest non-cleared document ID below the current one for the
                ' same customer name, compared as text against the document box.
                Dim cmd As New SqlCommand("SELECT MAX(strOrdDADocID) FROM tblOrderDocDA " & _
                    "WHERE strCustName = @SQCustomer AND " & _
                    "strOrdDADocID < @SQDocNumber AND " & _
                    "bitCleared = 0", cn)
                cmd.Parameters.AddWithValue("@SQCustomer", txtCustNumber.Text)
                cmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

                ' When no earlier document exists, MAX returns NULL and ExecuteScalar gives
                ' DBNull. Assigning that to a String throws, so control reaches the Catch and the
                ' message appears before the form is cleared.
                strPrevDocID = cmd.ExecuteScalar

                ' The ID is looked up before clearing because the query reads txtDocNumber and
                ' txtCustNumber, which the clearing steps below reset.
                ClearForm(True)
                ClearPartNumbers()

                LoadDeliveryAdvice(strPrevDocID)
                ' The POD attachment button is refreshed after loading so it reflects the document
                ' just shown.
                General.SetExistingPODFiles(strPODGuid, mSysVariables.PL_CurrentConnectionString, btnPOD, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)

            Catch
                ' Every exception in this block, not only the no-more-documents case, is reported
                ' with this message.
                MessageBox.Show("No further documents found for this " & mSystemVariables.PL_NameCustomer & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try
        End If

    End Sub

    Private Sub mnuNavNext_Click(sender As Object, e As System.EventArgs) Handles mnuNavNext.Click

        If blnPosted = True Then
            Dim strNextDocID As String

            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' This mirrors the previous-document handler: MIN of the non-cleared IDs above the
                ' current one for the same customer, so DBNull on the last document leads to the
                ' Catch message.
                Dim cmd As New SqlCommand("SELECT MIN(strOrdDADocID) FROM tblOrderDocDA " & _
                    "WHERE strCustName = @SQCustomer AND " & _
                    "strOrdDADocID > @SQDocNumber AND " & _
                    "bitCleared = 0", cn)
                cmd.Parameters.AddWithValue("@SQCustomer", txtCustNumber.Text)
                cmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

                strNextDocID = cmd.ExecuteScalar

                ' The next ID is fetched first because clearing the form resets the text boxes the
                ' query reads.
                ClearForm(True)
                ClearPartNumbers()

                LoadDeliveryAdvice(strNextDocID)
                General.SetExistingPODFiles(strPODGuid, mSysVariables.PL_CurrentConnectionString, btnPOD, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)

            Catch
                MessageBox.Show("No further documents found for this " & mSystemVariables.PL_NameCustomer & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try
        End If

    End Sub

    Private Sub mnuNavPreviousNumber_Click(sender As Object, e As System.EventArgs) Handles btnPrev.Click, mnuNavPreviousNumber.Click
        Dim strPreviousDocID As String

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Unlike the customer navigation, this searches across all customers and does not
            ' require a posted document; the join to tblCustomers provides the category for the
            ' filter below.
            Dim cmd As New SqlCommand("SELECT MAX(strOrdDADocID) FROM tblOrderDocDA " _
                                      & "INNER JOIN tblCustomers ON tblOrderDocDA.strCustName = tblCustomers.strCustName " _
                                      & "WHERE strOrdDADocID < @SQDocNumber AND bitCleared = 0", cn)

            If mSystemVariables.MainForm.blnBPToolsMode = False Then
                ' Outside tools mode the result is limited to customer categories that either have
                ' no security rows or have one for the current user. A category with no
                ' tblCustomerCatSec rows is visible to everyone, while a category with rows is
                ' visible only to the users listed.
                cmd.CommandText += " AND (tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory " _
                                    & "FROM tblCustomerCat LEFT JOIN tblCustomerCatSec " _
                                    & "ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)))"
                ' The user-name parameter is added only in this branch because only the appended
                ' filter refers to it.
                cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            End If

            cmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            strPreviousDocID = cmd.ExecuteScalar

            ' If ClearForm returns False, the handler leaves before loading, and the Finally block
            ' still closes the connection.
            If ClearForm(False) = False Then Exit Sub
            ClearPartNumbers()

            ' A NULL result from the first-document case never gets here, because assigning DBNull
            ' to the String throws earlier and the Catch below shows its message instead.
            LoadDeliveryAdvice(strPreviousDocID)
            General.SetExistingPODFiles(strPODGuid, mSysVariables.PL_CurrentConnectionString, btnPOD, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)

        Catch
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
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
