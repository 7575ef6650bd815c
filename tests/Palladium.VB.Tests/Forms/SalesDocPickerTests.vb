' 001's sales document picker (frmSalesDocPicker), as the sales form opens it to convert a sales
' order: it lists the customer's open orders of the period, OK is offered once one is ticked and
' the ticked order is handed back; against a company database made by CreateDB on the SQL Server
' stand-in.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class SalesDocPickerTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>
        ''' Calls a non-public instance method by name through reflection, so the form's own event
        ''' handlers run without user input. If no such method exists, GetMethod returns Nothing and
        ''' the call throws.
        ''' </summary>
        Private Shared Sub Invoke(ByVal frm As Object, ByVal name As String, ByVal ParamArray args As Object())
            frm.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, args)
        End Sub

        <Fact>
        Public Sub TickedOpenOrderIsHandedBack()
            ' Three documents are inserted for ACME: an open sales order, a cleared sales order
            ' and a quote (doc type 0). Only SO-000000001 is expected in the list, so cleared
            ' orders and quotes are left out.
            Dim strConnection As String = server.CreateCompany(
                "INSERT INTO tblCustomerCat (strCustCategory, strDesc) VALUES ('GEN', 'General')",
                "INSERT INTO tblCustomers (strCustCategory, strCustName, strCustDesc) VALUES ('GEN', 'ACME', 'Acme Ltd')",
                "INSERT INTO tblOrderDoc (strOrdDocID, intDocType, strCustName, dteJournalDate, strReference, decTotal, decTotalF, bitIsForeign, strCurrency, bitCleared) VALUES " &
                "('SO-000000001', 1, 'ACME', '2026-03-02', 'Smith', 115, 115, 0, 'ZAR', 0), ('SO-000000002', 1, 'ACME', '2026-03-03', 'Jones', 230, 230, 0, 'ZAR', 1), ('QU-000000001', 0, 'ACME', '2026-03-04', 'Quote', 50, 50, 0, 'ZAR', 0)")
            mSystemVariables.cn = New SqlConnection(strConnection)
            mSysVariables.PL_CurrentConnectionString = strConnection
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat

            Dim lstErrors As New List(Of String)
            ' The picker is asked for sales orders within the period bounds. The timer polls every
            ' 100 ms for error dialogs, because a modal dialog raised during Load would otherwise
            ' block the test.
            Using main As New frmMain, frm As New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.SalesOrders, #3/1/2026#, #3/31/2026#), closer As New System.Windows.Forms.Timer With {.Interval = 100}
                mSystemVariables.MainForm = main
                ' An error dialog the picker raises is read and closed, so a failure ends the test.
                AddHandler closer.Tick, Sub()
                                            ' ToList takes a snapshot first, because closing a
                                            ' dialog changes Application.OpenForms while it is
                                            ' being looped over.
                                            For Each dlg In System.Windows.Forms.Application.OpenForms.OfType(Of frmErrorDialog)().ToList()
                                                lstErrors.Add(dlg.Controls.Find("lblErrorMessage", True)(0).Text)
                                                dlg.Close()
                                            Next
                                        End Sub
                closer.Start()
                Invoke(frm, "frmSalesDocPicker_Load", frm, EventArgs.Empty)
                Assert.Empty(lstErrors)
                ' Rows start at 1 to skip the header. Column 4 holds the document number.
                Assert.Equal({"SO-000000001"}, Enumerable.Range(1, frm.flxPicker.Rows.Count - 1).Select(Function(r) CStr(frm.flxPicker(r, 4))).ToArray())
                ' OK stays disabled until an order is ticked.
                Assert.False(frm.OK_Button.Enabled)

                ' The tick is set in code in column 0, and AfterEdit is then invoked directly so
                ' the form recomputes whether OK is enabled.
                frm.flxPicker(1, 0) = True
                Invoke(frm, "flxPicker_AfterEdit", frm.flxPicker, New C1.Win.C1FlexGrid.RowColEventArgs(1, 0))
                Assert.True(frm.OK_Button.Enabled)

                Invoke(frm, "OK_Button_Click", frm.OK_Button, EventArgs.Empty)
                Assert.Equal(System.Windows.Forms.DialogResult.OK, frm.DialogResult)
                ' strPickedDocNumber is how the ticked order is handed back to the caller.
                Assert.Equal("SO-000000001", frm.strPickedDocNumber)
                mSystemVariables.MainForm = Nothing
            End Using
        End Sub

    End Class

End Namespace
