' A modal dialog for picking one or more customers from pages of 12 rows returned by the
' SPGetCustomers stored procedure, filtered by All, Orders or Balances, an inactive toggle and the
' search box. The filter choice is kept in an XML settings file under ApplicationData. In normal
' mode, RefreshForm runs GetCustomerRecordsCmd on a worker thread and waits for it; that method
' keeps one cached table per filter. In foreign currency revaluation mode, RefreshFormCustomer
' fetches on the UI thread and adds a bitSelect checkbox column, and select-all can span every
' page. OK_Button_Click puts the result into the picked-number and picked-name fields or into
' listCustNamePicked.
Imports NorreLio.Palladium
Imports NorreLio.Palladium.Common
Imports Palladium.Controls
Imports System.IO
Imports System.Xml
Imports DevExpress.XtraGrid.Views.Grid
Imports Palladium.Controls.InteropHelper
Imports System.Threading
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Public Class frmCustomerPickerNew

    ''' <summary>
    ''' Filled in OK_Button_Click from the focused row's strCustName column, used only when neither
    ''' the multi-select path nor the select-all path applies.
    ''' </summary>
    Friend strCustNumberPicked As String
    ''' <summary>
    ''' Filled on the same path as strCustNumberPicked, but from the focused row's strCustDesc
    ''' column.
    ''' </summary>
    Friend strCustNamePicked As String
    ''' <summary>
    ''' Toggled by btnSelectAll_Click. While it is True, OK collects every row of every page, and
    ''' each paging handler selects all grid rows again after it loads a page.
    ''' </summary>
    Friend blnSelectAll As Boolean = False
    Friend blnInvoice As Boolean = False
    Dim blnShowForeignCustomers As Boolean = True
    Dim strSelectedCurrency As String = String.Empty
    ''' <summary>
    ''' Stays True until Load has read the cached settings. The refresh methods and page handlers
    ''' exit at once while it is True, so control events raised during setup run no query.
    ''' </summary>
    Dim blnFormLoading As Boolean = True
    Dim lstGridAccount As List(Of String)
    ''' <summary>
    ''' When This is true  For ForEign Revaluation Form
    ''' </summary>
    ''' <returns></returns>
    Public Property IsForeignCurrencyRevaluation As String
    Dim blnCheckNationalAcc As Boolean = False
    Dim strForeignCustsOnlyCurrencyCode As String = String.Empty
    ''' <summary>
    ''' Passed to the CustWinPickerControl constructor. The control is built only while
    ''' _pickercontrol is Nothing, so later changes reach the grid only through the selection
    ''' options set in code.
    ''' </summary>
    Friend IsMultiSelect As Boolean = False
    ''' <summary>
    ''' Key is strCustDesc and value is strCustName. Dictionary.Add throws ArgumentException on a
    ''' repeated key, so two picked rows with the same description fail.
    ''' </summary>
    Friend listCustNamePicked As New Dictionary(Of String, String)
    ''' <summary>
    ''' Created on the first advanced search and then reused, so that dialog keeps its state between
    ''' openings.
    ''' </summary>
    Private myAdvSearchForm As frmCustomerAdvSearch
    Dim strOptionalSearch As String = ""
    ''' <summary>
    ''' Built from the current connection string when the form is created. GetMaxCustomerUpdateDate
    ''' and GetCustomersFromDatabase rebuild it if it is Nothing.
    ''' </summary>
    Dim objDal As Global.Palladium.DAL.DAL = New Global.Palladium.DAL.DAL(Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

    ''' <summary>
    ''' Reval Day end date
    ''' </summary>
    ''' <returns></returns>
    Public Property dteRevaluationDate As String

#Region "Load Customers"
    Dim iPageNum As Integer = 1
    Dim pageSize As Integer = 12
    ''' <summary>
    ''' Total row count read from the procedure's Total column. After each fetch it is kept at 1 or
    ''' more, so the page count is never below 1.
    ''' </summary>
    Dim intRowCount As Integer = 50000
    ''' <summary>
    ''' The page on show. The fetch methods replace it, the inactive filter narrows it, and OK and
    ''' select-all read and edit its bitSelect column.
    ''' </summary>
    Dim dt_Customer As New DataTable
#End Region

#Region "'Control for PhoneBook Utility"
    ''' <summary>
    ''' Declared WithEvents so that the SelectionChanging and Validated handlers below bind to
    ''' whichever control instance is assigned.
    ''' </summary>
    WithEvents _pickercontrol As CustWinPickerControl
#End Region

    ''' <summary>
    ''' Debounce flag. TextChanged sets it, the first timer tick clears it, and only a tick that
    ''' finds it already clear runs the search.
    ''' </summary>
    Dim blnIsFirstRun As Boolean = True

    ''' <summary>
    ''' Set True by the revaluation fetch and cleared by a grid selection change. OK reads it to
    ''' choose between the bitSelect column and the grid's own row selection.
    ''' </summary>
    Friend blnCheckBoxSelect As Boolean = False           ''for checkbox select validation
    ''' <summary>
    ''' RefreshForm sets it True before starting the worker thread, and GetCustomerRecordsCmd clears
    ''' it when it ends, after an error as well. RefreshForm polls it to know when the fetch is
    ''' done.
    ''' </summary>
    Dim iWorking As Boolean = False
    ''' <summary>
    ''' Error raised by the fetch thread, or Nothing when the last fetch succeeded.
    ''' </summary>
    Dim exFetch As Exception = Nothing

#Region "Form Loading"

    ''' <summary>
    ''' Only copies the options into fields; the first fetch happens in Load. An omitted revaluation
    ''' date arrives as DateTime.MinValue and is stored as the string form of that value.
    ''' </summary>
    Public Sub New(Optional ShowForeignCustomers As Boolean = True,
                   Optional SelectedCurrency As String = "",
                   Optional CheckNationalAccounts As Boolean = False,
                   Optional SearchString As String = "",
                   Optional strForeignCustomersOnlyCurrencyCode As String = "",
                   Optional ByVal dteRevaluationDate As DateTime = Nothing,
                   Optional ByVal isForeignCurrencyRevaluation As Boolean = False,
                   Optional ByVal lstGridAccountsPresent As List(Of String) = Nothing)

        ' This call is required by the designer.
        InitializeComponent()

        blnShowForeignCustomers = ShowForeignCustomers
        strSelectedCurrency = SelectedCurrency
        blnCheckNationalAcc = CheckNationalAccounts
        strOptionalSearch = SearchString
        strForeignCustsOnlyCurrencyCode = strForeignCustomersOnlyCurrencyCode
        Me.dteRevaluationDate = dteRevaluationDate
        Me.IsForeignCurrencyRevaluation = isForeignCurrencyRevaluation
        lstGridAccount = lstGridAccountsPresent
    End Sub

    ''' <summary>
    ''' Settings are read first so that the filter buttons are checked before the first query.
    ''' blnFormLoading is cleared before the final refresh so that refresh is not skipped.
    ''' </summary>
    Private Sub frmCustomers_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        LoadCustomerCacheSettings()
        ' In revaluation mode the select-all button is shown and the Orders and Balances buttons
        ' cannot be clicked.
        If IsForeignCurrencyRevaluation Then
            tssSelectAll.Visible = True
            btnSelectAll.Visible = True
            btnOrders.Enabled = False
            btnBalances.Enabled = False
        End If
        lblMultiSelect.Text = "Select Multiple " & mSystemVariables.PL_NameCustomer & "s by using Ctrl / Shift"
        Me.Text = "Please Select " & mSystemVariables.PL_NameCustomer & "..."

        ' A user without the customer right cannot open the new-customer form from here.
        If Not mSystemVariables.PL_oCurrentUser.ARCustomers Then
            btnNew.Enabled = False
        End If
        blnFormLoading = False

        ' Assigning the text raises TextChanged, which restarts the debounce timer, so a second
        ' search follows once the timer ticks.
        If Len(strOptionalSearch) > 0 Then
            txtSearch.Text = strOptionalSearch
        End If

        txtSearch.TextBox.Select()


        Dim iDpi As Integer
        Dim iDpiy As Integer

        ' Reads the screen DPI from a temporary Graphics object that is disposed straight away.
        Using g = Me.CreateGraphics()
            iDpi = g.DpiX
            iDpiy = g.DpiY
        End Using

        ' The bounds are exclusive. For example, 120 DPI (125% scaling) gets the font change,
        ' while 96 and 144 DPI do not.
        If iDpi > 100 And iDpi < 125 Then
            Dim ExcludedControlList As New List(Of String)
            Dim fr As New FontResize
            FontResize.ChangeFontSize(Me, ExcludedControlList)
        End If

        ' The first fetch picks the path for the mode. The Shown handler later runs the same
        ' refresh again.
        If IsForeignCurrencyRevaluation Then
            RefreshFormCustomer()
        Else
            RefreshForm()
        End If


    End Sub

#End Region


#Region "Load Cache Settings For Customers"

    ''' <summary>
    ''' Each ReadXml call reads the file again. The first call recreates a missing or unreadable
    ''' file, so the later calls read its defaults: All checked, inactive off.
    ''' </summary>
    Private Sub LoadCustomerCacheSettings()
        btnAll.Checked = IIf(ReadXml("types") = "1", True, False) ''do in xml
        btnOrders.Checked = IIf(ReadXml("types") = "2", True, False)
        btnBalances.Checked = IIf(ReadXml("types") = "3", True, False)
        btnInactive.Checked = IIf(ReadXml("IsInActive") = "1", True, False)
    End Sub

    ''' <summary>
    ''' Stores the search type index and the sort choice in the user settings when the form closes.
    ''' </summary>
    Private Sub frmCustomerPicker_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_UserSettings.SalesCustSearch = cboSearchType.SelectedIndex
        Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_UserSettings.CustomerSortName = optSortName.Checked

    End Sub


