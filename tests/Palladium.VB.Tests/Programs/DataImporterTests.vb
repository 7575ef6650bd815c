' 002's data importer (frmDataTransfer) started as 001 starts it, reading the sample source company
' (stubs/PervasiveOdbc/PastelSource.sql) through unixODBC and the Pervasive ODBC stand-in, into a
' company database made by CreateDB on the SQL Server stand-in.
Imports System.Collections.ObjectModel
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.ApplicationServices
Imports NorreLio.EvroRia
Imports Palladium.VB.Tests.Forms
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Programs

    <Collection("VBSqlServer")>
    Public Class DataImporterTests
        Private ReadOnly server As SqlServerFixture
        ''' <summary>
        ''' The folder is shared for the whole process: it is created once and reused by every later
        ''' MakeSource.
        ''' </summary>
        Private Shared strOdbcFolder As String

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>
        ''' A data source PastelTest on the stand-in driver, registered under a Pervasive name, over a
        ''' fresh copy of the sample source database.
        ''' </summary>
        Private Shared Sub MakeSource()
            ' Only the first call writes the ODBC configuration and sets the environment; later
            ' calls just rebuild the database.
            If strOdbcFolder Is Nothing Then
                strOdbcFolder = Path.Combine(Path.GetTempPath(), "pastel-odbc-" & Guid.NewGuid().ToString("N"))
                Directory.CreateDirectory(strOdbcFolder)
                ' odbcinst.ini registers the driver library under the name Pervasive ODBC
                ' Interface, and odbc.ini defines the data source PastelTest over pastel.db in the
                ' same folder.
                File.WriteAllText(Path.Combine(strOdbcFolder, "odbcinst.ini"), "[Pervasive ODBC Interface]" & vbLf & "Driver=" & FindRepoFile("stubs/PervasiveOdbc/bin/libPervasiveOdbc.so") & vbLf)
                File.WriteAllText(Path.Combine(strOdbcFolder, "odbc.ini"), "[PastelTest]" & vbLf & "Driver=Pervasive ODBC Interface" & vbLf & "Database=" & Path.Combine(strOdbcFolder, "pastel.db") & vbLf)
                ' ODBCSYSINI points unixODBC at the folder holding these two files, and ODBCINI
                ' names a user file in the same folder.
                Environment.SetEnvironmentVariable("ODBCSYSINI", strOdbcFolder)
                Environment.SetEnvironmentVariable("ODBCINI", Path.Combine(strOdbcFolder, "user-odbc.ini"))
            End If
            ' The database file is deleted on every call, so each test reads a freshly built
            ' source. File.Delete does nothing if the file is absent.
            File.Delete(Path.Combine(strOdbcFolder, "pastel.db"))
            Using cnSource As New OdbcConnection("DSN=PastelTest")
                cnSource.Open()
                ' Each non-empty line that is not a "--" comment runs as one statement, so the
                ' script must keep one statement per line.
                For Each strLine As String In File.ReadAllLines(FindRepoFile("stubs/PervasiveOdbc/PastelSource.sql"))
                    If strLine.Length = 0 OrElse strLine.StartsWith("--") Then Continue For
                    Using cmd As New OdbcCommand(strLine, cnSource)
                        cmd.ExecuteNonQuery()
                    End Using
                Next
            End Using
        End Sub

        ''' <summary>
        ''' FindRepoFile walks up from the test binaries' folder until it finds the relative path,
        ''' and returns the full path.
        ''' </summary>
        Friend Shared Function FindRepoFile(ByVal strPath As String) As String
            Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until File.Exists(Path.Combine(dir.FullName, strPath))
                dir = dir.Parent
            Loop
            Return Path.Combine(dir.FullName, strPath)
        End Function

        ''' <summary>Opens the wizard with the switches 001 passes, on the data source PastelTest over ODBC.</summary>
        Private Function OpenWizard(ByVal strCompany As String) As frmDataTransfer
            ' The company connection string is parsed to reuse its catalog, user and password as
            ' switches.
            Dim csb As New SqlConnectionStringBuilder(strCompany)
            ' The application's non-public InternalCommandLine is replaced through reflection, so
            ' the form reads these switches as if they were passed on its command line. In ",port"
            ' the comma is SQL Server's server,port syntax after the server location.
            GetType(ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(
                NorreLio.EvroRia.My.MyProject.Application,
                New ReadOnlyCollection(Of String)({"/database=" & csb.InitialCatalog, "/serverlocation=127.0.0.1", "/portstring=," & server.Port,
                                                   "/userid=" & csb.UserID, "/password=" & csb.Password, "/companyname=Import<<>>Test"}))
            Dim frm As New frmDataTransfer
            ' The form is shown so that its Load runs and reads the switches.
            frm.Show()
            Return frm
        End Function

        ''' <summary>
        ''' Count opens its own connection for each query and returns the scalar as an Integer.
        ''' </summary>
        Private Shared Function Count(ByVal strCompany As String, ByVal strSql As String) As Integer
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Return CInt(New SqlCommand(strSql, cn).ExecuteScalar())
            End Using
        End Function

        ''' <summary>Runs the transfer, answering each question with Yes, and returns the texts asked and told.</summary>
        Private Shared Function Transfer(ByVal frm As frmDataTransfer) As List(Of String)
            Dim lstMessages As New List(Of String)
            ' The transfer runs from the button click while each message box it raises is
            ' answered.
            DialogPlay.Play(Sub() frm.btnTransfer.PerformClick(),
                Function(dlg)
                    ' Mono's message box keeps its text in msgbox_text.
                    lstMessages.Add(CStr(dlg.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dlg)))
                    ' Only questions containing "Would you like to Continue?" get Yes; every other
                    ' message gets OK.
                    dlg.DialogResult = If(lstMessages.Last().Contains("Would you like to Continue?"), DialogResult.Yes, DialogResult.OK)
                    Return True
                End Function)
            Return lstMessages
        End Function

        <Fact>
        Public Sub WizardTestsTheSourceAndTransfersItIntoTheStagingTables()
            MakeSource()
            Dim strCompany As String = server.CreateCompany()
            Using frm As frmDataTransfer = OpenWizard(strCompany)
                ' The wizard's source list picks up the PastelTest data source defined in
                ' odbc.ini.
                Assert.Equal("PastelTest", frm.cboDataSource.Text)
                ' The test selects the connection type at index 1; the saved setup is later
                ' checked as type ODBC.
                frm.cboConnectionTypes.SelectedIndex = 1
                frm.btnTest.PerformClick()
                Assert.Equal("Connection Successful!", frm.lblSetupConMsg.Text)
                ' The transfer group is checked as enabled after the successful test.
                Assert.True(frm.gbxDTS.Enabled)

                Assert.Equal({"Data Import Completed."}, Transfer(frm))
                ' The checkbox caption carries the count read, 2, which agrees with the two
                ' customers checked below.
                Assert.Equal("05 - Customer Master (2)", frm.chkTransfer07.Text)
            End Using
            Assert.Equal(3, Count(strCompany, "SELECT COUNT(*) FROM tblUtilityPervLedgerMaster"))
            Assert.Equal(2, Count(strCompany, "SELECT COUNT(*) FROM tblUtilityPervCustomerMaster WHERE bitEvo = 0 AND CustomerCode IN ('ACME01', 'BETA02')"))
            ' The supplier's last credit date must arrive as the date 2024-01-20.
            Assert.Equal(1, Count(strCompany, "SELECT COUNT(*) FROM tblUtilityPervSupplierMaster WHERE SupplCode = 'SUPP01' AND LastCrDate = '2024-01-20'"))
            Assert.Equal(2, Count(strCompany, "SELECT COUNT(*) FROM tblUtilityPervInventory"))
            Assert.Equal(2, Count(strCompany, "SELECT COUNT(*) FROM tblUtilityPervOpenItem"))
            ' The transfer stores the data source setup once, under the name PastelTest and type
            ' ODBC.
            Assert.Equal(1, Count(strCompany, "SELECT COUNT(*) FROM tblUtilitySetupConnection WHERE strName = 'PastelTest' AND strType = 'ODBC' AND bitEvo = 0"))
        End Sub

        ''' <summary>
        ''' Started from 001's output folder as the Control Panel's Data Importer Utility starts it (with
        ''' MONO_PATH naming that folder, as the README starts 001), its form comes up: its Load connects
        ''' to the server in the switches, here a listener.
        ''' </summary>
        <Fact>
        Public Sub ImporterStartsFromTheMainProgramsFolder()
            ' The importer is expected in 001's build output folder.
            Dim strFolder As String = Path.GetDirectoryName(FindRepoFile("001_NorreLio/src/bin/Debug/net48/Palladium Enterprise.exe"))
            ' Its binding redirects name the libraries beside it (the .NET Framework binds versions strictly).
            For Each xAssembly In XDocument.Load(Path.Combine(strFolder, "PalladiumDataImporterPremium.exe.config")).Descendants("{urn:schemas-microsoft-com:asm.v1}dependentAssembly")
                Assert.Equal(xAssembly.Elements().Last().Attribute("newVersion").Value,
                             AssemblyName.GetAssemblyName(Path.Combine(strFolder, xAssembly.Elements().First().Attribute("name").Value & ".dll")).Version.ToString())
            Next
            ' Port 0 lets the system choose a free port. The listener only has to accept one
            ' connection.
            Dim listener As New TcpListener(IPAddress.Loopback, 0)
            listener.Start()
            ' The switches follow the format OpenWizard uses, with the listener's port after the
            ' comma.
            Dim psi As New ProcessStartInfo(strFolder & "\PalladiumDataImporterPremium.exe", "/database=paldbSample /serverlocation=127.0.0.1 /portstring=," &
                                            CType(listener.LocalEndpoint, IPEndPoint).Port & " /userid=sa /password=x /companyname=Import<<>>Test") With {.UseShellExecute = False}
            psi.EnvironmentVariables("MONO_PATH") = strFolder
            Using prc As Process = Process.Start(psi)
                Try
                    ' A connection within 60 seconds is taken to mean that the form's Load has
                    ' run.
                    Assert.True(listener.AcceptTcpClientAsync().Wait(TimeSpan.FromSeconds(60)), "The importer's form did not come up.")
                Finally
                    ' Finally kills the process and stops the listener even when the assertion
                    ' fails.
                    If Not prc.HasExited Then prc.Kill()
                    listener.Stop()
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub HistoryComesAcrossByYearOnlyForItemLinesAndFromTheOverridingDate()
            MakeSource()
            Dim strCompany As String = server.CreateCompany()
            Using frm As frmDataTransfer = OpenWizard(strCompany)
                frm.cboConnectionTypes.SelectedIndex = 1
                frm.btnTest.PerformClick()
                ' The first transfer runs with no overriding date.
                Transfer(frm)
                ' Both years' documents; of their lines only the item and service lines (search types 4, 6, 7).
                Assert.Equal(2, Count(strCompany, "SELECT COUNT(*) FROM tblUtilityPervHistoryHeader"))
                ' Only the item and service lines of the two documents are staged, 2 in all.
                Assert.Equal(2, Count(strCompany, "SELECT COUNT(*) FROM tblUtilityPervHistoryLines"))

                ' From an overriding minimum date: asked first about each staged history part dated
                ' before it, then the history is read again from that date.
                frm.chkOverride.Checked = True
                ' The overriding minimum date is 1 January 2024.
                frm.dtpMinDate.Value = #1/1/2024#
                Dim lstMessages As List(Of String) = Transfer(frm)
                ' Four messages in all: the first is the question about history headers and the
                ' last is the completion notice.
                Assert.Equal(4, lstMessages.Count)
                Assert.StartsWith("History Header Transactions exist prior to the Overrided Minimum Date.", lstMessages(0))
                Assert.Contains("Transaction Count: 1", lstMessages(0))
                Assert.Equal("Data Import Completed.", lstMessages(3))
            End Using
            ' Only IN000102 is left in the history header after the reread from the overriding
            ' date.
            Assert.Equal(1, Count(strCompany, "SELECT COUNT(*) FROM tblUtilityPervHistoryHeader WHERE DocumentNumber = 'IN000102'"))
            Assert.Equal(1, Count(strCompany, "SELECT COUNT(*) FROM tblUtilityPervHistoryHeader"))
            ' The open items are also cut to 1 by the overriding date.
            Assert.Equal(1, Count(strCompany, "SELECT COUNT(*) FROM tblUtilityPervOpenItem"))
        End Sub

        <Fact>
        Public Sub APartTheSourceCannotGiveIsReportedAndTheOthersArrive()
            MakeSource()
            Using cnSource As New OdbcConnection("DSN=PastelTest")
                cnSource.Open()
                ' Dropping CostCodes leaves the source unable to give that one part.
                Call New OdbcCommand("DROP TABLE CostCodes", cnSource).ExecuteNonQuery()
            End Using
            Dim strCompany As String = server.CreateCompany()
            Using frm As frmDataTransfer = OpenWizard(strCompany)
                frm.cboConnectionTypes.SelectedIndex = 1
                frm.btnTest.PerformClick()
                Dim lstMessages As List(Of String) = Transfer(frm)
                ' Single requires exactly one message: the completion notice, which names the
                ' failing table.
                Assert.StartsWith("Data Import Completed With Errors:", lstMessages.Single())
                Assert.Contains("CostCodes: ", lstMessages.Single())
                ' The part that failed shows a count of 0, and its checkbox is coloured red.
                Assert.Equal("19 - Projects (0)", frm.chkTransfer23.Text)
                Assert.Equal(Color.Red, frm.chkTransfer23.ForeColor)
            End Using
            ' The other parts still arrive, for example both inventory rows.
            Assert.Equal(2, Count(strCompany, "SELECT COUNT(*) FROM tblUtilityPervInventory"))
        End Sub

    End Class

End Namespace
