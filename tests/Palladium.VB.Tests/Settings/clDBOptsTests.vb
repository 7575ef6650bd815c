' clDBOpts upgrading a company database from the CreateDB script (embedded in this test assembly
' under the name the program ships it with) on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Database
Imports Xunit

Namespace Settings

    <Collection("VBSqlServer")>
    Public Class clDBOptsTests

        Private ReadOnly strConnection As String

        Public Sub New(ByVal server As SqlServerFixture)
            ' An older database: one procedure and one column missing.
            strConnection = server.CreateCompany("DROP PROCEDURE [dbo].[GetAlltblAccounts]", "ALTER TABLE [dbo].[tblUsers] DROP COLUMN [blnIsLockedOut]")
        End Sub

        <Fact>
        Public Sub UpgradeRestoresMissingColumnsAndProcedures()
            Dim cn As New SqlConnection(strConnection)
            Dim oDB As New clDBOpts(cn, clDBOpts.PalladiumApplication.Enterprise)
            oDB.UpgradeDBPremiumCross1Tables()
            oDB.RunScriptSPs()
            cn.Open()
            Using cmd As New SqlCommand("SELECT COUNT(*) FROM sys.columns WHERE object_id = OBJECT_ID('tblUsers') AND name = 'blnIsLockedOut'", cn)
                Assert.Equal(1, CInt(cmd.ExecuteScalar()))
            End Using
            Using cmd As New SqlCommand("SELECT OBJECT_ID('GetAlltblAccounts')", cn)
                Assert.False(IsDBNull(cmd.ExecuteScalar()))
            End Using
            cn.Close()
        End Sub

    End Class

End Namespace
