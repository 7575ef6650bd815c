' Edits an existing vendor picked in lvwVendors. One click handler builds a frmVendor dialog,
' fills its lookup lists and the vendor's stored record from SQL Server over the shared connection
' cn, shows it modally, and writes the edits back inside one SqlTransaction. Loading runs in three
' guarded blocks; each opens cn, closes it in Finally, and abandons the edit on any error. On save
' the handler settles AP and prepayment account changes, rewrites the vendor row and its child
' tables, and optionally posts history invoices and balancing journals before committing. A failed
' save rolls back and jumps to ReOpen1 to reshow the same dialog, while a Yes or No dialog result
' jumps to nextVendor to load the neighbouring list item.
Imports System.Collections.Generic
Imports DevExpress.Utils.Menu
Imports NorreLio.Palladium.Common.Lookups
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.Shared
Imports NorreLio.PalladiumEnterprise.Controls
Imports DevExpress.XtraBars.Docking2010
Imports System.Data.SqlClient
Imports Palladium.Common.Helpers
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmVendors
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Edits the first selected vendor, and the dialog's result decides what follows. Cancel
	''' refreshes the forms and leaves. Yes or No saves and then moves to the next or previous list
	''' item. Any other result saves and refreshes. The flags and balances are declared once, above
	''' the jump labels, so the save block resets the ones it relies on each pass instead of relying
	''' on fresh declarations.
	''' </summary>
	Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim VendName As String
		Dim objVendor As frmVendor
		Dim currencyExists As Boolean
		Dim currentCurrency As String = ""
		Dim result As DialogResult
		Dim bankAPchanged As Boolean
		Dim bankPrePaychanged As Boolean
		Dim balAPOwing As Decimal
		Dim balPrePayOwing As Decimal
		Dim lastJournalAPDate As Date
		Dim lastJournalPrePayDate As Date
		Dim bankedAPchanged As Boolean
		Dim bankedPrePaychanged As Boolean
		' Account numbers of the company's linked AP and prepayment accounts. They stay empty
		' unless the save block reads them, which happens whenever the matching banked flag is
		' False.
		Dim intDefaultAPAccN As String = String.Empty
		Dim intDefaultPrePayAccN As String = String.Empty

		' SelectedItems(0) below needs at least one selected item, which this check guarantees;
		' with nothing selected the handler does nothing.
		If lvwVendors.SelectedItems.Count <> 0 Then
' Jump target for moving to a neighbouring vendor after a save. The selection has already been
' changed, so the text read below is the new vendor's key, and a fresh frmVendor is built for it.
nextVendor:
99:			VendName = lvwVendors.SelectedItems(0).Text

			' A new dialog for each vendor, so every list filled below starts empty on each pass.
			' Only txtVendorNumber is shown for an existing vendor; the masked box is read on save
			' only when the text box is empty.
			objVendor = New frmVendor(False)
			objVendor.mtbVendorNumber.Visible = False

			currencyExists = False
			currentCurrency = ""

			Try

				' cn is shared with the rest of the form. Each block opens it only if needed, and
				' its Finally closes it again, so the next block reopens it.
				If cn.State <> ConnectionState.Open Then cn.Open()

				Dim sqlGetVendorNumberingConvention As New SqlCommand("SELECT intPayCodeConvention, intPayCodeConSeg1CharCount, strPayCodeConSeg1CharType, intPayCodeConSeg2CharCount, strPayCodeConSeg2CharType FROM tblCoOpts", cn)

				Using drGetVendorNumberingConvention As SqlDataReader = sqlGetVendorNumberingConvention.ExecuteReader
					Do While drGetVendorNumberingConvention.Read
						' The numbering convention in tblCoOpts decides whether the vendor number
						' may be typed. No convention leaves it editable, automatic numbering
						' locks it and shows the renumber button, and the vendor prefix convention
						' locks it without the button. Any other value leaves the controls as
						' frmVendor built them.
						Select Case CType(drGetVendorNumberingConvention.Item(0), mEntEnums.PL_AccountNumberCodeCon)
							Case mEntEnums.PL_AccountNumberCodeCon.emsaacc_No_Convention
								objVendor.txtVendorNumber.Enabled = True
							Case mEntEnums.PL_AccountNumberCodeCon.emsaacc_Automatic_Numbering
								objVendor.txtVendorNumber.Enabled = False
								objVendor.btnRenumber.Visible = True
								objVendor.btnRenumber.Enabled = True

							Case mEntEnums.PL_AccountNumberCodeCon.emsaacc_VendorPrefix
								objVendor.txtVendorNumber.Enabled = False
						End Select
					Loop
					drGetVendorNumberingConvention.Close()
				End Using

			Catch ex As Exception
				' A load failure shows the error and leaves before the dialog is shown, so a
				' partly filled dialog is not offered for saving; the Finally still closes cn.
				mSystemVariables.ErrorDialog.Show(ex, Me, False)
				Exit Sub
			Finally
				Try
					If cn.State <> ConnectionState.Closed Then cn.Close()
				Catch
				End Try
			End Try

			objVendor.cmdPrevious.Visible = True
			objVendor.cmdNext.Visible = True
			' Previous is hidden on the first item and Next on the last, matching the index - 1
			' and index + 1 steps taken after a save. With a single item, both are hidden.
			If lvwVendors.SelectedItems(0).Index = 0 Then

				objVendor.cmdPrevious.Visible = False
			End If

			If lvwVendors.SelectedItems(0).Index + 1 = lvwVendors.Items.Count Then

				objVendor.cmdNext.Visible = False
			End If


			Try

				'Load Contents of objVendor.cboCountry() List
				If cn.State <> ConnectionState.Open Then cn.Open()

				' Country display names fill cboCountry here because the vendor's country is
				' matched against these items by text near the end of loading.
				Dim cmdGetCountryList As New SqlCommand("SELECT strDisplayName FROM tblCountries ORDER BY strDisplayName", cn)
				Using drGetCountryList As SqlDataReader = cmdGetCountryList.ExecuteReader
					Do While drGetCountryList.Read
						objVendor.cboCountry.Items.Add(CType(drGetCountryList.Item(0), String))
					Loop
					drGetCountryList.Close()
				End Using


			Catch ex As Exception
				mSystemVariables.ErrorDialog.Show(ex, Me, False)
				Exit Sub
			Finally
				Try
					If cn.State <> ConnectionState.Closed Then
						cn.Close()
					End If
				Catch
				End Try
			End Try

			' Read from tblCoOpts inside the next block. It only adds a tooltip to the department
			' group and does not change which department is selected.
			Dim blnDefaultDept As Boolean = False


			' The rest of loading shares this one Try, so a failure in any lookup or in the vendor
			' row abandons the edit.
			Try

				'Load Contents of objVendor.cboCategory() list
				If cn.State <> ConnectionState.Open Then
					cn.Open()
				End If

				' Only active categories are listed, so a vendor whose stored category is inactive
				' finds no matching item when its category is selected later.
				Dim cmdGetCategories As New SqlCommand("SELECT strVendCategory FROM tblVendorCat WHERE bitInactive = 0 ORDER BY strVendCategory", cn)
				Using drGetCategories As SqlDataReader = cmdGetCategories.ExecuteReader
					Do While drGetCategories.Read
						objVendor.cboCategory.Items.Add(CType(drGetCategories.Item(0), String))
					Loop
					drGetCategories.Close()
				End Using

				'Load Contents of Tax Code List
				If cn.State <> ConnectionState.Open Then cn.Open()

				' Each tax code goes into a visible combo as code plus description and into a
				' hidden combo as the bare code, in the same order, for both the normal and the
				' withholding pair. Loading finds the code's index in the hidden list and sets
				' that index on the visible one. Saving reads the hidden item at the visible
				' index, so the two lists must stay aligned.
				Dim cmGetTaxCodes As New SqlCommand("SELECT strTaxCode + ' - ' + strDescription, strTaxCode FROM tblTaxCodes WHERE intAllowedJournals = 0 OR intAllowedJournals = 2 ORDER BY strTaxCode", cn)
				Using drGetTaxCodes As SqlDataReader = cmGetTaxCodes.ExecuteReader
					Do While drGetTaxCodes.Read
						With objVendor
							.cboTaxCode.Items.Add(CType(drGetTaxCodes.Item(0), String))
							.cboTaxCodeHidden.Items.Add(CType(drGetTaxCodes.Item(1), String))
							.cboWTTaxCode.Items.Add(CType(drGetTaxCodes.Item(0), String))
							.cboWTTaxCodeHidden.Items.Add(CType(drGetTaxCodes.Item(1), String))
						End With
					Loop
					drGetTaxCodes.Close()
				End Using

				'Load Contents of objVendor.cboTerms() List()
				Dim cmdGetTermsList As New SqlCommand("SELECT strTerm, bitCOD FROM tblTerms WHERE (intAllowedIn = 1 OR intAllowedIn = 2)", cn)
				Using drGetTermsList As SqlDataReader = cmdGetTermsList.ExecuteReader
					Do While drGetTermsList.Read
						objVendor.cboTerms.Items.Add(CType(drGetTermsList.Item(0), String))

						' Terms flagged as cash on delivery are also recorded by name in
						' lstCODTermNames for the dialog's use.
						If drGetTermsList.Item(1) Then
							objVendor.lstCODTermNames.Add(drGetTermsList.Item(0))
						End If
					Loop
					drGetTermsList.Close()
				End Using

				'Load Contents of objVendor(cboCurrency).Items List and cboCurrencyCodes List()
				Dim cmdGetCurrencyList As New SqlCommand("SELECT strCurrency, strCurrName FROM tblCurrency ORDER BY strCurrName", cn)
				' Names go to cboCurrency and codes to cboCurrencyCodes in the same order, so a
				' code's index in the codes list is also the index of its name.
				Using drGetCurrencyList As SqlDataReader = cmdGetCurrencyList.ExecuteReader
					Do While drGetCurrencyList.Read
						objVendor.cboCurrency.Items.Add(CType(drGetCurrencyList.Item(1), String))
						objVendor.cboCurrencyCodes.Items.Add(CType(drGetCurrencyList.Item(0), String))
					Loop
					drGetCurrencyList.Close()
				End Using

				' With multicurrency off the group is hidden, and the save writes the home
				' currency code whatever the combos hold.
				If mSystemVariables.PL_MulticurrencyEnabled = False Then
					objVendor.gbxCurrency.Visible = False
				End If

				'Check if department must be defaulted in on the vendors form
				Dim sqlDefaultDeptCmd As New SqlCommand("SELECT bitAPDefDept FROM tblCoOpts", cn)
				blnDefaultDept = CType(sqlDefaultDeptCmd.ExecuteScalar, Boolean)

				' The '- None -' entry sits at index 0. Both the department lookup below and the
				' save treat it as no department. Real departments follow from index 1 as 'number
				' description'.
				objVendor.cboDepartment.Items.Add("- None -")
				objVendor.cboDepartment.SelectedIndex = 0

				'Load Contents of objVendor.cboDepartment() List
				Dim cmdGetDepartmentList As New SqlCommand("SELECT intDept, strDesc FROM tblDepartments WHERE bitInactive = 0", cn)
				Using drGetDepartmentList As SqlDataReader = cmdGetDepartmentList.ExecuteReader
					Do While drGetDepartmentList.Read
						objVendor.cboDepartment.Items.Add(CType(drGetDepartmentList.Item(0), String) & " " & CType(drGetDepartmentList.Item(1), String))
					Loop
					drGetDepartmentList.Close()
				End Using

				If mSystemVariables.PL_DepartmentsEnabled = False Then
					objVendor.gbxDepartments.Visible = False
				Else
					If blnDefaultDept = True Then
						objVendor.toolTip.SetToolTip(objVendor.gbxDepartments, "Default Department is Set to Assign by User")
					End If
				End If


				'************************************ load the data for the files
				objVendor.oFileList = New List(Of clFile)

				' Attached files are read in full, including the file bytes, into oFileList. The
				' save deletes and rewrites the stored files from this list, so the files saved
				' are the ones the dialog leaves in it.
				Dim cmdGetFileData As New SqlCommand("SELECT * FROM tblVendorF WHERE strVendName = @SQstrVendName", cn)
				cmdGetFileData.Parameters.AddWithValue("@SQstrVendName", VendName)

				Using drGetFileData As SqlDataReader = cmdGetFileData.ExecuteReader
					'Start a new file list
					While drGetFileData.Read

						' Columns are taken by ordinal from SELECT *, so these assignments depend
						' on the column order of tblVendorF.
						Dim dr As New clFile With {
							.strVendName = drGetFileData.Item(0),
							.strFileName = drGetFileData.Item(1),
							.dteModified = drGetFileData.Item(2),
							.strType = drGetFileData.Item(3),
							.intSize = drGetFileData.Item(4),
							.strUserName = drGetFileData.Item(5),
							.bitEnc = CType(drGetFileData.Item(6), String),
							.imgFile = CType(drGetFileData.Item(7), Byte())
							}
						objVendor.oFileList.Add(dr)

					End While
				End Using

				'***********************************************
				objVendor.cboTenderTypes.Items.Clear()

				Dim strAcctTT As String = ""

				' 'Split Payment' is excluded from the choices. When several tender types carry
				' bitAccount, strAcctTT ends as the last one read in display order, and that one
				' becomes the default selection.
				Dim cmdGetTenderTypes As New SqlCommand("SELECT strName, bitAccount FROM tblTenderTypes WHERE bitInActive = 0 AND strName <> 'Split Payment' ORDER BY intDisplayOrder, strName", cn)
				Using drGetTenderTypes As SqlDataReader = cmdGetTenderTypes.ExecuteReader
					While drGetTenderTypes.Read

						If drGetTenderTypes.Item(1) Then
							strAcctTT = drGetTenderTypes.Item(0)
						End If

						objVendor.cboTenderTypes.Items.Add(CType(drGetTenderTypes.Item(0), String))
					End While
					drGetTenderTypes.Close()
				End Using

				' FindStringExact returns -1 when no account tender type was found, which leaves
				' the combo without a selection.
				If objVendor.cboTenderTypes.Items.Count > 0 Then

					objVendor.cboTenderTypes.SelectedIndex = objVendor.cboTenderTypes.FindStringExact(strAcctTT)
				End If


				Dim cmGetInvOptions As New SqlCommand("SELECT bitInvPay FROM tblCoOpts", cn)
				Using drGetInvOptions As SqlDataReader = cmGetInvOptions.ExecuteReader
					While drGetInvOptions.Read

						' Each row of tblCoOpts overwrites Enabled, so the last row read decides.
						' A disabled combo also skips restoring the vendor's stored tender type
						' further down.
						objVendor.cboTenderTypes.Enabled = CType(drGetInvOptions.Item(0), Boolean)
					End While
					drGetInvOptions.Close()
				End Using

				'Load Contents of the Buyer combobox
				objVendor.cboBuyer.Items.Add("--None--")
				Dim cmdGetBuyerList As New SqlCommand("SELECT strBuyerName FROM tblBuyers WHERE bitInactive = 0 ORDER BY strBuyerName", cn)
				Using drGetBuyer As SqlDataReader = cmdGetBuyerList.ExecuteReader
					While drGetBuyer.Read
						objVendor.cboBuyer.Items.Add(CType(drGetBuyer.Item(0), String))
					End While
					drGetBuyer.Close()
				End Using
				' Index 0 is '--None--', which the save writes as NULL; it stays selected until
				' the vendor's buyer is applied.
				objVendor.cboBuyer.SelectedIndex = 0

				' SELECT * keeps the column order of tblVendors, and the two computed account
				' descriptions come after it, so they do not shift the ordinals used below. A NULL
				' AP or prepayment account gives a NULL description.
				Dim cmd As New SqlCommand("SELECT *,CASE WHEN intGLNumberAP IS NULL THEN NULL ELSE (SELECT strDesc FROM tblAccounts WHERE intGLNumber = intGLNumberAP) END AS strACCDescAP,CASE WHEN intGLNumberPrePay IS NULL THEN NULL ELSE (SELECT strDesc FROM tblAccounts WHERE intGLNumber = intGLNumberPrePay) END AS strACCDescPrePay FROM tblVendors WHERE strVendName = @SQVendID", cn)
				cmd.Parameters.AddWithValue("@SQVendID", VendName)

				Dim CountryCoding As String = ""
				Dim CountryName As String = ""

				Using dr As SqlDataReader = cmd.ExecuteReader
					' Read is not checked. If the vendor row is gone, the first Item access
					' throws, and the block's Catch shows the error and abandons the edit.
					dr.Read()

					With objVendor 'load the data.
						.blnIsNew = False
						' blnLoadingForm is True only while the stored row is copied into the
						' controls, and it is set back to False at the end of this With.
						.blnLoadingForm = True

						' Values are taken by position. Ordinals 12 to 14, 31 and 37 to 39 are not
						' placed on the dialog.
						.txtVendorNumber.Text = dr.Item(0)
						.TextBox2.Text = dr.Item(1)
						.TextBox3.Text = dr.Item(2)
						.txtCity.Text = dr.Item(3)
						.cboProvince.SelectedIndex = .cboProvince.FindStringExact(dr.Item(4))
						.txtPostal.Text = dr.Item(5)
						.txtPhone.Text = dr.Item(6)
						.txtCell.Text = dr.Item(7)
						.txtFax.Text = dr.Item(8)
						.txtEmail.Text = dr.Item(9)
						.TextBox10.Text = dr.Item(10)
						.txtCoReg.Text = dr.Item(11)
						' The delivery method is stored as a combo index, and the save writes
						' SelectedIndex back, so the combo's item order must stay in step with the
						' stored numbers.
						.cboDelMethod.SelectedIndex = dr.Item(15)
						.optTypeInventory.Checked = dr.Item(16)
						.optTypeExpense.Checked = dr.Item(17)
						If Not dr.IsDBNull(18) Then
							.txtAcct1.Text = dr.Item(18)
						End If

						.chkInactive.Checked = dr.Item(19)
						' Shown with the general date format for display only. The save stamps
						' dteLastUpdated with the server's GetDate() and does not read this label.
						.lblLastUpdated.Text = Format(CType(dr.Item(20), Date), "GENERAL DATE")

						'12 Custom Fields
						.txtContact.Text = dr.Item(21)
						.txtField1.Text = dr.Item(22)
						.txtField2.Text = dr.Item(23)
						.txtField3.Text = dr.Item(24)
						.txtField4.Text = dr.Item(25)
						.txtField5.Text = dr.Item(26)
						.txtField6.Text = dr.Item(27)
						If Not dr.IsDBNull(28) Then
							Try
								' FindString matches the start of an item, ignoring case, and
								' returns the first hit or -1. A result of -1 clears the
								' selection. Any exception is ignored, so a bad code does not stop
								' loading.
								.cboTaxCode.SelectedIndex = .cboTaxCodeHidden.FindString(dr.Item(28))
							Catch
								'Do Nothing
							End Try
						End If

						.dtpSince.Value = dr.Item(29)
						.txtNotes.Text = dr.Item(30)
						.txtVendorName.Text = dr.Item(32)
						' The stored country text is kept so a country code can be looked up when
						' ordinal 47 holds none.
						CountryName = dr.Item(33)
						.cboTerms.SelectedIndex = .cboTerms.FindStringExact(dr.Item(34))
						If Not dr.IsDBNull(35) Then
							' The loop starts at 1 to skip '- None -' and does not stop at a
							' match, so the last item with the stored number is selected. With no
							' match the selection stays as it was before the loop.
							For DeptCount = 1 To (.cboDepartment.Items.Count - 1)
								' The department number is parsed from the item text up to the
								' first space. For example, "1000 Sales" gives 1000. 959 and
								' 1212 parse it the same way on save.
								If CType(Split(CStr(.cboDepartment.Items(DeptCount)), " ")(0), Integer) = CType(dr.Item(35), Integer) Then
									.cboDepartment.SelectedIndex = DeptCount
								End If
							Next
						Else
							.cboDepartment.SelectedIndex = 0
						End If
						' The code's index in the codes list selects the name. currentCurrency
						' keeps the stored code so the save can write it unchanged when the vendor
						' already has transactions.
						.cboCurrency.SelectedIndex = .cboCurrencyCodes.FindStringExact(dr.Item(36))
						currentCurrency = dr.Item(36)
						.txtField7.Text = dr.Item(40)
						.txtField8.Text = dr.Item(41)
						.txtField9.Text = dr.Item(42)
						.txtField10.Text = dr.Item(43)
						.txtField11.Text = dr.Item(44)
						.txtField12.Text = dr.Item(45)
						If Not dr.IsDBNull(46) Then
							' Each item is compared with = against the stored category. The last
							' equal item wins, and with no equal item the combo keeps whatever
							' selection it had.
							For CategoryCount = 0 To (.cboCategory.Items.Count - 1)
								If .cboCategory.Items(CategoryCount) = dr(46) Then
									.cboCategory.SelectedIndex = CategoryCount
								End If
							Next
						Else
							.cboCategory.SelectedIndex = 0
						End If

						If Not dr.IsDBNull(47) Then
							CountryCoding = dr.Item(47)
						End If
						' The stored tender type is applied only when invoice payment left the
						' combo enabled; otherwise the account tender default stays selected.
						If objVendor.cboTenderTypes.Enabled = True Then
							.cboTenderTypes.SelectedIndex = .cboTenderTypes.FindStringExact(dr.Item(48))
						End If
						.nudTradeDiscPerc.Value = dr.Item(49)


						.chkWithHoldTax.Checked = dr.Item(50)
						If Not dr.IsDBNull(51) Then
							Try
								.cboWTTaxCode.SelectedIndex = .cboWTTaxCodeHidden.FindString(dr.Item(51))
							Catch
								'Do Nothing
							End Try
						End If

						.chkInvWorkflowNew.Checked = dr.Item(52)
						.chkInvWorkflowGRV.Checked = dr.Item(53)
						.chkInvWorkflowPO.Checked = dr.Item(54)

						.txtWebsite.Text = dr.Item(55)
						If .txtWebsite.Text.Length = 0 Then
							.btnWebsite.Enabled = False
						End If

						' A NULL buyer selects '--None--'. A name not among the active buyers
						' makes IndexOf return -1 and clears the selection, which the save writes
						' as NULL, because only indexes above 0 are saved.
						.cboBuyer.SelectedIndex = IIf(dr.IsDBNull(56), 0, .cboBuyer.Items.IndexOf(dr.Item(56)))

						'Default accounts
						.txtAcctAPc.Text = IIf(IsDBNull(dr.Item("intGLNumberAP")), "", dr.Item("intGLNumberAP"))
						' intOldAPAcc and intOldPrepay are not local to this method. They hold the
						' accounts as loaded, and the save compares against them to detect a
						' change and writes them back when a change is declined.
						intOldAPAcc = .txtAcctAPc.Text
						.txtAcctPrePayc.Text = IIf(IsDBNull(dr.Item("intGLNumberPrePay")), "", dr.Item("intGLNumberPrePay"))
						intOldPrepay = .txtAcctPrePayc.Text
						.txtDescAPc.Text = IIf(IsDBNull(dr.Item("strACCDescAP")), "", dr.Item("strACCDescAP"))
						.txtDescPrePayc.Text = IIf(IsDBNull(dr.Item("strACCDescPrePay")), "", dr.Item("strACCDescPrePay"))

						If Not IsDBNull(dr.Item("strDocPassword")) Then
							Try
								' The document password is decrypted with the ownership key. If
								' decryption throws, the stored text is shown as it is, and the
								' save then encrypts whatever the box holds.
								.txtDocPassword.Text = EncryptionHelper.DecryptString(CType(dr.Item("strDocPassword"), String), SystemVariables.PL_EncryptKeyOwnership)
							Catch ex As Exception
								.txtDocPassword.Text = dr.Item("strDocPassword")
							End Try
						End If

						.blnLoadingForm = False
					End With
					dr.Close()
				End Using

				' Runs before the e-commerce row is read, so txtCustomerName is still as frmVendor
				' built it. The generated value joins the result of clHDDInfo.GetSerialOrName with
				' the install key stripped of dashes. A stored e-commerce row replaces it later;
				' without one it remains.
				If Len(objVendor.txtCustomerName.Text) = 0 Then
					Dim GetSystemHDDInfo As New clHDDInfo
					Dim SerialNumber As String = GetSystemHDDInfo.GetSerialOrName
					objVendor.txtCustomerPassword.Text = SerialNumber & Replace(PL_InstallKey, "-", "", , , CompareMethod.Binary)
				End If

				' With no stored code, the country text is matched against the code, name or
				' display name. The first column of the first matching row becomes the code for
				' the next lookup.
				If CountryCoding = "" Then

					'Vendor doesn't have a Countrycode, so look it up based on the textual name of the Country.
					Dim cmdFindCoName As New SqlCommand("SELECT * FROM tblCountries WHERE " _
					   & "(strCountryCode = @SQstrDisplayName) OR " _
					   & "(strCountryName = @SQstrDisplayName) OR " _
					   & "(strDisplayName = @SQstrDisplayName)", cn)
					cmdFindCoName.Parameters.AddWithValue("@SQstrDisplayName", CountryName)
					Using drFindCoName As SqlDataReader = cmdFindCoName.ExecuteReader
						If drFindCoName.HasRows Then
							drFindCoName.Read()
							CountryCoding = drFindCoName(0)
						End If
						drFindCoName.Close()
					End Using
				End If

				' The code is turned back into a display name and compared, ignoring case, with
				' each cboCountry item. The last equal item is selected, and no match leaves the
				' country unselected.
				If CountryCoding <> "" Then
					Dim cmdFindCoNameAgain As New SqlCommand("SELECT strDisplayName FROM tblCountries WHERE strCountryCode = @SQstrCountryCode", cn)
					cmdFindCoNameAgain.Parameters.AddWithValue("@SQstrCountryCode", CountryCoding)
					Using drFindCoNameAgain As SqlDataReader = cmdFindCoNameAgain.ExecuteReader
						If drFindCoNameAgain.HasRows Then
							drFindCoNameAgain.Read()
							For CoCounter = 0 To (objVendor.cboCountry.Items.Count - 1)
								If StrComp(objVendor.cboCountry.Items(CoCounter), drFindCoNameAgain.Item(0), CompareMethod.Text) = 0 Then
									objVendor.cboCountry.SelectedIndex = CoCounter
								End If
							Next

						End If
						drFindCoNameAgain.Close()
					End Using
				End If

				' If either account box is blank, LoadDefaultAccounts fills in defaults.
				' intOldAPAcc and intOldPrepay were taken before this call and keep the stored,
				' possibly blank, values, so a filled-in default counts as a change on save when
				' AP control is on.
				If String.IsNullOrWhiteSpace(objVendor.txtAcctAPc.Text) Or String.IsNullOrWhiteSpace(objVendor.txtAcctPrePayc.Text) Then
					LoadDefaultAccounts(objVendor)
				End If

				'chech if exists a transaction with this currency
				Dim cmdExistsTrans As New SqlCommand("SELECT COUNT(lngVendTrID) FROM tblVendTrans WHERE strVendName = @SQVendName", cn)
				cmdExistsTrans.Parameters.AddWithValue("@SQVendName", VendName)
				' Any transaction for the vendor locks the currency. The combo is disabled, and
				' currencyExists makes the save write currentCurrency instead of the combo's code.
				If CType(cmdExistsTrans.ExecuteScalar(), Integer) > 0 Then
					objVendor.cboCurrency.Enabled = False
					currencyExists = True
				Else
					currencyExists = False
				End If

				' Add items to be exempted
				Dim cmdVendExempts As New SqlCommand("SELECT strTaxName FROM tblVendorEx WHERE strVendName = @SQVendName", cn)
				cmdVendExempts.Parameters.AddWithValue("@SQVendName", VendName)
				' Normal and withholding exemptions are listed by tax name. The save deletes and
				' reinserts both sets from these list boxes.
				Using drVendExempts As SqlDataReader = cmdVendExempts.ExecuteReader
					While drVendExempts.Read
						objVendor.lstExempt.Items.Add(CType(drVendExempts.Item(0), String))
					End While
					drVendExempts.Close()
				End Using

				' Add items to be exempted
				Dim cmdVendWTExempts As New SqlCommand("SELECT strTaxName FROM tblVendorExWT WHERE strVendName = @SQVendName", cn)
				cmdVendWTExempts.Parameters.AddWithValue("@SQVendName", VendName)
				Using drVendWTExempts As SqlDataReader = cmdVendWTExempts.ExecuteReader
					While drVendWTExempts.Read
						objVendor.lstWTExempt.Items.Add(CType(drVendWTExempts.Item(0), String))
					End While
					drVendWTExempts.Close()
				End Using

				'load ecom settings
				Dim cmdVendECoomSettings As New SqlCommand("SELECT * FROM tblVendECom WHERE strVendName = @SQstrVendName", cn)
				cmdVendECoomSettings.Parameters.AddWithValue("@SQstrVendName", VendName)
				Dim strCustCompany As String = ""
				Using drVendECommSettings As SqlDataReader = cmdVendECoomSettings.ExecuteReader
					With objVendor
						' Whether a tblVendECom row exists is the e-commerce switch. No row ticks
						' the disable box and clears the fields. A row fills them by ordinal, with
						' the URL and passwords decrypted by the ownership key. The company name
						' at ordinal 17 is kept only for ERP index 3.
						.chkDisableECommerce.Checked = Not drVendECommSettings.HasRows
						If drVendECommSettings.HasRows Then
							drVendECommSettings.Read()
							.cboERPSystem.SelectedIndex = drVendECommSettings.Item(1)
							.txtURLAddress.Text = EncryptionHelper.DecryptString(CType(drVendECommSettings.Item(2), String), SystemVariables.PL_EncryptKeyOwnership)
							.txtERPAccountNo.Text = drVendECommSettings.Item(3)
							.txtERPPassword.Text = EncryptionHelper.DecryptString(CType(drVendECommSettings.Item(4), String), SystemVariables.PL_EncryptKeyOwnership)
							.txtCustomerName.Text = drVendECommSettings.Item(5)
							.txtCustomerPassword.Text = EncryptionHelper.DecryptString(CType(drVendECommSettings.Item(6), String), SystemVariables.PL_EncryptKeyOwnership)
							.chkSyncItems.Checked = drVendECommSettings.Item(7)
							.chkSyncItemBOM.Checked = drVendECommSettings.Item(8)
							.chkSyncItemPrices.Checked = drVendECommSettings.Item(9)
							.chkSyncCust.Checked = drVendECommSettings.Item(10)
							.chkSyncPO.Checked = drVendECommSettings.Item(11)
							.chkSyncAR.Checked = drVendECommSettings.Item(12)
							.chkEnablePOeSubmit.Checked = drVendECommSettings.Item(13)
							.chkEnableDSeSubmit.Checked = drVendECommSettings.Item(14)
							.chkEnableGRVeSubmit.Checked = drVendECommSettings.Item(15)
							.chkEnablePReSubmit.Checked = drVendECommSettings.Item(16)

							' The settings groups are editable only for users with the AP
							' e-commerce right; users without it also lose the whole tab before
							' the dialog opens.
							.gbxECOMSettings.Enabled = PL_oCurrentUser.APECOMSettings
							.gbxCustDetails.Enabled = PL_oCurrentUser.APECOMSettings
							.gbxECOMSync.Enabled = PL_oCurrentUser.APECOMSettings

							If .cboERPSystem.SelectedIndex = 3 AndAlso Not IsDBNull(drVendECommSettings.Item(17)) Then
								strCustCompany = CStr(drVendECommSettings.Item(17))
							End If
						Else
							.cboERPSystem.SelectedIndex = -1
							.txtURLAddress.Clear()
							.txtERPAccountNo.Clear()
							.txtERPPassword.Clear()
							.txtCustomerName.Clear()
							.chkSyncItems.Checked = False
							.chkSyncItemBOM.Checked = False
							.chkSyncItemPrices.Checked = False
							.chkSyncCust.Checked = False
							.chkSyncPO.Checked = False
							.chkSyncAR.Checked = False
							.chkEnablePOeSubmit.Checked = False
							.chkEnableDSeSubmit.Checked = False
							.chkEnableGRVeSubmit.Checked = False
							.chkEnablePReSubmit.Checked = False
							.chkItemMasterFile.Enabled = False
							.chkItemBOM.Enabled = False
							.chkItemPricing.Enabled = False
							.chkLinkedCustomers.Enabled = False
							.chkPurchaseOrders.Enabled = False
						End If
						drVendECommSettings.Close()
					End With
				End Using

				' For ERP index 3 the connection is validated first, and then the stored company
				' is set as cboCompany's selected item, which the save reads back.
				If objVendor.cboERPSystem.SelectedIndex = 3 Then
					objVendor.ValidateConnection()
					objVendor.cboCompany.SelectedItem = strCustCompany
				End If

				' Sync is offered when any listed check box is enabled. The no-row branch above
				' disables all five, so the button ends disabled there.
				objVendor.cmdEComSync.Enabled = objVendor.chkItemMasterFile.Enabled Or objVendor.chkItemPricing.Enabled Or objVendor.chkItemPricing.Enabled Or
					objVendor.chkLinkedCustomers.Enabled Or objVendor.chkPurchaseOrders.Enabled Or objVendor.chkItemBOM.Enabled

				' For expense vendors, the expense account's description is read using the number
				' GetAccountNumber extracts from the account box.
				If objVendor.optTypeExpense.Checked = True Then

					Dim cmdAcctSelect As New SqlCommand("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQAcct", cn)
					cmdAcctSelect.Parameters.AddWithValue("@SQAcct", GetAccountNumber(objVendor.txtAcct1.Text))
					objVendor.txtDesc1.Text = cmdAcctSelect.ExecuteScalar
				End If

				With objVendor
					' Sums the purchases on invoices per year and month between dteLYStarted and
					' dteCurrentYearEnds, oldest first. History transactions are left out.
					Dim cmd2 As New SqlCommand("SELECT DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate) AS Month, ISNULL(SUM(decSubTotal),0) AS TotalSales FROM tblInvoiceDocP WHERE (strVendName = @SQVend) AND (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (bitHistoryTrans = 0) GROUP BY DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate) ORDER BY DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate)", cn)
					cmd2.Parameters.AddWithValue("@SQVend", VendName)
					cmd2.Parameters.AddWithValue("@SQStart", dteLYStarted)
					cmd2.Parameters.AddWithValue("@SQEnd", dteCurrentYearEnds)

					.C1Chart1.ChartArea.Inverted = False
					.C1Chart1.ChartGroups(0).ChartType = C1.Win.C1Chart.Chart2DTypeEnum.Bar
					' Get a reference to the chart group's data series list (that holds the data and attributes)
					Dim cdsl As C1.Win.C1Chart.ChartDataSeriesCollection = .C1Chart1.ChartGroups(0).ChartData.SeriesList
					' Clear what ever data may be there
					cdsl.Clear()
					' start a new data series
					Dim series As C1.Win.C1Chart.ChartDataSeries = cdsl.AddNewSeries
					series.LineStyle.Color = Color.FromArgb(173, 207, 214)

					Dim axX As C1.Win.C1Chart.Axis = .C1Chart1.ChartArea.AxisX
					axX.AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels
					axX.Text = ""
					Dim axY As C1.Win.C1Chart.Axis = .C1Chart1.ChartArea.AxisY
					axY.AnnoFormat = CType(2, C1.Win.C1Chart.FormatEnum)
					axY.Text = ""

					' The query runs twice. The first pass only counts the grouped rows, so
					' PointData can be sized before X and Y are filled by index in the second
					' pass. For example, 14 months with purchases give a length of 14 and indexes
					' 0 to 13.
					Dim i As Integer = 0
					Using drCount As SqlDataReader = cmd2.ExecuteReader
						Do While drCount.Read
							i += 1
						Loop
					End Using
					series.PointData.Length = i
					i = 0

					Using dr As SqlDataReader = cmd2.ExecuteReader
						Do While dr.Read()

							' Each group becomes the first day of its month. That date is both the
							' X value and the position of a 'MMM yy' label, so bars and labels
							' line up.
							Dim dt As Date = New Date(CType(dr.Item(0), Integer), CType(dr.Item(1), Integer), 1)

							series.X(i) = dt
							series.Y(i) = CType(dr.Item(2), Decimal)
							axX.ValueLabels.Add(dt, Format(dt, "MMM yy"))
							i += 1

						Loop
						dr.Close()
					End Using
					series.Label = "Purchases"
					.C1Chart1.Legend.Visible = False
					.C1Chart1.Legend.Text = ""
					.C1Chart1.Header.Visible = False
					.C1Chart1.Header.Text = PL_NameVendors & " Purchases Trends"
					.C1Chart1.Footer.Visible = True
					.C1Chart1.Footer.Text = "Previous & Current Years (" & oCurrencyFormat.ReturnHomeCurrencyName & ")"
				End With

				'load contacts
				With objVendor
					Dim sqlGetContacts As New SqlCommand("SELECT c.lngID, c.strName, ISNULL(j.strJobTitle, ''), c.strEmail, c.strTel, c.strFax, c.strCell FROM tblVendorContacts as c LEFT JOIN tblJobTitles as j ON c.intJobTitle = j.lngID WHERE c.strVendName = @SQstrVendName", cn)
					sqlGetContacts.Parameters.AddWithValue("@SQstrVendName", VendName)
					Using drGetContacts As SqlDataReader = sqlGetContacts.ExecuteReader
						Do While drGetContacts.Read

							' The first column holds the contact lngID. A contact whose job title
							' row is missing (saved as 0) is listed with an empty job title.
							Dim lvwGroup As New ListViewItem(drGetContacts.Item(0).ToString)

							With lvwGroup.SubItems
								.Add(drGetContacts.Item(1)) 'Name
								.Add(drGetContacts.Item(2)) 'Job Title
								.Add(drGetContacts.Item(3)) 'Email
								.Add(drGetContacts.Item(4)) 'Telephone
								.Add(drGetContacts.Item(5)) 'Fax
								.Add(drGetContacts.Item(6)) 'Cellphone
							End With
							.lvwContacts.Items.Add(lvwGroup)
						Loop

						drGetContacts.Close()
					End Using

					'add items from tblInvVend
					Dim cmdVendPartNumbers As New SqlCommand("SELECT tblInvVend.strPartNumber, tblInv.strDesc, strItemCode, strItemDesc, intWarrantyDays, decPrice, decLocalPrice, decDiscPerc, decLandedCostFactor, bitPreferred, lngID FROM tblInvVend INNER JOIN tblInv ON tblInvVend.strPartNumber = tblInv.strPartNumber WHERE strVendName = @SQVendName ORDER BY tblInvVend.strPartNumber", cn)
					cmdVendPartNumbers.Parameters.AddWithValue("@SQVendName", VendName)
					Using drVendPartNumbers As SqlDataReader = cmdVendPartNumbers.ExecuteReader
						Do While drVendPartNumbers.Read

							' Each linked item fills one grid row from column 1 onward, and the
							' save loop reads rows from 1.
							Dim flxRow As C1.Win.C1FlexGrid.Row = .flxItemVendors.Rows.Add()

							flxRow.Item(1) = CType(drVendPartNumbers(0), String)
							flxRow.Item(2) = CType(drVendPartNumbers(1), String)
							flxRow.Item(3) = CType(drVendPartNumbers(2), String)
							flxRow.Item(4) = CType(drVendPartNumbers(3), String)
							flxRow.Item(5) = CType(drVendPartNumbers(4), Integer)
							flxRow.Item(6) = CType(drVendPartNumbers(5), Decimal)

							' Column 7 holds the ratio of local price to supplier price, and it
							' stays 1 when the supplier price is zero or negative. For example, a
							' price of 10 with a local price of 185 gives 18.5.
							Dim midExcRate As Decimal = 1
							If CType(drVendPartNumbers(5), Decimal) > 0 Then
								midExcRate = CType(drVendPartNumbers(6), Decimal) / CType(drVendPartNumbers(5), Decimal)
							End If

							flxRow.Item(7) = midExcRate
							flxRow.Item(8) = CType(drVendPartNumbers(6), Decimal)
							flxRow.Item(9) = CType(drVendPartNumbers(7), Decimal)
							flxRow.Item(10) = CType(drVendPartNumbers(8), Decimal)
							Dim dcDisc As Decimal = 0
							If CType(drVendPartNumbers(7), Decimal) <> 0 Then
								dcDisc = CType(drVendPartNumbers(7), Decimal)
							End If

							' Column 11 is the local price raised by the landed cost factor and
							' reduced by the discount, both taken as percentages. A local price of
							' 200 with factor 10 and discount 5 gives 200 × 1.10 × 0.95 = 209.
							flxRow.Item(11) = CType(drVendPartNumbers(6), Decimal) * ((100 + CType(drVendPartNumbers(8), Decimal)) / 100) * ((100 - dcDisc) / 100)
							flxRow.Item(12) = CType(drVendPartNumbers(9), Boolean)
							flxRow.Item(13) = CType(drVendPartNumbers(10), Integer)
							' Column 14 is the row's changed flag. Rows loaded here start False
							' and are skipped by the save unless the dialog sets the flag to True.
							' Column 13 keeps the tblInvVend lngID, which decides between update
							' and insert.
							flxRow.Item(14) = False
						Loop
						drVendPartNumbers.Close()
					End Using
				End With


			Catch ex As Exception
				mSystemVariables.ErrorDialog.Show(ex, Me, False)
				Exit Sub
			Finally
				Try
					If cn.State <> ConnectionState.Closed Then
						cn.Close()
					End If
				Catch
				End Try
			End Try

			' Tabs are removed after loading, so their controls are already filled. History rows
			' are only saved when PL_HistoryOn is set.
			If PL_HistoryOn = False Then
				objVendor.TabControl1.TabPages.Remove(objVendor.tpgHistory)
			End If

			If Not PL_oCurrentUser.APECOMSettings Then
				objVendor.TabControl1.TabPages.Remove(objVendor.tpgECommerce)
			End If

' Jump target after a failed save. The same objVendor is shown again with the user's edits in
' place, and nothing is loaded a second time.
ReOpen1:
200:		result = objVendor.ShowDialog(Me)

			' Cancel saves nothing. The other forms are refreshed, and in VPN mode this form
			' reloads too.
			If result = Windows.Forms.DialogResult.Cancel Then
				'When user presses cancel button, the forms are refreshed.

				mSystemVariables.MainForm.RefreshAllForms()

				If PL_VPNModeOn Then
					RefreshForm(False)
				End If
				Exit Sub
			End If


			' tmConn stays Nothing until BeginTransaction, which lets the Catch tell whether there
			' is anything to roll back.
			Dim tmConn As SqlTransaction = Nothing
			Try
				If cn.State <> ConnectionState.Open Then cn.Open()

				' Validation runs before any write. The InvalidUserOperationException lands in
				' this block's Catch, which finds no transaction, shows the message and reopens
				' the dialog.
				If objVendor.chkDisableECommerce.Checked = False Then
					If objVendor.cboERPSystem.SelectedIndex < 0 Then
						Throw New InvalidUserOperationException("Please select the ERP System that is used for eCommerce.")
					ElseIf Len(objVendor.txtERPAccountNo.Text) = 0 Then
						Throw New InvalidUserOperationException("Please enter the ERP Account Number.")
					ElseIf Len(objVendor.txtERPPassword.Text) = 0 Then
						Throw New InvalidUserOperationException("Please enter the ERP Account Password.")
					End If
				End If

				' Reset on every save pass because these variables carry over through ReOpen1 and
				' nextVendor.
				balAPOwing = 0
				bankedAPchanged = False
				bankAPchanged = False
				balPrePayOwing = 0
				bankedPrePaychanged = False
				bankPrePaychanged = False
				intDefaultAPAccN = String.Empty
				intDefaultPrePayAccN = String.Empty

				' When bitAllowControlAccAP is False, the banked flags stay False. The linked
				' default accounts are then read below and saved as the vendor's AP and prepayment
				' accounts.
				Dim blnControlAccAP As Boolean = CType(New SqlCommand("SELECT bitAllowControlAccAP FROM tblCoOpts", cn).ExecuteScalar, Boolean)

				If blnControlAccAP Then
					Try
						' A change is detected by comparing the number GetAccountNumber extracts
						' from the box with the account as loaded. An exception anywhere in this
						' outer Try is swallowed, leaving bankedAPchanged at whatever it had
						' reached, False after the reset.
						If GetAccountNumber(objVendor.txtAcctAPc.Text) <> intOldAPAcc Then
							Try
								If cn.State <> ConnectionState.Open Then cn.Open()

								' The AP balance sums every unreversed detail amount on the
								' vendor's transactions except transaction type 2, which the
								' prepayment query sums on its own.
								Dim cmdAPBalance As New SqlCommand("SELECT ISNULL(SUM(tblVendTransDT.decAmount), 0) AS decBalDue" &
									" FROM tblVendTransDT INNER JOIN tblVendTrans ON tblVendTransDT.lngVendTrID = tblVendTrans.lngVendTrID INNER JOIN" &
									" tblVendors ON tblVendTrans.strVendName = tblVendors.strVendName WHERE(tblVendTransDT.bitReversed = 0) AND (tblVendTrans.intTransType <> 2) AND (tblVendors.strVendName = @SqlVendName)", cn)
								cmdAPBalance.Parameters.AddWithValue("@SqlVendName", VendName)
								balAPOwing = CType(cmdAPBalance.ExecuteScalar, Decimal)

								' The balancing journal is dated on the latest journal that
								' touched the vendor's stored AP account. A NULL result, no rows
								' or an error all fall back to dteSessionDate.
								Dim cmdLastJournalDate As New SqlCommand("SELECT MAX(tblJournal.dteJournalDate) FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumberAP FROM tblVendors WHERE strVendName = @SQstrVendName)", cn)
								cmdLastJournalDate.Parameters.AddWithValue("@SQstrVendName", VendName)
								Try
									Using drgetLastJournalDate As SqlDataReader = cmdLastJournalDate.ExecuteReader
										If drgetLastJournalDate.HasRows Then
											drgetLastJournalDate.Read()
											If Not drgetLastJournalDate.IsDBNull(0) Then
												lastJournalAPDate = CType(drgetLastJournalDate(0), Date)
											Else
												lastJournalAPDate = dteSessionDate
											End If
										Else
											lastJournalAPDate = dteSessionDate
										End If
										drgetLastJournalDate.Close()
									End Using
								Catch
									lastJournalAPDate = dteSessionDate
								End Try

							Catch ex As Exception
								' A failure reading the balance abandons the save. No transaction
								' exists yet, and the outer Finally closes cn.
								bankedAPchanged = False
								mSystemVariables.ErrorDialog.Show(ex, Me, False)
								Exit Sub
							End Try

							' When there is a balance, the user must confirm the balancing
							' journal. Yes keeps the new account and books the journal on save. No
							' zeroes the balance and keeps the old account. A zero balance accepts
							' the new account with no journal.
							If balAPOwing <> 0 Then
								If MessageBox.Show("The AP account for this Vendor has been changed. To balance the general ledger a journal entry will be processed:" & ControlChars.NewLine _
								   & ControlChars.NewLine & "Debit:  " & intOldAPAcc & ControlChars.NewLine _
								   & "Credit:  " & objVendor.txtAcctAPc.Text & ControlChars.NewLine _
								   & "Amount:  " & oCurrencyFormat.FormatNumberToCurrency(balAPOwing, PL_HomeCurrencyCode) & ControlChars.NewLine _
								   & "Date:  " & Format(lastJournalAPDate, "SHORT DATE") _
								   & ControlChars.NewLine & ControlChars.NewLine & PL_MessageDisplay, Application.ProductName,
								   MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then

									'User chose to cancel
									balAPOwing = 0
									bankedAPchanged = False
								Else
									bankedAPchanged = True
								End If
							Else
								bankedAPchanged = True
							End If
						Else
							' Unchanged account: bankedAPchanged stays False, and the
							' default-account check below decides which account is written.
							bankedAPchanged = False
						End If
					Catch ex As Exception
					End Try

					Try
						' Same steps for the prepayment account. The balance uses only transaction
						' type 2, and the date is the latest journal on the stored prepayment
						' account.
						If GetAccountNumber(objVendor.txtAcctPrePayc.Text) <> intOldPrepay Then
							Try
								If cn.State <> ConnectionState.Open Then cn.Open()
								Dim cmdPrePayBalance As New SqlCommand("SELECT ISNULL(SUM(tblVendTransDT.decAmount), 0) AS decBalDue" &
									" FROM tblVendTransDT INNER JOIN tblVendTrans ON tblVendTransDT.lngVendTrID = tblVendTrans.lngVendTrID INNER JOIN" &
									" tblVendors ON tblVendTrans.strVendName = tblVendors.strVendName WHERE(tblVendTransDT.bitReversed = 0) AND (tblVendTrans.intTransType = 2) AND (tblVendors.strVendName = @SqlVendName)", cn)
								cmdPrePayBalance.Parameters.AddWithValue("@SqlVendName", VendName)
								balPrePayOwing = CType(cmdPrePayBalance.ExecuteScalar, Decimal)

								Dim cmdGetLastJournalDate As New SqlCommand("SELECT MAX(tblJournal.dteJournalDate) FROM tblJournal INNER JOIN" _
								& " tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN(" _
								& " SELECT intGLNumberPrePay FROM tblVendors WHERE strVendName = @SqlVendName)", cn)
								cmdGetLastJournalDate.Parameters.AddWithValue("@SqlVendName", VendName)
								Try
									Using drLastJournalDate As SqlDataReader = cmdGetLastJournalDate.ExecuteReader
										If drLastJournalDate.HasRows Then
											drLastJournalDate.Read()
											If Not drLastJournalDate.IsDBNull(0) Then
												lastJournalPrePayDate = CType(drLastJournalDate(0), Date)
											Else
												lastJournalPrePayDate = dteSessionDate
											End If
										Else
											lastJournalPrePayDate = dteSessionDate
										End If
										drLastJournalDate.Close()
									End Using
								Catch
									lastJournalPrePayDate = dteSessionDate
								End Try
							Catch ex As Exception
								bankedPrePaychanged = False
								mSystemVariables.ErrorDialog.Show(ex, Me, False)
								Exit Sub
							End Try

							If balPrePayOwing <> 0 Then
								If MessageBox.Show("The Prepayment account for this Vendor has been changed. To balance the general ledger a journal entry will be processed:" & ControlChars.NewLine _
								   & ControlChars.NewLine & "Debit:  " & intOldPrepay & ControlChars.NewLine _
								   & "Credit:  " & objVendor.txtAcctPrePayc.Text & ControlChars.NewLine _
								   & "Amount:  " & oCurrencyFormat.FormatNumberToCurrency(balPrePayOwing, PL_HomeCurrencyCode) & ControlChars.NewLine _
								   & "Date:  " & Format(lastJournalPrePayDate, "SHORT DATE") _
								   & ControlChars.NewLine & ControlChars.NewLine & PL_MessageDisplay, Application.ProductName,
								   MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then

									'User chose to cancel
									balPrePayOwing = 0
									bankedPrePaychanged = False
								Else
									bankedPrePaychanged = True
								End If
							Else
								bankedPrePaychanged = True
							End If
						Else
							bankedPrePaychanged = False
						End If
					Catch ex As Exception
					End Try
				End If

				If cn.State <> ConnectionState.Open Then cn.Open()
				'test if the account is to be linked to AP
				If Not bankedAPchanged Then
					' Whenever bankedAPchanged is False, the account flagged bitLinkAP is read. If
					' the loaded account equals it, bankAPchanged selects that default, which
					' holds the same number. When AP control is off, this default is what the
					' vendor row receives.
					intDefaultAPAccN = CType(New SqlCommand("SELECT intGLNumber FROM tblAccounts WHERE bitLinkAP = 1", cn).ExecuteScalar, String)
					If intOldAPAcc = intDefaultAPAccN Then
						bankAPchanged = True
					Else
						bankAPchanged = False
					End If
				End If

				If Not bankedPrePaychanged Then
					' Same rule for the prepayment account, using the account flagged
					' bitLinkPrePay.
					intDefaultPrePayAccN = CType(New SqlCommand("SELECT intGLNumber FROM tblAccounts WHERE bitLinkPrePay = 1", cn).ExecuteScalar, String)
					If intOldPrepay = intDefaultPrePayAccN Then
						bankPrePaychanged = True
					Else
						bankPrePaychanged = False
					End If
				End If

				' Everything from here to Commit runs in one transaction. Each SqlCommand must be
				' given tmConn while the transaction is pending, and clGLEntry receives it too, so
				' journals commit or roll back with the vendor.
				tmConn = cn.BeginTransaction
				Dim countryCodeN As String = ""
				' The chosen country text is resolved to a code by matching it against the code,
				' name or display name. No match, or empty text, saves a NULL code.
				If objVendor.cboCountry.Text.Length > 0 Then
					Dim sqlGetCountryCode As New SqlCommand("SELECT strCountryCode FROM tblCountries WHERE (strCountryCode = @SQstrDisplayName) OR (strCountryName = @SQstrDisplayName) OR (strDisplayName = @SQstrDisplayName)", cn, tmConn)
					sqlGetCountryCode.Parameters.AddWithValue("@SQstrDisplayName", objVendor.cboCountry.Text)
					Using drGetCountryCode As SqlDataReader = sqlGetCountryCode.ExecuteReader
						If drGetCountryCode.HasRows Then
							drGetCountryCode.Read()
							countryCodeN = drGetCountryCode.Item(0)
						End If
						drGetCountryCode.Close()
					End Using
				End If

				'UPDATE USERS LINKED TO VENDOR PART 1 - RESET TO NULL
				Dim lstVendUsers As New List(Of String)
				' Users linked to the vendor name as loaded are collected and unlinked to NULL.
				' After the vendor row is updated, they are linked to the number in
				' txtVendorNumber, so a renamed vendor keeps its users.
				Dim VendUserCmd As New SqlCommand("Select strUserName from tblUsers where strVendName=@SQVendName", cn, tmConn)
				VendUserCmd.Parameters.AddWithValue("@SQVendName", VendName)

				Using drVendUsers As SqlDataReader = VendUserCmd.ExecuteReader
					While drVendUsers.Read
						lstVendUsers.Add(CType(drVendUsers("strUserName"), String))
					End While
					drVendUsers.Close()
				End Using

				If Not lstVendUsers Is Nothing Then
					For Each user As String In lstVendUsers
						Dim cmdVendUserLinedB4 As New SqlCommand("UPDATE tblUsers SET strVendName=@SQVendName WHERE strUserName=@SQUserName", cn, tmConn)
						cmdVendUserLinedB4.Parameters.AddWithValue("@SQUserName", user)
						cmdVendUserLinedB4.Parameters.AddWithValue("@SQVendName", DBNull.Value)

						cmdVendUserLinedB4.ExecuteNonQuery()
					Next
				End If

				' The WHERE clause uses the name as loaded (@SQOldName), while strVendName takes
				' the text box, so editing the number renames the vendor row.
				Dim cmd As New SqlCommand("UPDATE tblVendors SET strVendName = @strVendName,strStreet1 = @strStreet1,strStreet2 = @strStreet2,strCity = @strCity,strProvince = @strProvince,strPostal = @strPostal,strPhone = @strPhone,strCellPhone = @strCellPhone,strFax = @strFax,strEmail = @strEmail,strVAT = @strVAT,strCK = @strCK,intDelMethod = @intDelMethod,bitInventoryVendor = @bitInventoryVendor,bitExpenseVendor = @bitExpenseVendor,intExpAcct = @SQExpAcct,bitInactive = @bitInactive,dteLastUpdated = GetDate(), strContact = @SQstrContact,strField1 = @SQstrField1,strField2 = @SQstrField2,strField3 = @SQstrField3,strField4 = @SQstrField4,strField5 = @SQstrField5,strField6 = @SQstrField6,strTaxCode = @SQstrTaxCode,dteSince = @SQSince,strNotes = @SQNotes,strVendDesc = @SQstrVendDesc,strCountry = @SQstrCountry,strTerm = @SQstrTerm,intDept = @SQintDept,strCurrency = @SQstrCurrency,strField7 = @SQstrField7,strField8 = @SQstrField8,strField9 = @SQstrField9,strField10 = @SQstrField10,strField11 = @SQstrField11,strField12 = @SQstrField12,strVendCategory = @SQstrVendCategory,strCountryCode = @SQstrCountryCode,strTenderType = @SQstrTenderType, decTradeDiscPerc = @SQdecTradeDiscPerc, bitWithholdTax = @SQbitWithholdTax, strWithholdTaxCode = @SQstrWithholdTaxCode, bitInvWorkflowNew = @bitInvWorkflowNew, bitInvWorkflowGRV = @bitInvWorkflowGRV, bitInvWorkflowPO = @bitInvWorkflowPO, strWebsite = @SQstrWebsite, strBuyerName = @SQstrBuyerName, intGLNumberAP = @SQintGLNumberAP, intGLNumberPrePay = @SQintGLNumberPrePay, strDocPassword = @SQDocPassword WHERE strVendName = @SQOldName", cn, tmConn)


				With objVendor
					cmd.Parameters.AddWithValue("@strVendName", .txtVendorNumber.Text)
					cmd.Parameters.AddWithValue("@strStreet1", .TextBox2.Text)
					cmd.Parameters.AddWithValue("@strStreet2", .TextBox3.Text)
					cmd.Parameters.AddWithValue("@strCity", .txtCity.Text)
					cmd.Parameters.AddWithValue("@strProvince", .cboProvince.Text)
					cmd.Parameters.AddWithValue("@strPostal", .txtPostal.Text)
					cmd.Parameters.AddWithValue("@strPhone", .txtPhone.Text)
					cmd.Parameters.AddWithValue("@strCellPhone", .txtCell.Text)
					cmd.Parameters.AddWithValue("@strFax", .txtFax.Text)
					cmd.Parameters.AddWithValue("@strEmail", .txtEmail.Text)
					cmd.Parameters.AddWithValue("@strVAT", .TextBox10.Text)
					cmd.Parameters.AddWithValue("@strCK", .txtCoReg.Text)
					cmd.Parameters.AddWithValue("@intDelMethod", .cboDelMethod.SelectedIndex)
					cmd.Parameters.AddWithValue("@bitInventoryVendor", .optTypeInventory.Checked)
					cmd.Parameters.AddWithValue("@bitExpenseVendor", .optTypeExpense.Checked)
					' Only expense vendors keep an expense account; other vendors save NULL.
					If Not .optTypeExpense.Checked Then
						cmd.Parameters.AddWithValue("@SQExpAcct", DBNull.Value)
					Else
						cmd.Parameters.AddWithValue("@SQExpAcct", GetAccountNumber(.txtAcct1.Text))
					End If

					cmd.Parameters.AddWithValue("@bitInactive", .chkInactive.Checked)

					'12 Custom Fields
					cmd.Parameters.AddWithValue("@SQstrContact", .txtContact.Text)
					cmd.Parameters.AddWithValue("@SQstrField1", .txtField1.Text)
					cmd.Parameters.AddWithValue("@SQstrField2", .txtField2.Text)
					cmd.Parameters.AddWithValue("@SQstrField3", .txtField3.Text)
					cmd.Parameters.AddWithValue("@SQstrField4", .txtField4.Text)
					cmd.Parameters.AddWithValue("@SQstrField5", .txtField5.Text)
					cmd.Parameters.AddWithValue("@SQstrField6", .txtField6.Text)
					' No visible tax code selected saves NULL. Otherwise the hidden list at the
					' same index supplies the bare code.
					If .cboTaxCode.SelectedIndex < 0 Then
						cmd.Parameters.AddWithValue("@SQstrTaxCode", DBNull.Value)
					Else
						Dim strTaxCode As String = CType(.cboTaxCodeHidden.Items(.cboTaxCode.SelectedIndex), String)
						cmd.Parameters.AddWithValue("@SQstrTaxCode", strTaxCode)
					End If

					cmd.Parameters.AddWithValue("@SQSince", .dtpSince.Value)
					cmd.Parameters.AddWithValue("@SQNotes", .txtNotes.Text)
					cmd.Parameters.AddWithValue("@SQstrVendDesc", .txtVendorName.Text)
					cmd.Parameters.AddWithValue("@SQstrCountry", .cboCountry.Text)
					cmd.Parameters.AddWithValue("@SQstrTerm", .cboTerms.Text)
					' '- None -' at index 0, or departments switched off, both save NULL.
					If objVendor.cboDepartment.SelectedIndex = 0 Or Not PL_DepartmentsEnabled Then
						cmd.Parameters.AddWithValue("@SQintDept", DBNull.Value)
					Else
						cmd.Parameters.AddWithValue("@SQintDept", CType(Split(objVendor.cboDepartment.Text, " ")(0), Integer))
					End If

					' Currency precedence: the home currency when multicurrency is off, otherwise
					' the stored code when transactions exist, otherwise the chosen code.
					If Not PL_MulticurrencyEnabled Then
						cmd.Parameters.AddWithValue("@SQstrCurrency", PL_HomeCurrencyCode)
					Else
						If currencyExists = True Then
							cmd.Parameters.AddWithValue("@SQstrCurrency", currentCurrency)
						Else
							cmd.Parameters.AddWithValue("@SQstrCurrency", .cboCurrencyCodes.Text)
						End If
					End If
					cmd.Parameters.AddWithValue("@SQstrField7", .txtField7.Text)
					cmd.Parameters.AddWithValue("@SQstrField8", .txtField8.Text)
					cmd.Parameters.AddWithValue("@SQstrField9", .txtField9.Text)
					cmd.Parameters.AddWithValue("@SQstrField10", .txtField10.Text)
					cmd.Parameters.AddWithValue("@SQstrField11", .txtField11.Text)
					cmd.Parameters.AddWithValue("@SQstrField12", .txtField12.Text)
					If .cboCategory.Text.Length > 0 Then
						cmd.Parameters.AddWithValue("@SQstrVendCategory", .cboCategory.Text)
					Else
						cmd.Parameters.AddWithValue("@SQstrVendCategory", DBNull.Value)
					End If
					If countryCodeN <> "" Then
						cmd.Parameters.AddWithValue("@SQstrCountryCode", countryCodeN)
					Else
						cmd.Parameters.AddWithValue("@SQstrCountryCode", DBNull.Value)
					End If

					cmd.Parameters.AddWithValue("@SQstrTenderType", .cboTenderTypes.Text)
					cmd.Parameters.AddWithValue("@SQdecTradeDiscPerc", .nudTradeDiscPerc.Value)
					cmd.Parameters.AddWithValue("@SQbitWithholdTax", .chkWithHoldTax.Checked)

					If .cboWTTaxCode.SelectedIndex < 0 Then
						cmd.Parameters.AddWithValue("@SQstrWithholdTaxCode", DBNull.Value)
					Else
						Dim strWithholdTaxCode As String = CType(.cboWTTaxCodeHidden.Items(.cboWTTaxCode.SelectedIndex), String)
						cmd.Parameters.AddWithValue("@SQstrWithholdTaxCode", strWithholdTaxCode)
					End If

					cmd.Parameters.AddWithValue("@bitInvWorkflowNew", .chkInvWorkflowNew.Checked)
					cmd.Parameters.AddWithValue("@bitInvWorkflowGRV", .chkInvWorkflowGRV.Checked)
					cmd.Parameters.AddWithValue("@bitInvWorkflowPO", .chkInvWorkflowPO.Checked)

					cmd.Parameters.AddWithValue("@SQstrWebsite", .txtWebsite.Text)

					' Only a real buyer above '--None--' is saved; index 0 or -1 saves NULL.
					cmd.Parameters.AddWithValue("@SQstrBuyerName", IIf(.cboBuyer.SelectedIndex > 0, .cboBuyer.SelectedItem, DBNull.Value))
					cmd.Parameters.AddWithValue("@SQOldName", VendName)
					If blnControlAccAP = False Then
						cmd.Parameters.AddWithValue("@SQintGLNumberAP", intDefaultAPAccN)
						cmd.Parameters.AddWithValue("@SQintGLNumberPrePay", intDefaultPrePayAccN)
					Else
						' Each account is chosen in this order: the box value when the change was
						' accepted, otherwise the default when the loaded account equals it,
						' otherwise the loaded account. For example, loaded 8000 changed to 8100
						' with a confirmed balance saves 8100, while a declined change saves 8000.
						cmd.Parameters.AddWithValue("@SQintGLNumberAP", IIf(bankedAPchanged, .txtAcctAPc.Text, IIf(bankAPchanged, intDefaultAPAccN, intOldAPAcc)))
						cmd.Parameters.AddWithValue("@SQintGLNumberPrePay", IIf(bankedPrePaychanged, .txtAcctPrePayc.Text, IIf(bankPrePaychanged, intDefaultPrePayAccN, intOldPrepay)))
					End If

					' A blank password sets the column to NULL; anything else is stored encrypted
					' with the ownership key.
					If String.IsNullOrWhiteSpace(objVendor.txtDocPassword.Text) Then
						cmd.Parameters.AddWithValue("@SQDocPassword", DBNull.Value)
					Else
						cmd.Parameters.AddWithValue("@SQDocPassword", EncryptionHelper.EncryptString(objVendor.txtDocPassword.Text, SystemVariables.PL_EncryptKeyOwnership))
					End If

					cmd.ExecuteNonQuery()

				End With

				'UPDATE USERS LINKED TO VENDOR PART 2 - UPDATE SELECT USERS TO VENDOR
				If Not lstVendUsers Is Nothing Then
					' Second half of the user relink: every user collected before the update now
					' points at the saved vendor number.
					For Each user As String In lstVendUsers
						Dim cmdVendUserLined As New SqlCommand("UPDATE tblUsers SET strVendName=@SQVendName WHERE strUserName=@SQUserName", cn, tmConn)
						cmdVendUserLined.Parameters.AddWithValue("@SQUserName", user)
						cmdVendUserLined.Parameters.AddWithValue("@SQVendName", objVendor.txtVendorNumber.Text)

						cmdVendUserLined.ExecuteNonQuery()
					Next
				End If

				'add tax exempts.
				Dim cmdInsertVendTaxExempt As New SqlCommand("INSERT INTO tblVendorEx VALUES (@SQstrVendName,@SQstrTaxName)", cn, tmConn)

				'remove existing records
				Dim cmdRemoveVendTaxExempt As New SqlCommand("DELETE FROM tblVendorEx WHERE strVendName = @SQVendName", cn, tmConn)
				' Both exemption tables are emptied for the vendor number being saved and refilled
				' from the list boxes, so the lists define the full set. Parameters are cleared
				' before each insert because the command object is reused.
				cmdRemoveVendTaxExempt.Parameters.AddWithValue("@SQVendName", objVendor.txtVendorNumber.Text)
				cmdRemoveVendTaxExempt.ExecuteNonQuery()

				For i As Integer = 0 To (objVendor.lstExempt.Items.Count - 1)
					cmdInsertVendTaxExempt.Parameters.Clear()
					cmdInsertVendTaxExempt.Parameters.AddWithValue("@SQstrVendName", objVendor.txtVendorNumber.Text)
					cmdInsertVendTaxExempt.Parameters.AddWithValue("@SQstrTaxName", CType(objVendor.lstExempt.Items(i), String))
					cmdInsertVendTaxExempt.ExecuteNonQuery()
				Next

				'add tax exempts.
				Dim cmdInsertVendWTTaxExempt As New SqlCommand("INSERT INTO tblVendorExWT VALUES (@SQstrVendName,@SQstrTaxName)", cn, tmConn)

				'remove existing records
				Dim cmdRemoveVendWTTaxExempt As New SqlCommand("DELETE FROM tblVendorExWT WHERE strVendName = @SQVendName", cn, tmConn)
				cmdRemoveVendWTTaxExempt.Parameters.AddWithValue("@SQVendName", objVendor.txtVendorNumber.Text)
				cmdRemoveVendWTTaxExempt.ExecuteNonQuery()

				For i As Integer = 0 To (objVendor.lstWTExempt.Items.Count - 1)
					cmdInsertVendWTTaxExempt.Parameters.Clear()
					cmdInsertVendWTTaxExempt.Parameters.AddWithValue("@SQstrVendName", objVendor.txtVendorNumber.Text)
					cmdInsertVendWTTaxExempt.Parameters.AddWithValue("@SQstrTaxName", CType(objVendor.lstWTExempt.Items(i), String))
					cmdInsertVendWTTaxExempt.ExecuteNonQuery()
				Next


				'save ecom settings
				Dim cmdEcommVendSettDel As New SqlCommand("DELETE FROM tblVendECom WHERE strVendName = @SQVendName", cn, tmConn)
				' E-commerce settings are replaced the same way. The row is deleted
				' unconditionally and reinserted only when e-commerce is enabled, so ticking the
				' disable box removes the settings.
				cmdEcommVendSettDel.Parameters.AddWithValue("@SQVendName", objVendor.txtVendorNumber.Text)
				cmdEcommVendSettDel.ExecuteNonQuery()
				If Not objVendor.chkDisableECommerce.Checked Then
					Dim cmdVendECommSettings As New SqlCommand("INSERT INTO tblVendECom VALUES (@SQstrVendName, @SQintERPSystem, @SQstrURL, @SQstrERPAccountNo, @SQstrERPPassword, @SQstrCustName, @SQstrCustPassword, @SQbitSyncInventory, " _
						& "@SQbitSyncInvBOM, @SQbitSyncInvPrice, @SQbitSyncCustomers, @SQbitSyncPO, @SQbitSyncAR, @SQbitEnablePOeSubmit, @SQbitEnableDSeSubmit, @SQbitEnableGRVeSubmit, @SQbitEnablePReSubmit,@SQstrCompanyName)", cn, tmConn)
					cmdVendECommSettings.Parameters.Clear()
					cmdVendECommSettings.Parameters.AddWithValue("@SQstrVendName", objVendor.txtVendorNumber.Text)

					cmdVendECommSettings.Parameters.AddWithValue("@SQintERPSystem", objVendor.cboERPSystem.SelectedIndex)
					cmdVendECommSettings.Parameters.AddWithValue("@SQstrURL", EncryptionHelper.EncryptString(objVendor.txtURLAddress.Text, SystemVariables.PL_EncryptKeyOwnership))
					cmdVendECommSettings.Parameters.AddWithValue("@SQstrERPAccountNo", objVendor.txtERPAccountNo.Text)
					cmdVendECommSettings.Parameters.AddWithValue("@SQstrERPPassword", EncryptionHelper.EncryptString(objVendor.txtERPPassword.Text, SystemVariables.PL_EncryptKeyOwnership))
					cmdVendECommSettings.Parameters.AddWithValue("@SQstrCustName", objVendor.txtCustomerName.Text)
					cmdVendECommSettings.Parameters.AddWithValue("@SQstrCustPassword", EncryptionHelper.EncryptString(objVendor.txtCustomerPassword.Text, SystemVariables.PL_EncryptKeyOwnership))
					' The company name is stored only for ERP index 3, which matches how it is
					' read back on load.
					If objVendor.cboERPSystem.SelectedIndex = 3 Then
						cmdVendECommSettings.Parameters.AddWithValue("@SQstrCompanyName", objVendor.cboCompany.SelectedItem)
					Else
						cmdVendECommSettings.Parameters.AddWithValue("@SQstrCompanyName", DBNull.Value)
					End If
					cmdVendECommSettings.Parameters.AddWithValue("@SQbitSyncInventory", objVendor.chkSyncItems.Checked)
					cmdVendECommSettings.Parameters.AddWithValue("@SQbitSyncInvBOM", objVendor.chkSyncItemBOM.Checked)
					cmdVendECommSettings.Parameters.AddWithValue("@SQbitSyncInvPrice", objVendor.chkSyncItemPrices.Checked)
					cmdVendECommSettings.Parameters.AddWithValue("@SQbitSyncCustomers", objVendor.chkSyncCust.Checked)
					cmdVendECommSettings.Parameters.AddWithValue("@SQbitSyncPO", objVendor.chkSyncPO.Checked)
					cmdVendECommSettings.Parameters.AddWithValue("@SQbitSyncAR", objVendor.chkSyncAR.Checked)
					cmdVendECommSettings.Parameters.AddWithValue("@SQbitEnablePOeSubmit", objVendor.chkEnablePOeSubmit.Checked)
					cmdVendECommSettings.Parameters.AddWithValue("@SQbitEnableDSeSubmit", objVendor.chkEnableDSeSubmit.Checked)
					cmdVendECommSettings.Parameters.AddWithValue("@SQbitEnableGRVeSubmit", objVendor.chkEnableGRVeSubmit.Checked)
					cmdVendECommSettings.Parameters.AddWithValue("@SQbitEnablePReSubmit", objVendor.chkEnablePReSubmit.Checked)
					cmdVendECommSettings.ExecuteNonQuery()
				End If


				'Save history
				'*****************************************************************************
				'Capture the account tender type for history transactions
				Dim GetTenderType As New SqlCommand("SELECT strName FROM tblTenderTypes WHERE bitAccount = 1", cn, tmConn)
				' The name of the account tender type is stored on each history invoice as its
				' paid-by value; ExecuteScalar takes the first match.
				Dim APAccountType As String = CType(GetTenderType.ExecuteScalar, String)

				'save files
				Dim cmdDeleteFileData As New SqlCommand("DELETE FROM tblVendorF WHERE strVendName = @SQstrVendName OR strVendName = @SQstrNewVendName", cn, tmConn)
				' Files stored under either the old or the new name are deleted. Each clFile is
				' then re-stamped with the new name and the whole list is written back, so a
				' rename moves the attachments and files removed in the dialog are gone.
				cmdDeleteFileData.Parameters.AddWithValue("@SQstrVendName", VendName)
				cmdDeleteFileData.Parameters.AddWithValue("@SQstrNewVendName", objVendor.txtVendorNumber.Text)
				cmdDeleteFileData.ExecuteNonQuery()
				For Each oFile As clFile In objVendor.oFileList
					oFile.strVendName = objVendor.txtVendorNumber.Text
				Next
				Dim FileTable As DataTable = ConvertToDataTable(objVendor.oFileList)

				' SqlBulkCopy runs inside tmConn, fires the table's triggers, and maps the eight
				' properties by column name; the timeout is 900 seconds.
				Using bulkCopy As SqlBulkCopy = New SqlBulkCopy(cn, CType(0 & SqlBulkCopyOptions.FireTriggers, SqlBulkCopyOptions), tmConn)

					bulkCopy.DestinationTableName = "tblVendorF"

					bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strVendName", "strVendName"))
					bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strFileName", "strFileName"))
					bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("dteModified", "dteModified"))
					bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strType", "strType"))
					bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("intSize", "intSize"))
					bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strUserName", "strUserName"))
					bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("bitEnc", "bitEnc"))
					bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("imgFile", "imgFile"))

					bulkCopy.BulkCopyTimeout = 900
					bulkCopy.WriteToServer(FileTable)
				End Using

				' Each row of the history list becomes a posted history invoice: a tblInvoiceDocP
				' document, a tblVendTrans invoice and its tblVendTransDT detail. The vendor's
				' balances are recalculated after the loop.
				If PL_HistoryOn = True Then
					For Each itmHistroy As ListViewItem In objVendor.lvwHistory.Items

						' The next PI number is one past the highest in tblLastIDs. It is written
						' back at the end of the iteration, so the next row reads a higher number
						' inside the same transaction.
						Dim cmdGetNextID As New SqlCommand("SELECT ISNULL(MAX(lngPINumber), 0) + 1 FROM tblLastIDs", cn, tmConn)
						Dim lngTransactionNo As Long
						Using drGetNextID As SqlDataReader = cmdGetNextID.ExecuteReader
							drGetNextID.Read()
							lngTransactionNo = CType(drGetNextID(0), Long)
							drGetNextID.Close()
						End Using

						Dim strAutoIDNum As String = ""
						Dim strNumberAppend As String = ""
						' The number is left-padded with zeros to nine digits, and the user's PI
						' prefix is inserted when set. 1234 with prefix AB gives
						' 'PI-AB-000001234'; without a prefix it gives 'PI-000001234'. Numbers of
						' nine or more digits get no padding.
						For i = 1 To (9 - Len(CType(lngTransactionNo, String)))
							strNumberAppend = strNumberAppend & "0"
						Next
						If Len(PL_oCurrentUser.PINumber) > 0 Then strNumberAppend = PL_oCurrentUser.PINumber & "-" & strNumberAppend
						strAutoIDNum = "PI-" & strNumberAppend & CType(lngTransactionNo, String)

						' The list item's text is the supplier invoice number. Sub-item 1 is its
						' date and sub-item 2 the home amount. Sub-item 3, the foreign amount, is
						' read only when the vendor's currency code differs from the home code,
						' ignoring case.
						Dim Datum As Date = itmHistroy.SubItems(1).Text
						Dim TransAmt As Decimal = CType(itmHistroy.SubItems(2).Text, Decimal)
						Dim TransAmtF As Decimal = 0
						Dim lboIsForeign As Boolean
						If StrComp(objVendor.cboCurrencyCodes.Text, PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then
							lboIsForeign = False

						Else
							lboIsForeign = True
							TransAmtF = CType(itmHistroy.SubItems(3).Text, Decimal)
						End If

						'Save History Transaction information to the Invoice Doc Printed table()
						Dim cmdInsertHistTransDoc As New SqlCommand("INSERT INTO tblInvoiceDocP VALUES (@SQstrInvPDocID,@SQlngInvTrackID,@SQlngJourID,@SQdteSystemDate,@SQdteJournalDate,@SQdteRequired,@SQstrUserName,@SQstrVendName,@SQstrShipTo,@SQstrVendInvNo,@SQdecSubTotal,@SQdecVAT,@SQdecTotal,@SQbitFromPO,@SQstrOrdPDocID,@SQstrSourceMOP,@SQbitHistoryTrans,@SQstrNotes,@SQbitPrinted,@SQbitEmailed,@SQintPaidBy,@SQintAccount,@SQstrCurrency,@SQbitIsForeign,@SQdecSubTotalF,@SQdecVATF,@SQdecTotalF,@SQdecExchange,@SQstrTerm,@SQintDept,@SQstrField1,@SQstrField2,@SQstrField3,@SQstrField4,@SQstrField5,@SQstrField6,@SQstrField7,@SQstrField8,@SQstrField9,@SQstrField10,@SQstrField11,@SQstrField12,@SQstrSubFormated,@SQstrVATFormatted,@SQstrTotFormatted,0,0,0,'',NULL,0,0,0,NULL,0,'','',@SQstrPaidBy,0,0,1,1,'')", cn, tmConn)

						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrInvPDocID", strAutoIDNum)
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQlngInvTrackID", DBNull.Value)
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQlngJourID", DBNull.Value)
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQdteSystemDate", Date.Today)
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQdteJournalDate", Datum)
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQdteRequired", Datum)
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrVendName", objVendor.txtVendorNumber.Text)
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrShipTo", "")
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrVendInvNo", itmHistroy.Text)
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQdecSubTotal", TransAmt)
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQdecVAT", 0D)
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQdecTotal", TransAmt)
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQbitFromPO", False)
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrOrdPDocID", DBNull.Value)
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrSourceMOP", "")
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQbitHistoryTrans", True)
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrNotes", "History Transaction")
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQbitPrinted", True)
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQbitEmailed", True)
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQintPaidBy", 0)
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQintAccount", DBNull.Value)
						If lboIsForeign = False Then
							cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrCurrency", PL_HomeCurrencyCode)
							cmdInsertHistTransDoc.Parameters.AddWithValue("@SQbitIsForeign", False)
							cmdInsertHistTransDoc.Parameters.AddWithValue("@SQdecSubTotalF", 0D)
							cmdInsertHistTransDoc.Parameters.AddWithValue("@SQdecVATF", 0D)
							cmdInsertHistTransDoc.Parameters.AddWithValue("@SQdecTotalF", 0D)
							cmdInsertHistTransDoc.Parameters.AddWithValue("@SQdecExchange", 1D)
						Else
							Dim lngMidExRate As Decimal = 1
							If TransAmtF <> 0 Then
								' The exchange rate is the home amount over the foreign amount,
								' rounded to six places, so 1850 over 100 gives 18.5. A zero
								' foreign amount keeps the rate at 1.
								lngMidExRate = Math.Round(TransAmt / TransAmtF, 6)
							End If

							cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrCurrency", objVendor.cboCurrencyCodes.Text)
							cmdInsertHistTransDoc.Parameters.AddWithValue("@SQbitIsForeign", True)
							cmdInsertHistTransDoc.Parameters.AddWithValue("@SQdecSubTotalF", TransAmtF)
							cmdInsertHistTransDoc.Parameters.AddWithValue("@SQdecVATF", 0D)
							cmdInsertHistTransDoc.Parameters.AddWithValue("@SQdecTotalF", TransAmtF)
							cmdInsertHistTransDoc.Parameters.AddWithValue("@SQdecExchange", lngMidExRate)
						End If
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrTerm", objVendor.cboTerms.Text)
						If objVendor.cboDepartment.SelectedIndex = 0 Or Not PL_DepartmentsEnabled Then
							cmdInsertHistTransDoc.Parameters.AddWithValue("@SQintDept", DBNull.Value)
						Else

							cmdInsertHistTransDoc.Parameters.AddWithValue("@SQintDept", CType(Split(objVendor.cboDepartment.Text, " ")(0), Integer))
						End If
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrField1", "")
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrField2", "")
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrField3", "")
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrField4", "")
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrField5", "")
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrField6", "")
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrField7", "")
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrField8", "")
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrField9", "")
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrField10", "")
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrField11", "")
						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrField12", "")
						' Formatted totals use the vendor's currency code: the home amount for
						' home-currency vendors, the foreign amount otherwise.
						If lboIsForeign = False Then
							cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrSubFormated", oCurrencyFormat.FormatNumberToCurrency(TransAmt, objVendor.cboCurrencyCodes.Text))
							cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrVATFormatted", oCurrencyFormat.FormatNumberToCurrency(0D, objVendor.cboCurrencyCodes.Text))
							cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrTotFormatted", oCurrencyFormat.FormatNumberToCurrency(TransAmt, objVendor.cboCurrencyCodes.Text))
						Else
							cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrSubFormated", oCurrencyFormat.FormatNumberToCurrency(TransAmtF, objVendor.cboCurrencyCodes.Text))
							cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrVATFormatted", oCurrencyFormat.FormatNumberToCurrency(0D, objVendor.cboCurrencyCodes.Text))
							cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrTotFormatted", oCurrencyFormat.FormatNumberToCurrency(TransAmtF, objVendor.cboCurrencyCodes.Text))
						End If


						cmdInsertHistTransDoc.Parameters.AddWithValue("@SQstrPaidBy", APAccountType)

						cmdInsertHistTransDoc.ExecuteNonQuery()

						'Write Tran Type record
						Dim TermsNetDays As Integer = 0
						Dim TermsSettleDiscPerc As Decimal = 0
						Dim TermsSettleDays As Integer = 0
						Dim NetDueCalculatedFrom As mEntEnums.PL_TermsNetCalculatedFrom
						Dim settleCalculatedFrom As mEntEnums.PL_TermsSettleCalculatedFrom
						Dim statCalculated As mEntEnums.PL_TermsStatementDateIs
						Dim termType As mEntEnums.PL_TermType
						Dim calCalcBy As mEntEnums.PL_TermsCalNetCalculatedBy
						' The vendor's terms supply the net days, the settlement discount and the
						' rules that turn the invoice date into a discount expiry date and a due
						' date. Unknown terms throw, which rolls back the whole save and reopens
						' the dialog.
						Dim cmdGetTermInfo As New SqlCommand("SELECT intNetDue, intNetCalcBy, decSettleDisc, intSettleDays, intSettleCalcBy, intStatCalculated, intTermType, intCalCalcBy FROM tblTerms WHERE strTerm = @SQTermName", cn, tmConn)
						cmdGetTermInfo.Parameters.AddWithValue("@SQTermName", objVendor.cboTerms.Text)
						Using drGetTermInfo As SqlDataReader = cmdGetTermInfo.ExecuteReader
							If Not drGetTermInfo.HasRows Then
								Throw New InvalidUserOperationException("Payment terms not found. Please check it and try again.")
							End If
							drGetTermInfo.Read()
							TermsNetDays = CType(drGetTermInfo(0), Integer)
							NetDueCalculatedFrom = CType(drGetTermInfo(1), mEntEnums.PL_TermsNetCalculatedFrom)
							TermsSettleDiscPerc = CType(drGetTermInfo(2), Decimal)
							TermsSettleDays = CType(drGetTermInfo(3), Integer)
							settleCalculatedFrom = CType(drGetTermInfo(4), mEntEnums.PL_TermsSettleCalculatedFrom)
							statCalculated = CType(drGetTermInfo(5), mEntEnums.PL_TermsStatementDateIs)
							termType = CType(drGetTermInfo(6), mEntEnums.PL_TermType)
							calCalcBy = CType(drGetTermInfo(7), mEntEnums.PL_TermsCalNetCalculatedBy)
							drGetTermInfo.Close()
						End Using
						' Turns the stored percentage into a fraction, so 2.5 becomes 0.025 and a
						' 1000 invoice offers a discount of 25.00 once rounded below.
						Dim TermsSettleDiscPercD As Decimal = CType(TermsSettleDiscPerc * 0.01, Decimal)

						' The next vendor transaction ID is one past the current maximum. The
						' insert follows in the same transaction, so the next history row sees it.
						Dim cmdGetSOID As New SqlCommand("SELECT ISNULL(MAX(lngVendTrID),0) + 1 FROM tblVendTrans", cn, tmConn)
						Dim intVendTrID As Long = CType(cmdGetSOID.ExecuteScalar, Long)

						Dim HistTrans As New SqlCommand("INSERT INTO tblVendTrans VALUES (@SQlngVendTrID,@SQstrVendName,@SQdteSystemDate,@SQdteJournalDate,@SQstrUserName,@SQstrInvPDocID,@SQstrInvDepNumber,@SQstrPoNumber,@SQintTransType,@SQdecInvAmount,@SQdecInvAmountF,@SQstrCurrency,@SQbitIsForeign,@SQdecExchange,@SQbitDocReRated,@SQdteReRated,@SQdecReRateCumltveValue,@SQbitSettled,@SQdecDiscAvail,@SQdecDiscAvailF,@SQdteDiscExpires,@SQdteDueDate,@SQstrJEDocID)", cn, tmConn)
						HistTrans.Parameters.AddWithValue("@SQlngVendTrID", intVendTrID)
						HistTrans.Parameters.AddWithValue("@SQstrVendName", objVendor.txtVendorNumber.Text)
						HistTrans.Parameters.AddWithValue("@SQdteSystemDate", Date.Today)
						HistTrans.Parameters.AddWithValue("@SQdteJournalDate", Datum)
						HistTrans.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
						HistTrans.Parameters.AddWithValue("@SQstrInvPDocID", strAutoIDNum)
						HistTrans.Parameters.AddWithValue("@SQstrInvDepNumber", itmHistroy.Text)
						HistTrans.Parameters.AddWithValue("@SQstrPoNumber", "")
						HistTrans.Parameters.AddWithValue("@SQintTransType", mEnums.PL_VendTransType.emptInvoice)
						HistTrans.Parameters.AddWithValue("@SQdecInvAmount", TransAmt)
						If lboIsForeign = False Then
							HistTrans.Parameters.AddWithValue("@SQdecInvAmountF", 0D)
							HistTrans.Parameters.AddWithValue("@SQstrCurrency", PL_HomeCurrencyCode)
							HistTrans.Parameters.AddWithValue("@SQbitIsForeign", False)
							HistTrans.Parameters.AddWithValue("@SQdecExchange", 1D)
						Else
							Dim lngMidExRate As Decimal = 1
							If TransAmtF <> 0 Then
								lngMidExRate = Math.Round(TransAmt / TransAmtF, 6)
							End If

							HistTrans.Parameters.AddWithValue("@SQdecInvAmountF", TransAmtF)
							HistTrans.Parameters.AddWithValue("@SQstrCurrency", objVendor.cboCurrencyCodes.Text)
							HistTrans.Parameters.AddWithValue("@SQbitIsForeign", True)
							HistTrans.Parameters.AddWithValue("@SQdecExchange", lngMidExRate)
						End If
						HistTrans.Parameters.AddWithValue("@SQbitDocReRated", False)
						HistTrans.Parameters.AddWithValue("@SQdteReRated", DBNull.Value)
						HistTrans.Parameters.AddWithValue("@SQdecReRateCumltveValue", 0D)
						HistTrans.Parameters.AddWithValue("@SQbitSettled", False)

						Dim decDueDisc As Decimal = Math.Round(TransAmt * TermsSettleDiscPercD, 2)
						Dim decDueDiscF As Decimal = Math.Round(TransAmtF * TermsSettleDiscPercD, 2)
						If lboIsForeign = False Then
							HistTrans.Parameters.AddWithValue("@SQdecDiscAvail", decDueDisc)
							HistTrans.Parameters.AddWithValue("@SQdecDiscAvailF", 0D)
						Else
							HistTrans.Parameters.AddWithValue("@SQdecDiscAvail", decDueDisc)
							HistTrans.Parameters.AddWithValue("@SQdecDiscAvailF", decDueDiscF)
						End If

						' The discount expires the settlement days after the invoice date, or
						' after the statement date that GetStatementDate derives from the invoice
						' date under the terms' statement rule.
						If settleCalculatedFrom = mEntEnums.PL_TermsSettleCalculatedFrom.emtscf_TransactionDate Then
							Dim dtSettleDiscDate As Date = DateAdd(DateInterval.Day, TermsSettleDays, Datum)
							HistTrans.Parameters.AddWithValue("@SQdteDiscExpires", dtSettleDiscDate)
						Else
							Dim dteStatementDate As Date = GetStatementDate(Datum, statCalculated)
							Dim dtSettleDiscDate As Date = DateAdd(DateInterval.Day, TermsSettleDays, dteStatementDate)
							HistTrans.Parameters.AddWithValue("@SQdteDiscExpires", dtSettleDiscDate)
						End If

						' Net terms add the net days to the invoice date or the statement date.
						' Calendar terms fall due at a month end: for an invoice in month M, the
						' current, next and future rules give the last day of M, M+1 or M+2.
						If termType = mEntEnums.PL_TermType.emttt_Net Then
							If NetDueCalculatedFrom = mEntEnums.PL_TermsNetCalculatedFrom.emtncf_TransactionDate Then
								Dim dtNetDueDate As Date = DateAdd(DateInterval.Day, TermsNetDays, Datum)
								HistTrans.Parameters.AddWithValue("@SQdteDueDate", dtNetDueDate)
							Else
								Dim dteStatementDate As Date = GetStatementDate(Datum, statCalculated)
								Dim dtNetDueDate As Date = DateAdd(DateInterval.Day, TermsNetDays, dteStatementDate)
								HistTrans.Parameters.AddWithValue("@SQdteDueDate", dtNetDueDate)
							End If
						Else ' Calendar calculation
							If calCalcBy = mEntEnums.PL_TermsCalNetCalculatedBy.emtctcb_Current Then
								Dim dtCalDueDate As Date = New Date(Datum.Year, Datum.Month, Date.DaysInMonth(Datum.Year, Datum.Month))
								HistTrans.Parameters.AddWithValue("@SQdteDueDate", dtCalDueDate)
							ElseIf calCalcBy = mEntEnums.PL_TermsCalNetCalculatedBy.emtctcb_Next Then
								Dim dteCalDueDate As Date = DateAdd(DateInterval.Month, 1, Datum)
								Dim dteCalDueDate2 As Date = New Date(dteCalDueDate.Year, dteCalDueDate.Month, Date.DaysInMonth(dteCalDueDate.Year, dteCalDueDate.Month))
								HistTrans.Parameters.AddWithValue("@SQdteDueDate", dteCalDueDate2)
							ElseIf calCalcBy = mEntEnums.PL_TermsCalNetCalculatedBy.emtctcb_Future Then
								Dim dteCalDueDate As Date = DateAdd(DateInterval.Month, 2, Datum)
								Dim dteCalDueDate2 As Date = New Date(dteCalDueDate.Year, dteCalDueDate.Month, Date.DaysInMonth(dteCalDueDate.Year, dteCalDueDate.Month))
								HistTrans.Parameters.AddWithValue("@SQdteDueDate", dteCalDueDate2)
							End If
						End If

						HistTrans.Parameters.AddWithValue("@SQstrJEDocID", DBNull.Value)
						HistTrans.ExecuteNonQuery()

						'Save Transaction Detail
						Dim HistTransDetail As New SqlCommand("INSERT INTO tblVendTransDT (dteJournalDate,lngVendTrID,lngVendPayID,decAmount,intTransType,decAmtOwingAtTime,bitReversed,decAmountF,decAmtOwingAtTimeF,bitIsForeign) VALUES (@SQdteJournalDate,@SQlngVendTrID,@SQlngVendPayID,@SQdecAmount,@SQintTransType,@SQdecAmtOwingAtTime,@SQbitReversed,@SQdecAmountF,@SQdecAmtOwingAtTimeF,@SQbitIsForeign)", cn, tmConn)
						' The detail row records the full invoice amount both as the amount and as
						' the amount owing at the time; the balance recalculation below sums these
						' rows.
						HistTransDetail.Parameters.AddWithValue("@SQdteJournalDate", Datum)
						HistTransDetail.Parameters.AddWithValue("@SQlngVendTrID", intVendTrID)
						HistTransDetail.Parameters.AddWithValue("@SQlngVendPayID", DBNull.Value)
						HistTransDetail.Parameters.AddWithValue("@SQdecAmount", TransAmt)
						HistTransDetail.Parameters.AddWithValue("@SQdecAmtOwingAtTime", TransAmt)
						If lboIsForeign = False Then
							HistTransDetail.Parameters.AddWithValue("@SQdecAmountF", 0D)
							HistTransDetail.Parameters.AddWithValue("@SQdecAmtOwingAtTimeF", 0D)
							HistTransDetail.Parameters.AddWithValue("@SQbitIsForeign", False)
						Else
							HistTransDetail.Parameters.AddWithValue("@SQdecAmountF", TransAmtF)
							HistTransDetail.Parameters.AddWithValue("@SQdecAmtOwingAtTimeF", TransAmtF)
							HistTransDetail.Parameters.AddWithValue("@SQbitIsForeign", True)
						End If
						HistTransDetail.Parameters.AddWithValue("@SQintTransType", mEnums.PL_VendTransDTType.Invoiced)
						HistTransDetail.Parameters.AddWithValue("@SQbitReversed", False)
						HistTransDetail.ExecuteNonQuery()

						'10) update the last Transaction ID to reflect the new amount used.
						Dim cmdMaxTrans As New SqlCommand("UPDATE tblLastIDs SET lngPINumber = @SQNum", cn, tmConn)

						' Stores the number just used, so the next iteration's MAX + 1 yields the
						' following number.
						cmdMaxTrans.Parameters.AddWithValue("@SQNum", lngTransactionNo)
						cmdMaxTrans.ExecuteNonQuery()
					Next

					'Update vendor financial data
					Dim cmdLoop = New SqlCommand("UPDATE tblVendors SET decBalDue = (SELECT ISNULL(SUM(tblVendTransDT.decAmount),0) FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID WHERE tblVendTrans.strVendName = @SQVendor AND tblVendTransDT.bitReversed = 0), decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDocP WHERE strVendName = @SQVendor AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), decBalDueF = (SELECT ISNULL(SUM(tblVendTransDT.decAmountF),0) FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID WHERE tblVendTrans.strVendName = @SQVendor AND tblVendTransDT.bitReversed = 0), decYTDPurchF = (SELECT ISNULL(SUM(decTotalF),0) FROM tblInvoiceDocP WHERE strVendName = @SQVendor AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), dteLastUpdated = GetDate() WHERE strVendName = @SQVendor", cn, tmConn)
					' After every history row is written, decBalDue and decBalDueF are summed from
					' unreversed detail rows. decYTDPurch and decYTDPurchF are summed from
					' non-history invoices since dteCurrentYearBegan. All four are written for the
					' saved vendor number.
					cmdLoop.Parameters.AddWithValue("@SQVendor", objVendor.txtVendorNumber.Text)
					cmdLoop.Parameters.AddWithValue("@SQCurrentYrStarts", dteCurrentYearBegan)
					cmdLoop.ExecuteNonQuery()
				End If

				Dim cmdUpdateVendInvLookup As New SqlCommand("INSERT INTO tblInvVend (strPartNumber,strVendName,strItemCode,strItemDesc,intWarrantyDays,decPrice,bitPreferred,decDiscPerc,decLandedCostFactor,decLocalPrice,decOnHand,decAvail,bitOtherCmp) VALUES (@SQstrPartNumber,@SQstrVendName,@SQstrItemCode,@SQstrItemDesc,@SQintWarrantyDays,@SQdecPrice,@SQbitPreferred,@SQdecDiscPerc,@SQdecLandedCostFactor,@SQdecLocalPrice,0,0,0)", cn, tmConn)
				' Grid rows from 1 onward are saved only when the changed flag in column 14 is
				' True. A column 13 lngID of 0 inserts a new tblInvVend row; any other value
				' updates that row.
				For i As Integer = 1 To (objVendor.flxItemVendors.Rows.Count - 1)
					If objVendor.flxItemVendors.Item(i, 14) Is Nothing = False Then
						If CType(objVendor.flxItemVendors.Item(i, 14), Boolean) = True Then
							' A row marked preferred first clears bitPreferred on every row for
							' that part number, so once this row is written, this vendor is the
							' only preferred one.
							If CType(objVendor.flxItemVendors.Item(i, 12), Boolean) = True Then

								Dim cmdVendUPPref As New SqlCommand("UPDATE tblInvVend SET bitPreferred = 0 WHERE strPartNumber = @SQstrPartNumber", cn, tmConn)
								cmdVendUPPref.Parameters.AddWithValue("@SQstrPartNumber", CType(objVendor.flxItemVendors.Item(i, 1), String))
								cmdVendUPPref.ExecuteNonQuery()
							End If
							If CType(objVendor.flxItemVendors.Item(i, 13), Integer) = 0 Then

								cmdUpdateVendInvLookup = New SqlCommand("INSERT INTO tblInvVend (strPartNumber,strVendName,strItemCode,strItemDesc,intWarrantyDays,decPrice,bitPreferred,decDiscPerc,decLandedCostFactor,decLocalPrice,decOnHand,decAvail,bitOtherCmp) VALUES (@SQstrPartNumber,@SQstrVendName,@SQstrItemCode,@SQstrItemDesc,@SQintWarrantyDays,@SQdecPrice,@SQbitPreferred,@SQdecDiscPerc,@SQdecLandedCostFactor,@SQdecLocalPrice,0,0,0)", cn, tmConn)
							Else
								cmdUpdateVendInvLookup = New SqlCommand("UPDATE tblInvVend SET strPartNumber = @SQstrPartNumber, strVendName = @SQstrVendName, strItemCode = @SQstrItemCode, strItemDesc = @SQstrItemDesc, intWarrantyDays = @SQintWarrantyDays, decPrice = @SQdecPrice, bitPreferred = @SQbitPreferred, decDiscPerc = @SQdecDiscPerc, decLocalPrice = @SQdecLocalPrice, decLandedCostFactor = @SQdecLandedCostFactor WHERE lngID = @SQlngID", cn, tmConn)

								cmdUpdateVendInvLookup.Parameters.AddWithValue("@SQlngID", CType(objVendor.flxItemVendors.Item(i, 13), Integer))
							End If

							cmdUpdateVendInvLookup.Parameters.AddWithValue("@SQstrPartNumber", CType(objVendor.flxItemVendors.Item(i, 1), String))
							' The vendor name falls back to the masked number box when the text
							' box is empty.
							If objVendor.txtVendorNumber.Text <> "" Then
								cmdUpdateVendInvLookup.Parameters.AddWithValue("@SQstrVendName", objVendor.txtVendorNumber.Text)
							Else
								cmdUpdateVendInvLookup.Parameters.AddWithValue("@SQstrVendName", objVendor.mtbVendorNumber.Text)
							End If
							cmdUpdateVendInvLookup.Parameters.AddWithValue("@SQstrItemCode", CType(objVendor.flxItemVendors.Item(i, 3), String))
							cmdUpdateVendInvLookup.Parameters.AddWithValue("@SQstrItemDesc", CType(objVendor.flxItemVendors.Item(i, 4), String))
							cmdUpdateVendInvLookup.Parameters.AddWithValue("@SQintWarrantyDays", CType(objVendor.flxItemVendors.Item(i, 5), Integer))
							cmdUpdateVendInvLookup.Parameters.AddWithValue("@SQdecPrice", CType(objVendor.flxItemVendors.Item(i, 6), Decimal))
							cmdUpdateVendInvLookup.Parameters.AddWithValue("@SQdecLocalPrice", CType(objVendor.flxItemVendors.Item(i, 8), Decimal))
							cmdUpdateVendInvLookup.Parameters.AddWithValue("@SQdecDiscPerc", CType(objVendor.flxItemVendors.Item(i, 9), Decimal))
							cmdUpdateVendInvLookup.Parameters.AddWithValue("@SQbitPreferred", CType(objVendor.flxItemVendors.Item(i, 12), Boolean))
							cmdUpdateVendInvLookup.Parameters.AddWithValue("@SQdecLandedCostFactor", CType(objVendor.flxItemVendors.Item(i, 10), Decimal))
							cmdUpdateVendInvLookup.ExecuteNonQuery()

							' Stamps the item's dteLastUpdated in the same transaction as its
							' vendor row.
							Dim cmdUpdateDtSt As New SqlCommand("UPDATE tblInv SET dteLastUpdated = GetDate() WHERE strPartNumber = @SQstrPartNumber", cn, tmConn)
							cmdUpdateDtSt.Parameters.AddWithValue("@SQstrPartNumber", CType(objVendor.flxItemVendors.Item(i, 1), String))
							cmdUpdateDtSt.ExecuteNonQuery()
						End If
					End If
				Next

				If blnControlAccAP = True Then

					' Balancing journals are posted only for a changed account with a nonzero
					' balance that the user confirmed. They carry the date worked out before the
					' transaction began and commit through tmConn.
					If GetAccountNumber(objVendor.txtAcctAPc.Text) <> intOldAPAcc Then
						If balAPOwing <> 0 Then
							If bankedAPchanged Then
								Dim cmdJournalEntry As New clGLEntry(tmConn, lastJournalAPDate, PL_HomeCurrencyCode, 1, False)
								cmdJournalEntry.CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
								cmdJournalEntry.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
								cmdJournalEntry.BankReconType = clGLEntry.BankReconTransModuleTypes.General
								cmdJournalEntry.CustVendGenInvID = "0"
								cmdJournalEntry.EntryType = clGLEntry.JournalEntryType.aecjet_General
								cmdJournalEntry.PayType = clGLEntry.JournalEntryPayType.Unclassifed
								cmdJournalEntry.Comment = "Vendor AP Account Change: " & objVendor.txtVendorNumber.Text
								cmdJournalEntry.Source = "Vendors"
								' Both entries carry the absolute balance. The entry flagged True
								' in the third argument goes to the new account for a positive
								' balance and to the old account for a negative one; the other
								' entry goes to the opposite account. For example, a balance of
								' -250 puts 250 flagged True on the old account and 250 flagged
								' False on the new one.
								cmdJournalEntry.AddEntry(CType(IIf(balAPOwing < 0, intOldAPAcc, GetAccountNumber(objVendor.txtAcctAPc.Text)), String), CType(IIf(balAPOwing < 0, balAPOwing * -1, balAPOwing), Decimal), True, "Vendor AP Account Change: " & objVendor.txtVendorNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
								cmdJournalEntry.AddEntry(CType(IIf(balAPOwing < 0, GetAccountNumber(objVendor.txtAcctAPc.Text), intOldAPAcc), String), CType(IIf(balAPOwing < 0, balAPOwing * -1, balAPOwing), Decimal), False, "Vendor AP Account Change: " & objVendor.txtVendorNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
								cmdJournalEntry.uCommit(False, False, False, 0)
							End If
						End If
					End If

					If GetAccountNumber(objVendor.txtAcctPrePayc.Text) <> intOldPrepay Then
						If balPrePayOwing <> 0 Then
							If bankedPrePaychanged Then
								Dim eventPrpay As New clGLEntry(tmConn, lastJournalPrePayDate, PL_HomeCurrencyCode, 1, False)
								eventPrpay.CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
								eventPrpay.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
								eventPrpay.BankReconType = clGLEntry.BankReconTransModuleTypes.General
								eventPrpay.CustVendGenInvID = "0"
								eventPrpay.EntryType = clGLEntry.JournalEntryType.aecjet_General
								eventPrpay.PayType = clGLEntry.JournalEntryPayType.Unclassifed
								eventPrpay.Comment = "Vendor Prepayment Account Change: " & objVendor.txtVendorNumber.Text
								eventPrpay.Source = "Vendors"
								' The prepayment pair, written out explicitly. A positive balance
								' flags the new account True and the old one False, and a negative
								' balance does the reverse, with the amount always made positive.
								If balPrePayOwing < 0 Then
									eventPrpay.AddEntry(intOldPrepay, balPrePayOwing * -1, True, "Vendor Prepayment Account Change: " & objVendor.txtVendorNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
									eventPrpay.AddEntry(GetAccountNumber(objVendor.txtAcctPrePayc.Text), balPrePayOwing * -1, False, "Vendor Prepayment Account Change: " & objVendor.txtVendorNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
								Else
									eventPrpay.AddEntry(intOldPrepay, balPrePayOwing, False, "Vendor Prepayment Account Change: " & objVendor.txtVendorNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
									eventPrpay.AddEntry(GetAccountNumber(objVendor.txtAcctPrePayc.Text), balPrePayOwing, True, "Vendor Prepayment Account Change: " & objVendor.txtVendorNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
								End If
								eventPrpay.uCommit(False, False, False, 0)
							End If
						End If
					End If

					' After the vendor row is written, GetCountOfVendorsByAccount is called with
					' the new accounts. Each positive count sets the vendor-master link flag on
					' that account if it is not already set.
					Dim tptlAPPrePay As Tuple(Of Integer, Integer) = GetCountOfVendorsByAccount(objVendor.txtAcctAPc.Text, objVendor.txtAcctPrePayc.Text, tmConn)
					If tptlAPPrePay.Item1 > 0 Then
						Dim cmdLinkAP As New SqlCommand("UPDATE tblAccounts SET bitLinkAPVendMast = 1 WHERE intGLNumber = @SqlAccountNumber AND bitLinkAPVendMast = 0", cn, tmConn)
						cmdLinkAP.Parameters.AddWithValue("@SqlAccountNumber", objVendor.txtAcctAPc.Text)
						cmdLinkAP.ExecuteNonQuery()
					End If

					If tptlAPPrePay.Item2 > 0 Then
						Dim cmdLinkAP As New SqlCommand("UPDATE tblAccounts SET bitLinkPrepayVendMast = 1 WHERE intGLNumber = @SqlAccountNumber AND bitLinkPrepayVendMast = 0", cn, tmConn)
						cmdLinkAP.Parameters.AddWithValue("@SqlAccountNumber", objVendor.txtAcctPrePayc.Text)
						cmdLinkAP.ExecuteNonQuery()
					End If

					' The same counts for the loaded accounts clear the link flag on an old
					' account once its count is zero.
					Dim tptlOldAPPrepay As Tuple(Of Integer, Integer) = GetCountOfVendorsByAccount(intOldAPAcc, intOldPrepay, tmConn)
					If tptlOldAPPrepay.Item1 = 0 Then
						Dim cmdLinkAP As New SqlCommand("UPDATE tblAccounts SET bitLinkAPVendMast = 0 WHERE intGLNumber = @SqlAccountNumber AND bitLinkAPVendMast = 1", cn, tmConn)
						cmdLinkAP.Parameters.AddWithValue("@SqlAccountNumber", intOldAPAcc)
						cmdLinkAP.ExecuteNonQuery()
					End If

					If tptlOldAPPrepay.Item2 = 0 Then
						Dim cmdLinkAP As New SqlCommand("UPDATE tblAccounts SET bitLinkPrepayVendMast = 0 WHERE intGLNumber = @SqlAccountNumber AND bitLinkPrepayVendMast = 1", cn, tmConn)
						cmdLinkAP.Parameters.AddWithValue("@SqlAccountNumber", intOldPrepay)
						cmdLinkAP.ExecuteNonQuery()
					End If

				End If


				' The handler navigates only after Commit. Yes selects the following item and No
				' the preceding one, then jumps to nextVendor to load it in a new dialog. Any
				' other result refreshes the forms.
				tmConn.Commit()
				'Move to the next or previous vendor when requested
				If result = Windows.Forms.DialogResult.Yes Then
					lvwVendors.Items.Item(lvwVendors.SelectedItems(0).Index + 1).Selected = True
					GoTo nextVendor
				ElseIf result = Windows.Forms.DialogResult.No Then
					lvwVendors.Items.Item(lvwVendors.SelectedItems(0).Index - 1).Selected = True
					GoTo nextVendor
				Else
					mSystemVariables.MainForm.RefreshAllForms()
					If PL_VPNModeOn Then
						RefreshForm(False)
					End If
				End If
				' Leaves after a successful save so the Catch and ReOpen1 path is not reached; the
				' Finally still closes cn.
				Exit Sub

			Catch ex As Exception
				' Rollback errors are ignored so the original error is the one shown. tmConn is
				' Nothing when the failure came before BeginTransaction.
				Try
					If Not tmConn Is Nothing Then
						tmConn.Rollback()
					End If

				Catch
				End Try

				mSystemVariables.ErrorDialog.Show(ex, Me, False)
				' Reshows the same dialog after the error, and the Finally closes cn on the way
				' out. The user can then correct the input or cancel.
				GoTo ReOpen1
			Finally
				Try
					If cn.State <> ConnectionState.Closed Then cn.Close()
				Catch
				End Try
			End Try

		End If

	End Sub
End Class
End Namespace
