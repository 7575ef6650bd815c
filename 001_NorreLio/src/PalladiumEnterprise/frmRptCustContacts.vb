' A dialog that lets the user choose customers (all, hand-picked, or matched by search text) and
' optionally one job title, then lists those customers' contacts in an arContacts report shown in
' frmCrystalViewer. RefreshForm loads the customer list view and job title combo over the shared
' connection cn, and reruns whenever a filter control changes. btnOK_Click validates the choices,
' turns the selection into a parameterised IN list, and copies the contact rows into a dsContacts
' dataset. That dataset feeds both the displayed report and a second report instance,
' aReportExport, built by LoadReportToExport. reportPageCount is shared by LoadReportToExport,
' which resets it, and RemovePageHeader, which counts pages during that second report's run.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports NorreLio.Palladium.Common.Settings
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCustContacts

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub
    #Region "Load/Refresh"
    ''' <summary>
    ''' Counts PageStart events of aReportExport. LoadReportToExport resets it to zero before each
    ''' run, so RemovePageHeader treats the first page of each run as page 1.
    ''' </summary>
    Dim reportPageCount As Integer = 0

    Private Sub frmRptCustContacts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The captions are built from PL_NameCustomer, so the dialog uses whatever term the
        ' setting holds for a customer.
        optAll.Text = "All " & PL_NameCustomer & "s"
        optSelected.Text = "Selected " & PL_NameCustomer & "s"
        GroupBox3.Text = "Filter " & PL_NameCustomer & "s"

        'Load in SQL the customers needed.
        RefreshForm()

        ' Fonts are resized only when horizontal DPI is strictly between 100 and 125. For example
        ' 120 (125% scaling) qualifies, while 96 and 144 do not.
        Dim ScreenDpix As Integer
        Using g As System.Drawing.Graphics = Me.CreateGraphics()
            Dim dpix As Integer = CType(g.DpiX, Integer)
            Dim dpiy As Integer = CType(g.DpiY, Integer)
            ScreenDpix = dpix

        End Using
        If ScreenDpix > 100 And ScreenDpix < 125 Then
            'FontResize Code bit
            Dim excludeList = New List(Of String)()
            Dim fr As New FontResize
            fr.ChangeFontSize(Me, excludeList)
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the customer list and the job title combo from the database. It opens cn if needed
    ''' and the Finally closes it again, so every refresh leaves the connection closed. Any failure
    ''' shows the error and closes the whole form.
    ''' </summary>
    Private Sub RefreshForm()
        'Load in SQL the customers needed.
        Try
            lvCustomers.BeginUpdate()

            lvCustomers.Items.Clear()

            'Open DB
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim cmdRefreshlvCustomers As SqlCommand = New SqlCommand()
            cmdRefreshlvCustomers.CommandTimeout = PL_ReportTimeout

            ' Search text is applied only when optSearch is checked and the text is longer than 2
            ' characters. For example "ab" still lists every customer, while "abc" filters on
            ' %abc% in name or description. Inactive customers appear only when chkInactive is
            ' checked.
            If optSearch.Checked Then
                If Len(txtSearch.Text) > 2 Then
                    If chkInactive.Checked Then
                        cmdRefreshlvCustomers.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
                    Else
                        cmdRefreshlvCustomers.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy) AND (bitInactive = 0)"
                    End If

                    ' The text is wrapped in % for a contains-match; any % or _ the user types
                    ' also act as LIKE wildcards.
                    cmdRefreshlvCustomers.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                Else
                    If chkInactive.Checked Then
                        cmdRefreshlvCustomers.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers"
                    Else
                        cmdRefreshlvCustomers.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE (bitInactive = 0)"
                    End If

                End If
            Else
                If chkInactive.Checked Then
                    cmdRefreshlvCustomers.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers"
                Else
                    cmdRefreshlvCustomers.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE (bitInactive = 0)"
                End If

            End If

            ' Outside blnBPToolsMode, a customer is listed only if its category has no rows in
            ' tblCustomerCatSec, or has a row naming the current user. The IIf joins this clause
            ' with AND or WHERE depending on whether the query already has a WHERE.
            If Not MainForm.blnBPToolsMode Then
                'Enforce category security
                cmdRefreshlvCustomers.CommandText &= IIf(cmdRefreshlvCustomers.CommandText.Contains(" WHERE "), " AND", " WHERE") & " strCustCategory IN " _
                                            & "(SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory " _
                                            & "WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 " _
                                            & "OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 " _
                                            & "AND tblCustomerCatSec.strUserName = @SQUserName))"
                cmdRefreshlvCustomers.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)


            End If

            ' ORDER BY is appended after any security clause so it stays at the end of the
            ' statement.
            cmdRefreshlvCustomers.CommandText &= " ORDER BY strCustName"

            cmdRefreshlvCustomers.Connection = cn

            ' CType to String throws on a NULL name or description, which sends control to the
            ' Catch and closes the form.
            Using Reader As SqlDataReader = cmdRefreshlvCustomers.ExecuteReader
                Do While Reader.Read = True
                    Dim li As New ListViewItem(CType(Reader(0), String)) 'Create a new item with the customer name as text
                    li.SubItems.Add(CType(Reader(1), String)) 'add the customer description

                    'Add the item to the ListView
                    lvCustomers.Items.Add(li)
                Loop
                Reader.Close()
            End Using

            lvCustomers.EndUpdate()
            'Populate cbJobTitle
            cbJobTitle.BeginUpdate()
            cbJobTitle.Items.Clear()

            'SQL connection code
            Dim cmdJobTitles As New SqlClient.SqlCommand("SELECT strJobTitle FROM tblJobTitles ORDER BY strJobTitle", cn)
            cmdJobTitles.CommandTimeout = PL_ReportTimeout

            'Run SQL instruction
            Using readerJobTitles As SqlClient.SqlDataReader = cmdJobTitles.ExecuteReader
                Do While readerJobTitles.Read = True
                    cbJobTitle.Items.Add(CType(readerJobTitles(0), String))
                Loop
            End Using

            cbJobTitle.EndUpdate()

        Catch ex As Exception
            ' Load errors close the form with DialogResult OK, not Cancel.
            ErrorDialog.Show(ex, Me, False)
            DialogResult = DialogResult.OK
            Close()
        Finally
            Try
                ' The ConnectionState value converts to Boolean, so any nonzero state counts as
                ' true and Closed (0) skips the Close. Errors while closing are swallowed.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

    End Sub
    #End Region
    #Region "Control Signals"
    ''' <summary>
    ''' With optAll the list is disabled because every loaded customer is used; the list is reloaded
    ''' so "all" means the current filter result.
    ''' </summary>
    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked Then
            lvCustomers.Enabled = False
            RefreshForm()
        Else
            lvCustomers.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked Then
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' The search box is editable only while optSearch is checked.
    ''' </summary>
    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        txtSearch.Enabled = optSearch.Checked

        If optSearch.Checked Then
            RefreshForm()
        End If

    End Sub

    ''' <summary>
    ''' Every keystroke runs a fresh database query.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' btnOK_Click decides whether to filter by job title from cbJobTitle.Enabled, which this
    ''' handler toggles.
    ''' </summary>
    Private Sub optAllJobTitles_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllJobTitles.CheckedChanged
        If optAllJobTitles.Checked Then
            cbJobTitle.Enabled = False
        Else
            cbJobTitle.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Validates, loads contacts, fills both report instances, then shows the viewer modally.
    ''' Validation or load errors show a dialog and leave this form open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' At least one selected customer is required unless optAll is checked; a job title is
            ' required unless optAllJobTitles is checked.
            If lvCustomers.SelectedItems.Count = 0 And optAll.Checked = False Then
                Throw New InvalidUserOperationException("Please select at least one customer.")
            End If

            If cbJobTitle.Text = "" And optAllJobTitles.Checked = False Then
                Throw New InvalidUserOperationException("Please select a a job title.")
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try

        Dim frmViewer As New frmCrystalViewer
        Dim rptPurchOrders As New arContacts


        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim lngJobTitleID As Long = 0

            ' If the typed title has no match in tblJobTitles, lngJobTitleID stays 0 and the
            ' contacts query filters on intJobTitle = 0.
            If cbJobTitle.Enabled = True Then
                Dim cmdSQJobTitleID As New SqlClient.SqlCommand("SELECT lngID FROM tblJobTitles WHERE strJobTitle = @SQstrJobTitle", cn)
                cmdSQJobTitleID.CommandTimeout = PL_ReportTimeout
                cmdSQJobTitleID.Parameters.AddWithValue("@SQstrJobTitle", Trim(cbJobTitle.Text))

                'Run SQL instruction
                Using readersqJobTitleID As SqlDataReader = cmdSQJobTitleID.ExecuteReader
                    If readersqJobTitleID.HasRows = True Then
                        readersqJobTitleID.Read()
                        lngJobTitleID = CType(readersqJobTitleID(0), Long)
                    End If
                End Using

            End If

            Dim dsContacts As New dsContacts

            Dim cmdSQContacts As New SqlClient.SqlCommand
            cmdSQContacts.CommandTimeout = PL_ReportTimeout
            cmdSQContacts.Connection = cn

            Dim strCusts As String = ""
            ' Parameter names use the list index, so selecting items 0 and 3 gives "@Cust0,@Cust3"
            ' with their names as values. With optAll every loaded item gets a parameter, and SQL
            ' Server rejects a command with more than 2100 parameters.
            For i = 0 To lvCustomers.Items.Count - 1
                If optAll.Checked = False Then
                    If lvCustomers.Items(i).Selected Then
                        If strCusts <> "" Then strCusts = strCusts & ","
                        strCusts = strCusts & "@Cust" & i.ToString("0")
                        cmdSQContacts.Parameters.AddWithValue("@Cust" & i.ToString("0"), lvCustomers.Items(i).Text)
                    End If
                Else
                    If strCusts <> "" Then strCusts = strCusts & ","
                    strCusts = strCusts & "@Cust" & i.ToString("0")
                    cmdSQContacts.Parameters.AddWithValue("@Cust" & i.ToString("0"), lvCustomers.Items(i).Text)
                End If
            Next
            If cbJobTitle.Enabled = True Then
                ' vbTab separates the joined fragments so words do not run together. The INNER
                ' JOINs drop contacts without a matching customer or job title row.
                cmdSQContacts.CommandText = "SELECT cc.strName, c.strCustName, c.strCustDesc, jt.strJobTitle, cc.strEmail, cc.strTel, cc.strFax, cc.strCell, cc.strStreet1, cc.strStreet2, cc.strCity, cc.strProvince, cc.strPostal, cc.imgPicture FROM tblCustomerContacts cc INNER JOIN" & vbTab & _
                "tblCustomers c ON c.strCustName = cc.strCustName INNER JOIN" & vbTab & _
                "tblJobTitles jt ON cc.intJobTitle = jt.lngID WHERE cc.strCustName IN (" & strCusts & ") AND cc.intJobTitle = @SQintJobTitle"
                cmdSQContacts.Parameters.AddWithValue("@SQintJobTitle", lngJobTitleID)
            Else
                cmdSQContacts.CommandText = "SELECT cc.strName, c.strCustName, c.strCustDesc, jt.strJobTitle, cc.strEmail, cc.strTel, cc.strFax, cc.strCell, cc.strStreet1, cc.strStreet2, cc.strCity, cc.strProvince, cc.strPostal, cc.imgPicture FROM tblCustomerContacts cc INNER JOIN" & vbTab & _
                "tblCustomers c ON c.strCustName = cc.strCustName INNER JOIN" & vbTab & _
                "tblJobTitles jt ON cc.intJobTitle = jt.lngID WHERE cc.strCustName IN (" & strCusts & ")"

            End If

            'Run SQL instruction
            Using readersqContacts As SqlDataReader = cmdSQContacts.ExecuteReader
                ' Columns are read by position into tblContacts, where the customer fields are
                ' named strCustVendName and strCustVendDescription. The String casts throw on NULL
                ' values; only imgPicture is checked for NULL and left unset.
                Do While readersqContacts.Read = True
                    Dim dr As DataRow
                    dr = dsContacts.Tables("tblContacts").NewRow()
                    dr("strName") = CType(readersqContacts(0), String)
                    dr("strCustVendName") = CType(readersqContacts(1), String)
                    dr("strCustVendDescription") = CType(readersqContacts(2), String)

                    dr("strJobTitle") = CType(readersqContacts(3), String)
                    dr("strEmail") = CType(readersqContacts(4), String)

                    dr("strTel") = CType(readersqContacts(5), String)
                    dr("strFax") = CType(readersqContacts(6), String)
                    dr("strCell") = CType(readersqContacts(7), String)

                    'Address
                    dr("strStreet1") = CType(readersqContacts(8), String)
                    dr("strStreet2") = CType(readersqContacts(9), String)
                    dr("strCity") = CType(readersqContacts(10), String)
                    dr("strProvince") = CType(readersqContacts(11), String)
                    dr("strPostal") = CType(readersqContacts(12), String)

                    If readersqContacts.IsDBNull(13) = False Then
                        dr("imgPicture") = CType(readersqContacts(13), Byte())
                    End If


                    dsContacts.Tables("tblContacts").Rows.Add(dr)
                Loop
            End Using
            ' An empty result raises NoDataFoundException, so the viewer is never shown.
            If dsContacts.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The export copy is built and run from the same dataset before the displayed report
            ' is filled.
            LoadReportToExport(dsContacts)
            rptPurchOrders.DsContacts1.Merge(dsContacts)
            rptPurchOrders.CoName.Value = PL_CurrentCompanyName

            ' The checkbox state reaches the report as the text "True" or "False".
            rptPurchOrders.PrintPicture.Value = CStr(chkPrintPicture.Checked)
            rptPurchOrders.ReportFooter.Value = PL_ReportFooter

            frmViewer.strReportFilterName = "Contacts List"
            'pass UserControl to UserControl property of Form for Crystal objects
            frmViewer.objUserControl = Me
            frmViewer.Viewer1.LoadDocument(rptPurchOrders)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

        ' ShowDialog blocks until the viewer closes; after that the report reference is dropped,
        ' the viewer control is disposed, and a collection is forced. Any cleanup errors are
        ' ignored.
        frmViewer.ShowDialog(Me)
        Try
            If Not rptPurchOrders Is Nothing Then
                rptPurchOrders = Nothing
                'clean up
            End If
            frmViewer.Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
        DialogResult = DialogResult.OK
        Close()

    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub
#End Region
#Region "Export to Excel"
    ''' <summary>
    ''' Replaced on every call to LoadReportToExport, so it holds the report from the most recent OK
    ''' click.
    ''' </summary>
    Public aReportExport As arContacts
    ''' <summary>
    ''' Fills a new arContacts with the same data and values as the displayed report, turns off
    ''' wrapping on its text boxes and labels, then runs it synchronously with RemovePageHeader
    ''' handling each page start.
    ''' </summary>
    Sub LoadReportToExport(ByVal dataSet As DataSet)

        reportPageCount = 0

        aReportExport = New arContacts

        aReportExport.DsContacts1.Merge(dataSet)

        aReportExport.CoName.Value = PL_CurrentCompanyName

        aReportExport.PrintPicture.Value = CStr(chkPrintPicture.Checked)
        aReportExport.ReportFooter.Value = PL_ReportFooter

        'Set the wrap mode of the report fields before exporting to Excel.
        Dim reporttextbox As New TextBox
        Dim reportlabel As New Label

        ' Controls are matched by their exact type name, so only types named TextBox or Label are
        ' changed. The implicit cast from the section control relies on Option Strict being off.
        For i = 0 To aReportExport.Sections.Count - 1

            For ii = 0 To aReportExport.Sections(i).Controls.Count - 1
                Select Case aReportExport.Sections(i).Controls(ii).GetType.Name
                    Case "TextBox"
                        reporttextbox = aReportExport.Sections(i).Controls(ii)
                        reporttextbox.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap

                    Case "Label"
                        reportlabel = aReportExport.Sections(i).Controls(ii)
                        reportlabel.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap

                End Select

            Next
        Next

        ' The handler is attached before Run so that the first page is counted too.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub
    ''' <summary>
    ''' Hides Section2 from the second page on, and hides Section5 plus ReportInfo1 inside Section2
    ''' on every page. Sections and controls are looked up by name on the sender cast to arContacts.
    ''' </summary>
    Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        'Count up the page number
        reportPageCount += 1

        If reportPageCount > 1 Then
            'Hide the page header on any page except page 1.
            TryCast(sender, arContacts).Sections("Section2").Visible = False
        End If
        TryCast(sender, arContacts).Sections("Section5").Visible = False
        TryCast(sender, arContacts).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

    ''' <summary>
    ''' Double-clicking a customer runs the same path as pressing OK, but only while the button is
    ''' enabled.
    ''' </summary>
    Private Sub Grid_Doubleclick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvCustomers.DoubleClick
        If btnOK.Enabled = True Then btnOK_Click(sender, e)
    End Sub

#End Region


End Class
End Namespace
