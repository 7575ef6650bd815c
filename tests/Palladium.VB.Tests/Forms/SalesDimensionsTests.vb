' 001's line dimensions dialog (frmSalesDimensions), as a sales line of a dimensioned item opens it
' with the item's dimension profile: the sell quantity of a line is the product of its dimensions,
' rounded up to the profile's decimals; against a company database made by CreateDB on the SQL
' Server stand-in.
Imports System.Data.SqlClient
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class SalesDimensionsTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        Private Shared Sub Invoke(ByVal frm As Object, ByVal name As String, ByVal ParamArray args As Object())
            frm.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, args)
        End Sub

        <Fact>
        Public Sub LineQuantityIsTheProductOfItsDimensionsRoundedUp()
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblDimensionProfiles (strDimProCode, strDescription, bitAutoInvoke, intRoundingDecimals, bitInactive) VALUES ('BOARD', 'Board (m2)', 1, 2, 0)",
                "INSERT INTO tblDimProLines (strDimProCode, intLineNo, strLineDesc, decDefaultValue, bitReadOnly, bitVisible) VALUES ('BOARD', 1, 'Length', 2, 0, 1)",
                "INSERT INTO tblDimProLines (strDimProCode, intLineNo, strLineDesc, decDefaultValue, bitReadOnly, bitVisible) VALUES ('BOARD', 2, 'Width', 1.5, 0, 1)"))

            Using frm As New frmSalesDimensions
                frm.strDimProCode = "BOARD"
                Invoke(frm, "frmSalesDimensions_Load", frm, EventArgs.Empty)
                Assert.Equal("Board (m2)", frm.Text)
                Assert.Equal(4, frm.flxSalesDimensions.Cols.Count)
                Assert.Equal(3D, frm.nudTotal.Value)

                frm.flxSalesDimensions(1, 1) = 2.05D
                frm.flxSalesDimensions(1, 2) = 1.333D
                Invoke(frm, "flxSalesDimensions_AfterEdit", frm.flxSalesDimensions, New C1.Win.C1FlexGrid.RowColEventArgs(1, 2))
                ' 2.05 x 1.333 = 2.73265, taken up to the next hundredth.
                Assert.Equal(2.74D, frm.nudTotal.Value)

                Invoke(frm, "OK_Button_Click", frm.OK_Button, EventArgs.Empty)
                Assert.Equal("2.05 * 1.333", frm.strDimensions)
            End Using
        End Sub

    End Class

End Namespace
