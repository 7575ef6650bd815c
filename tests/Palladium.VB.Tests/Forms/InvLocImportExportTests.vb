' 001's item locations import/export (frmInvLocImportExport): the locations read into the grid, a
' bin and the default location changed there and imported back, against a company database made by
' CreateDB on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class InvLocImportExportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub ImportedBinAndDefaultLocationReplaceTheStoredOnes()
            ' BOLT is stocked at both locations: Main is the default with bin A1, and Store2 has
            ' bin B1.
            Dim strCompany As String = server.CreateCompany(
                "INSERT INTO tblInvLoc (strLocName) VALUES ('Main'), ('Store2')",
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, bitOtherCmp, bitInactive) VALUES ('BOLT', 'Bolt M8', 1, 0, 0)",
                "INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet, strBinLoc, bitInactive, bitDefault) VALUES ('BOLT', 'Main', 'STD', 'A1', 0, 1), ('BOLT', 'Store2', 'STD', 'B1', 0, 0)")
            mSystemVariables.cn = New SqlConnection(strCompany)

            ' The import asks for confirmation in a message box: a timer answers Yes.
            Using main As New frmMain, player As New Timer With {.Interval = 200}
                ' The import form gets the main form through this global, and the global is
                ' cleared before main is disposed so later tests do not see a disposed form.
                mSystemVariables.MainForm = main
                AddHandler player.Tick,
                    Sub()
                        ' The timer ticks on the UI thread every 200 ms while the import waits,
                        ' and setting DialogResult on a modal form closes it with that answer.
                        Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name.Contains("MessageBox"))
                        If box IsNot Nothing Then box.DialogResult = DialogResult.Yes
                    End Sub
                player.Start()

                Using frm As New frmInvLocImportExport
                    frm.Show()
                    frm.btnGetData.PerformClick()
                    ' One header row and then one row for each location of BOLT, with Store2
                    ' second.
                    Assert.Equal(3, frm.flxImportExport.Rows.Count) ' header + two locations
                    Assert.Equal("Store2", CStr(frm.flxImportExport(2, 3)))
                    ' Column 5 holds the bin and column 7 the default flag; Store2 gets bin B7 and
                    ' becomes the default.
                    frm.flxImportExport(2, 5) = "B7"
                    frm.flxImportExport(2, 7) = True
                    frm.btnImport.PerformClick()
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Using cmd As New SqlCommand("SELECT strLocName, strBinLoc, bitDefault FROM tblInvExt WHERE strPartNumber = 'BOLT' ORDER BY strLocName", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Dim rows As New List(Of String)
                    Do While dr.Read()
                        ' Each row becomes "location|bin|default" so that both rows are compared
                        ' in a single assertion.
                        rows.Add(dr(0) & "|" & dr(1) & "|" & CBool(dr(2)))
                    Loop
                    ' Main loses its default flag but keeps bin A1, so only the changed row's
                    ' values replace the stored ones.
                    Assert.Equal({"Main|A1|False", "Store2|B7|True"}, rows.ToArray())
                End Using
            End Using
        End Sub

    End Class

End Namespace