#Region "XML Write and ReadFunctions"
    ''' <summary>
    ''' Returns the InnerText of the first element with the tag. For example,
    ''' &lt;types&gt;&lt;Value&gt;2&lt;/Value&gt;&lt;/types&gt; gives "2". Any error, such as bad
    ''' XML or a missing tag, deletes the file, writes the defaults and returns "1".
    ''' </summary>
    Private Function ReadXml(ByVal tagName As String) As String         '' 1 for read 
        If File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Obberen\\EntCustomerPickerSet.xml") Then
            Try
                Dim tr As New XmlTextReader(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Obberen\\EntCustomerPickerSet.xml")
                Dim doc As XmlDataDocument = New XmlDataDocument()
                doc.XmlResolver = Nothing
                doc.Load(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Obberen\\EntCustomerPickerSet.xml")
                Return doc.GetElementsByTagName(tagName)(0).InnerText
            Catch
                File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Obberen\\EntCustomerPickerSet.xml")
                CreateXml()
                Return "1"
            End Try
        Else
            CreateXml()
            Return "1"
        End If
    End Function
    ''' <summary>
    ''' Replaces the tag's element under tblCustSet with a new one holding
    ''' &lt;Value&gt;value&lt;/Value&gt;. The file and the tag must already exist, which the ReadXml
    ''' calls made at load ensure. Nothing is returned.
    ''' </summary>
    Private Function WriteXml(ByVal tagName As String, ByVal value As String)      '' 0 for write values
        Dim tr As New XmlTextReader(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Obberen\\EntCustomerPickerSet.xml")
        tr.XmlResolver = Nothing
        Dim xmlDoc As New XmlDocument()
        xmlDoc.Load(tr)
        tr.Close()
        Dim root As XmlElement = xmlDoc.DocumentElement
        Dim parent As XmlNode = root.SelectSingleNode("/tblCustSet/" + tagName)
        Dim AuthorXML As XmlElement = xmlDoc.CreateElement(tagName)
        AuthorXML.InnerXml = "<Value>" + value + "</Value>"
        root.ReplaceChild(AuthorXML, parent)
        xmlDoc.Save(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Obberen\\EntCustomerPickerSet.xml")

    End Function
    ''' <summary>
    ''' Writes
    ''' &lt;tblCustSet&gt;&lt;types&gt;&lt;Value&gt;1&lt;/Value&gt;&lt;/types&gt;&lt;IsInActive&gt;&lt;Value&gt;0&lt;/Value&gt;&lt;/IsInActive&gt;&lt;/tblCustSet&gt;,
    ''' which is the All filter with inactive customers hidden. Any existing file is overwritten.
    ''' The Obberen folder under ApplicationData is made by the start (frmMain_Load), not
    ''' here.
    ''' </summary>
    Private Function CreateXml()
        ' The writer overwrites the file. WriteStartDocument(True) marks the document as
        ' standalone.
        Dim writer As New XmlTextWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Obberen\\EntCustomerPickerSet.xml", System.Text.Encoding.UTF8)
        writer.WriteStartDocument(True)
        writer.Formatting = Xml.Formatting.Indented
        writer.Indentation = 2
        writer.WriteStartElement("tblCustSet")
        writer.WriteStartElement("types")
        writer.WriteStartElement("Value")
        writer.WriteString("1")
        writer.WriteEndElement()
        writer.WriteEndElement()

        writer.WriteStartElement("IsInActive")
        writer.WriteStartElement("Value")
        writer.WriteString("0")
        writer.WriteEndElement()
        writer.WriteEndElement()

        writer.WriteEndElement()
        writer.WriteEndDocument()
        writer.Close()
    End Function


#End Region


#End Region

#Region "Customer Picker"
    ''' <summary>
    ''' This function is only used for Foreign Revaluation 
    ''' This function fectch the data and add 'bitSelect' and 'bitInactive' columns 
    ''' </summary>
    ''' <param name="strSearchText"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetCustomerRecordsCmdForeign(Optional strSearchText As String = "")

        ' Setting blnCheckBoxSelect here makes OK read the bitSelect column rather than the grid
        ' selection.
        If IsForeignCurrencyRevaluation Then
            blnCheckBoxSelect = True
            ' A new table whose first column, bitSelect, is an unbound checkbox starting at False.
            ' The remaining columns follow the procedure's result in order.
            Dim dt_Custmod As New DataTable
            dt_Custmod.Columns.Add("bitSelect", GetType(Boolean))
            dt_Custmod.Columns.Add("strCustName", GetType(String))
            dt_Custmod.Columns.Add("strCustDesc", GetType(String))
            dt_Custmod.Columns.Add("strCity", GetType(String))
            dt_Custmod.Columns.Add("strPhone", GetType(String))
            dt_Custmod.Columns.Add("strField1", GetType(String))
            dt_Custmod.Columns.Add("strField2", GetType(String))
            dt_Custmod.Columns.Add("strField3", GetType(String))
            dt_Custmod.Columns.Add("strField4", GetType(String))
            dt_Custmod.Columns.Add("strField5", GetType(String))
            dt_Custmod.Columns.Add("strField6", GetType(String))
            dt_Custmod.Columns.Add("strCurrency", GetType(String))
            dt_Custmod.Columns.Add("strCurrSymbol", GetType(String))
            dt_Custmod.Columns.Add("decBalDue", GetType(String))
            dt_Custmod.Columns.Add("decBalDueF", GetType(String))
            dt_Custmod.Columns.Add("bitInactive", GetType(Boolean))

            ' Columns are copied by position: procedure column k goes to column k + 1. The
            ' procedure must therefore return these fifteen columns in this order, and column 14
            ' must convert to Boolean for bitInactive.
            dt_Customer = GetCustomersFromDatabase(strSearchText)
            For iRow As Integer = 0 To dt_Customer.Rows.Count - 1
                Dim drNewRow As DataRow = dt_Custmod.Rows.Add()
                drNewRow(0) = False
                drNewRow(1) = dt_Customer.Rows(iRow)(0)
                drNewRow(2) = dt_Customer.Rows(iRow)(1)
                drNewRow(3) = dt_Customer.Rows(iRow)(2)
                drNewRow(4) = dt_Customer.Rows(iRow)(3)
                drNewRow(5) = dt_Customer.Rows(iRow)(4)
                drNewRow(6) = dt_Customer.Rows(iRow)(5)
                drNewRow(7) = dt_Customer.Rows(iRow)(6)
                drNewRow(8) = dt_Customer.Rows(iRow)(7)
                drNewRow(9) = dt_Customer.Rows(iRow)(8)
                drNewRow(10) = dt_Customer.Rows(iRow)(9)
                drNewRow(11) = dt_Customer.Rows(iRow)(10)
                drNewRow(12) = dt_Customer.Rows(iRow)(11)
                drNewRow(13) = dt_Customer.Rows(iRow)(12)
                drNewRow(14) = dt_Customer.Rows(iRow)(13)
                drNewRow(15) = CBool(dt_Customer.Rows(iRow)(14))
            Next
            ' The copied table, not the raw result, becomes the page on show.
            dt_Customer = dt_Custmod
        Else
            dt_Customer = GetCustomersFromDatabase(strSearchText)
        End If
    End Function

    ''' <summary>
    ''' Runs on RefreshForm's worker thread. It leaves its result in dt_Customer and any error in
    ''' exFetch, and returns nothing itself.
    ''' </summary>
    Private Function GetCustomerRecordsCmd(Optional strSearchText As String = "") 'Search Text is optional so default is empty string
        Try
            ' The flag is cleared on entry, so the test below takes the database path unless the
            ' flag is set again in between.
            blCustomerCache = False
            iWorking = True
            Dim _dtTempCust As DataTable = New DataTable
            ' Most recent customer change date. A cached table is reused only while this matches
            ' the date stored with that table.
            Dim dateLastModified As Date? = GetMaxCustomerUpdateDate()
            Dim blLoadFromDB As Boolean = False
            If Not blCustomerCache Then   ''Function Return True then load the data from database, otherwise load from cache
                _dtTempCust = GetCustomersFromDatabase(strSearchText)
                blLoadFromDB = True
            Else
                dateLastModified = GetMaxCustomerUpdateDate()

                ' Each filter has its own table, date and inactive flag. The keys "1", "2" and "3"
                ' stand for All, Orders and Balances.
                If btnAll.Checked Then

                    ' For example, if the stored date equals the current maximum and the table
                    ' exists, the cache is kept unless the inactive toggle has changed since it
                    ' was filled.
                    blLoadFromDB = dateLastModified <> dtCustomerLastUpdateDateALL OrElse dtAllCustomers Is Nothing


                    If blLoadFromDB Then   ''check weather date is greater then need to database otherwise use cache
                        _dtTempCust = GetCustomersFromDatabase(strSearchText)

                    ElseIf (dicIsInActive.ContainsKey("1") AndAlso dicIsInActive("1") <> btnInactive.Checked) Then
                        _dtTempCust = GetCustomersFromDatabase(strSearchText)
                        blLoadFromDB = True
                    End If

                ElseIf btnOrders.Checked Then
                    blLoadFromDB = dateLastModified <> dtCustomerLastUpdateDateORD OrElse dtOrderedCustomers Is Nothing

                    If blLoadFromDB Then
                        _dtTempCust = GetCustomersFromDatabase(strSearchText)
                    ElseIf (dicIsInActive.ContainsKey("2") AndAlso dicIsInActive("2") <> btnInactive.Checked) Then
                        _dtTempCust = GetCustomersFromDatabase(strSearchText)
                        blLoadFromDB = True
                    End If
                ElseIf btnBalances.Checked Then
                    blLoadFromDB = dateLastModified <> dtCustomerLastUpdateDateBAL OrElse dtBalCustomers Is Nothing

                    If blLoadFromDB Then
                        _dtTempCust = GetCustomersFromDatabase(strSearchText)
                    ElseIf (dicIsInActive.ContainsKey("3") AndAlso dicIsInActive("3") <> btnInactive.Checked) Then
                        _dtTempCust = GetCustomersFromDatabase(strSearchText)
                        blLoadFromDB = True
                    End If
                End If
            End If

            ''If Change In The caceh then update the date modified and active customers and cache data
            If blLoadFromDB Then
                blLoadFromDB = False
                blCustomerCache = True

                If btnAll.Checked Then
                    dtCustomerLastUpdateDateALL = dateLastModified
                    dtAllCustomers = _dtTempCust
                    If dicIsInActive.ContainsKey("1") Then
                        dicIsInActive("1") = btnInactive.Checked
                    Else
                        dicIsInActive.Add("1", btnInactive.Checked)
                    End If
                ElseIf btnOrders.Checked Then
                    dtCustomerLastUpdateDateORD = dateLastModified
                    dtOrderedCustomers = _dtTempCust
                    If dicIsInActive.ContainsKey("2") Then
                        dicIsInActive("2") = btnInactive.Checked
                    Else
                        dicIsInActive.Add("2", btnInactive.Checked)
                    End If
                ElseIf btnBalances.Checked Then
                    dtCustomerLastUpdateDateBAL = dateLastModified
                    dtBalCustomers = _dtTempCust
                    If dicIsInActive.ContainsKey("3") Then
                        dicIsInActive("3") = btnInactive.Checked
                    Else
                        dicIsInActive.Add("3", btnInactive.Checked)
                    End If
                End If

            End If

            ' Publishes the table for the checked filter. On a cache hit this is the stored table,
            ' unchanged.
            If btnAll.Checked Then
                dt_Customer = dtAllCustomers
            End If
            If btnOrders.Checked Then
                dt_Customer = dtOrderedCustomers
            End If
            If btnBalances.Checked Then
                dt_Customer = dtBalCustomers
            End If


        Catch ex As Exception
            ' Errors are kept for RefreshForm to show and are also appended to ErrorLog.log. A
            ' failure before the assignments above leaves dt_Customer as it was.
            exFetch = ex
            ' Writing the log is attempted on its own. A failure there is dropped so that the
            ' original error still reaches RefreshForm.
            Try
                IO.File.AppendAllText(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Obberen\\ErrorLog.log",
                                      DateTime.Now.ToString & " : " & ex.Message & " " & ex.StackTrace & " " & Environment.NewLine)
            Catch ex1 As Exception

            End Try

        End Try
        ' Placed after the Try so that RefreshForm's wait loop ends on both success and failure.
        iWorking = False
    End Function

    Private Function GetMaxCustomerUpdateDate() As DateTime
        If objDal Is Nothing Then objDal = New Global.Palladium.DAL.DAL(Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        Dim dateModified As Date?
        Try
            dateModified = objDal.GetMaxLastUpdatedDateOfCustomers()
        Catch ex As Exception
            dateModified = DateTime.MinValue
            'There was a condition breaking during migration 
            'where the old database has never been up to date and migration and system start worked fine and created an object 
            'but some tables on that database missing meaning as stated below.
            'For example on the old system version in which migration happened had an error in which Sales Profile table was not getting created or PO Header table wasn't getting created
            'but all other table used in system start were available so it worked fine.
            'Therefore the below call would fail now and breaking the whole system.
            'So we need to handle at lease for this method the missing tables by returning an empty date because if we 
            'cause the below call to be failing then it breaks start up threads that doesn't matter that much.
        End Try

        Return dateModified

    End Function

    ''' <summary>
    ''' Builds the procedure parameters from the form's state, runs SPGetCustomers, and sets
    ''' intRowCount from the result as a side effect.
    ''' </summary>
    Private Function GetCustomersFromDatabase(Optional ByVal strSearchText As String = "") As DataTable

        Dim _params As New List(Of SqlClient.SqlParameter)
        ' Sends the state of the Inactive toggle.
        _params.Add(New SqlClient.SqlParameter("@IsActive", SqlDbType.Bit) With {.Value = IIf(btnInactive.Checked, True, False)})
        _params.Add(New SqlClient.SqlParameter("@IsInvoice", SqlDbType.Bit) With {.Value = blnInvoice})
        _params.Add(New SqlClient.SqlParameter("@HomeCurrencyCode", SqlDbType.NVarChar, 20) With {.Value = mSystemVariables.PL_HomeCurrencyCode})
        ' Hidden foreign customers force the home currency. Otherwise a selected currency is sent,
        ' or no currency parameter when none was given.
        If Not blnShowForeignCustomers Then
            _params.Add(New SqlClient.SqlParameter("@SQCurrency", SqlDbType.NVarChar, 20) With {.Value = mSystemVariables.PL_HomeCurrencyCode})
        Else
            If strSelectedCurrency.Length > 0 Then
                _params.Add(New SqlClient.SqlParameter("@SQCurrency", SqlDbType.NVarChar, 20) With {.Value = strSelectedCurrency})
            End If
        End If

        If blnCheckNationalAcc Then
            _params.Add(New SqlClient.SqlParameter("@CheckNationalAcc", SqlDbType.Int) With {.Value = Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_NationalAccounts.ASN})

        End If

        ' The user name is sent only outside BP tools mode.
        If Not mSystemVariables.MainForm.blnBPToolsMode Then

            _params.Add(New SqlClient.SqlParameter("@SQUserName", SqlDbType.NVarChar, 50) With {.Value = mSystemVariables.PL_oCurrentUser.UserName})
        End If

        ' All gives 1 and Orders gives 2. Any other state, Balances included, gives 3.
        _params.Add(New SqlClient.SqlParameter("@Option", SqlDbType.Int) With {.Value = IIf(btnAll.Checked = True, 1, IIf(btnOrders.Checked = True, 2, 3))})

        _params.Add(New SqlClient.SqlParameter("@IsForeignCurrencyRevaluation", SqlDbType.Bit) With {.Value = IsForeignCurrencyRevaluation})
        ' The time of day is replaced by 23:59:59, so the procedure receives the end of the
        ' revaluation day whatever time was passed in.
        _params.Add(New SqlClient.SqlParameter("@dteRevaluationDate", SqlDbType.DateTime) With {.Value = Convert.ToDateTime(dteRevaluationDate.ToString()).ToString("yyyy-MM-dd 23:59:59")})

        Dim strGridAccount = ""


        ' Joins the accounts with " ,". For example {"A1","B2","C3"} becomes "A1 ,B2 ,C3". Nothing
        ' or an empty list sends "".
        If Not IsNothing(lstGridAccount) AndAlso lstGridAccount.Count <> 0 Then

            For iRow As Integer = 0 To lstGridAccount.Count - 1
                If iRow = lstGridAccount.Count - 1 Then
                    strGridAccount = strGridAccount & lstGridAccount(iRow)
                Else
                    strGridAccount &= lstGridAccount(iRow) & " ,"
                End If
            Next
        End If

        _params.Add(New SqlClient.SqlParameter("@lstGridAccount", SqlDbType.NVarChar) With {.Value = strGridAccount})


        ' The search text and the page both go to the procedure, so filtering and paging happen on
        ' the server.
        _params.Add(New SqlClient.SqlParameter("@SQSearchText", SqlDbType.NVarChar, 500) With {.Value = strSearchText})
        _params.Add(New SqlClient.SqlParameter("@PageSize", SqlDbType.Int) With {.Value = pageSize})
        _params.Add(New SqlClient.SqlParameter("@PageNum", SqlDbType.Int) With {.Value = iPageNum})

        Dim dt As New DataTable
        dt.Clear()

        If objDal Is Nothing Then
            objDal = New Global.Palladium.DAL.DAL(Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        End If

        dt = objDal.GetDataTableFromStoredProcedure("SPGetCustomers", _params.ToArray())

        ' Total is read from the first row. For example, 30 gives 30, while no rows or no table
        ' gives 1.
        If dt IsNot Nothing Then
            If dt.Rows.Count > 0 Then
                intRowCount = Convert.ToInt32(dt.Rows(0)("Total").ToString)
            Else
                intRowCount = 1
            End If
        Else
            intRowCount = 1
        End If

        ' A Total of 0 becomes 1, so the page count Ceiling(1 / 12) is 1.
        If intRowCount = 0 Then
            intRowCount = 1
        End If

        Return dt

    End Function
    ''' <summary>
    ''' Creates the grid control once and adds it to the panel only while the panel is empty.
    ''' </summary>
    Private Sub LoadPickerControl()
        If _pickercontrol Is Nothing Then _pickercontrol = New CustWinPickerControl(IsMultiSelect)

        If pnlGrid.Controls.Count <= 0 Then
            pnlGrid.Controls.Add(_pickercontrol)
            _pickercontrol.Dock = DockStyle.Fill
        End If
    End Sub

    ''' <summary>
    ''' Loads and binds dt_Customer with the home currency symbol, the search text and the total
    ''' count, then selects the first row if there is one.
    ''' </summary>
    Private Sub SetPickerControl()
        _pickercontrol.thisView.OptionsBehavior.AutoPopulateColumns = False
        _pickercontrol.CustomLoadControl(dt_Customer)
        _pickercontrol.CustomBindControl(dt_Customer, mSystemVariables.PL_HomeCurrencySymbol, txtSearch.Text, intRowCount)
        If _pickercontrol.thisView IsNot Nothing Then
            If _pickercontrol.thisView.RowCount > 0 Then _pickercontrol.thisView.SelectRow(0)
        End If
    End Sub
    Private Sub SetControlWhileFetchingData(ByVal isShown As Boolean)

        TableLayoutPanel1.Visible = isShown
        btnBack.Enabled = isShown
        btnFirst.Enabled = isShown
        btnLast.Enabled = isShown
        btnNext.Enabled = isShown
    End Sub

    ''' <summary>
    ''' The revaluation path. It fetches on the UI thread and sets up the paging controls itself
    ''' rather than through SetPaging.
    ''' </summary>
    Private Sub RefreshFormCustomer(Optional strSearchText As String = "")
        Dim start As Double = Environment.TickCount

        If blnFormLoading Then Exit Sub

        If _pickercontrol Is Nothing Then _pickercontrol = New CustWinPickerControl(IsMultiSelect)

        ' The control is added to the panel on every call, unlike in LoadPickerControl.
        pnlGrid.Controls.Add(_pickercontrol)
        _pickercontrol.Dock = DockStyle.Fill
        Try
            ' Falls back to All when no filter button is checked, so the @Option value is well
            ' defined.
            If btnAll.Checked = False And btnBalances.Checked = False And btnOrders.Checked = False Then btnAll.Checked = True

            ' The shared connection is opened for this fetch and closed again in Finally.
            If mSystemVariables.cn.State <> System.Data.ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            GetCustomerRecordsCmdForeign(strSearchText)
            ' When the Inactive button is hidden, rows whose bitInActive equals 1 are removed from
            ' the page before binding.
            If btnInactive.Visible = False Then
                If dt_Customer IsNot Nothing AndAlso dt_Customer.Rows.Count > 0 Then
                    dt_Customer = dt_Customer.Select("bitInActive <> " & 1.ToString).CopyToDataTable
                End If
            End If
            _pickercontrol.thisView.OptionsBehavior.AutoPopulateColumns = False
            _pickercontrol.CustomLoadControl(dt_Customer)
            _pickercontrol.CustomBindControl(dt_Customer, mSystemVariables.PL_HomeCurrencySymbol, txtSearch.Text, intRowCount)
            ' For example, with intRowCount = 30 the label shows " of 3". On page 3, 3 * 12 = 36
            ' >= 30, so Next and Last are disabled.
            If intRowCount > 0 Then

                lblPage.Text = " of " & Math.Ceiling(intRowCount / 12).ToString
                numPageNumber.Value = iPageNum

                ''set maximum number of page in page number selection
                numPageNumber.Maximum = Math.Ceiling(intRowCount / 12)

                If iPageNum * 12 >= intRowCount Then btnNext.Enabled = False
                If _pickercontrol.thisView IsNot Nothing Then
                    If _pickercontrol.thisView.RowCount > 0 Then _pickercontrol.thisView.SelectRow(0)
                End If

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

            If _pickercontrol.thisView IsNot Nothing Then
                ' In select-all mode the grid is switched to multi-row selection and rows are
                ' selected, so the highlight matches the bitSelect values.
                If _isForeignCurrencyRevaluation And blnSelectAll Then
                    _pickercontrol.thisView.OptionsBehavior.AutoSelectAllInEditor = True
                    _pickercontrol.thisView.OptionsSelection.MultiSelect = True
                    _pickercontrol.thisView.OptionsSelection.MultiSelectMode = GridMultiSelectMode.RowSelect
                    If _pickercontrol.thisView IsNot Nothing Then
                        If _pickercontrol.thisView.RowCount > 0 Then
                            For i As Integer = 0 To intRowCount - 1

                                _pickercontrol.thisView.SelectRow(i)
                                Me._pickercontrol.thisView.IsRowSelected(i)
                                _pickercontrol.thisView.Focus()

                            Next
                        End If
                    End If
                Else
                    If _pickercontrol.thisView.RowCount > 0 Then _pickercontrol.thisView.SelectRow(0)
                End If
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally

            Try
                ' ConnectionState.Closed is 0, so any other state converts to True and the
                ' connection is closed. Errors while closing are ignored.
                If mSystemVariables.cn.State Then
                    mSystemVariables.cn.Close()
                End If

            Catch
            End Try

        End Try
        Dim CustFillTime As Double = Environment.TickCount - start
    End Sub

    ''' <summary>
    ''' The normal path. It starts the fetch on a worker thread and blocks the UI thread until that
    ''' thread clears iWorking.
    ''' </summary>
    Private Sub RefreshForm(Optional strSearchText As String = "")
        If blnFormLoading Then Exit Sub
        ' The lambda captures the search text when the thread is created.
        Dim th As New Threading.Thread(Sub() GetCustomerRecordsCmd(strSearchText))

        Try
            LoadPickerControl()

            ' Clears the rows on show before the fetch so that old rows are not left showing while
            ' it runs.
            _pickercontrol.CleanAllRows()
            If btnAll.Checked = False And btnBalances.Checked = False And btnOrders.Checked = False Then btnAll.Checked = True
            ' Set before Start. If the worker had not set it yet, the wait loop could otherwise
            ' finish at once. exFetch is reset so that an earlier error is not thrown again.
            iWorking = True
            exFetch = Nothing
            ' Lets the form repaint the cleared grid before the UI thread starts waiting.
            Application.DoEvents()
            ' The worker uses a single-threaded apartment, as controls and COM objects touched
            ' there may require.
            th.SetApartmentState(ApartmentState.STA)
            th.Start()
            ' Polls every 20 ms. The form does not repaint until the fetch is done.
            Do While iWorking
                Thread.Sleep(20)
            Loop
            ' The worker's error is thrown again here so that the Catch below shows it on the UI
            ' thread.
            If exFetch IsNot Nothing Then
                Throw exFetch
            End If

            If btnInactive.Visible = False Then
                If dt_Customer IsNot Nothing AndAlso dt_Customer.Rows.Count > 0 Then
                    dt_Customer = dt_Customer.Select("bitInActive <> " & 1.ToString).CopyToDataTable
                End If
            End If

            SetPickerControl()

            SetPaging()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub
#Region "Document Parameters"
    ''' <summary>
    ''' For example, intRowCount = 25 gives 3 pages. On page 3, Back and First are enabled, and Next
    ''' (36 &gt;= 25) and Last are disabled.
    ''' </summary>
    Private Sub SetPaging()
        lblPage.Text = " of " & Math.Ceiling(intRowCount / 12).ToString
        numPageNumber.Maximum = Math.Ceiling(intRowCount / 12)

        ' A page number of 0 is raised to 1 whenever there is at least one page.
        If (iPageNum = 0 And Math.Ceiling(intRowCount / 12) > 0) Then
            iPageNum = 1
        End If

        If numPageNumber.Maximum = 0 Then
            numPageNumber.Value = 0
        Else
            numPageNumber.Value = iPageNum
        End If
        btnBack.Enabled = If(iPageNum > 1, True, False)
        btnNext.Enabled = If(iPageNum * 12 >= intRowCount, False, True)
        btnLast.Enabled = If(iPageNum >= Math.Ceiling(intRowCount / 12), False, True)
        btnFirst.Enabled = If(iPageNum <= 1, False, True)
    End Sub
    ''' <summary>
    ''' Moves one page forward and refetches. Like the other paging handlers, it then restores the
    ''' select-all state of the grid.
    ''' </summary>
    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        ' Taking the control's table first means dt_Customer matches the grid if the refresh exits
        ' early or fails.
        dt_Customer = _pickercontrol._dt
        Me.Cursor = Cursors.WaitCursor
        blCache = False
        ' Because intRowCount is kept at 1 or more, this test passes after any fetch.
        If intRowCount > 0 Then
            iPageNum = iPageNum + 1
            If IsForeignCurrencyRevaluation Then
                RefreshFormCustomer(txtSearch.Text)
            Else
                RefreshForm(txtSearch.Text)
            End If
            SetPaging()
            Me.Cursor = Cursors.Default
        End If
        ' A new page is bound without grid selection, so select-all mode turns multi-select back
        ' on and selects the rows again.
        If blnSelectAll Then
            IsMultiSelect = True
            btnSelectAll.Checked = True
            _pickercontrol.thisView.OptionsBehavior.AutoSelectAllInEditor = True
            _pickercontrol.thisView.OptionsSelection.MultiSelect = True
            _pickercontrol.thisView.OptionsSelection.MultiSelectMode = GridMultiSelectMode.RowSelect
            If _pickercontrol.thisView IsNot Nothing Then
                If _pickercontrol.thisView.RowCount > 0 Then
                    For i As Integer = 0 To intRowCount - 1
                        _pickercontrol.thisView.SelectRow(i)
                        Me._pickercontrol.thisView.IsRowSelected(i)
                        _pickercontrol.thisView.Focus()
                    Next
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Moves one page back. The Back button is disabled on page 1, which keeps the page number at 1
    ''' or more.
    ''' </summary>
    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        dt_Customer = _pickercontrol._dt
        Me.Cursor = Cursors.WaitCursor
        blCache = False
        If intRowCount > 0 Then
            iPageNum = iPageNum - 1
            If IsForeignCurrencyRevaluation Then
                RefreshFormCustomer(txtSearch.Text)

            Else
                RefreshForm(txtSearch.Text)
            End If
            SetPaging()
            Me.Cursor = Cursors.Default
        End If
        If blnSelectAll Then
            IsMultiSelect = True
            btnSelectAll.Checked = True
            _pickercontrol.thisView.OptionsBehavior.AutoSelectAllInEditor = True
            _pickercontrol.thisView.OptionsSelection.MultiSelect = True
            _pickercontrol.thisView.OptionsSelection.MultiSelectMode = GridMultiSelectMode.RowSelect
            If _pickercontrol.thisView IsNot Nothing Then
                If _pickercontrol.thisView.RowCount > 0 Then
                    For i As Integer = 0 To intRowCount - 1
                        _pickercontrol.thisView.SelectRow(i)
                        Me._pickercontrol.thisView.IsRowSelected(i)
                        _pickercontrol.thisView.Focus()
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Jumps to the last page. For example, 30 rows gives Ceiling(30 / 12) = 3.
    ''' </summary>
    Private Sub btnLast_Click(sender As Object, e As EventArgs) Handles btnLast.Click
        dt_Customer = _pickercontrol._dt
        iPageNum = Math.Ceiling(intRowCount / 12)
        If intRowCount > 0 Then
            If IsForeignCurrencyRevaluation Then
                RefreshFormCustomer(txtSearch.Text)

            Else
                RefreshForm(txtSearch.Text)
            End If
            SetPaging()
        End If
        If blnSelectAll Then
            IsMultiSelect = True
            btnSelectAll.Checked = True
            _pickercontrol.thisView.OptionsBehavior.AutoSelectAllInEditor = True
            _pickercontrol.thisView.OptionsSelection.MultiSelect = True
            _pickercontrol.thisView.OptionsSelection.MultiSelectMode = GridMultiSelectMode.RowSelect
            If _pickercontrol.thisView IsNot Nothing Then
                If _pickercontrol.thisView.RowCount > 0 Then
                    For i As Integer = 0 To intRowCount - 1
                        _pickercontrol.thisView.SelectRow(i)
                        Me._pickercontrol.thisView.IsRowSelected(i)
                        _pickercontrol.thisView.Focus()
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns to page 1, then refetches and restores the select-all state in the same way as the
    ''' other paging handlers.
    ''' </summary>
    Private Sub btnFirst_Click(sender As Object, e As EventArgs) Handles btnFirst.Click
        dt_Customer = _pickercontrol._dt
        iPageNum = 1
        If intRowCount > 0 Then
            If IsForeignCurrencyRevaluation Then
                RefreshFormCustomer(txtSearch.Text)
            Else
                RefreshForm(txtSearch.Text)
            End If
            SetPaging()
        End If
        If blnSelectAll Then
            IsMultiSelect = True
            btnSelectAll.Checked = True
            _pickercontrol.thisView.OptionsBehavior.AutoSelectAllInEditor = True
            _pickercontrol.thisView.OptionsSelection.MultiSelect = True
            _pickercontrol.thisView.OptionsSelection.MultiSelectMode = GridMultiSelectMode.RowSelect
            If _pickercontrol.thisView IsNot Nothing Then
                If _pickercontrol.thisView.RowCount > 0 Then
                    For i As Integer = 0 To intRowCount - 1
                        _pickercontrol.thisView.SelectRow(i)
                        Me._pickercontrol.thisView.IsRowSelected(i)
                        _pickercontrol.thisView.Focus()
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub numPageSize_ValueChanged(sender As Object, e As EventArgs)
        If blnFormLoading Then Exit Sub
        If _pickercontrol IsNot Nothing AndAlso _pickercontrol._dt IsNot Nothing Then dt_Customer = _pickercontrol._dt
        iPageNum = 1
        If intRowCount > 0 Then
            If IsForeignCurrencyRevaluation Then
                RefreshFormCustomer(txtSearch.Text)

            Else
                RefreshForm(txtSearch.Text)
            End If
            SetPaging()
        End If
    End Sub

    ''' <summary>
    ''' Fetches the page typed or chosen in the page number box. The box's Maximum was set from the
    ''' total by the last paging update.
    ''' </summary>
    Private Sub numPageNumber_ValueChanged(sender As Object, e As EventArgs) Handles numPageNumber.ValueChanged
        If blnFormLoading Then Exit Sub
        If _pickercontrol IsNot Nothing AndAlso _pickercontrol._dt IsNot Nothing Then dt_Customer = _pickercontrol._dt
        iPageNum = numPageNumber.Value
        If intRowCount > 0 Then
            If IsForeignCurrencyRevaluation Then
                RefreshFormCustomer(txtSearch.Text)
            Else
                RefreshForm(txtSearch.Text)
            End If
            SetPaging()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' A new search type restarts at page 1 and clears the cache flag before refetching.
    ''' </summary>
    Private Sub cboSearchType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSearchType.SelectedIndexChanged
        iPageNum = 1
        blCustomerCache = False
        If IsForeignCurrencyRevaluation Then
            RefreshFormCustomer(txtSearch.Text)
        Else
            RefreshForm(txtSearch.Text)
        End If
    End Sub

    ''' <summary>
    ''' Each filter button unchecks the other two, stores its code (1, 2 or 3) under "types" in the
    ''' XML file, and refetches from page 1.
    ''' </summary>
    Private Sub btnAll_Click(sender As Object, e As EventArgs) Handles btnAll.Click

        btnBalances.Checked = False
        btnOrders.Checked = False
        WriteXml("types", "1")
        iPageNum = 1
        blCustomerCache = False
        If IsForeignCurrencyRevaluation Then
            RefreshFormCustomer(txtSearch.Text)
        Else
            RefreshForm(txtSearch.Text)
        End If

    End Sub

    Private Sub btnOrders_Click(sender As Object, e As EventArgs) Handles btnOrders.Click

        btnBalances.Checked = False
        btnAll.Checked = False
        WriteXml("types", "2")
        iPageNum = 1
        blCustomerCache = False
        If IsForeignCurrencyRevaluation Then
            RefreshFormCustomer(txtSearch.Text)
        Else
            RefreshForm(txtSearch.Text)
        End If

    End Sub

    Private Sub btnBalances_Click(sender As Object, e As EventArgs) Handles btnBalances.Click
        btnAll.Checked = False
        btnOrders.Checked = False
        WriteXml("types", "3")
        iPageNum = 1
        blCustomerCache = False
        If IsForeignCurrencyRevaluation Then
            RefreshFormCustomer(txtSearch.Text)
        Else
            RefreshForm(txtSearch.Text)
        End If

    End Sub

    ''' <summary>
    ''' A selection change in the grid clears the checkbox mode and confirms the dialog by clicking
    ''' OK.
    ''' </summary>
    Private Sub _searchGrid2_SelectionChanged(sender As Object, e As EventArgs) Handles _pickercontrol.SelectionChanging
        ''to check box select validation
        blnCheckBoxSelect = False
        OK_Button.PerformClick()
    End Sub

    ''' <summary>
    ''' Reads the picked customers from the grid.
    ''' </summary>
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click

        ' With no focused row, the dialog result is set to Cancel and nothing is picked.
        If _pickercontrol.thisView.FocusedRowHandle < 0 Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Exit Sub
        End If

        ' And binds tighter than Or, so this reads as (grid multi-select with a data row focused
        ' and select-all off) or (checkbox mode and select-all off).
        If _pickercontrol.thisView.IsMultiSelect And _pickercontrol.thisView.GetFocusedRow.GetType Is GetType(DataRowView) And Not blnSelectAll Or (blnCheckBoxSelect And Not blnSelectAll) Then
            If blnCheckBoxSelect And Not blnSelectAll Then
                ' In checkbox mode, every row whose bitSelect is True is added, whatever the grid
                ' selection shows.
                For i As Integer = 0 To dt_Customer.Rows.Count - 1
                    If dt_Customer.Rows(i)("bitSelect") = True Then
                        listCustNamePicked.Add(dt_Customer.Rows(i)("strCustDesc"), dt_Customer.Rows(i)("strCustName"))
                    End If
                    ' Leaves on the last row, so the grid-selection loop below runs only when
                    ' checkbox mode is off.
                    If i = dt_Customer.Rows.Count - 1 Then
                        Exit Sub
                    End If
                Next
            End If
            ' Takes the grid's selected rows. Negative handles, which are not data rows, are
            ' skipped.
            For i As Integer = 0 To _pickercontrol.thisView.SelectedRowsCount - 1
                If Not blnCheckBoxSelect Then
                    If (_pickercontrol.thisView.GetSelectedRows)(i) >= 0 Then
                        listCustNamePicked.Add(_pickercontrol.thisView.GetDataRow(_pickercontrol.thisView.GetSelectedRows(i)).Field(Of String)("strCustDesc"), _pickercontrol.thisView.GetDataRow(_pickercontrol.thisView.GetSelectedRows(i)).Field(Of String)("strCustName"))
                    End If
                End If
            Next
            blnCheckBoxSelect = False
        ElseIf blnSelectAll Then

            ' Select-all takes every row of every page of the last query, loading each page in
            ' turn.
            Dim dtShownPage As DataTable = dt_Customer
            ' The page number and the table on show are saved here and restored after the loop, so
            ' the grid's page stays as it was.
            Dim intShownPage As Integer = iPageNum
            ' For example, 30 rows gives 3 passes, each refetching one page of 12 through
            ' GetCustomerRecordsCmdForeign.
            Dim intPages As Integer = Math.Ceiling(intRowCount / 12)
            For p As Integer = 1 To intPages
                iPageNum = p
                GetCustomerRecordsCmdForeign(txtSearch.Text)
                ' The same inactive filter as on screen is applied, so the pick matches what the
                ' pages show.
                Dim drPage As DataRow() = If(btnInactive.Visible, dt_Customer.Select(), dt_Customer.Select("bitInActive <> " & 1.ToString))
                For Each dr As DataRow In drPage
                    listCustNamePicked.Add(dr("strCustDesc"), dr("strCustName"))
                Next
            Next
            iPageNum = intShownPage
            dt_Customer = dtShownPage
        Else
            ' The single-pick path reads the focused row: strCustDesc goes to the name field and
            ' strCustName to the number field.
            strCustNamePicked = _pickercontrol.thisView.GetFocusedRowCellValue("strCustDesc")
            strCustNumberPicked = _pickercontrol.thisView.GetFocusedRowCellValue("strCustName")
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Opens a hidden customer form and clicks its New button. It then refreshes with the All
    ''' filter and searches for the customer just added. Errors are ignored and the form is always
    ''' closed.
    ''' </summary>
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        Dim frm As New frmCustomers
        Try

            frm.Hide()
            frm.btnNew.PerformClick()

            ' Clicking All also writes the filter setting and refetches. Otherwise the current All
            ' list is refetched directly.
            If btnAll.Checked = False Then
                btnAll.PerformClick()
            Else
                If IsForeignCurrencyRevaluation Then
                    RefreshFormCustomer(txtSearch.Text)
                Else
                    RefreshForm(txtSearch.Text)
                End If
            End If

            If Len(frm.CustomerNameAdded) > 0 Then
                DoSearch(frm.CustomerNameAdded, True)
            End If
        Catch

        Finally
            frm.Close()
        End Try

    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        ''Added for cycle
        iPageNum = 1
        ' Searches the current text from the first page.
        DoSearch(txtSearch.Text)
    End Sub

    ''' <summary>
    ''' Each keystroke restarts the timer and sets the debounce flag, so no search runs while typing
    ''' goes on.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        tmrCapture.Stop()
        blnIsFirstRun = True
        tmrCapture.Start()
    End Sub


    ''' <summary>
    ''' The first tick after the last keystroke only clears the flag. The second tick stops the
    ''' timer and searches from page 1, so a search waits for two quiet timer intervals.
    ''' </summary>
    Private Sub tmrCapture_Tick(sender As Object, e As EventArgs) Handles tmrCapture.Tick
        If Not blnIsFirstRun Then
            tmrCapture.Stop()

            ''For Last Page Search 
            iPageNum = 1

            DoSearch(txtSearch.Text)
        Else
            blnIsFirstRun = False
        End If
    End Sub

    ''' <summary>
    ''' A non-empty argument replaces the box text; when that changes the text, the debounce timer
    ''' also restarts. Any search text resets to page 1.
    ''' </summary>
    Private Sub DoSearch(Optional SearchText As String = "", Optional ExactMatch As Boolean = False)

        If SearchText <> "" Then
            txtSearch.Text = SearchText
        End If

        If Not String.IsNullOrEmpty(txtSearch.Text) Then
            iPageNum = 1
        End If
        blCustomerCache = False
        If IsForeignCurrencyRevaluation Then
            RefreshFormCustomer(txtSearch.Text)
        Else
            RefreshForm(txtSearch.Text)
        End If

        ' SetPaging runs on both paths, so the labels and buttons match the final intRowCount.
        SetPaging()

        ' After the fetch, the grid control is also given the text as a filter.
        _pickercontrol.grdControl_FilterChanged(txtSearch.Text)
    End Sub

    ''' <summary>
    ''' Opens the advanced search dialog. If an item is chosen, it switches to All and searches for
    ''' that item's text.
    ''' </summary>
    Private Sub btnAdvSearch_Click(sender As Object, e As EventArgs) Handles btnAdvSearch.Click
        If myAdvSearchForm Is Nothing Then
            myAdvSearchForm = New frmCustomerAdvSearch
        End If

        If myAdvSearchForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If myAdvSearchForm.lvwMaster.SelectedItems.Count = 0 Then
                Exit Sub
            End If

            If Not btnAll.Checked Then
                btnAll.PerformClick()
            End If
            iPageNum = 1
            DoSearch(myAdvSearchForm.lvwMaster.SelectedItems(0).Text, True)
        End If
    End Sub

    ''' <summary>
    ''' Refreshes only after loading and only when this option ends up checked.
    ''' </summary>
    Private Sub optSortName_Click(sender As Object, e As EventArgs) Handles optSortName.Click
        If blnFormLoading = False Then
            If optSortName.Checked = True Then
                If IsForeignCurrencyRevaluation Then
                    RefreshFormCustomer(txtSearch.Text)
                Else
                    RefreshForm(txtSearch.Text)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the name option, for sorting by number.
    ''' </summary>
    Private Sub optSortNumber_Click(sender As Object, e As EventArgs) Handles optSortNumber.Click
        If blnFormLoading = False Then
            If optSortNumber.Checked = True Then
                If IsForeignCurrencyRevaluation Then
                    RefreshFormCustomer(txtSearch.Text)
                Else
                    RefreshForm(txtSearch.Text)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the toggle as "1" or "0" under IsInActive and refetches from page 1. The cache
    ''' compares this toggle with the setting stored with each filter.
    ''' </summary>
    Private Sub btnInactive_Click(sender As Object, e As EventArgs) Handles btnInactive.Click
        WriteXml("IsInActive", IIf(btnInactive.Checked, "1", "0"))
        iPageNum = 1
        If IsForeignCurrencyRevaluation Then
            RefreshFormCustomer(txtSearch.Text)
        Else
            RefreshForm(txtSearch.Text)
        End If

    End Sub

    ''' <summary>
    ''' Fetches again once the form is shown, after the fetch made in Load.
    ''' </summary>
    Private Sub frmCustomerPickerNew_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        If IsForeignCurrencyRevaluation Then
            RefreshFormCustomer(txtSearch.Text)
        Else
            RefreshForm(txtSearch.Text)
        End If
    End Sub

    ''' <summary>
    ''' In revaluation mode, toggles select-all. It sets the focused row's bitSelect, then sets or
    ''' clears bitSelect on every row of the page on show and matches the grid selection to it.
    ''' </summary>
    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click
        If IsForeignCurrencyRevaluation Then
            _pickercontrol.Focus()
            _pickercontrol.Update()
            ' Uses the focused row's data source index, which points to the row inside the bound
            ' table rather than its place in the grid.
            Dim Row As Integer = _pickercontrol.thisView.GetFocusedDataSourceRowIndex()
            If Row > -1 Then
                If blnSelectAll Then
                    _pickercontrol.thisView.GetRow(Row)("bitSelect") = False
                Else
                    _pickercontrol.thisView.GetRow(Row)("bitSelect") = True
                End If
                ' Turning select-all off clears bitSelect and the grid selection, rebinds, updates
                ' paging and returns without the select code below.
                If blnSelectAll Then
                    blnSelectAll = False
                    btnSelectAll.Checked = False
                    _pickercontrol.thisView.OptionsSelection.MultiSelect = False

                    If dt_Customer IsNot Nothing AndAlso dt_Customer.Rows.Count > 0 Then
                        For j As Int32 = 0 To dt_Customer.Rows.Count - 1
                            dt_Customer.Rows(j)("bitSelect") = False
                        Next
                        For j As Int32 = 0 To _pickercontrol.thisView.RowCount - 1
                            _pickercontrol.thisView.UnselectRow(j)
                        Next
                    End If
                    SetPickerControl()
                    SetPaging()
                    Exit Sub
                Else
                    blnSelectAll = True
                    btnSelectAll.Checked = True
                End If
                IsMultiSelect = True
                _pickercontrol.thisView.OptionsBehavior.AutoSelectAllInEditor = True
                _pickercontrol.thisView.OptionsSelection.MultiSelect = True
                _pickercontrol.thisView.OptionsSelection.MultiSelectMode = GridMultiSelectMode.RowSelect
                If _pickercontrol.thisView IsNot Nothing Then
                    If _pickercontrol.thisView.RowCount > 0 Then
                        ' Turning it on marks every row of dt_Customer and selects them in the
                        ' grid. Rebinding afterwards shows the checkboxes as ticked.
                        For i As Integer = 0 To dt_Customer.Rows.Count - 1
                            dt_Customer.Rows(i)("bitSelect") = True
                        Next
                        For i As Integer = 0 To dt_Customer.Rows.Count - 1
                            _pickercontrol.thisView.SelectRow(i)
                            Me._pickercontrol.thisView.IsRowSelected(i)
                            _pickercontrol.thisView.Focus()
                        Next
                    End If
                End If
                SetPickerControl()
                SetPaging()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the document-number customer search. If it was not cancelled (vbCancel and
    ''' DialogResult.Cancel are both 2), it switches to All and searches for the chosen customer.
    ''' </summary>
    Private Sub btnDocSearch_Click(sender As Object, e As EventArgs) Handles btnDocSearch.Click
        Dim docWin As New winDocumentNoWiseCustomerSearch
        docWin.ShowDialog()
        Dim strCustName As String
        If Not docWin.DialogResult = vbCancel Then
            If docWin.gridCustomers.SelectedItems.Count = 0 Then
                Exit Sub
            End If
            If Not btnAll.Checked Then
                btnAll.PerformClick()
            End If
            ' The selected item is cast to Customer, and its strCustName becomes the search text.
            strCustName = CType(docWin.gridCustomers.SelectedItem, Customer).strCustName
            iPageNum = 1
            DoSearch(strCustName, True)
        End If
    End Sub

    Private Sub _pickercontrol_Validated(sender As Object, e As EventArgs) Handles _pickercontrol.Validated
        ' Runs only in revaluation mode, where the bound table has a bitSelect column.
        If _isForeignCurrencyRevaluation Then
            Try
                For i As Int32 = 0 To _pickercontrol.thisView.RowCount - 1
                    ' Copies checkbox edits from the grid back into dt_Customer through the row's
                    ' data source index, so sorting or filtering the grid keeps each edit on its own
                    ' customer. Any failure is ignored.
                    Dim intDataIndex As Integer = _pickercontrol.thisView.GetDataSourceRowIndex(i)
                    If (dt_Customer.Rows(intDataIndex)("bitSelect") <> _pickercontrol.thisView.GetRow(i)("bitSelect")) Then
                        dt_Customer.Rows(intDataIndex)("bitSelect") = _pickercontrol.thisView.GetRow(i)("bitSelect")
                    End If
                Next
            Catch
            End Try
        End If
    End Sub


End Class
End Namespace
