' Shows a paged grid of vendors, lets the user pick one vendor or several, and leaves the choice
' in Friend fields for the caller to read. The constructor stores the filters. Load restores the
' last All/Orders/Balances and Inactive toggles from a small XML settings file. Shown and every
' filter, paging or search event then call RefreshForm or RefreshFormForeign, which fetch one
' 12-row page through GetVendorsFromDatabase into dt_Vendor and intRowCount, bind it to the picker
' control and update the pager. Normal mode fetches on a worker thread and stores the result in
' shared per-option caches. Revaluation mode fetches directly and adds a checkbox column.
' SelectedPickerControlIndex, run by OK or by a grid selection change, turns the focused, selected
' or checked rows into the output fields or the listVendNamePicked dictionary.
Imports Palladium
Imports Palladium.Controls
Imports System.Windows.Forms
Imports Palladium.Common.EnterpriseSystem.SystemCore.BusinessService
Imports System.ComponentModel.Design

Imports System.Text
Imports System.ComponentModel
Imports System.Xml
Imports NorreLio.Palladium.Entities.Main.EnterpriseSystem.SystemCore
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Locale
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports System.Reflection
Imports System.IO

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Holds the constructor's filter options, the current page state (iPageNum, intRowCount,
''' dt_Vendor) and the output fields the caller reads once the dialog is done.
''' </summary>
Public Class frmVendorPickerNew
    '#Vend# Picker control
    Private WithEvents _pickercontrol As VendWinPickerControl

    '====================================================================
    'Picker Control Scripts
    '====================================================================
    'Property to get the output values: VendorName, VendorNum, Balance and Currency 
    Friend strVendNumberPicked As String
    ''' <summary>
    ''' Set only on the single-select path from the focused row. The name comes from column
    ''' strVendDesc and the number declared above comes from strVendName. Both are cleared when the
    ''' focused row is Nothing.
    ''' </summary>
    Friend strVendNamePicked As String
    ''' <summary>
    ''' Parsed from the decBalDue text after its first space, e.g. "$ 125.50" gives 125.50.
    ''' </summary>
    Friend decBalance As Decimal
    ''' <summary>
    ''' Copied unchanged from the focused row's strCurrency column on the single-select path.
    ''' </summary>
    Friend strCurrency As String
    'Added this dictionary to return all the vendor names if selected via Check Boxes.
    Friend listVendNamePicked As New Dictionary(Of String, String)
    'Property to see if we are loading the form for the first time or not
    Dim blnFormLoading As Boolean = True
    'Single or Multi Select picker - for field booking transfer
    Friend IsMultiSelect As Boolean = False

    'Added for the module purchase process
    Friend blnInvoice As Boolean = False

    'Added to make Unique - should only show the HomeCurrencyCode Vendors
    Dim blnShowForeignVendors As Boolean = True
    'To remember what Currency we chose...
    Dim strSelectedCurrency As String = String.Empty
    ''' <summary>
    ''' Created on the first Advanced Search click and reused afterwards, so its last state carries
    ''' over between opens.
    ''' </summary>
    Dim myAdvSearchForm As frmVendorAdvSearch
    ''' <summary>
    ''' Search text passed to the constructor. Load copies it into txtSearch when it is not empty.
    ''' </summary>
    Dim strOptionalSearch As String = ""
    Dim strForeignCustsOnlyCurrencyCode As String = String.Empty
    Dim lstGridAccount As List(Of String)
    ''' <summary>
    ''' Backing text for the revaluation flag. The constructor stores a Boolean here, which becomes
    ''' "True" or "False", and each If test converts it back to Boolean.
    ''' </summary>
    Private _isForeignCurrencyRevaluation As String
    ''' <summary>
    ''' Turned on and off by btnSelectAll. While True, every paging handler re-selects the rows of
    ''' the new page, and SelectedPickerControlIndex collects every page, not only the one shown.
    ''' </summary>
    Friend blnSelectAll As Boolean = False
    '====================================================================
    'ItemDetails Scripts
    '====================================================================

    'Property to do paging
    Dim iPageNum As Integer = 1
    Dim pageSize As Integer = 12
    'Holds the total number of records
    Dim intRowCount As Integer = 50000
    'Holds Whole table after we perform the Search
    Dim dt_Vendor As New DataTable

    ''' <summary>
    ''' Created lazily from the current connection string by whichever of GetMaxVendorUpdateDate or
    ''' GetVendorsFromDatabase runs first, then reused.
    ''' </summary>
    Dim dal As DAL.DAL

    'True initially to catch first text change event
    Dim blnIsFirstRun As Boolean = True

    ''' <summary>
    ''' Text-valued wrapper over _isForeignCurrencyRevaluation. "If Me.IsForeignCurrencyRevaluation"
    ''' relies on VB converting "True"/"False" back to Boolean.
    ''' </summary>
    Public Property IsForeignCurrencyRevaluation As String
        Get
            Return _isForeignCurrencyRevaluation
        End Get
        Set(value As String)
            _isForeignCurrencyRevaluation = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the revaluation date as text. GetVendorsFromDatabase treats "00:00:00" or the text
    ''' form of the default midnight date as no date.
    ''' </summary>
    Public Property dteRevaluationDate As String

    ''' <summary>
    ''' Every argument is optional. The defaults (show foreign vendors, no currency, no search, the
    ''' default midnight date, normal mode, no accounts) give the plain picker. The Date parameter
    ''' is stored into a String property, so it becomes culture-formatted text.
    ''' </summary>
    Public Sub New(
                   Optional ByVal ShowForeignVendors As Boolean = True,
                   Optional ByVal SelectedCurrency As String = "",
                   Optional ByVal SearchString As String = "",
                   Optional dteRevaluationDate As Date = #12:00:00 AM#,
                   Optional ByVal isForeignCurrencyRevaluation As Boolean = False,
                   Optional ByVal strForeignCustomersOnlyCurrencyCode As String = "",
                   Optional ByVal lstGridAccountsPresent As List(Of String) = Nothing)
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        blnShowForeignVendors = ShowForeignVendors
        ' An empty SelectedCurrency adds no currency filter, unless ShowForeignVendors is False,
        ' which forces the home currency.
        strSelectedCurrency = SelectedCurrency
        strOptionalSearch = SearchString
        ' VB formats a Date whose date part is the default as time only, so the default arrives as
        ' "12:00:00 AM" or "00:00:00" depending on the culture. Those are the two values tested
        ' later.
        Me.dteRevaluationDate = dteRevaluationDate
        ' Boolean to String conversion stores "True" or "False".
        Me.IsForeignCurrencyRevaluation = isForeignCurrencyRevaluation
        strForeignCustsOnlyCurrencyCode = strForeignCustomersOnlyCurrencyCode
        ' May be Nothing. GetVendorsFromDatabase checks for that before joining the list.
        lstGridAccount = lstGridAccountsPresent
    End Sub

    '#Vend# Picker control
    Private Sub frmVendorPickerNew_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'Load local in system..
        LoadVendorCacheSettings()

        'Set window caption to vendor name settings 
        Me.Text = "Please Select " & mSystemVariables.PL_NameVendors & "..."

        ' Revaluation mode shows Select All and disables Orders and Balances, so only the All
        ' option can be chosen by click.
        If Me.IsForeignCurrencyRevaluation Then
            tssSelectAll.Visible = True
            btnSelectAll.Visible = True

            'disabling the search buttons as we do not want them to work while in the mode of foreign revaluation
            btnOrders.Enabled = False
            btnBalances.Enabled = False
        End If

        'add code for when form first opens
        If mSystemVariables.PL_oCurrentUser.APVendors = False Then
            ' A user without vendor rights cannot open the new-vendor path.
            btnNew.Enabled = False
        End If

        ' Cleared before the text and refresh steps below, because RefreshForm, RefreshFormForeign
        ' and the page-number handler do nothing while this flag is True.
        blnFormLoading = False

        If Len(strOptionalSearch) > 0 Then
            ' Setting the text raises txtSearch_TextChanged, which starts the delayed search
            ' timer, so this text is searched again shortly after load.
            txtSearch.Text = strOptionalSearch
        End If

        'Set focus to search bar
        txtSearch.TextBox.Select()

        'DevExpress scaling code for grids....
        Dim scale_factorX As Integer
        ' The DPI properties are Single. Assigning them to Integer rounds, e.g. 120.0 becomes 120.
        Dim scale_factorY As Integer
        Using g As Graphics = Me.CreateGraphics()
            scale_factorX = g.DpiX
            scale_factorY = g.DpiY
        End Using
        ' Fonts are resized only for DPI strictly between 100 and 125. For example, 120 (125%
        ' scaling) qualifies, while 96 and 144 do not.
        If 100 < scale_factorX And 125 > scale_factorX Then
            Dim c As New List(Of String)
            Dim font As New FontResize()
            FontResize.ChangeFontSize(Me, c)
        End If

        ' Revaluation mode uses the synchronous, checkbox-column fetch. Otherwise the threaded,
        ' cached fetch is used.
        If Me.IsForeignCurrencyRevaluation Then
            RefreshFormForeign()
        Else
            RefreshForm()
        End If

        ' Runs after the refresh because RefreshFormForeign is what creates _pickercontrol. The
        ' control was built with IsMultiSelect still False, so row multi-select is switched on
        ' directly on its view here.
        If Me.IsForeignCurrencyRevaluation Then
            _pickercontrol.thisView.OptionsSelection.MultiSelect = True
            _pickercontrol.thisView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.RowSelect
            'specify as multiselect for foreign vendor picker (accounting revaluation purpose)
            IsMultiSelect = True

        End If
    End Sub
    ''' <summary>
    ''' Maps the stored "types" value to one of the three option buttons: "1" All, "2" Orders, "3"
    ''' Balances. Any other value leaves all three unchecked, and the refresh then falls back to
    ''' All. On a first run the first ReadXml call creates the default file (types 1, IsInActive 0),
    ''' so All is checked and Inactive is not.
    ''' </summary>
    Private Sub LoadVendorCacheSettings()
        ''Add last used setting to check box===================
        btnAll.Checked = IIf(ReadXml("types") = "1", True, False)
        btnOrders.Checked = IIf(ReadXml("types") = "2", True, False)
        btnBalances.Checked = IIf(ReadXml("types") = "3", True, False)
        btnInactive.Checked = IIf(ReadXml("IsInActive") = "1", True, False)
        '=============================================
    End Sub
    ''' <summary>
    ''' Returns the text of the first element with the given tag. When the file is absent it writes
    ''' the default file and returns "1". Any failure while reading, such as malformed XML or a
    ''' missing tag (indexing Nothing), deletes the file, rewrites the defaults and also returns
    ''' "1", whatever tag was asked for.
    ''' </summary>
    Private Function ReadXml(tagName As String) As String
        If File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\\Palladium\\EntVendorPickerSet.xml") Then
            Try

                Dim reader As New XmlTextReader(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\\Palladium\\EntVendorPickerSet.xml")
                Dim document As New XmlDataDocument()
                ' With no resolver, loading does not fetch external DTDs or entities referenced by
                ' the file.
                document.XmlResolver = Nothing
                document.Load(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\\Palladium\\EntVendorPickerSet.xml")

                ' InnerText of the tag element is the text of its Value child, e.g.
                ' <types><Value>2</Value></types> gives "2".
                Return document.GetElementsByTagName(tagName)(0).InnerText
            Catch
                File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\\Palladium\\EntVendorPickerSet.xml")
                CreateXml()
                Return "1"
            End Try
        Else
            CreateXml()
            Return "1"
        End If
    End Function
    ''' <summary>
    ''' Replaces the /tblCustSet/tagName node with a fresh one holding
    ''' &lt;Value&gt;value&lt;/Value&gt; and saves the file. It expects the file and node to exist;
    ''' the ReadXml calls made during Load ensure that. The value is set as InnerXml, so it is
    ''' parsed as markup; callers pass only "0" to "3".
    ''' </summary>
    Private Function WriteXml(tagName As String, value As String)
        Dim reader As New XmlTextReader(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\\Palladium\\EntVendorPickerSet.xml")
        ' Keeps the load from resolving external references in the file.
        reader.XmlResolver = Nothing
        Dim document As New XmlDocument()
        document.Load(reader)
        ' Closed before Save so the file is no longer open for reading when it is overwritten.
        reader.Close()
        Dim root As XmlElement = document.DocumentElement
        Dim oldNode As XmlNode = root.SelectSingleNode("/tblCustSet/" & tagName)
        Dim newNode As XmlElement = document.CreateElement(tagName)
        newNode.InnerXml = "<Value>" & value & "</Value>"
        root.ReplaceChild(newNode, oldNode)
        document.Save(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\\Palladium\\EntVendorPickerSet.xml")
    End Function
    ''' <summary>
    ''' Writes the default settings: root tblCustSet with types = 1 (All) and IsInActive = 0, each
    ''' wrapped in a Value element. This is the shape ReadXml and WriteXml expect.
    ''' </summary>
    Private Function CreateXml()
        Dim writer As New XmlTextWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\\Palladium\\EntVendorPickerSet.xml", System.Text.Encoding.UTF8)
        ' True writes standalone="yes" in the XML declaration.
        writer.WriteStartDocument(True)
        writer.Formatting = Formatting.Indented
        writer.Indentation = 2
        writer.WriteStartElement("tblCustSet")
        writer.WriteStartElement("types") 'Write node
        writer.WriteStartElement("Value")
        writer.WriteString("1")
        writer.WriteEndElement()
        writer.WriteEndElement()
        writer.WriteStartElement("IsInActive") 'Write node
        writer.WriteStartElement("Value")
        writer.WriteString("0")
        writer.WriteEndElement()
        writer.WriteEndElement()
        writer.WriteEndElement()
        writer.WriteEndDocument()
        writer.Close()
    End Function

    Private Sub frmVendorPickerNew_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Remembers the search-type choice and the sort option in the user settings when the form
        ' closes.
        mSysVariables.PL_UserSettings.PurchVendSearch = cboSearchType.SelectedIndex
        mSysVariables.PL_UserSettings.VendorSortName = optSortName.Checked

    End Sub
#Region "Advanced Search"

    ''' <summary>
    ''' Calls the sp and gets the Vend records by fresh from databse.
    ''' </summary>
    Private Sub GetVendorRecordsCmdForeign(Optional ByVal strSearchText As String = "")
        '=========================================
        If Me.IsForeignCurrencyRevaluation Then
            ' Makes SelectedPickerControlIndex read the checkbox column of dt_Vendor, until a grid
            ' selection change clears it again.
            blnCheckBoxSelect = True
            ' Same columns as the procedure result, but with a leading bitSelect column that the
            ' grid shows as the checkbox.
            Dim dtVendorArg70 As New DataTable
            dtVendorArg70.Columns.Add("bitSelect", GetType(Boolean)) 'the empty column need to add through code!
            dtVendorArg70.Columns.Add("strVendName", GetType(String))
            dtVendorArg70.Columns.Add("strVendDesc", GetType(String))
            dtVendorArg70.Columns.Add("strCity", GetType(String))
            dtVendorArg70.Columns.Add("strPhone", GetType(String))
            dtVendorArg70.Columns.Add("bitInventoryVendor", GetType(Boolean))
            dtVendorArg70.Columns.Add("strField1", GetType(String))
            dtVendorArg70.Columns.Add("strField2", GetType(String))
            dtVendorArg70.Columns.Add("strField3", GetType(String))
            dtVendorArg70.Columns.Add("strField4", GetType(String))
            dtVendorArg70.Columns.Add("strField5", GetType(String))
            dtVendorArg70.Columns.Add("strField6", GetType(String))
            dtVendorArg70.Columns.Add("strCurrency", GetType(String))
            dtVendorArg70.Columns.Add("strCurrSymbol", GetType(String))
            dtVendorArg70.Columns.Add("decBalDue", GetType(String))
            dtVendorArg70.Columns.Add("decBalDueF", GetType(String))
            dtVendorArg70.Columns.Add("bitInactive", GetType(Boolean))

            ' Also sets intRowCount from the result's Total column, which is not copied into the
            ' new table.
            dt_Vendor = GetVendorsFromDatabase(strSearchText)

            ' Copies by position: source column i goes to target column i + 1. For example, source
            ' 0 goes to strVendName and source 15 to bitInactive, so the procedure's column order
            ' must match this table. CBool on a DBNull in column 4 or 15 raises an exception,
            ' which RefreshFormForeign shows in its error dialog.
            For i As Integer = 0 To dt_Vendor.Rows.Count - 1
                Dim drVendorColumns As DataRow = dtVendorArg70.Rows.Add
                ' Every row starts unchecked. Select All or the Validated handler set the
                ' checkboxes later.
                drVendorColumns.Item(0) = False
                drVendorColumns.Item(1) = dt_Vendor.Rows(i).Item(0)
                drVendorColumns.Item(2) = dt_Vendor.Rows(i).Item(1)
                drVendorColumns.Item(3) = dt_Vendor.Rows(i).Item(2)
                drVendorColumns.Item(4) = dt_Vendor.Rows(i).Item(3)
                drVendorColumns.Item(5) = CBool(dt_Vendor.Rows(i).Item(4))
                drVendorColumns.Item(6) = dt_Vendor.Rows(i).Item(5)
                drVendorColumns.Item(7) = dt_Vendor.Rows(i).Item(6)
                drVendorColumns.Item(8) = dt_Vendor.Rows(i).Item(7)
                drVendorColumns.Item(9) = dt_Vendor.Rows(i).Item(8)
                drVendorColumns.Item(10) = dt_Vendor.Rows(i).Item(9)
                drVendorColumns.Item(11) = dt_Vendor.Rows(i).Item(10)
                drVendorColumns.Item(12) = dt_Vendor.Rows(i).Item(11)
                drVendorColumns.Item(13) = dt_Vendor.Rows(i).Item(12)
                drVendorColumns.Item(14) = dt_Vendor.Rows(i).Item(13)
                drVendorColumns.Item(15) = dt_Vendor.Rows(i).Item(14)
                drVendorColumns.Item(16) = CBool(dt_Vendor.Rows(i).Item(15))
            Next

            ' From here dt_Vendor holds balances as text (decBalDue is a String column).
            ' SelectedPickerControlIndex parses that text.
            dt_Vendor = dtVendorArg70
        Else
            '=========================================

            dt_Vendor = GetVendorsFromDatabase(strSearchText)

            '=========================================
        End If

    End Sub
    ''' <summary>
    ''' Runs on the worker thread started by RefreshForm. It reports completion only by clearing
    ''' iWorking, and reports errors only through exFetch. The table it fetches is stored in the
    ''' shared InteropHelper cache for the checked option, and dt_Vendor is then read from that
    ''' cache.
    ''' </summary>
    Private Sub GetVendorRecordsCmd(Optional ByVal strSearchText As String = "")
        ''# Cache Vendors for faster response.
        Try
            ' Cleared on entry, so the test below takes the fresh-fetch branch. Each call
            ' therefore reloads from the database before storing the result as the cache.
            InteropHelper.blVendorCache = False

            ' Already True from RefreshForm. It is set again here so the flag is True for the
            ' whole fetch.
            iWorking = True
            Dim dtCurrent As DataTable = New DataTable
            Dim blCache As Boolean = False
            Dim dtCacheDateTime As Date
            '
            ''If actual cache does not exist.
            If Not InteropHelper.blVendorCache Then
                ''Add the respective cache
                dtCurrent = GetVendorsFromDatabase(strSearchText)
                ' Remembers the newest vendor update time with the cached table, so it can be
                ' compared on later fetches.
                dtCacheDateTime = GetMaxVendorUpdateDate()
                blCache = True
            Else
                ''If cache contains cache but wrong datatable loaded currently then load correct datatable
                dtCacheDateTime = GetMaxVendorUpdateDate()
                If btnAll.Checked Then
                    If dtCacheDateTime <> InteropHelper.dtVendorLastUpdateDateALL OrElse InteropHelper.dtAllVendors Is Nothing Then
                        dtCurrent = GetVendorsFromDatabase(strSearchText)
                        blCache = True
                    Else
                        'Condition when same grid type is selected but vendor Active checkbox value changed.
                        If InteropHelper.dicIsInActiveVend.ContainsKey("1") AndAlso InteropHelper.dicIsInActiveVend("1") <> btnInactive.Checked Then
                            dtCurrent = GetVendorsFromDatabase(strSearchText)
                            blCache = True
                        End If
                    End If
                ElseIf btnOrders.Checked Then
                    If dtCacheDateTime <> InteropHelper.dtVendorLastUpdateDateORD OrElse InteropHelper.dtOrderedVendors Is Nothing Then
                        dtCurrent = GetVendorsFromDatabase(strSearchText)
                        blCache = True
                    Else
                        'Condition when same grid type is selected but vendor Active checkbox value changed.
                        If InteropHelper.dicIsInActiveVend.ContainsKey("2") AndAlso InteropHelper.dicIsInActiveVend("2") <> btnInactive.Checked Then
                            dtCurrent = GetVendorsFromDatabase(strSearchText)
                            blCache = True
                        End If
                    End If
                ElseIf btnBalances.Checked Then
                    If dtCacheDateTime <> InteropHelper.dtVendorLastUpdateDateBAL OrElse InteropHelper.dtBalVendors Is Nothing Then
                        dtCurrent = GetVendorsFromDatabase(strSearchText)
                        blCache = True
                    Else
                        'Condition when same grid type is selected but vendor Active checkbox value changed.
                        If InteropHelper.dicIsInActiveVend.ContainsKey("3") AndAlso InteropHelper.dicIsInActiveVend("3") <> btnInactive.Checked Then
                            dtCurrent = GetVendorsFromDatabase(strSearchText)
                            blCache = True
                        End If
                    End If
                End If
            End If

            ' Stores the table, its update time and the Inactive state under the key matching
            ' @Option ("1" All, "2" Orders, "3" Balances). A table fetched with inactive vendors
            ' is then never mistaken for one without.
            If blCache Then
                blCache = False
                InteropHelper.blVendorCache = True
                If btnAll.Checked Then
                    InteropHelper.dtVendorLastUpdateDateALL = dtCacheDateTime
                    InteropHelper.dtAllVendors = dtCurrent
                    ' Records whether this option's cached table was fetched with the Inactive
                    ' toggle on.
                    If InteropHelper.dicIsInActiveVend.ContainsKey("1") Then
                        InteropHelper.dicIsInActiveVend("1") = btnInactive.Checked
                    Else
                        InteropHelper.dicIsInActiveVend.Add("1", btnInactive.Checked)
                    End If
                ElseIf btnOrders.Checked Then
                    InteropHelper.dtVendorLastUpdateDateORD = dtCacheDateTime
                    InteropHelper.dtOrderedVendors = dtCurrent
                    If InteropHelper.dicIsInActiveVend.ContainsKey("2") Then
                        InteropHelper.dicIsInActiveVend("2") = btnInactive.Checked
                    Else
                        InteropHelper.dicIsInActiveVend.Add("2", btnInactive.Checked)
                    End If
                ElseIf btnBalances.Checked Then
                    InteropHelper.dtVendorLastUpdateDateBAL = dtCacheDateTime
                    InteropHelper.dtBalVendors = dtCurrent
                    If InteropHelper.dicIsInActiveVend.ContainsKey("3") Then
                        InteropHelper.dicIsInActiveVend("3") = btnInactive.Checked
                    Else
                        InteropHelper.dicIsInActiveVend.Add("3", btnInactive.Checked)
                    End If
                End If
            End If

            'Now use the Cached datatable based on particular option to fetch records.
            If btnAll.Checked Then
                dt_Vendor = InteropHelper.dtAllVendors
            End If
            If btnOrders.Checked Then
                dt_Vendor = InteropHelper.dtOrderedVendors
            End If
            If btnBalances.Checked Then
                dt_Vendor = InteropHelper.dtBalVendors
            End If
        Catch ex As Exception
            ' Read by the UI thread after the wait loop and rethrown there, so the error dialog is
            ' shown from the form's thread.
            exFetch = ex
            Try
                ' Errors on the fetch thread are kept for RefreshForm to show and are also appended
                ' to ErrorLog.log in the user's application data. A failure to write the log is ignored.
                Dim strErr As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\\Palladium\\ErrorLog.log"
                File.AppendAllText(strErr, DateTime.Now.ToString & " : " & ex.Message & " " & ex.StackTrace & " " & Environment.NewLine)
            Catch exi As Exception

            End Try
        End Try
        ' Must come after exFetch is set. Clearing it releases RefreshForm's wait loop, and this
        ' is reached on both success and failure because the outer Catch does not rethrow.
        iWorking = False
    End Sub

    ''' <summary>
    ''' Returns the newest last-updated time among vendors. Any exception, for example from reading
    ''' .Value, yields Date.MinValue, which then counts as a change against a real cached date.
    ''' </summary>
    Private Function GetMaxVendorUpdateDate() As Date
        If dal Is Nothing Then
            dal = New DAL.DAL(mSysVariables.PL_CurrentConnectionString)
        End If
        Dim dtSelectedDate As Date
        Try
            dtSelectedDate = dal.GetMaxLastUpdatedDateOfVendors.Value
        Catch
            dtSelectedDate = Date.MinValue
        End Try
        GetMaxVendorUpdateDate = dtSelectedDate
    End Function
    ''' <summary>
    ''' Builds the parameters from the toggles and constructor options, picks one of three
    ''' procedures, and returns one page of rows. As a side effect it sets intRowCount to at least
    ''' 1. Callers pick the page through iPageNum, which is read here.
    ''' </summary>
    Private Function GetVendorsFromDatabase(Optional ByVal strSearchText As String = "") As DataTable
        Dim sp As String = "SPGetVendorsPickerlist"
        ''ADD SYNTAX TO SHOW INACTIVE VENDORS PER OPTION TOGGLE SWITCH
        'Be careful here!
        Dim params As New List(Of SqlParameter)
        ' Sends the Inactive toggle's state as @IsActive.
        params.Add(New SqlParameter("@IsActive", SqlDbType.Bit) With {.Value = IIf(btnInactive.Checked = True, True, False)})
        params.Add(New SqlParameter("@IsInvoice", SqlDbType.Bit) With {.Value = blnInvoice})
        params.Add(New SqlParameter("@HomeCurrencyCode", SqlDbType.NVarChar, 20) With {.Value = mSystemVariables.PL_HomeCurrencyCode})  'Specific Reason for Picker calling.
        ' Currency filter: with foreign vendors hidden it is always the home currency, e.g. home
        ' "USD" sends "USD" whatever SelectedCurrency holds. Otherwise it is SelectedCurrency when
        ' given, and with neither no @SQCurrency is sent.
        If blnShowForeignVendors = False Then
            'for job Costing Account booking transfer VendorPicker to make all foreign vendor unselectable
            params.Add(New SqlParameter("@SQCurrency", SqlDbType.NVarChar, 20) With {.Value = mSystemVariables.PL_HomeCurrencyCode})
        Else
            If strSelectedCurrency.Length > 0 Then
                params.Add(New SqlParameter("@SQCurrency", SqlDbType.NVarChar, 20) With {.Value = strSelectedCurrency}) 'for foreign vendor
            End If
        End If
        ' The user name is sent only outside tools mode.
        If mSystemVariables.MainForm.blnBPToolsMode = False Then
            params.Add(New SqlParameter("@SQUserName", SqlDbType.NVarChar, 50) With {.Value = mSystemVariables.PL_oCurrentUser.UserName})
        End If
        ' @Option is 1 for All, 2 for Orders, and 3 otherwise, including when nothing is checked.
        params.Add(New SqlParameter("@Option", SqlDbType.Int) With {.Value = IIf(btnAll.Checked = True, 1, IIf(btnOrders.Checked = True, 2, 3))})

        'searchString option 
        If Me.IsForeignCurrencyRevaluation Then
            params.Add(New SqlParameter("@IsForeignCurrencyRevaluation", SqlDbType.Bit) With {.Value = IsForeignCurrencyRevaluation})

            ' Joins the accounts with commas and no trailing comma, e.g. {"4000","4010"} gives
            ' "4000,4010". A Nothing or empty list sends "".
            Dim str As String = ""
            If Not IsNothing(lstGridAccount) Then
                ' A non-zero Count converts to True.
                If lstGridAccount.Count Then
                    For i As Integer = 0 To lstGridAccount.Count - 1
                        If i = lstGridAccount.Count - 1 Then
                            str = str & lstGridAccount(i)
                        Else
                            str = str & lstGridAccount(i) & ","
                        End If
                    Next
                End If
            End If
            params.Add(New SqlParameter("@lstGridAccount", SqlDbType.NVarChar) With {.Value = str})
        End If
        ' dteRevaluationDate is a String. "00:00:00" or the string form of the default date is
        ' taken to mean no revaluation date, so neither this parameter nor the by-date procedure is used.
        If dteRevaluationDate <> "00:00:00" AndAlso dteRevaluationDate <> CStr(#12:00:00 AM#) Then
            ' The time part is forced to 23:59:59.997, so the procedure receives the end of the chosen
            ' day rather than its midnight start.
            params.Add(New SqlParameter("@dteRevaluationDate", SqlDbType.DateTime) With {.Value = Convert.ToDateTime(dteRevaluationDate.ToString()).ToString("yyyy-MM-dd 23:59:59.997")}) 'for similar cols having dteRevaluationDate in db
        End If
        ' Paging is done by the procedure: only rows for page iPageNum of size pageSize come back.
        params.Add(New SqlParameter("@SQSearchText", SqlDbType.NVarChar, 500) With {.Value = strSearchText})
        params.Add(New SqlParameter("@PageSize", SqlDbType.Int) With {.Value = pageSize})
        params.Add(New SqlParameter("@PageNum", SqlDbType.Int) With {.Value = iPageNum})

        ' Revaluation mode always uses its own procedure, even when a date parameter was added
        ' above. Otherwise a set date picks the by-date procedure.
        If Me.IsForeignCurrencyRevaluation Then
            sp = "SPGetVendorsPickerForeignCurrencyRevaluationlist"
        Else
            If dteRevaluationDate <> "00:00:00" AndAlso dteRevaluationDate <> CStr(#12:00:00 AM#) Then
                sp = "SPGetVendorsPickerlistByRevaluationDate"
            Else
                sp = "SPGetVendorsPickerlist"
            End If
        End If
        ' Local table that shadows the field of the same name. The result reaches the field only
        ' when a caller assigns it.
        Dim dt_Vendor As New DataTable

        dt_Vendor.Clear()
        If dal Is Nothing Then
            dal = New DAL.DAL(mSysVariables.PL_CurrentConnectionString)
        End If
        dt_Vendor = dal.GetDataTableFromStoredProcedure(sp, params.ToArray)
        If Not dt_Vendor Is Nothing Then
            If dt_Vendor.Rows.Count > 0 Then
                ' Every row carries the full match count in Total, so the first row is enough. For
                ' example, Total = 30 means 3 pages of 12.
                intRowCount = Convert.ToInt32(dt_Vendor.Rows(0)("Total").ToString()) ' Total number of records returning in search
            Else
                ' An empty or missing result counts as 1, so the pager shows one page instead of
                ' zero.
                intRowCount = 1
            End If
        Else
            intRowCount = 1
        End If

        ' A Total of 0 is raised to 1 as well, so intRowCount is at least 1 after every fetch, and
        ' the callers' intRowCount > 0 tests pass.
        If intRowCount = 0 Then
            intRowCount = 1
        End If

        Return dt_Vendor

    End Function
    ''' <summary>
    ''' Derives the page count as Ceiling(intRowCount / 12). With 30 rows on page 3, the label reads
    ''' " of 3", Back and First are on, Next is off (36 is not below 30) and Last is off (3 is not
    ''' below 3). On page 1, Next is on because 12 &lt; 30.
    ''' </summary>
    Private Sub SetPaging()
        lblPage.Text = " of " & Math.Ceiling(intRowCount / 12).ToString
        ' The maximum is set before the value, so a page within the new range is accepted. A page
        ' beyond it makes the NumericUpDown reject the assignment with an exception.
        numPageNumber.Maximum = Math.Ceiling(intRowCount / 12)
        If Math.Ceiling(intRowCount / 12) > 0 And iPageNum = 0 Then
            iPageNum = 1
        End If
        If numPageNumber.Maximum = 0 Then
            numPageNumber.Value = 0
        Else
            ' When this differs from the current value it raises numPageNumber_ValueChanged, which
            ' fetches the same page again.
            numPageNumber.Value = iPageNum
        End If

        btnBack.Enabled = iPageNum > 1
        btnNext.Enabled = iPageNum * 12 < intRowCount
        btnLast.Enabled = iPageNum < Math.Ceiling(intRowCount / 12)
        btnFirst.Enabled = iPageNum > 1
    End Sub

    ''' <summary>
    ''' Refreshes the Form based on conditions and displays the vendors in the picker control
    ''' </summary>
    Private Sub RefreshForm(Optional ByVal strSearchText As String = "")
        ' Does nothing until Load has cleared blnFormLoading.
        If blnFormLoading = False Then

            'initialise the picker control
            LoadPickerControl()

            Try
                ' With no option checked (for example an unknown stored value), All is forced so
                ' @Option and the cache key agree.
                If btnAll.Checked = False And btnBalances.Checked = False And btnOrders.Checked = False Then
                    btnAll.Checked = True
                End If

                'Get the records
                _pickercontrol.CleanAllRows()

                ' Set before the thread starts so the wait loop below cannot finish before the
                ' worker has begun.
                iWorking = True
                ' Cleared so an error from an earlier fetch is not rethrown.
                exFetch = Nothing
                ' Lets the cleared grid repaint before the UI thread blocks in the wait loop.
                Application.DoEvents()
                ' The worker runs with a single-threaded apartment. It fills dt_Vendor and the
                ' shared cache while this thread waits.
                Dim th As Threading.Thread = New Threading.Thread(Sub() GetVendorRecordsCmd(strSearchText))

                th.SetApartmentState(Threading.ApartmentState.STA)
                th.Start()
                ' The UI thread sleeps in 20 ms steps until the worker clears iWorking. No window
                ' messages are processed during the wait.
                Do Until iWorking = False
                    Threading.Thread.Sleep(20)
                Loop
                If exFetch IsNot Nothing Then
                    ' Brings the worker's error to this thread, where the Catch below shows it.
                    Throw exFetch
                End If

                'Perform the Search for the text typed in Val what returns from the stored procedure should be all
                'the matched results it avoids unnecesary code in here.
                'Condition change to show only in Active Venodrs based on option if not selected and if Active Venodrs present in database
                If btnInactive.Visible = False AndAlso dt_Vendor IsNot Nothing AndAlso dt_Vendor.Rows.Count > 0 Then
                    dt_Vendor = dt_Vendor.Select("bitInActive <> " & 1.ToString).CopyToDataTable()
                End If
                'Code to bind the data in Grid
                SetPickerControl()

                ' Updated after binding, because the fetch has just set intRowCount.
                SetPaging()

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Revaluation counterpart of RefreshForm. It fetches on the UI thread, binds the checkbox
    ''' table, keeps Select All applied to the new page, and updates the pager itself.
    ''' </summary>
    Private Sub RefreshFormForeign(Optional ByVal strSearchText As String = "")
        If blnFormLoading = False Then
            ' Built with the current IsMultiSelect, which is still False on the first call from
            ' Load.
            If _pickercontrol Is Nothing Then
                _pickercontrol = New VendWinPickerControl(IsMultiSelect)
            End If
            pnlGrid.Controls.Add(_pickercontrol)
            _pickercontrol.Dock = DockStyle.Fill
            Try
                ' Defaults to All, the only option left enabled in this mode.
                If btnAll.Checked = False And btnBalances.Checked = False And btnOrders.Checked = False Then
                    btnAll.Checked = True
                End If

                'Get the records
                GetVendorRecordsCmdForeign(strSearchText)
                'Condition change to show only in Active Venodrs based on option if not selected and if Active Venodrs present in database
                If btnInactive.Visible = False AndAlso dt_Vendor IsNot Nothing AndAlso dt_Vendor.Rows.Count > 0 Then
                    dt_Vendor = dt_Vendor.Select("bitInActive <> " & 1.ToString).CopyToDataTable()
                End If

                ' Columns come from the control's own layout instead of being generated from
                ' dt_Vendor.
                _pickercontrol.thisView.OptionsBehavior.AutoPopulateColumns = False 'to stop auto populate columns

                _pickercontrol.CustomLoadControl(dt_Vendor)
                _pickercontrol.CustomBindControl(dt_Vendor, mSystemVariables.PL_HomeCurrencySymbol, txtSearch.Text, intRowCount)

                If intRowCount > 0 Then
                    'Code to bind the data in Grid
                    lblPage.Text = " of " & Math.Ceiling(intRowCount / 12).ToString
                    ' Here the value is set before the maximum, so the new page must fit within
                    ' the earlier maximum.
                    numPageNumber.Value = iPageNum
                    numPageNumber.Maximum = Math.Ceiling(intRowCount / 12)

                    'Disable and Enable on Rowset
                    If iPageNum * 12 >= intRowCount Then
                        ' Only disables Next on the last page. Re-enabling it is left to the
                        ' SetPaging call in the pager handlers.
                        btnNext.Enabled = False
                    End If
                    If _pickercontrol.thisView IsNot Nothing Then
                        ' With Select All on, every row of the newly bound page is checked and selected again.
                        If _isForeignCurrencyRevaluation = True And blnSelectAll = True Then
                            ' Marks every row of the freshly bound page as checked, so the
                            ' checkbox path in SelectedPickerControlIndex sees it as picked.
                            For Each drSelect As DataRow In dt_Vendor.Rows
                                drSelect("bitSelect") = True
                            Next
                            _pickercontrol.thisView.OptionsBehavior.AutoSelectAllInEditor = True
                            _pickercontrol.thisView.OptionsSelection.MultiSelect = True
                            _pickercontrol.thisView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.RowSelect
                            If _pickercontrol.thisView IsNot Nothing Then
                                If _pickercontrol.thisView.RowCount > 0 Then
                                    For k As Integer = 0 To intRowCount - 1
                                        _pickercontrol.thisView.SelectRow(k)
                                        _pickercontrol.thisView.IsRowSelected(k)
                                        _pickercontrol.thisView.Focus()
                                    Next
                                End If
                            End If
                        Else
                            ' Without Select All, only the first row is selected.
                            If _pickercontrol.thisView.RowCount > 0 Then
                                _pickercontrol.thisView.SelectRow(0)
                            End If
                        End If
                    End If

                    'Disable on first and last Rowset
                    If iPageNum >= Math.Ceiling(intRowCount / 12) Then
                        btnLast.Enabled = False
                    Else
                        btnLast.Enabled = True
                    End If

                    If iPageNum <= 1 Then
                        btnFirst.Enabled = False
                    Else
                        btnFirst.Enabled = True
                    End If

                End If

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)
            Finally
                ' Closes the shared connection if it was left open. Any error while closing is
                ' ignored.
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then
                        mSystemVariables.cn.Close()
                    End If
                Catch
                End Try
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Rebinds dt_Vendor to the grid, passing the home currency symbol, the search text and the
    ''' total count, then selects the first row. The Select All handler also calls it so changed
    ''' bitSelect values show in the grid.
    ''' </summary>
    Private Sub SetPickerControl()

        _pickercontrol.thisView.OptionsBehavior.AutoPopulateColumns = False

        _pickercontrol.CustomLoadControl(dt_Vendor)
        _pickercontrol.CustomBindControl(dt_Vendor, mSystemVariables.PL_HomeCurrencySymbol, txtSearch.Text, intRowCount)

        If _pickercontrol.thisView IsNot Nothing Then
            If _pickercontrol.thisView.RowCount > 0 Then
                _pickercontrol.thisView.SelectRow(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates the control once and docks it only when the panel is empty, so repeated refreshes do
    ''' not add it twice.
    ''' </summary>
    Private Sub LoadPickerControl()
        If _pickercontrol Is Nothing Then
            _pickercontrol = New VendWinPickerControl(IsMultiSelect)
        End If
        If pnlGrid.Controls.Count <= 0 Then
            pnlGrid.Controls.Add(_pickercontrol)
            _pickercontrol.Dock = DockStyle.Fill
        End If
    End Sub

#End Region

#Region "Forms"

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Takes the grid's table before the page changes. The refresh below then replaces
        ' dt_Vendor with the fetched page.
        dt_Vendor = _pickercontrol._dt
        InteropHelper.blCache = False

        If intRowCount > 0 Then
            ' Incremented before the refresh because GetVendorsFromDatabase reads iPageNum to pick
            ' the page.
            iPageNum += 1
            If Me.IsForeignCurrencyRevaluation Then
                RefreshFormForeign(txtSearch.Text)
            Else
                RefreshForm(txtSearch.Text)
            End If
            SetPaging()
        End If

        ' In Select All mode the new page's rows are selected again, since the grid has been
        ' rebound.
        If blnSelectAll = True Then
            IsMultiSelect = True
            btnSelectAll.Checked = True
            _pickercontrol.thisView.OptionsBehavior.AutoSelectAllInEditor = True
            _pickercontrol.thisView.OptionsSelection.MultiSelect = True
            _pickercontrol.thisView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.RowSelect
            If _pickercontrol.thisView IsNot Nothing Then
                If _pickercontrol.thisView.RowCount > 0 Then
                    For k As Integer = 0 To intRowCount - 1
                        _pickercontrol.thisView.SelectRow(k)
                        _pickercontrol.thisView.IsRowSelected(k)
                        _pickercontrol.thisView.Focus()
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        dt_Vendor = _pickercontrol._dt
        InteropHelper.blCache = False

        If intRowCount > 0 Then
            ' Decremented before the refresh so the previous page is fetched. Back is enabled by
            ' SetPaging only above page 1.
            iPageNum -= 1
            If Me.IsForeignCurrencyRevaluation Then
                RefreshFormForeign(txtSearch.Text)
            Else
                RefreshForm(txtSearch.Text)
            End If
            SetPaging()
        End If

        ' Keeps Select All applied after moving back a page.
        If blnSelectAll = True Then
            IsMultiSelect = True
            btnSelectAll.Checked = True
            _pickercontrol.thisView.OptionsBehavior.AutoSelectAllInEditor = True
            _pickercontrol.thisView.OptionsSelection.MultiSelect = True
            _pickercontrol.thisView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.RowSelect
            If _pickercontrol.thisView IsNot Nothing Then
                If _pickercontrol.thisView.RowCount > 0 Then
                    For k As Integer = 0 To intRowCount - 1
                        _pickercontrol.thisView.SelectRow(k)
                        _pickercontrol.thisView.IsRowSelected(k)
                        _pickercontrol.thisView.Focus()
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub numPageSize_ValueChanged(sender As System.Object, e As System.EventArgs)
        If _pickercontrol IsNot Nothing Then
            If _pickercontrol._dt IsNot Nothing Then
                dt_Vendor = _pickercontrol._dt
            End If
        End If

        iPageNum = 1
        If intRowCount > 0 Then
            If Me.IsForeignCurrencyRevaluation Then
                RefreshFormForeign(txtSearch.Text)
            Else
                RefreshForm(txtSearch.Text)
            End If
            SetPaging()
        End If
    End Sub

    ''' <summary>
    ''' Typing or spinning to a page fetches that page. The guard skips the event while the form is
    ''' still loading.
    ''' </summary>
    Private Sub numPageNumber_ValueChanged(sender As System.Object, e As System.EventArgs) Handles numPageNumber.ValueChanged
        If blnFormLoading = False Then
            If _pickercontrol IsNot Nothing Then
                If _pickercontrol._dt IsNot Nothing Then
                    dt_Vendor = _pickercontrol._dt
                End If
            End If

            ' The Decimal value is converted to the Integer page number.
            iPageNum = numPageNumber.Value
            If intRowCount > 0 Then
                If Me.IsForeignCurrencyRevaluation Then
                    RefreshFormForeign(txtSearch.Text)
                Else
                    RefreshForm(txtSearch.Text)
                End If
                SetPaging()
            End If
        End If
    End Sub

    Private Sub btnLast_Click(sender As System.Object, e As System.EventArgs) Handles btnLast.Click
        'Apply changes to the dataset and save
        dt_Vendor = _pickercontrol._dt

        ' Last page is Ceiling(intRowCount / 12), e.g. 30 rows gives page 3.
        iPageNum = Math.Ceiling(intRowCount / 12)
        If intRowCount > 0 Then
            If Me.IsForeignCurrencyRevaluation Then
                RefreshFormForeign(txtSearch.Text)
            Else
                RefreshForm(txtSearch.Text)
            End If
            SetPaging()
        End If

        ' Keeps Select All applied on the last page.
        If blnSelectAll = True Then
            IsMultiSelect = True
            btnSelectAll.Checked = True
            _pickercontrol.thisView.OptionsBehavior.AutoSelectAllInEditor = True
            _pickercontrol.thisView.OptionsSelection.MultiSelect = True
            _pickercontrol.thisView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.RowSelect
            If _pickercontrol.thisView IsNot Nothing Then
                If _pickercontrol.thisView.RowCount > 0 Then
                    For k As Integer = 0 To intRowCount - 1
                        _pickercontrol.thisView.SelectRow(k)
                        _pickercontrol.thisView.IsRowSelected(k)
                        _pickercontrol.thisView.Focus()
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub btnFirst_Click(sender As System.Object, e As System.EventArgs) Handles btnFirst.Click

        dt_Vendor = _pickercontrol._dt
        ' Returns to page 1 before fetching.
        iPageNum = 1
        If intRowCount > 0 Then
            If Me.IsForeignCurrencyRevaluation Then
                RefreshFormForeign(txtSearch.Text)
            Else
                RefreshForm(txtSearch.Text)
            End If
            SetPaging()
        End If

        ' Keeps Select All applied on the first page.
        If blnSelectAll = True Then
            IsMultiSelect = True
            btnSelectAll.Checked = True
            _pickercontrol.thisView.OptionsBehavior.AutoSelectAllInEditor = True
            _pickercontrol.thisView.OptionsSelection.MultiSelect = True
            _pickercontrol.thisView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.RowSelect
            If _pickercontrol.thisView IsNot Nothing Then
                If _pickercontrol.thisView.RowCount > 0 Then
                    For k As Integer = 0 To intRowCount - 1
                        _pickercontrol.thisView.SelectRow(k)
                        _pickercontrol.thisView.IsRowSelected(k)
                        _pickercontrol.thisView.Focus()
                    Next
                End If
            End If
        End If
    End Sub

    Private Function TableView_FocusedRowChanged(sender As System.Object, e As System.Object) As Object

        'Displays the Item Data in textboxes on the form
        SelectedPickerControlIndex()

    End Function

    ''' <summary>
    ''' Turns the grid state into the output. Single-select fills the four output fields.
    ''' Multi-select, checkbox selection or Select All add description-to-number pairs to
    ''' listVendNamePicked. With no focused row the dialog result becomes Cancel. Dictionary.Add
    ''' raises an exception on a repeated description, including one already added by an earlier
    ''' call, since the dictionary is not cleared here.
    ''' </summary>
    Sub SelectedPickerControlIndex()
        'Loops through the currently selected #VendItem#s from the Row clicked on, and adds it to the dictionary output.
        If _pickercontrol.thisView.FocusedRowHandle < 0 Then
            ' A negative handle means no data row is focused, such as nothing at all or a group
            ' row, so the pick is cancelled.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Exit Sub
        End If

        If IsNothing(_pickercontrol.thisView.GetFocusedRow) Then
            strVendNamePicked = ""
            strVendNumberPicked = ""
            ' Clears the single-pick outputs so the caller does not see a previous pick.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Exit Sub
        End If

        ''ADD SUPPORT FOR JOB COSTING ACCOUNT ALLOCATION SCREEN TO PROCESS VENDS WITH MULTI SELECT
        'Here if Select All is true then select all records at once and add to dictionary.
        If blnSelectAll Then
            Dim i As Integer
            For i = 0 To dt_Vendor.Rows.Count - 1
                'check if row is selected.
                If dt_Vendor.Rows(i)("bitSelect") = True Then
                    listVendNamePicked.Add(dt_Vendor.Rows(i)("strVendDesc"), dt_Vendor.Rows(i)("strVendName"))
                End If
            Next
            ' Select All also covers the pages not shown, which are read here one page at a time.
            Dim intShownPage As Integer = iPageNum
            ' The upper bound is evaluated once, so each page fetch rewriting intRowCount does not
            ' change the loop. With 30 rows shown on page 1, pages 2 and 3 are fetched.
            For p As Integer = 1 To Math.Ceiling(intRowCount / 12)
                If p <> intShownPage Then
                    ' Set because GetVendorsFromDatabase reads iPageNum to choose the page.
                    iPageNum = p
                    Dim dtPage As DataTable = GetVendorsFromDatabase(txtSearch.Text)
                    If dtPage IsNot Nothing Then
                        For Each drPage As DataRow In dtPage.Rows
                            ' Raw procedure columns are read by position (0 number, 1 description,
                            ' 15 inactive), matching the copy in GetVendorRecordsCmdForeign.
                            ' Inactive rows are skipped only when the Inactive toggle is hidden,
                            ' as the refresh does.
                            If Not (btnInactive.Visible = False AndAlso CBool(drPage.Item(15))) Then
                                listVendNamePicked.Add(drPage.Item(1), drPage.Item(0))
                            End If
                        Next
                    End If
                End If
            Next
            ' Restores the page number so paging continues from the page shown.
            iPageNum = intShownPage
        Else
            ' Single-select with a DataRowView focused reads the outputs from that row's columns.
            If _pickercontrol.thisView.IsMultiSelect = False And _pickercontrol.thisView.GetFocusedRow.GetType Is GetType(DataRowView) And Not blnSelectAll = True Then

                'Define output properties..
                strVendNamePicked = CType(_pickercontrol.thisView.GetFocusedRow, DataRowView).Row.Field(Of String)("strVendDesc")
                strVendNumberPicked = CType(_pickercontrol.thisView.GetFocusedRow, DataRowView).Row.Field(Of String)("strVendName")
                ' Takes the text after the first space, e.g. "$ 125.50" gives 125.50. A balance
                ' with no space raises an index exception.
                decBalance = CType(CType(_pickercontrol.thisView.GetFocusedRow, DataRowView).Row.Field(Of String)("decBalDue").Split(" "c)(1), Decimal)
                strCurrency = CType(_pickercontrol.thisView.GetFocusedRow, DataRowView).Row.Field(Of String)("strCurrency")

            ElseIf _pickercontrol.thisView.IsMultiSelect = True And _pickercontrol.thisView.GetFocusedRow.GetType Is GetType(DataRowView) And Not blnSelectAll = True Or (blnCheckBoxSelect = True And Not blnSelectAll = True) Then
                'added blnCheckBoxSelect for the condition accounting currency revaluation.
                Dim i As Integer

                ''Add this part for accounting currency revaluation (selection of Vendors from Grid By Checking CheckBox)
                If blnCheckBoxSelect = True And Not blnSelectAll = True Then
                    ' Adds every checked row and leaves on the last row. The selected-rows loop
                    ' below therefore runs only when dt_Vendor has no rows.
                    For k As Integer = 0 To dt_Vendor.Rows.Count - 1
                        If dt_Vendor.Rows(k)("bitSelect") = True Then
                            listVendNamePicked.Add(dt_Vendor.Rows(k)("strVendDesc"), dt_Vendor.Rows(k)("strVendName"))
                        End If
                        If k = dt_Vendor.Rows.Count - 1 Then
                            Exit Sub
                        End If
                    Next
                End If

                'if multiselect is true then return multiple rows..
                For i = 0 To _pickercontrol.thisView.SelectedRowsCount - 1
                    ' Negative handles, such as group rows, are skipped.
                    If _pickercontrol.thisView.GetSelectedRows(i) >= 0 Then
                        listVendNamePicked.Add(_pickercontrol.thisView.GetDataRow(_pickercontrol.thisView.GetSelectedRows(i)).Field(Of String)("strVendDesc"), _pickercontrol.thisView.GetDataRow(_pickercontrol.thisView.GetSelectedRows(i)).Field(Of String)("strVendName"))
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' The same routine also runs on a grid selection change, through
        ' _searchGrid2_SelectionChanged.
        SelectedPickerControlIndex()

    End Sub

    Private Sub cboSearchType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboSearchType.SelectedIndexChanged

        ' Starts again from page 1 when the search type changes.
        iPageNum = 1
        InteropHelper.blCustomerCache = False
        'Refresh the Form
        If Me.IsForeignCurrencyRevaluation Then
            RefreshFormForeign(txtSearch.Text)
        Else
            RefreshForm(txtSearch.Text)
        End If

    End Sub

    Private Sub btnAll_Click(sender As System.Object, e As System.EventArgs) Handles btnAll.Click
        ' Unchecks the other two so exactly one option drives @Option and the cache key.
        btnBalances.Checked = False
        btnOrders.Checked = False
        ' Persisted before the refresh so the choice is restored next time the picker opens.
        WriteXml("types", "1")
        iPageNum = 1
        InteropHelper.blCustomerCache = False
        'refresh the form
        If Me.IsForeignCurrencyRevaluation Then
            RefreshFormForeign(txtSearch.Text)
        Else
            RefreshForm(txtSearch.Text)
        End If

    End Sub

    Private Sub btnOrders_Click(sender As System.Object, e As System.EventArgs) Handles btnOrders.Click
        ' Makes Orders the only checked option, stores "2" and refetches from page 1.
        btnBalances.Checked = False
        btnAll.Checked = False
        WriteXml("types", "2")
        iPageNum = 1
        InteropHelper.blCustomerCache = False
        'refresh the form
        If Me.IsForeignCurrencyRevaluation Then
            RefreshFormForeign(txtSearch.Text)
        Else
            RefreshForm(txtSearch.Text)
        End If

    End Sub

    Private Sub btnBalances_Click(sender As System.Object, e As System.EventArgs) Handles btnBalances.Click
        ' Makes Balances the only checked option, stores "3" and refetches from page 1.
        btnAll.Checked = False
        btnOrders.Checked = False
        WriteXml("types", "3")
        iPageNum = 1
        InteropHelper.blCustomerCache = False
        'refresh the form
        If Me.IsForeignCurrencyRevaluation Then
            RefreshFormForeign(txtSearch.Text)
        Else
            RefreshForm(txtSearch.Text)
        End If
    End Sub

    Private Sub btnNew_Click(sender As Object, e As System.EventArgs) Handles btnNew.Click

        ' Drives the vendor form's New button without showing that form, then lists all vendors
        ' and searches for the name it reports. Any error is ignored, and the form is always
        ' closed.
        Dim frmIt As New frmVendors
        Dim ItemName As String
        Try
            frmIt.Hide()
            frmIt.btnNew.PerformClick()
            'Redefine the grid again and refresh when the modules are done here
            'redefine the Grid;======================
            If btnAll.Checked = False Then
                ' Clicking All runs btnAll_Click, which already refreshes, so only the else path
                ' refreshes directly.
                btnAll.PerformClick()
            Else
                If Me.IsForeignCurrencyRevaluation Then
                    RefreshFormForeign(txtSearch.Text)
                Else
                    RefreshForm(txtSearch.Text)
                End If
            End If
            'Get the Account NUm of the New Item
            ItemName = frmIt.VendorNameAdded
            ' Len of Nothing is 0, so no search runs when no vendor was added.
            If Len(ItemName) > 0 Then
                DoSearch(ItemName)
            End If
        Catch : Finally
            frmIt.Close()
        End Try

    End Sub

    Private Sub btnSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnSearch.Click
        iPageNum = 1
        ' An explicit search always starts from page 1.
        DoSearch(txtSearch.Text)

    End Sub
    ''' <summary>
    ''' Each keystroke restarts the timer and re-arms the skip flag, so the search waits for a pause
    ''' in typing.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSearch.TextChanged
        tmrCapture.Stop()
        blnIsFirstRun = True
        tmrCapture.Start()
    End Sub
    ''' <summary>
    ''' The first tick after a keystroke only clears the flag, and the second tick searches. The
    ''' search therefore runs about two timer intervals after the last key.
    ''' </summary>
    Private Sub tmrCapture_Tick(sender As Object, e As System.EventArgs) Handles tmrCapture.Tick
        If blnIsFirstRun = False Then
            tmrCapture.Stop()
            iPageNum = 1
            DoSearch(txtSearch.Text)
        Else
            blnIsFirstRun = False
        End If
    End Sub
    ''' <summary>
    ''' On OK with an item selected, the list switches to All and searches for the first selected
    ''' item's text from page 1. A non-zero Count converts to True.
    ''' </summary>
    Private Sub btnAdvSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnAdvSearch.Click
        If myAdvSearchForm Is Nothing Then
            myAdvSearchForm = New frmVendorAdvSearch
        End If
        If myAdvSearchForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If myAdvSearchForm.lvwMaster.SelectedItems.Count Then
                If btnAll.Checked = False Then
                    btnAll.PerformClick()
                End If
                iPageNum = 1
                DoSearch(myAdvSearchForm.lvwMaster.SelectedItems(0).Text)
            End If
        End If
    End Sub

    'NOTE: The code below would only work if the Fields in the Screen Variables used have been updated here, otherwise the grid refreshed would be showing old records. 

    Private Sub optSortName_Click(sender As System.Object, e As System.EventArgs) Handles optSortName.Click
        ' Refreshes only when this option becomes checked, and not during load.
        If blnFormLoading = False Then
            If optSortName.Checked = True Then
                'Refresh the Form
                If Me.IsForeignCurrencyRevaluation Then
                    RefreshFormForeign(txtSearch.Text)
                Else
                    RefreshForm(txtSearch.Text)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as the name option: refresh only when checked and not during load.
    ''' </summary>
    Private Sub optSortNumber_Click(sender As System.Object, e As System.EventArgs) Handles optSortNumber.Click
        If blnFormLoading = False Then
            If optSortNumber.Checked = True Then
                'Refresh the form
                If Me.IsForeignCurrencyRevaluation Then
                    RefreshFormForeign(txtSearch.Text)
                Else
                    RefreshForm(txtSearch.Text)
                End If
            End If
        End If
    End Sub

    Private Sub btnInactive_Click(sender As System.Object, e As System.EventArgs) Handles btnInactive.Click
        ' Stores "1" or "0" and refetches from page 1. In normal mode the new state no longer
        ' matches the flag stored with the cached table.
        WriteXml("IsInActive", IIf(btnInactive.Checked = True, "1", "0"))
        iPageNum = 1
        'Refresh the Form
        If Me.IsForeignCurrencyRevaluation Then
            RefreshFormForeign(txtSearch.Text)
        Else
            RefreshForm(txtSearch.Text)
        End If

    End Sub

#End Region

#Region "Grid"
    ''' <summary>
    ''' Handles the control's SelectionChanging event. It clears checkbox mode and runs the OK path,
    ''' so a selection change in the grid records the pick at once.
    ''' </summary>
    Private Sub _searchGrid2_SelectionChanged(sender As System.Object, e As System.EventArgs) Handles _pickercontrol.SelectionChanging
        blnCheckBoxSelect = False
        Me.OK_Button.PerformClick()
    End Sub

#End Region

    'Code to be executed in Advanced Search, Textchanged and Serach function.
    Private Sub DoSearch(Optional ByVal SearchText As String = "")
        ' Clears the cache flag before the fetch.
        InteropHelper.blVendorCache = False
        If Not SearchText = "" Then
            ' Assigning text that differs from the box raises txtSearch_TextChanged, which
            ' restarts the delay timer for a later search.
            txtSearch.Text = SearchText
        End If
        If Not String.IsNullOrEmpty(txtSearch.Text) Then
            'reset the number to 1 if the search results in more than 12 rows...
            iPageNum = 1
        End If

        'Refresh the form;
        If Me.IsForeignCurrencyRevaluation Then
            ' Fetches with the text that was passed in, not the box's text, so a call with ""
            ' searches with no text.
            RefreshFormForeign(SearchText)
        Else
            RefreshForm(SearchText)
        End If

        'Filter the data based on the lookup value supplied..
        _pickercontrol.grdControl_FilterChanged(txtSearch.Text)

        'Set correct paging data..
        SetPaging()
    End Sub

    ''' <summary>
    ''' Refreshes once the form is visible, after the refresh already done in Load.
    ''' </summary>
    Private Sub frmVendorPickerNew_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        If Me.IsForeignCurrencyRevaluation Then
            RefreshFormForeign(txtSearch.Text)
        Else
            RefreshForm(txtSearch.Text)
        End If
    End Sub

    ''' <summary>
    ''' Toggles Select All in revaluation mode. It first flips the focused row's checkbox, then
    ''' either clears every checkbox and selection or checks and selects every row on the page, and
    ''' finally rebinds. Nothing happens when no row is focused.
    ''' </summary>
    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click
        If Me.IsForeignCurrencyRevaluation Then
            _pickercontrol.Focus()
            _pickercontrol.Update()
            ' The data-source index of the focused row, or -1 when none is focused.
            Dim selectedRowHandles As Integer = _pickercontrol.thisView.GetFocusedDataSourceRowIndex()

            If selectedRowHandles > -1 Then
                If blnSelectAll = True Then
                    _pickercontrol.thisView.GetRow(selectedRowHandles)("bitSelect") = False
                Else
                    _pickercontrol.thisView.GetRow(selectedRowHandles)("bitSelect") = True
                End If

                'Select All if 
                If blnSelectAll = True Then
                    ' Turning off: row multi-select is disabled, and all checkboxes on the page
                    ' are cleared in dt_Vendor.
                    blnSelectAll = False

                    btnSelectAll.Checked = False
                    _pickercontrol.thisView.OptionsSelection.MultiSelect = False

                    'Also mark the individual checkboxes here
                    If Not (dt_Vendor Is Nothing) Then
                        If dt_Vendor.Rows.Count > 0 Then
                            For i As Integer = 0 To dt_Vendor.Rows.Count - 1
                                dt_Vendor.Rows(i).Item("bitSelect") = False
                            Next
                            For i As Integer = 0 To _pickercontrol.thisView.RowCount - 1
                                _pickercontrol.thisView.UnselectRow(i)
                            Next
                        End If
                    End If
                    SetPickerControl()
                    SetPaging()
                Else
                    ' Turning on: multi-select is enabled, and every row on the page is checked in
                    ' dt_Vendor and selected in the view.
                    blnSelectAll = True
                    IsMultiSelect = True
                    btnSelectAll.Checked = True
                    _pickercontrol.thisView.OptionsBehavior.AutoSelectAllInEditor = True
                    _pickercontrol.thisView.OptionsSelection.MultiSelect = True
                    _pickercontrol.thisView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.RowSelect
                    If _pickercontrol.thisView IsNot Nothing Then
                        If _pickercontrol.thisView.RowCount > 0 Then
                            'select all the checkboxes
                            For j As Integer = 0 To dt_Vendor.Rows.Count - 1
                                dt_Vendor.Rows(j).Item("bitSelect") = True
                            Next
                            For i As Integer = 0 To dt_Vendor.Rows.Count - 1
                                _pickercontrol.thisView.SelectRow(i)
                                _pickercontrol.thisView.IsRowSelected(i)
                                _pickercontrol.thisView.Focus()
                            Next
                        End If
                    End If
                    SetPickerControl()
                    SetPaging()
                End If
            End If
        End If
    End Sub

    Private Sub _pickercontrol_Validated(sender As Object, e As System.EventArgs) Handles _pickercontrol.Validated

        ' The text flag converts to Boolean. Only revaluation mode has the bitSelect column to
        ' copy.
        If _isForeignCurrencyRevaluation = True Then
            Try
                For i As Integer = 0 To _pickercontrol.thisView.RowCount - 1
                    ' Copies checkbox edits back through the row's data source index, so sorting
                    ' or filtering the grid keeps each edit on its own vendor. Any error here is ignored.
                    Dim intDataIndex As Integer = _pickercontrol.thisView.GetDataSourceRowIndex(i)
                    ' Copies only values that differ from the grid row.
                    If dt_Vendor.Rows(intDataIndex)("bitSelect") <> _pickercontrol.thisView.GetRow(i)("bitSelect") Then
                        dt_Vendor.Rows(intDataIndex)("bitSelect") = _pickercontrol.thisView.GetRow(i)("bitSelect")
                    End If
                Next
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shared between the UI thread and the fetch thread. The UI thread sets it before starting the
    ''' fetch, and the worker clears it when done.
    ''' </summary>
    Dim iWorking As Boolean = False
    ''' <summary>
    ''' Error raised by the fetch thread, or Nothing when the last fetch succeeded.
    ''' </summary>
    Dim exFetch As Exception = Nothing
    ''' <summary>
    ''' True after a revaluation fetch, so SelectedPickerControlIndex takes the checkbox path. A
    ''' grid selection change clears it.
    ''' </summary>
    Friend blnCheckBoxSelect As Boolean = False
End Class
End Namespace
