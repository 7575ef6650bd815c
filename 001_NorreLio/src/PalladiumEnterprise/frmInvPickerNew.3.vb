' Sets up and opens the inventory picker form: it loads settings and the starting location, fills
' the vendor, customer and employee filter lists from the database, and decides which item types
' may be picked based on invToFind. The vendor and customer filters share one display combo and a
' hidden combo that holds only the bare names in the same order, so an index found in one is valid
' in the other. Load only prepares controls and type strings; the list itself is filled once the
' form is shown, by RefreshForm or by the search box change it triggers. SetMultipleSelected then
' resets the multiple-select panel to hidden.
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports NorreLio.Palladium.DataAccess.Repository
Imports System.Windows.Forms
Imports Palladium.Controls
Imports NorreLio.Palladium.Common    '#065-6.9.2020
Imports NorreLio.Palladium.Common.Settings
Imports RennoLia

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPickerNew
    Inherits System.Windows.Forms.Form

    '  See task 1475

    '#054

#Region "'Form Controls'"
    '-------------------------------

    Public Sub frmInventoryPicker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load runs in a fixed order: settings first, because strDefLocName and the strFilter*
        ' names come from there; then the filter lists, which must exist before the Select Case
        ' below picks an index in them; then the type lists. Any exception reaches the outer Catch
        ' and stops the rest of the setup.
        Try
            GetInvSettings()
            ' A saved default location wins over anything already in strLocName. If it is blank,
            ' an empty strLocName falls back to the all-locations sentinel, and otherwise the
            ' combo text is used.
            If strDefLocName.Length > 0 Then
                'Store the selected location
                strLocName = strDefLocName
                ' FindStringExact returns -1 when the name is not in the list, which leaves the
                ' location combo with no selection while strLocName still holds the default.
                cboLocation.SelectedIndex = cboLocation.FindStringExact(strLocName)
            Else
                If strLocName.Trim = "" Then
                    strLocName = "<<All Locations>>"
                Else
                    strLocName = cboLocation.Text
                End If
            End If

            '  See task 1384
            If PL_oCurrentUser.InvItems = False Then
                ' Users without the inventory-items right can still pick items but cannot create
                ' one from here.
                btnNew.Enabled = False
            End If
            Try
                ' The shared connection is opened only if it is not already open. The Finally
                ' below closes it again, so each filter query runs inside this one open/close
                ' pair.
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                ' The vendor and customer blocks both append to cboFilterCustVend and
                ' cboFilterCustVendNum. The "<<ALL ...s>>" sentinel is added to both first, so
                ' index 0 means no filter in both lists and the rows after it line up one to one.
                If blnFilterVendor = True Then
                    tssFilterCustVend.Visible = True
                    cboFilterCustVend.Visible = True

                    'get the list of all vendors and their descriptions for the drop down list
                    cboFilterCustVend.Items.Add("<<ALL " & PL_NameVendors & "s>>")
                    cboFilterCustVendNum.Items.Add("<<ALL " & PL_NameVendors & "s>>")
                    ' Lists each vendor name that appears in tblInvVend once, with its description
                    ' from tblVendors, sorted by name. A vendor with no matching description row
                    ' gets a DBNull, which ToString turns into an empty text, so the entry reads
                    ' "NAME - ".
                    Dim dr As New SqlCommand("SELECT DISTINCT strVendName, (SELECT strVendDesc FROM tblVendors (NOLOCK) " & _
                                         "WHERE strVendName = " & _
                                         "tblInvVend.strVendName) " & _
                                         "FROM tblInvVend (NOLOCK) " & _
                                         "ORDER BY strVendName", cn)
                    Using drRead As SqlDataReader = dr.ExecuteReader
                        While drRead.Read
                            ' The display combo gets "name - description" and the parallel hidden
                            ' combo gets just the name. Later lookups search the hidden combo and
                            ' use the found index on the display combo.
                            cboFilterCustVend.Items.Add(CStr(drRead.Item(0)) & " - " & drRead.Item(1).ToString())
                            cboFilterCustVendNum.Items.Add(CStr(drRead.Item(0)))
                        End While
                        drRead.Close()
                    End Using
                    ' Restores the last used filter index only when it exists in the list. For
                    ' example, with the sentinel plus 3 vendors (Count 4), an index of 4 is
                    ' skipped and the combo keeps no selection.
                    If cboFilterCustVend.Items.Count > InteropHelper.iLastCustVendIndex Then
                        cboFilterCustVend.SelectedIndex = InteropHelper.iLastCustVendIndex
                    End If
                    ' SelectedItem is Nothing when nothing was selected. In that case the sentinel
                    ' comparisons below are both unequal, and the IsNot Nothing check leaves
                    ' strVendorSelected as Nothing.
                    strVendorSelected = cboFilterCustVend.SelectedItem

                    '#585
                    Dim strVendToShow As String = PL_NameVendors
                    Dim strCustToShow As String = PL_NameCustomer

                    ' Both the vendor and the customer sentinel text are treated as "all". Any
                    ' other entry is turned into a name through GetVendorName, and the sentinel is
                    ' stored in its fixed "<<ALL Vendors>>" spelling, whatever PL_NameVendors
                    ' holds.
                    If strVendorSelected <> "<<ALL " & strVendToShow.Trim & "s>>" And _
                            strVendorSelected <> "<<ALL " & strCustToShow.Trim & "s>>" Then
                        If strVendorSelected IsNot Nothing Then
                            If blnFilterVendor Then
                                strVendorSelected = GetVendorName(strVendorSelected)
                            Else
                                strVendorSelected = GetCustomerName(strVendorSelected)
                            End If
                        End If
                    Else
                        strVendorSelected = "<<ALL Vendors>>"
                    End If

                End If

                ' Unlike the vendor block, this block does not set strVendorSelected; it only
                ' fills the shared combos and restores the last index.
                If blnFilterCustomer = True Then
                    tssFilterCustVend.Visible = True
                    cboFilterCustVend.Visible = True

                    'get the list of all customers and their descriptions for the drop down list
                    cboFilterCustVend.Items.Add("<<ALL " & PL_NameCustomer & "s>>")
                    cboFilterCustVendNum.Items.Add("<<ALL " & PL_NameCustomer & "s>>")
                    ' Same pattern as the vendor query: distinct customer names from
                    ' tblInvCustomer, each with its tblCustomers description, sorted by name.
                    Dim dr As New SqlCommand("SELECT DISTINCT strCustName, (SELECT strCustDesc FROM tblCustomers (NOLOCK) " & _
                                         "WHERE strCustName = " & _
                                         "tblInvCustomer.strCustName) " & _
                                         "FROM tblInvCustomer (NOLOCK) " & _
                                         "ORDER BY strCustName", cn)
                    Using drRead As SqlDataReader = dr.ExecuteReader
                        While drRead.Read
                            cboFilterCustVend.Items.Add(CStr(drRead.Item(0)) & " - " & drRead.Item(1).ToString())
                            cboFilterCustVendNum.Items.Add(CStr(drRead.Item(0)))
                        End While
                        drRead.Close()
                    End Using
                    If cboFilterCustVend.Items.Count > InteropHelper.iLastCustVendIndex Then
                        cboFilterCustVend.SelectedIndex = InteropHelper.iLastCustVendIndex
                    End If

                End If

                '-------------------------------
                '-------------------------------

                If blnFilterEmployee = True Then
                    tssFilterEmployee.Visible = True
                    cboFilterEmployee.Visible = True

                    'get the list of all employees and their names for the drop down list
                    cboFilterEmployee.Items.Add("<<ALL Employees>>")

                    ' The employee list holds only employees that have rows in tblEmpItemBudgetDT,
                    ' each paired with their name from tblEmployees.
                    Dim dr As New SqlCommand("SELECT DISTINCT strEmpNumber, (SELECT strEmpName FROM tblEmployees (NOLOCK) " & _
                                         "WHERE strEmpNumber = tblEmpItemBudgetDT.strEmpNumber) " & _
                                         "FROM tblEmpItemBudgetDT (NOLOCK) " & _
                                         "ORDER BY strEmpNumber", cn)
                    Using drRead As SqlDataReader = dr.ExecuteReader
                        While drRead.Read
                            cboFilterEmployee.Items.Add(CStr(drRead.Item(0)) & " - " & drRead.Item(1).ToString())
                        End While
                        drRead.Close()
                    End Using
                    ' The employee combo reuses the vendor/customer last index, so a stored index
                    ' of 2 selects the second employee after the "<<ALL Employees>>" sentinel.
                    If cboFilterEmployee.Items.Count > InteropHelper.iLastCustVendIndex Then
                        cboFilterEmployee.SelectedIndex = InteropHelper.iLastCustVendIndex
                    End If
                    strEmpSelected = cboFilterEmployee.SelectedItem

                    ' Any real selection is converted through GetEmpName. The sentinel is kept as
                    ' is, and Nothing (no selection) stays Nothing.
                    If strEmpSelected <> "<<ALL Employees>>" Then
                        If strEmpSelected IsNot Nothing Then
                            strEmpSelected = GetEmpName(strEmpSelected)
                        End If
                    Else
                        strEmpSelected = "<<ALL Employees>>"
                    End If

                End If
                '-------------------------------

            Catch ex As Exception
                ' A failed filter query is reported here, and loading then continues with whatever
                ' lists were filled before the error.
                ErrorDialog.Show(ex, Me, False)

            Finally
                Try
                    ' Close errors are swallowed on purpose, so they cannot hide the original
                    ' exception or stop the rest of Load.
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try
            '-------------------------------

            'See if Admin.
            If PL_oCurrentUser.IsAdmin = True Then
                ' Administrators always see item costs. Other users get the per-user flag from
                ' tblUsers.
                blnShowItemCost = True
            Else
                Dim myCommand As New SqlCommand
                myCommand.Connection = cn
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                ' The user name is passed as a parameter rather than joined into the SQL text.
                myCommand.CommandText = "SELECT blnInvShowItemCost FROM tblUsers (NOLOCK) WHERE strUserName = @SQUserName"
                myCommand.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)

                ' ExecuteScalar returns an Object that is converted to Boolean on assignment. When
                ' there is no row for the user, the result is Nothing, which converts to False.
                blnShowItemCost = myCommand.ExecuteScalar
            End If

            '#1047
            staticSettings.CnnString = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString

            ' Each case sets strInvType to a comma-separated list of type codes and fills cbTypes
            ' with the matching type names. Most cases also copy the list into strInvAllowedType
            ' and then apply the caller's preset filter names.
            Select Case invToFind
                '--------------------
                Case InvTypeFind.ItemService
                    ' Two codes go with the two entries Inventory and Services, and Inventory is
                    ' shown first.
                    strInvType = "1,4"
                    strInvAllowedType = strInvType
                    cbTypes.Items.Add("Inventory")
                    cbTypes.Items.Add("Services")
                    cbTypes.Text = "Inventory"
                    lblSortText.Visible = False
                    ' blIgnoreIndexChange is raised only while indexes are set from code, and
                    ' lowered again straight after, so code that checks it can tell setup changes
                    ' from user changes.
                    blIgnoreIndexChange = True
                    indCurrentCategory = 0
                    blIgnoreIndexChange = False

                    If blnFilterVendor = True Then
                        If Len(strFilterVendName) > 0 Then
                            ' The preset name is looked up in the hidden name-only combo, and its
                            ' index is applied to the display combo. A name that is not found
                            ' gives -1, which the next check turns into 0, the "all" sentinel.
                            cboFilterCustVend.SelectedIndex = cboFilterCustVendNum.FindStringExact(strFilterVendName)
                            If cboFilterCustVend.SelectedIndex < 0 Then
                                cboFilterCustVend.SelectedIndex = 0
                            End If
                        Else
                            blIgnoreIndexChange = True
                            cboFilterCustVend.SelectedIndex = 0
                            blIgnoreIndexChange = False
                        End If
                    End If

                    If blnFilterCustomer Then
                        If Len(strFilterCustName) > 0 Then
                            cboFilterCustVend.SelectedIndex = cboFilterCustVendNum.FindStringExact(strFilterCustName)
                            If cboFilterCustVend.SelectedIndex < 0 Then
                                cboFilterCustVend.SelectedIndex = 0
                            End If
                        Else
                            blIgnoreIndexChange = True
                            cboFilterCustVend.SelectedIndex = 0
                            blIgnoreIndexChange = False
                        End If
                    End If

                    If blnFilterEmployee Then
                        If Len(strFilterEmpName) > 0 Then
                            cboFilterEmployee.SelectedIndex = cboFilterEmployee.FindStringExact(strFilterEmpName)
                            If cboFilterEmployee.SelectedIndex < 0 Then
                                cboFilterEmployee.SelectedIndex = 0
                            End If
                        Else
                            blIgnoreIndexChange = True
                            cboFilterEmployee.SelectedIndex = 0
                            blIgnoreIndexChange = False
                        End If
                    End If
                    '--------------------
                Case InvTypeFind.Item
                    ' Here blIgnoreIndexChange is raised once and stays up through all three
                    ' filter presets, until the line at the end of this case lowers it.
                    strInvAllowedType = strInvType
                    cbTypes.Items.Add("Inventory")
                    strInvType = "1"
                    strInvAllowedType = strInvType
                    cbTypes.Text = "Inventory"
                    lblSortText.Visible = False
                    blIgnoreIndexChange = True
                    indCurrentCategory = 0


                    If blnFilterVendor = True Then
                        If Len(strFilterVendName) > 0 Then
                            cboFilterCustVend.SelectedIndex = cboFilterCustVendNum.FindStringExact(strFilterVendName)
                            If cboFilterCustVend.SelectedIndex < 0 Then
                                cboFilterCustVend.SelectedIndex = 0
                            End If
                        Else
                            cboFilterCustVend.SelectedIndex = 0
                        End If
                    End If

                    If blnFilterCustomer = True Then
                        If Len(strFilterCustName) > 0 Then
                            cboFilterCustVend.SelectedIndex = cboFilterCustVendNum.FindStringExact(strFilterCustName)
                            If cboFilterCustVend.SelectedIndex < 0 Then
                                cboFilterCustVend.SelectedIndex = 0
                            End If
                        Else
                            cboFilterCustVend.SelectedIndex = 0
                        End If
                    End If

                    If blnFilterEmployee = True Then
                        If Len(strFilterEmpName) > 0 Then
                            cboFilterEmployee.SelectedIndex = cboFilterEmployee.FindStringExact(strFilterEmpName)
                            If cboFilterEmployee.SelectedIndex < 0 Then
                                cboFilterEmployee.SelectedIndex = 0
                            End If
                        Else
                            blIgnoreIndexChange = True
                            cboFilterEmployee.SelectedIndex = 0
                            blIgnoreIndexChange = False
                        End If
                    End If
                    ' Lowers the flag raised at the start of this case. Any early change to this
                    ' case must keep the flag from staying up.
                    blIgnoreIndexChange = False

                Case InvTypeFind.Service
                    ' The service-only case applies vendor and customer presets but no employee
                    ' preset.
                    strInvType = "4"
                    cbTypes.Items.Add("Services")
                    strInvAllowedType = strInvType
                    cbTypes.Text = "Services"
                    lblSortText.Visible = False
                    indCurrentCategory = 0


                    If blnFilterVendor = True Then
                        If Len(strFilterVendName) > 0 Then
                            cboFilterCustVend.SelectedIndex = cboFilterCustVendNum.FindStringExact(strFilterVendName)
                            If cboFilterCustVend.SelectedIndex < 0 Then
                                cboFilterCustVend.SelectedIndex = 0
                            End If
                        Else
                            cboFilterCustVend.SelectedIndex = 0
                        End If
                    End If

                    If blnFilterCustomer = True Then
                        If Len(strFilterCustName) > 0 Then
                            cboFilterCustVend.SelectedIndex = cboFilterCustVendNum.FindStringExact(strFilterCustName)
                            If cboFilterCustVend.SelectedIndex < 0 Then
                                cboFilterCustVend.SelectedIndex = 0
                            End If
                        Else
                            cboFilterCustVend.SelectedIndex = 0
                        End If
                    End If

                Case InvTypeFind.Journal
                    cbTypes.Items.Add("Journals")
                    strInvType = "5"
                    strInvAllowedType = strInvType
                    cbTypes.Text = "Journals"
                    lblSortText.Visible = False
                    lblSortText.Visible = False
                    ' Journal picking turns off the category button and the vendor/customer
                    ' filter, but the filter lists are still filled above.
                    btnCategory.Enabled = False
                    cboFilterCustVend.Enabled = False

                Case InvTypeFind.BOMItemsOnly
                    cbTypes.Items.Add("Inventory")
                    ' Same type code as plain Inventory. The BOM restriction shows only through
                    ' this visible label text.
                    lblSortText.Text = "BOM Items Only"
                    strInvType = "1"
                    strInvAllowedType = strInvType
                    cbTypes.Text = "Inventory"
                    lblSortText.Visible = True
                    indCurrentCategory = 0


                    If blnFilterVendor = True Then
                        If Len(strFilterVendName) > 0 Then
                            cboFilterCustVend.SelectedIndex = cboFilterCustVendNum.FindStringExact(strFilterVendName)
                            If cboFilterCustVend.SelectedIndex < 0 Then
                                cboFilterCustVend.SelectedIndex = 0
                            End If
                        Else
                            cboFilterCustVend.SelectedIndex = 0
                        End If
                    End If

                    If blnFilterCustomer = True Then
                        If Len(strFilterCustName) > 0 Then
                            cboFilterCustVend.SelectedIndex = cboFilterCustVendNum.FindStringExact(strFilterCustName)
                            If cboFilterCustVend.SelectedIndex < 0 Then
                                cboFilterCustVend.SelectedIndex = 0
                            End If
                        Else
                            cboFilterCustVend.SelectedIndex = 0
                        End If
                    End If

                    If blnFilterEmployee = True Then
                        If Len(strFilterEmpName) > 0 Then
                            cboFilterEmployee.SelectedIndex = cboFilterEmployee.FindStringExact(strFilterEmpName)
                            If cboFilterEmployee.SelectedIndex < 0 Then
                                cboFilterEmployee.SelectedIndex = 0
                            End If
                        Else
                            blIgnoreIndexChange = True
                            cboFilterEmployee.SelectedIndex = 0
                            blIgnoreIndexChange = False
                        End If
                    End If

                    '--------------------
                Case InvTypeFind.NoExpenseNoBarcode
                    'Find all items that are either inventory or services w/out a barcode.
                    cbTypes.Items.Add("Inventory")
                    cbTypes.Items.Add("Services")
                    strInvType = "1,4"
                    strInvAllowedType = strInvType
                    cbTypes.Text = "Inventory"
                    lblSortText.Visible = False
                    indCurrentCategory = 0

                    ' The barcode filter is shown only in the two no-barcode cases, and starts at
                    ' its first entry.
                    lblBarcode.Visible = True
                    cboBarcode.Visible = True
                    cboBarcode.SelectedIndex = 0

                    If blnFilterVendor = True Then
                        If Len(strFilterVendName) > 0 Then
                            cboFilterCustVend.SelectedIndex = cboFilterCustVendNum.FindStringExact(strFilterVendName)
                            If cboFilterCustVend.SelectedIndex < 0 Then
                                cboFilterCustVend.SelectedIndex = 0
                            End If
                        Else
                            cboFilterCustVend.SelectedIndex = 0
                        End If
                    End If

                    If blnFilterCustomer = True Then
                        If Len(strFilterCustName) > 0 Then
                            cboFilterCustVend.SelectedIndex = cboFilterCustVendNum.FindStringExact(strFilterCustName)
                            If cboFilterCustVend.SelectedIndex < 0 Then
                                cboFilterCustVend.SelectedIndex = 0
                            End If
                        Else
                            cboFilterCustVend.SelectedIndex = 0
                        End If
                    End If
                    '--------------------
                Case InvTypeFind.NoBarcodeInvItemsOnly
                    'Find all items that are either inventory or services w/out a barcode.
                    strInvType = "1,4,5"
                    ' Four type names are offered here with three codes in strInvType, and
                    ' cbTypes.Text is not set, so the type combo starts without a chosen text.
                    cbTypes.Items.Add("Inventory")
                    cbTypes.Items.Add("Services")
                    cbTypes.Items.Add("Buyout")
                    cbTypes.Items.Add("Journals")
                    strInvAllowedType = strInvType
                    lblSortText.Visible = False
                    indCurrentCategory = 0

                    lblBarcode.Visible = True
                    cboBarcode.Visible = True
                    cboBarcode.SelectedIndex = 0

                    If blnFilterVendor = True Then
                        If Len(strFilterVendName) > 0 Then
                            cboFilterCustVend.SelectedIndex = cboFilterCustVendNum.FindStringExact(strFilterVendName)
                            If cboFilterCustVend.SelectedIndex < 0 Then
                                cboFilterCustVend.SelectedIndex = 0
                            End If
                        Else
                            cboFilterCustVend.SelectedIndex = 0
                        End If
                    End If

                    If blnFilterCustomer = True Then
                        If Len(strFilterCustName) > 0 Then
                            cboFilterCustVend.SelectedIndex = cboFilterCustVendNum.FindStringExact(strFilterCustName)
                            If cboFilterCustVend.SelectedIndex < 0 Then
                                cboFilterCustVend.SelectedIndex = 0
                            End If
                        Else
                            cboFilterCustVend.SelectedIndex = 0
                        End If
                    End If

                    If blnFilterEmployee = True Then
                        If Len(strFilterEmpName) > 0 Then
                            cboFilterEmployee.SelectedIndex = cboFilterEmployee.FindStringExact(strFilterEmpName)
                            If cboFilterEmployee.SelectedIndex < 0 Then
                                cboFilterEmployee.SelectedIndex = 0
                            End If
                        Else
                            blIgnoreIndexChange = True
                            cboFilterEmployee.SelectedIndex = 0
                            blIgnoreIndexChange = False
                        End If
                    End If

                    '-----------------------
                Case InvTypeFind.SNLotTracking
                    ' Serial/lot tracking sets only strInvType and one type name.
                    ' strInvAllowedType and the filter presets are left unchanged.
                    strInvType = "1"
                    cbTypes.Items.Add("Inventory")
                    lblSortText.Visible = False
                    blIgnoreIndexChange = True
                    indCurrentCategory = 0
                    blIgnoreIndexChange = False

                    '--------------------
                Case InvTypeFind.Buyout
                    strInvAllowedType = strInvType
                    cbTypes.Items.Add("Buyout")
                    ' The buyout case raises blIgnoreIndexChange at the start and lowers it only
                    ' after both filter presets.
                    strInvType = "11"
                    strInvAllowedType = strInvType
                    cbTypes.Text = "Buyout"
                    lblSortText.Visible = False
                    blIgnoreIndexChange = True
                    indCurrentCategory = 0


                    If blnFilterVendor = True Then
                        If Len(strFilterVendName) > 0 Then
                            cboFilterCustVend.SelectedIndex = cboFilterCustVendNum.FindStringExact(strFilterVendName)
                            If cboFilterCustVend.SelectedIndex < 0 Then
                                cboFilterCustVend.SelectedIndex = 0
                            End If
                        Else
                            cboFilterCustVend.SelectedIndex = 0
                        End If
                    End If

                    If blnFilterCustomer = True Then
                        If Len(strFilterCustName) > 0 Then
                            cboFilterCustVend.SelectedIndex = cboFilterCustVendNum.FindStringExact(strFilterCustName)
                            If cboFilterCustVend.SelectedIndex < 0 Then
                                cboFilterCustVend.SelectedIndex = 0
                            End If
                        Else
                            cboFilterCustVend.SelectedIndex = 0
                        End If
                    End If
                    blIgnoreIndexChange = False

                Case InvTypeFind.ItemServiceBuyout
                    ' Three codes go with the three entries Inventory, Services and Buyout.
                    strInvType = "1,4,11"
                    strInvAllowedType = strInvType
                    cbTypes.Items.Add("Inventory")
                    cbTypes.Items.Add("Services")
                    cbTypes.Items.Add("Buyout")
                    cbTypes.Text = "Inventory"
                    lblSortText.Visible = False
                    blIgnoreIndexChange = True
                    indCurrentCategory = 0
                    blIgnoreIndexChange = False

                    If blnFilterVendor = True Then
                        If Len(strFilterVendName) > 0 Then
                            cboFilterCustVend.SelectedIndex = cboFilterCustVendNum.FindStringExact(strFilterVendName)
                            If cboFilterCustVend.SelectedIndex < 0 Then
                                cboFilterCustVend.SelectedIndex = 0
                            End If
                        Else
                            blIgnoreIndexChange = True
                            cboFilterCustVend.SelectedIndex = 0
                            blIgnoreIndexChange = False
                        End If
                    End If

                    If blnFilterCustomer Then
                        If Len(strFilterCustName) > 0 Then
                            cboFilterCustVend.SelectedIndex = cboFilterCustVendNum.FindStringExact(strFilterCustName)
                            If cboFilterCustVend.SelectedIndex < 0 Then
                                cboFilterCustVend.SelectedIndex = 0
                            End If
                        Else
                            blIgnoreIndexChange = True
                            cboFilterCustVend.SelectedIndex = 0
                            blIgnoreIndexChange = False
                        End If
                    End If

                    If blnFilterEmployee Then
                        If Len(strFilterEmpName) > 0 Then
                            cboFilterEmployee.SelectedIndex = cboFilterEmployee.FindStringExact(strFilterEmpName)
                            If cboFilterEmployee.SelectedIndex < 0 Then
                                cboFilterEmployee.SelectedIndex = 0
                            End If
                        Else
                            blIgnoreIndexChange = True
                            cboFilterEmployee.SelectedIndex = 0
                            blIgnoreIndexChange = False
                        End If
                    End If

                Case InvTypeFind.ItemBuyout
                    ' Same flow as the case above, with Inventory and Buyout only.
                    strInvType = "1,11"
                    strInvAllowedType = strInvType
                    cbTypes.Items.Add("Inventory")
                    cbTypes.Items.Add("Buyout")
                    cbTypes.Text = "Inventory"
                    lblSortText.Visible = False
                    blIgnoreIndexChange = True
                    indCurrentCategory = 0
                    blIgnoreIndexChange = False

                    If blnFilterVendor = True Then
                        If Len(strFilterVendName) > 0 Then
                            cboFilterCustVend.SelectedIndex = cboFilterCustVendNum.FindStringExact(strFilterVendName)
                            If cboFilterCustVend.SelectedIndex < 0 Then
                                cboFilterCustVend.SelectedIndex = 0
                            End If
                        Else
                            blIgnoreIndexChange = True
                            cboFilterCustVend.SelectedIndex = 0
                            blIgnoreIndexChange = False
                        End If
                    End If

                    If blnFilterCustomer = True Then
                        If Len(strFilterCustName) > 0 Then
                            cboFilterCustVend.SelectedIndex = cboFilterCustVendNum.FindStringExact(strFilterCustName)
                            If cboFilterCustVend.SelectedIndex < 0 Then
                                cboFilterCustVend.SelectedIndex = 0
                            End If
                        Else
                            blIgnoreIndexChange = True
                            cboFilterCustVend.SelectedIndex = 0
                            blIgnoreIndexChange = False
                        End If
                    End If

                    If blnFilterEmployee = True Then
                        If Len(strFilterEmpName) > 0 Then
                            cboFilterEmployee.SelectedIndex = cboFilterEmployee.FindStringExact(strFilterEmpName)
                            If cboFilterEmployee.SelectedIndex < 0 Then
                                cboFilterEmployee.SelectedIndex = 0
                            End If
                        Else
                            blIgnoreIndexChange = True
                            cboFilterEmployee.SelectedIndex = 0
                            blIgnoreIndexChange = False
                        End If
                    End If
                    '--------------------
                Case Else
                    ' The fallback does not set strInvAllowedType. Its vendor and customer presets
                    ' are applied only when a name is given, and with no name the combos keep the
                    ' index restored from the last use.
                    strInvType = "1,4,5"
                    cbTypes.Items.Add("Inventory")
                    cbTypes.Items.Add("Services")
                    cbTypes.Items.Add("Buyout")
                    cbTypes.Items.Add("Journals")
                    lblSortText.Visible = False
                    indCurrentCategory = 0


                    If blnFilterVendor = True Then
                        If Len(strFilterVendName) > 0 Then
                            cboFilterCustVend.SelectedIndex = cboFilterCustVendNum.FindStringExact(strFilterVendName)
                            If cboFilterCustVend.SelectedIndex < 0 Then
                                cboFilterCustVend.SelectedIndex = 0
                            End If
                        End If
                    End If

                    If blnFilterCustomer = True Then
                        If Len(strFilterCustName) > 0 Then
                            cboFilterCustVend.SelectedIndex = cboFilterCustVendNum.FindStringExact(strFilterCustName)
                            If cboFilterCustVend.SelectedIndex < 0 Then
                                cboFilterCustVend.SelectedIndex = 0
                            End If
                        End If
                    End If

                    If blnFilterEmployee = True Then
                        If Len(strFilterEmpName) > 0 Then
                            cboFilterEmployee.SelectedIndex = cboFilterEmployee.FindStringExact(strFilterEmpName)
                            If cboFilterEmployee.SelectedIndex < 0 Then
                                cboFilterEmployee.SelectedIndex = 0
                            End If
                        Else
                            blIgnoreIndexChange = True
                            cboFilterEmployee.SelectedIndex = 0
                            blIgnoreIndexChange = False
                        End If
                    End If

            End Select

            'For Multi Types Select
            For Each x In cbTypes.Items
                ' Mirrors every type name into the multi-type checked list, all checked and
                ' enabled, so the two lists always offer the same types.
                cmbMultiTypes.Properties.Items.Add(x.ToString, x.ToString, CheckState.Checked, True)
            Next

            ' The saved "Types" value then replaces those default checks. RefreshEditValue redraws
            ' the control so the display matches the restored value.
            cmbMultiTypes.EditValue = ReadXml("Types")
            cmbMultiTypes.RefreshEditValue()

            Dim dpiX As Integer
            Dim dpiY As Integer
            ' DpiX and DpiY are Singles converted to Integer here. The Using block disposes the
            ' Graphics object right after the read.
            Using dpigraphics As Graphics = Me.CreateGraphics
                dpiX = dpigraphics.DpiX
                dpiY = dpigraphics.DpiY
            End Using

            ' Fonts are resized only for a horizontal DPI strictly between 100 and 125. For
            ' example, 120 (125% scaling) triggers the resize, while 96 and 144 do not. The empty
            ' list means no control is excluded.
            If 100 < dpiX And 125 > dpiX Then
                Dim lstExclude As New List(Of String)
                Dim FontResize As New FontResize

                FontResize.ChangeFontSize(Me, lstExclude)
            End If

        Catch ex As Exception
            ErrorDialog.ShowDialog(ex, Me, False)
        End Try
    End Sub 'frmInventoryPicker_Load

    Public Sub frmInvPicker_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Shown runs after Load has built the filters and type lists, so this is where the first
        ' search is run and focus is placed.
        Try
            ' Clearing blnFormLoading here marks the end of form setup.
            blnFormLoading = False

            'Start New
            If blnSalesFreehandQuotes = True Then
                ' In the freehand quote flow the picker is hidden at once and goes straight to
                ' creating a new item further down.
                Me.Hide()
            End If

            ' Marks the list as needing a reload before RefreshForm or the search text change
            ' runs.
            _isDirty = True
            If Len(strOptionalSearch) > 0 Then
                txtSearch.Text = strOptionalSearch
            End If

            ' RefreshForm is called directly only when the text change will not cause a refresh,
            ' so the list is not loaded twice.
            If blnIsFirstRun And Len(txtSearch.Text) > 0 Then
                'do nothing, resfreshform triggers txtsearch_textchanged
            Else
                RefreshForm()
            End If

            'End New
            If blnSalesFreehandQuotes = True Then
                ' The freehand quote flow exits here, so the OK button check, the multi-select
                ' reset and the focus on the search box are skipped.
                Me.btnNew.PerformClick()
                Exit Sub
            Else
                ' OK is enabled only when the picker grid already has a focused row after the
                ' refresh. Otherwise it keeps its current state.
                If _pickercontrol IsNot Nothing AndAlso _
                    _pickercontrol.thisView.GetFocusedRow() IsNot Nothing Then _
                    OK_Button.Enabled = True
            End If

            ' Passing True resets the multiple-select state on every show.
            SetMultipleSelected(True)

            ' Puts focus in the search box so the user can type at once.
            txtSearch.TextBox.Select()

        Catch ex As Exception
            ErrorDialog.ShowDialog(ex, Me, False)
        End Try
    End Sub

    Private Sub SetMultipleSelected(Optional ByVal Loading As Boolean = False)
        ' Keeps pnlAddList visibility in step with _showList. The Loading flag first resets both
        ' the combo and the flag to their starting state.
        Try
            ' Index 0 of cboMultipleSelect is paired with _showList = False, so the panel starts
            ' hidden.
            If Loading Then
                cboMultipleSelect.SelectedIndex = 0
                _showList = False
            End If

            ' The panel is shown only when _showList is True. The value is set by code outside
            ' this method or by the reset above.
            If _showList Then
                pnlAddList.Visible = True
            Else
                pnlAddList.Visible = False
            End If
        Catch ex As Exception
            ' On any failure, such as an empty combo where index 0 does not exist, the panel is
            ' forced back to the hidden, single-select state.
            cboMultipleSelect.SelectedIndex = 0
            _showList = False
            pnlAddList.Visible = False
        End Try
    End Sub

    '-------------------------------
#End Region

#Region " Properties "


#End Region


#Region " Form Variables "

#End Region

End Class
End Namespace
