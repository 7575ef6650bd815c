' 001's labour list (frmManufactureLabours, Manufacturing menu) through its own SQL, against a
' company database made by CreateDB on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Sharing the "VBSqlServer" collection stops xUnit from running these tests in parallel with
    ''' others in that collection, which matters because each test overwrites the shared
    ''' mSystemVariables.cn.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class ManufactureLabourTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub ListShowsActiveLabourWithRatesUntilInactiveIsAskedFor()
            ' The three rows give two active labour codes and one with bitInactive = 1. The form
            ' reads through mSystemVariables.cn, so the connection is set before the form is made.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblManLabour (strLabCode, strDesc, decVariableHourly, decFixedSetup, decFixedBreakdown, bitInactive) VALUES ('WELD', 'Welder', 150, 20, 0, 0)",
                "INSERT INTO tblManLabour (strLabCode, strDesc, decVariableHourly, decFixedSetup, decFixedBreakdown, bitInactive) VALUES ('ASSY', 'Assembler', 95.5, 0, 10, 0)",
                "INSERT INTO tblManLabour (strLabCode, strDesc, decVariableHourly, decFixedSetup, decFixedBreakdown, bitInactive) VALUES ('OLD', 'Retired', 1, 0, 0, 1)"))

            Using frm As New frmManufactureLabours
                frm.RefreshForm()
                ' Each item's columns are joined with "|". ASSY comes before WELD (code order),
                ' rates show two decimals (95.5 reads 95.50), and OLD is absent.
                Assert.Equal({"ASSY|Assembler|95.50|0.00|10.00", "WELD|Welder|150.00|20.00|0.00"},
                             frm.lvwLabour.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray())

                ' Checking btnInactive takes effect only on the next RefreshForm, after which OLD
                ' appears between ASSY and WELD.
                frm.btnInactive.Checked = True
                frm.RefreshForm()
                Assert.Equal({"ASSY", "OLD", "WELD"}, frm.lvwLabour.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray())
            End Using
        End Sub

    End Class

End Namespace
