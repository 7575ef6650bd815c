' The settings classes: the user's settings in the company database, this computer's settings,
' server connections and licence in the (Mono) registry, GL account security.
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.PalladiumWeb
Imports Xunit

Namespace Settings

    <Collection("VBSqlServer")>
    Public Class SettingsTests

        Private ReadOnly strConnection As String

        Public Sub New(ByVal server As SqlServerFixture)
            ' The inserted row ties GL account 4000 to ANNA. The security test relies on that row.
            strConnection = server.CreateCompany(
                "INSERT INTO tblAccountsSec (intGLNumber, strUserName) VALUES ('4000', 'ANNA')")
            ' The global connection string points at this test's company. clAcctSecurity below is
            ' built without any connection argument.
            mSysVariables.PL_CurrentConnectionString = strConnection
        End Sub

        <Fact>
        Public Sub UserSettingsAreKeptPerUser()
            Dim cn As New SqlConnection(strConnection)
            Dim oSet As New clUserSet(cn, False, "ANNA")
            ' Before anything is saved, a fresh company is expected to give the default pay
            ' method.
            Assert.Equal("On Account", oSet.SalesPayVia)
            oSet.SalesPayVia = "Cash"
            oSet.NoSalesCopies = 3
            oSet.CustomerSortName = True
            oSet.StockPickLoc = "MAIN"
            oSet.SaveSettingsOnAppClose()

            ' The read uses lower-case anna and still expects ANNA's saved values, so the user
            ' name must match without regard to case.
            Dim oBack As New clUserSet(cn, False, "anna")
            Assert.Equal("Cash", oBack.SalesPayVia)
            Assert.Equal(3, oBack.NoSalesCopies)
            Assert.True(oBack.CustomerSortName)
            Assert.Equal("MAIN", oBack.StockPickLoc)
            ' Loading and saving are expected to leave the caller's connection closed.
            Assert.Equal(ConnectionState.Closed, cn.State)
            ' With True the expected results are the defaults (On Account, 1 copy), even though
            ' ANNA's values were just saved.
            Dim oDefault As New clUserSet(cn, True, "ANNA")
            Assert.Equal("On Account", oDefault.SalesPayVia)
            Assert.Equal(1, oDefault.NoSalesCopies)
        End Sub

        <Fact>
        Public Sub SecuredAccountIsOpenOnlyToItsUsers()
            Dim oSec As New clAcctSecurity()
            ' Account 4000 has a security row for ANNA only. Account 1000 has none and is open to
            ' BOB, while an empty account and user are refused.
            Assert.True(oSec.GLAccountAccess("4000", "ANNA"))
            Assert.False(oSec.GLAccountAccess("4000", "BOB"))
            Assert.True(oSec.GLAccountAccess("1000", "BOB"))
            Assert.False(oSec.GLAccountAccess("", ""))
        End Sub

        <Fact>
        Public Sub ComputerSettingsAndLayoutsRoundTrip()
            Try
                Dim oSet As New clGlobalSet(clGlobalSet.PalladiumApplication.BrowseAR)
                Assert.Equal(-1, oSet.MainDisplayCriteriaAP)
                oSet.AREnquiriesDateFrom = #1/15/2026#
                oSet.AREnquiriesTimeFrame = "This Month"
                oSet.SaveSettings()
                ' A layout is stored as the bytes of the stream it was given.
                oSet.SaveDashbordLayout("Home", New IO.MemoryStream({1, 2, 3}))

                ' A different application member is used for reading, and the values saved through
                ' BrowseAR are expected here too.
                Dim oBack As New clGlobalSet(clGlobalSet.PalladiumApplication.frmBrowserAR)
                Assert.Equal(#1/15/2026#, oBack.AREnquiriesDateFrom)
                Assert.Equal("This Month", oBack.AREnquiriesTimeFrame)
                Assert.Equal({CByte(1), CByte(2), CByte(3)}, oBack.LoadDashboardLayout("Home").ToArray())
                ' A layout that was never saved comes back as zero bytes, not as Nothing.
                Assert.Equal(0, oBack.LoadDashboardLayout("Business").Length)
            Finally
                ' The cleanup runs in Finally so a failed assert leaves no registry values for
                ' later tests; False keeps it from throwing when the key is absent.
                Registry.CurrentUser.DeleteSubKeyTree("Software\Palladium\BrowseAR", False)
            End Try
        End Sub

        <Fact>
        Public Sub ServerListStartsAtThisComputersServerAndRoundTrips()
            Try
                ' Clearing the key first makes the list start from its default: one server on this
                ' computer.
                Registry.CurrentUser.DeleteSubKeyTree("Software\Palladium\Servers", False)
                Dim oSet As New clServerSet(clServerSet.PalladiumApplication.Palladium)
                Assert.Equal(1, oSet.Count)
                Assert.Equal("127.0.0.1", oSet.ActiveServer.ServerLocation)
                ' The port string includes its leading comma, the same host,port form the fixture
                ' uses in Data Source.
                Assert.Equal(",1433", oSet.ActiveServer.PortString)

                oSet.Add(New clServerSetDT With {.ServerName = "Office", .ServerLocation = "LocalHost", .Port = "1500", .UserName = "u", .Password = "p#1"})
                oSet.Server(0).ActiveServer = False
                ' The lookup by lower-case office finds Office. The active flag moves from entry 0
                ' to the new server before saving.
                oSet.Server("office").ActiveServer = True
                oSet.SaveSettings()

                Dim oBack As New clServerSet(clServerSet.PalladiumApplication.PalladiumEnterprise)
                Assert.Equal(2, oBack.Count)
                Assert.Equal("Office", oBack.ActiveServer.ServerName)
                ' A password containing # is expected to survive the save and reload.
                Assert.Equal("p#1", oBack.ActiveServer.Password)
                oBack.Remove("Office")
                Assert.False(oBack.Contains("Office"))
            Finally
                Registry.CurrentUser.DeleteSubKeyTree("Software\Palladium\Servers", False)
            End Try
        End Sub

        <Fact>
        Public Sub LicenceIsOnlyWhatTheRegistrationStored()
            Const strKey As String = "Software\Palladium\Registration"
            Try
                ' With no registration key there is no install key, and both tables are empty.
                Registry.CurrentUser.DeleteSubKeyTree(strKey, False)
                Dim oProd As New clProdSet(clProdSet.PalladiumApplication.bpSoftware)
                Assert.Equal("", oProd.GetInstallKey())
                Assert.Equal(0, oProd.GetUserCount("").Rows.Count)
                Assert.Equal(0, oProd.GetExpirationDate().Rows.Count)

                Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(strKey)
                    key.SetValue("InstallKey", "AB12-CD34")
                    key.SetValue("LicensedUserCount", "5")
                    key.SetValue("ExpirationDate", "2027-06-30")
                End Using
                Assert.Equal("AB12-CD34", oProd.GetInstallKey())
                ' A user-count row comes back only for the stored install key; any other key gives
                ' no rows.
                Assert.Equal(5, oProd.GetUserCount("AB12-CD34").Rows(0)("LicensedUserCount"))
                Assert.Equal(0, oProd.GetUserCount("ZZ99-ZZ99").Rows.Count)
                ' The stored date string is expected back as a Date value.
                Assert.Equal(#6/30/2027#, oProd.GetExpirationDate().Rows(0)(0))
            Finally
                Registry.CurrentUser.DeleteSubKeyTree(strKey, False)
            End Try
        End Sub

        <Fact>
        Public Sub RegistrationServiceWithoutAddressFails()
            ' With no service address configured, the constructor is expected to throw
            ' InvalidOperationException and a password change SoftwareActivationException.
            Assert.Throws(Of InvalidOperationException)(Function() New SyreRexWPF())
            Assert.Throws(Of SoftwareActivationException)(Sub() Call New clProdSet(clProdSet.ObberenApplication.Premium).ChangeActPassword("a", "b"))
        End Sub

    End Class

End Namespace
