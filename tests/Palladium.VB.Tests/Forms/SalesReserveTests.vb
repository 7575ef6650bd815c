' 001's invoice number reservation (frmSalesReserve, the sales form's 'Reserve' menu) and the list
' the sales form's 'Use reserved number' picks from (frmSalesReserveUse), against a company database
' made by CreateDB on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Shares the SqlServerFixture with the other "VBSqlServer" tests, which run serially while the
    ''' global connection is replaced.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class SalesReserveTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>
        ''' Runs a non-public instance handler by name through reflection, so click and load
        ''' handlers fire without showing the form.
        ''' </summary>
        Private Shared Sub Invoke(ByVal frm As Object, ByVal name As String, ByVal ParamArray args As Object())
            frm.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, args)
        End Sub

        <Fact>
        Public Sub ReservedNumberSkipsNumbersInUseAndIsOfferedForUse()
            ' The last invoice number is 41 and the last credit note is 7, while IN-000000042
            ' already exists.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblLastIDs (lngInvNumber, lngCNNumber) VALUES (41, 7)",
                "INSERT INTO tblInvoiceDoc (strInvDocID, strCustName, bitReserved) VALUES ('IN-000000042', 'C1', 0)"))
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}

            Using frm As New frmSalesReserve
                frm.optInvoice.Checked = True
                frm.txtNotes.Text = "For the Smith order"
                ' The next number, 41 + 1 = 42, is already in use, so the reservation moves on to
                ' 43.
                Invoke(frm, "cmdReserve_Click", frm.cmdReserve, EventArgs.Empty)
                Assert.Equal("IN-000000043", frm.txtDocNumber.Text)
                Assert.Equal(43L, frm.lngNextInvoiceNumber)
                ' After one reservation the button stays disabled.
                Assert.False(frm.cmdReserve.Enabled)
            End Using

            Using cmd As New SqlCommand("SELECT lngInvNumber, lngCNNumber FROM tblLastIDs", mSystemVariables.cn)
                mSystemVariables.cn.Open()
                Using dr = cmd.ExecuteReader()
                    dr.Read()
                    ' The invoice counter now stands at the reserved 43, and the credit-note
                    ' counter is left at 7.
                    Assert.Equal(43L, CLng(dr(0)))
                    Assert.Equal(7L, CLng(dr(1)))
                End Using
                mSystemVariables.cn.Close()
            End Using

            Using frm As New frmSalesReserveUse
                ' Only the reserved 43 is offered; 42 is listed with bitReserved = 0.
                Invoke(frm, "frmSalesReserveUse_Load", frm, EventArgs.Empty)
                Assert.Equal({"IN-000000043"}, frm.lvwReserved.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray())
            End Using
        End Sub

    End Class

End Namespace
