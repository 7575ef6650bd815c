Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise.PalladiumCASSBAS
Imports Palladium.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Start"

    ''' <summary>
    ''' Runs the start in the order the splash reports it: product registration, the server, the
    ''' company (the last one used), the login and the user's session (the licensed seats), then
    ''' SwitchComapny opens the company, checks the evaluation limit and the user again, lists the
    ''' other companies and shows the landing page. A failure shows the error and leaves this
    ''' window as it is.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The user's application-data folders the program's forms and error log write into.
        For Each strFolder As String In {"Palladium", IO.Path.Combine("Palladium", "XML"), "Obberen"}
            IO.Directory.CreateDirectory(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), strFolder))
        Next
        mSystemVariables.MainForm = Me
        Me.Text = Application.ProductName
        mThreadB.StartThreadB()
        Try
            ' Without an install key the user chooses: evaluation (Abort), registration or
            ' activation, by phone (Ignore) or exit. Registration stores the licence where clProdSet
            ' reads it; until then the program runs as the evaluation.
            If Len(mSysVariables.PL_InstallKey) = 0 Then
                Select Case New frmSplashNotReg().ShowDialog(mySplForm)
                    Case Windows.Forms.DialogResult.Abort
                    Case Windows.Forms.DialogResult.Cancel
                        End
                    Case Else
                        Dim frmTel As New frmSplashTel
                        frmTel.txtMachineName.Text = System.Environment.MachineName
                        If frmTel.ShowDialog(mySplForm) <> Windows.Forms.DialogResult.OK Then End
                End Select
            End If

            mySplForm.lblWaitText.Text = "Connecting to Server..."
            Application.DoEvents()
            Dim acon As New clServerSet(clServerSet.PalladiumApplication.Palladium)
            Do Until ServerAvailable(acon)
                If New frmServerRegs().ShowDialog(mySplForm) <> Windows.Forms.DialogResult.OK Then End
                acon = New clServerSet(clServerSet.PalladiumApplication.Palladium)
            Loop
            mSysVariables.PL_VPNModeOn = acon.ActiveServer.VPNMode
            btnVPNRefresh.Visible = acon.ActiveServer.VPNMode
            Select Case LCase(acon.ActiveServer.ServerLocation)
                Case "127.0.0.1", "localhost", ".", "(local)", LCase(System.Environment.MachineName)
                    blnSQLServerRunningLocally = True
            End Select

            ' The last company used; when the server no longer holds it, the first one it holds.
            ' A server without any company gets the sample company.
            mySplForm.lblWaitText.Text = "Opening Company..."
            Application.DoEvents()
            Dim aoptions As New clGlobalSet(clGlobalSet.PalladiumApplication.Palladium)
            Dim strCompany As String = aoptions.LastUsedDatabase
            Dim lstCompanies As List(Of String) = GetCompanies(acon)
            If Not lstCompanies.Contains(strCompany, StringComparer.OrdinalIgnoreCase) Then
                If lstCompanies.Count > 0 Then
                    strCompany = lstCompanies(0)
                Else
                    If MessageBox.Show("No company was found on " & acon.ActiveServer.ServerLocation & ". Would you like to install the Sample Company?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then End
                    strCompany = "Sample"
                    CreateCompanyDatabase(acon, strCompany)
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Try
                        Dim oCASSBAS As New CASSBAS(cn, "CreateDB")
                        oCASSBAS.RunScript()
                    Finally
                        cn.Close()
                    End Try
                    If Not SetupSampleDB() Then End
                End If
            End If
            ' The services (the session list CreateUserSession may make among them) read the company
            ' being signed into from here until SwitchComapny sets it again.
            mSysVariables.PL_CurrentConnectionString = CompanyConnectionString(acon, "paldb" & strCompany)
            cn = New SqlConnection(mSysVariables.PL_CurrentConnectionString)

            If Not LogIn() Then End
            CreateUserSession(mSystemVariables.PL_oCurrentUser.UserName)
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat

            ' SwitchComapny refuses to switch while other windows are open, the splash among them
            ' (frmMain_Shown allows for a splash already closed). It ends by showing the landing
            ' page, which it finds here.
            mySplForm.Close()
            Try
                InitilizeWPFLandingPage()
                frmWPFLandingPage.MachineName = System.Environment.MachineName
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try
            SwitchComapny(strCompany)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

        Try
            ' The idle filter times the session out after the password policy's interval.
            Dim oPolicy = GetPasswordPolicy()
            If oPolicy IsNot Nothing AndAlso oPolicy.SessionTimeOutInterval > 0 Then
                mmf = New MyMessageFilter(TimeSpan.FromMinutes(oPolicy.SessionTimeOutInterval))
                Application.AddMessageFilter(mmf)
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>True when the active server answers on master with its saved login.</summary>
    Private Function ServerAvailable(ByVal acon As clServerSet) As Boolean
        Try
            Using cnMaster As New SqlConnection(CompanyConnectionString(acon, "Master"))
                cnMaster.Open()
            End Using
            Return True
        Catch ex As Exception
            ErrorDialog.Show(ex, mySplForm, False)
            Return False
        End Try
    End Function

    Private Shared Function CompanyConnectionString(ByVal acon As clServerSet, ByVal strDatabase As String) As String
        Return "Application Name=Palladium;Database=" & strDatabase & ";Server=" & acon.ActiveServer.ServerLocation & acon.ActiveServer.PortString & ";User ID=" & acon.ActiveServer.UserName & ";Password=" & acon.ActiveServer.Password & ";Connection Timeout=90;"
    End Function

    ''' <summary>The companies on the server: its paldb databases, without the prefix.</summary>
    Private Shared Function GetCompanies(ByVal acon As clServerSet) As List(Of String)
        Dim lstCompanies As New List(Of String)
        Using cnMaster As New SqlConnection(CompanyConnectionString(acon, "Master"))
            cnMaster.Open()
            Dim cmd As New SqlCommand("SELECT [name] FROM master.sys.databases WHERE [name] LIKE 'paldb%' AND HAS_DBACCESS([name]) = 1 ORDER BY [name]", cnMaster)
            Using rdr As SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    lstCompanies.Add(Mid(CStr(rdr(0)), Len("paldb") + 1))
                End While
            End Using
        End Using
        Return lstCompanies
    End Function

    ''' <summary>Creates the empty database of a new company and points cn at it.</summary>
    Friend Sub CreateCompanyDatabase(ByVal acon As clServerSet, ByVal strCompany As String)
        Using cnMaster As New SqlConnection(CompanyConnectionString(acon, "Master"))
            cnMaster.Open()
            Dim cmd As New SqlCommand("DECLARE @Sql NVARCHAR(MAX) = N'CREATE DATABASE ' + QUOTENAME(@DBName); EXEC sp_executesql @Sql", cnMaster)
            cmd.Parameters.AddWithValue("@DBName", "paldb" & strCompany)
            cmd.ExecuteNonQuery()
        End Using
        cn = New SqlConnection(CompanyConnectionString(acon, "paldb" & strCompany))
    End Sub

    ''' <summary>
    ''' Logs the user in on cn: frmSplashUsers lists the company's users; the password must match
    ''' the stored hash (clUserShort). A locked-out user is refused; the fifth wrong password locks
    ''' the account and ends the program. False when the user cancels.
    ''' </summary>
    Private Function LogIn() As Boolean
        Dim frmLogin As New frmSplashUsers
        If cn.State <> ConnectionState.Open Then cn.Open()
        Try
            Dim cmd As New SqlCommand("SELECT strUserName, strName, blnIsLockedOut, dteLastLogin FROM tblUsers ORDER BY strUserName", cn)
            Using rdr As SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    Dim item As ListViewItem = frmLogin.lvwUsers.Items.Add(CStr(rdr("strUserName")), 0)
                    item.SubItems.Add(If(IsDBNull(rdr("strName")), "", CStr(rdr("strName"))))
                    item.SubItems.Add(If(Not IsDBNull(rdr("blnIsLockedOut")) AndAlso CBool(rdr("blnIsLockedOut")), "Locked Out", "Active"))
                    item.SubItems.Add(If(IsDBNull(rdr("dteLastLogin")), "", CStr(rdr("dteLastLogin"))))
                End While
            End Using
        Finally
            cn.Close()
        End Try

        Dim intAttempts As Integer = 0
        Do
            If frmLogin.ShowDialog(mySplForm) <> Windows.Forms.DialogResult.OK Then Return False
            Dim strUserName As String = frmLogin.lvwUsers.SelectedItems(0).Text
            Dim cac As New clUserShort(strUserName)
            If cac.Count > 0 AndAlso cac(0).TestPasswordMatches(frmLogin.txtPassword.Text) Then
                Dim cuser As New clUsers
                If cuser.Item(strUserName).IsLockedOut Then
                    MessageBox.Show("This user account is locked out. Please contact your administrator.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
                mSystemVariables.PL_oCurrentUser = cuser.Item(strUserName)
                Return True
            End If
            intAttempts += 1
            If intAttempts < 5 Then
                MessageBox.Show("Password entered is incorrect.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                frmLogin.txtPassword.Text = ""
            Else
                Dim cuser As New clUsers
                cuser.LockoutUser(cuser.Item(strUserName))
                MessageBox.Show("You have exceeded the maximum login attempts. The application will now exit.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            End If
        Loop
    End Function

    ''' <summary>
    ''' Loads the company's name and financial year from tblCompany on cn, as clGLEntry.CheckFinancialYears
    ''' reads the year, and sets the session date as the year end sets it: today when it lies between the
    ''' earliest allowed date and the year end, the earliest allowed date when today is before it,
    ''' else the year end. With no row the held dates stay. A closed cn is opened and closed again.
    ''' </summary>
    Friend Shared Sub LoadSessionDates()
        Dim blnOpened As Boolean = cn.State <> ConnectionState.Open
        If blnOpened Then cn.Open()
        Try
            Using dr As SqlDataReader = New SqlCommand("SELECT dteEarliestTran, dteYearEnds, dteYearStarts, dteLYStarted, dteLYEnded, strName FROM tblCompany", cn).ExecuteReader()
                If Not dr.Read() Then Exit Sub
                mSysVariables.dteEarliestAllowed = CDate(dr(0))
                mSysVariables.dteCurrentYearEnds = CDate(dr(1))
                mSysVariables.dteCurrentYearBegan = CDate(dr(2))
                mSysVariables.dteLYStarted = CDate(dr(3))
                mSysVariables.dteLYEnded = CDate(dr(4))
                mSysVariables.PL_CurrentCompanyName = dr(5).ToString()
            End Using
            If Date.Today < mSysVariables.dteEarliestAllowed.Date Then
                mSysVariables.dteSessionDate = mSysVariables.dteEarliestAllowed
            ElseIf Date.Today <= mSysVariables.dteCurrentYearEnds.Date Then
                mSysVariables.dteSessionDate = Date.Today
            Else
                mSysVariables.dteSessionDate = mSysVariables.dteCurrentYearEnds
            End If
        Finally
            If blnOpened Then cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The company database must be one the server lists and the login may use; otherwise the
    ''' switch goes back to the company open before.
    ''' </summary>
    Private Function CheckDatabaseVersion(ByVal strConnection As String) As Boolean
        Using cnMaster As New SqlConnection(strConnection)
            cnMaster.Open()
            Dim cmd As New SqlCommand("SELECT COUNT(*) FROM master.sys.databases WHERE [name] = @DBName AND HAS_DBACCESS([name]) = 1", cnMaster)
            cmd.Parameters.AddWithValue("@DBName", cn.Database)
            If CInt(cmd.ExecuteScalar) = 0 Then
                MessageBox.Show("The company database " & cn.Database & " cannot be opened on this server.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        End Using
        Return True
    End Function

#End Region

#Region "Toolbar"

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        HideWPFLandingPage(sender)
        blnNewCompanyViaMain = True
        Dim cnBefore As SqlConnection = cn
        SetupNewCompany(False)
        ' frmCompanyNew points cn at the new company's database when it creates it.
        If cn IsNot cnBefore Then
            strNewCompanyName = Mid(cn.Database, Len("paldb") + 1)
            SwitchComapny(strNewCompanyName)
        End If
    End Sub

    ''' <summary>Offers the other companies of the user (LoadCompanies' list); picking one switches to it.</summary>
    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        HideWPFLandingPage(sender)
        Try
            LoadCompanies()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try
        If tsddCompany.DropDownItems.Count > 0 Then tsddCompany.ShowDropDown()
    End Sub

    Private Sub tsddCompany_DropDownItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles tsddCompany.DropDownItemClicked
        SwitchComapny(e.ClickedItem.Text)
    End Sub

    ''' <summary>Copies the open company to a new company through a backup.</summary>
    Private Sub btnSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveAs.Click
        HideWPFLandingPage(sender)
        Dim strCompany As String = InputBox("New company name:", Application.ProductName)
        If Len(strCompany) = 0 Then Exit Sub
        Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), cn.Database & ".bak")
        If RunOnMaster("DECLARE @Sql NVARCHAR(MAX) = N'BACKUP DATABASE ' + QUOTENAME(@DBName) + N' TO DISK = @File WITH INIT'; EXEC sp_executesql @Sql, N'@File NVARCHAR(4000)', @File = @File", cn.Database, strFile) Then
            If RunOnMaster("DECLARE @Sql NVARCHAR(MAX) = N'RESTORE DATABASE ' + QUOTENAME(@DBName) + N' FROM DISK = @File'; EXEC sp_executesql @Sql, N'@File NVARCHAR(4000)', @File = @File", "paldb" & strCompany, strFile) Then LoadCompanies()
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        HideWPFLandingPage(sender)
        If tsddCompany.DropDownItems.Count = 0 Then
            MessageBox.Show("The open company cannot be deleted while no other company can be opened in its place.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim strDatabase As String = cn.Database
        If MessageBox.Show("Are you sure you want to delete the company " & tslCoName.Text & " (" & Mid(strDatabase, Len("paldb") + 1) & ")? This cannot be undone.", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        SwitchComapny(tsddCompany.DropDownItems(0).Text)
        If cn.Database = strDatabase Then Exit Sub
        If RunOnMaster("DECLARE @Sql NVARCHAR(MAX) = N'DROP DATABASE ' + QUOTENAME(@DBName); EXEC sp_executesql @Sql", strDatabase, Nothing) Then LoadCompanies()
    End Sub

    Private Sub btnBackup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBackup.Click
        HideWPFLandingPage(sender)
        Using dlg As New SaveFileDialog With {.Filter = "Backup Files (*.bak)|*.bak", .FileName = cn.Database & ".bak"}
            If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            RunOnMaster("DECLARE @Sql NVARCHAR(MAX) = N'BACKUP DATABASE ' + QUOTENAME(@DBName) + N' TO DISK = @File WITH INIT'; EXEC sp_executesql @Sql, N'@File NVARCHAR(4000)', @File = @File", cn.Database, dlg.FileName)
        End Using
    End Sub

    ''' <summary>Restores a backup over the open company.</summary>
    Private Sub btnRestore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        HideWPFLandingPage(sender)
        Using dlg As New OpenFileDialog With {.Filter = "Backup Files (*.bak)|*.bak"}
            If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            Dim strCompany As String = Mid(cn.Database, Len("paldb") + 1)
            CloseAllForms()
            If RunOnMaster("DECLARE @Sql NVARCHAR(MAX) = N'RESTORE DATABASE ' + QUOTENAME(@DBName) + N' FROM DISK = @File WITH REPLACE'; EXEC sp_executesql @Sql, N'@File NVARCHAR(4000)', @File = @File", cn.Database, dlg.FileName) Then SwitchComapny(strCompany)
        End Using
    End Sub

    ''' <summary>Restores a backup as a new company.</summary>
    Private Sub btnRestoreAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRestoreAs.Click
        HideWPFLandingPage(sender)
        Using dlg As New OpenFileDialog With {.Filter = "Backup Files (*.bak)|*.bak"}
            If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            Dim strCompany As String = InputBox("New company name:", Application.ProductName)
            If Len(strCompany) = 0 Then Exit Sub
            If RunOnMaster("DECLARE @Sql NVARCHAR(MAX) = N'RESTORE DATABASE ' + QUOTENAME(@DBName) + N' FROM DISK = @File'; EXEC sp_executesql @Sql, N'@File NVARCHAR(4000)', @File = @File", "paldb" & strCompany, dlg.FileName) Then LoadCompanies()
        End Using
    End Sub

    ''' <summary>Runs one statement on master with the database name and a file as parameters; shows a failure.</summary>
    Private Function RunOnMaster(ByVal strSQL As String, ByVal strDatabase As String, ByVal strFile As String) As Boolean
        Dim acon As New clServerSet(clServerSet.PalladiumApplication.Palladium)
        Dim fp As New frmProgressDialog
        Try
            fp.lblStatus.Text = "Please Wait..."
            fp.Show()
            Application.DoEvents()
            Using cnMaster As New SqlConnection(CompanyConnectionString(acon, "Master"))
                cnMaster.Open()
                Dim cmd As New SqlCommand(strSQL, cnMaster)
                cmd.CommandTimeout = 0
                cmd.Parameters.AddWithValue("@DBName", strDatabase)
                If strFile IsNot Nothing Then cmd.Parameters.AddWithValue("@File", strFile)
                cmd.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Return False
        Finally
            fp.Close()
        End Try
    End Function

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        HideWPFLandingPage(sender)
        RefreshAllForms()
    End Sub

    ''' <summary>In VPN mode windows are not refreshed by themselves (RefreshAllForms); this refreshes them on request.</summary>
    Private Sub btnVPNRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVPNRefresh.Click
        HideWPFLandingPage(sender)
        For Each obj As Object In My.Application.OpenForms
            Try
                obj.RefreshForm()
            Catch
            End Try
        Next obj
    End Sub

    Private Sub btnPriceCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPriceCheck.Click
        HideWPFLandingPage(sender)
        Try
            OpenModuleForm("frmPriceCheck", "", "")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub btnCalculator_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCalculator.Click
        Try
            Process.Start("calc.exe")
        Catch
        End Try
    End Sub

    Private Sub btnCloseWindows_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCloseWindows.Click
        CloseAllForms()
    End Sub

#End Region

#Region "Main window"

    ''' <summary>The open windows other than this one and its embedded frmMain panels (see CloseAllForms).</summary>
    Friend Function OpenFormsCount() As Integer
        Dim intCount As Integer = 0
        For Each frm As Form In My.Application.OpenForms
            If Not TypeOf frm Is frmMain AndAlso Mid(frm.Name, 1, 7) <> "frmMain" Then intCount += 1
        Next
        Return intCount
    End Function

    ''' <summary>
    ''' Opens a custom report (tblCustRpt's Location: a Crystal report file) in the report viewer,
    ''' which closes the report with its window. The module panels open Excel files themselves.
    ''' </summary>
    Public Sub LoadCustomReport(ByVal strReportFile As String)
        Try
            Dim rpCustom As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            rpCustom.Load(strReportFile, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)
            Dim frmViewer As New frmCrystalViewerCR(rpCustom)
            frmViewer.Text = System.IO.Path.GetFileNameWithoutExtension(strReportFile)
            frmViewer.Show()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>Shows the side and bottom panels around the module panel.</summary>
    Private Sub ExpandFrames()
        pnlLeft.Visible = True
        pnlRight.Visible = True
        pnlBottom.Visible = True
    End Sub

    ''' <summary>The 50 latest documents of each kind in the bottom lists.</summary>
    Private Sub LoadTop50()
        FillList(lvwTopINV, "SELECT TOP 50 strInvDocID, dteJournalDate, strCustName, strReference, decTotal FROM tblInvoiceDoc ORDER BY dteJournalDate DESC, strInvDocID DESC")
        FillList(lvwTopSO, "SELECT TOP 50 strOrdDocID, dteJournalDate, strCustName, dteRequired, decTotal FROM tblOrderDoc WHERE intDocType = 1 AND bitCleared = 0 ORDER BY dteJournalDate DESC, strOrdDocID DESC")
        FillList(lvwTopQU, "SELECT TOP 50 strOrdDocID, dteJournalDate, strCustName, dteRequired, decTotal FROM tblOrderDoc WHERE intDocType = 2 AND bitCleared = 0 ORDER BY dteJournalDate DESC, strOrdDocID DESC")
        FillList(lvwTopREC, "SELECT TOP 50 strSource, dteJournalDate, strCustName, lngJourID, decAmount, lngCustPayID FROM tblCustPay ORDER BY dteJournalDate DESC, lngCustPayID DESC")
        FillList(lvwTopPI, "SELECT TOP 50 strInvPDocID, dteJournalDate, strVendName, strVendInvNo, decTotal FROM tblInvoiceDocP ORDER BY dteJournalDate DESC, strInvPDocID DESC")
        FillList(lvwTopPO, "SELECT TOP 50 strOrdPDocID, dteJournalDate, strVendName, dteRequired, decTotal FROM tblOrderDocP WHERE intDocType = 1 AND bitCleared = 0 ORDER BY dteJournalDate DESC, strOrdPDocID DESC")
        FillList(lvwTopRQ, "SELECT TOP 50 strOrdPDocID, dteJournalDate, strVendName, dteRequired, decTotal FROM tblOrderDocP WHERE intDocType = 2 AND bitCleared = 0 ORDER BY dteJournalDate DESC, strOrdPDocID DESC")
        FillList(lvwTopPAY, "SELECT TOP 50 dteJournalDate, strVendName, strSource, lngJourID, decAmount, lngVendPayID FROM tblVendPay ORDER BY dteJournalDate DESC, lngVendPayID DESC")
    End Sub

    ''' <summary>The 20 customers and vendors with the most invoiced this year.</summary>
    Private Sub LoadTop20()
        FillList(lvwTopCustomers, "SELECT TOP 20 ROW_NUMBER() OVER (ORDER BY SUM(tblInvoiceDoc.decTotal) DESC), tblCustomers.strCustDesc, tblCustomers.strPhone, SUM(tblInvoiceDoc.decTotal) FROM tblInvoiceDoc INNER JOIN tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName WHERE tblInvoiceDoc.dteJournalDate >= @SQYearBegan GROUP BY tblCustomers.strCustName, tblCustomers.strCustDesc, tblCustomers.strPhone ORDER BY SUM(tblInvoiceDoc.decTotal) DESC")
        FillList(lvwTopVendors, "SELECT TOP 20 ROW_NUMBER() OVER (ORDER BY SUM(tblInvoiceDocP.decTotal) DESC), tblVendors.strVendDesc, tblVendors.strPhone, SUM(tblInvoiceDocP.decTotal) FROM tblInvoiceDocP INNER JOIN tblVendors ON tblInvoiceDocP.strVendName = tblVendors.strVendName WHERE tblInvoiceDocP.dteJournalDate >= @SQYearBegan GROUP BY tblVendors.strVendName, tblVendors.strVendDesc, tblVendors.strPhone ORDER BY SUM(tblInvoiceDocP.decTotal) DESC")
    End Sub

    ''' <summary>One list row per result row, dates short and amounts in the home currency format.</summary>
    Private Sub FillList(ByVal lvw As ListView, ByVal strSQL As String)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvw.BeginUpdate()
            lvw.Items.Clear()
            Dim cmd As New SqlCommand(strSQL, cn)
            cmd.Parameters.AddWithValue("@SQYearBegan", mSysVariables.dteCurrentYearBegan)
            Using rdr As SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    Dim item As ListViewItem = Nothing
                    For i As Integer = 0 To rdr.FieldCount - 1
                        Dim strText As String
                        If IsDBNull(rdr(i)) Then
                            strText = ""
                        ElseIf TypeOf rdr(i) Is Date Then
                            strText = Format(rdr(i), "Short Date")
                        ElseIf TypeOf rdr(i) Is Decimal Then
                            strText = Format(rdr(i), "#,##0.00")
                        Else
                            strText = CStr(rdr(i))
                        End If
                        If item Is Nothing Then item = lvw.Items.Add(strText) Else item.SubItems.Add(strText)
                    Next
                End While
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvw.EndUpdate()
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If mmf IsNot Nothing Then Application.RemoveMessageFilter(mmf)
                If components IsNot Nothing Then components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' True when a cell number starts with a dialling prefix the SMS gateway accepts: the company's
    ''' SMS or country telephone code, or a local leading 0.
    ''' </summary>
    Public Function IsCellPhonePrefix(ByVal strCellNumber As String) As Boolean
        Dim strDigits As String = mSysFunctions.StripCharsFromNumber(strCellNumber)
        If strDigits = "" Then Return False
        For Each strCode As String In New String() {PL_SMSTelCode, PL_CountryTelCode}
            Dim strPrefix As String = mSysFunctions.StripCharsFromNumber(strCode)
            If strPrefix <> "" AndAlso strDigits.StartsWith(strPrefix) Then Return True
        Next
        Return strDigits.StartsWith("0")
    End Function

End Class
End Namespace
