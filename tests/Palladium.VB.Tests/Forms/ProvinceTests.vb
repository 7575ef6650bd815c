' 001's province dialog (frmProvince), as the customer location form opens it to add a province
' and then reloads its province list, against a company database made by CreateDB on the SQL
' Server stand-in.
Imports System.Data.SqlClient
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class ProvinceTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub AddedProvinceAppearsOnceInTheCustomerLocationList()
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblProvince (strProvince) VALUES ('Gauteng')"))

            For i As Integer = 1 To 2
                Using frm As New frmProvince
                    frm.txtProvince.Text = "Western Cape"
                    frm.GetType().GetMethod("OK_Button_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {frm.OK_Button, EventArgs.Empty})
                    Assert.Equal(System.Windows.Forms.DialogResult.OK, frm.DialogResult)
                End Using
            Next

            Using frm As New frmCustomerLocation
                Assert.Equal({"Gauteng", "Western Cape"}, frm.cboProvince.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray())
            End Using
        End Sub

    End Class

End Namespace
