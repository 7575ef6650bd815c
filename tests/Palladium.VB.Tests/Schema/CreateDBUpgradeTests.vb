' clDBOpts' table upgrade re-creates a table a company database lacks from its one CREATE TABLE in
' CreateDB: the table must come out with the columns, in the order, that a new company gets.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Database
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Schema

    <Collection("VBSqlServer")>
    Public Class CreateDBUpgradeTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub UpgradedTableHasTheColumnsAndOrderOfANewCompany()
            Dim strNew As String = server.CreateCompany()
            ' The old company is a full CreateDB company with both tables dropped, so the upgrade
            ' has to re-create them. The new company keeps them exactly as CreateDB made them.
            Dim strOld As String = server.CreateCompany("DROP TABLE [dbo].[tblPOSDr]", "DROP TABLE [dbo].[tblTaxCodeExt]")
            Dim cn As New SqlConnection(strOld)
            Dim oDB As New clDBOpts(cn, clDBOpts.PalladiumApplication.Enterprise)
            ' Only the old database is upgraded; the new company stays as the reference.
            oDB.UpgradeDBPremiumCross1Tables()

            For Each strTable As String In {"tblPOSDr", "tblTaxCodeExt"}
                ' Equal on the two arrays compares names position by position, so a column in a
                ' different place fails just as a missing one does.
                Assert.Equal(Columns(strNew, strTable), Columns(strOld, strTable))
            Next
        End Sub

        Private Shared Function Columns(strConnection As String, strTable As String) As String()
            Using cn As New SqlConnection(strConnection)
                cn.Open()
                ' WHERE 1 = 0 returns no rows, but the reader still carries the table's schema.
                ' FieldCount and GetName then give the column names in table order.
                Using rdr As SqlDataReader = New SqlCommand("SELECT * FROM " & strTable & " WHERE 1 = 0", cn).ExecuteReader()
                    ' A VB array bound is the last index, so FieldCount - 1 makes one slot per
                    ' column.
                    Dim strNames(rdr.FieldCount - 1) As String
                    For i As Integer = 0 To rdr.FieldCount - 1
                        strNames(i) = rdr.GetName(i)
                    Next
                    Return strNames
                End Using
            End Using
        End Function

    End Class

End Namespace
