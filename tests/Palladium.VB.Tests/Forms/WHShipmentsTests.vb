' 001's shipments (frmWHShipments, the Warehouse panel's Shipments item): an invoice's lines still to
' ship picked through its picker and recorded under the next SH number, against the sample company
' (CreateDB + InstallCompany) on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' The collection attribute puts this class with the other tests on the same fixture, and xUnit
    ''' runs a collection's tests one at a time. That matters here because the test sets shared
    ''' static session variables and reads Application.OpenForms.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class WHShipmentsTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub InvoiceLinesAreShippedUnderTheNextShipmentNumber()
            ' Each test gets a fresh company from the fixture, so the SH counter and the invoice
            ' tables start from the values seeded below.
            Dim strCompany As String = server.CreateSampleCompany()
            ' An invoice as the sales form records it: 4 widgets at 25 (15% tax), 3 of them shipped before.
            Dim strFields As String = String.Join(", ", Enumerable.Range(1, 12).Select(Function(i) "strField" & i))
            ' There are 18 line columns (6 strInvField plus 12 strLineField), matching the 18
            ' empty strings appended to the line insert; strFields likewise matches the 12 empty
            ' strings in the header insert.
            Dim strLineFields As String = String.Join(", ", Enumerable.Range(1, 6).Select(Function(i) "strInvField" & i).Concat(Enumerable.Range(1, 12).Select(Function(i) "strLineField" & i)))
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' The header goes in before its line. SH-000000007 already ships 3 of the 4
                ' widgets, so only 1 is left to ship. lngSHNumber is set to 7 to agree with that
                ' document, so the next number should be 8.
                For Each strSql As String In {
                    "UPDATE tblCustomers SET strCustCategory = 'GENERAL'",
                    "INSERT INTO tblInvoiceDoc (strInvDocID, strCustName, strSoldTo, strShipTo, strNotes, strReference, dteJournalDate, dteRequired, bitHistoryTrans, bitReserved, dteField13, dteField14, " & strFields & ") VALUES ('IN-000000001', 'Blue Bay Traders', 'Blue Bay Traders', '12 Harbour Street', '', 'PO 77', '" & Date.Today.ToString("yyyy-MM-dd") & "', '" & Date.Today.ToString("yyyy-MM-dd") & "', 0, 0, '2026-01-01', '2026-01-01'" & String.Concat(Enumerable.Repeat(", ''", 12)) & ")",
                    "INSERT INTO tblInvoiceDocDT (strInvDocID, intLineNo, strPartNumber, strPartDesc, decQty, intType, strUnit, decPriceEaExc, decLineTaxAmt, decItemWeight, " & strLineFields & ") VALUES ('IN-000000001', 1, 'WIDGET', 'Widget', 4, 1, 'Each', 25, 15, 2" & String.Concat(Enumerable.Repeat(", ''", 18)) & ")",
                    "INSERT INTO tblShipmentsDT (strShpDocID, strInvDocID, intLineNo, decShpQty) VALUES ('SH-000000007', 'IN-000000001', 1, 3)",
                    "UPDATE tblLastIDs SET lngSHNumber = 7"}
                    ' Each statement runs on its own, in array order, on the one open connection.
                    Call New SqlCommand(strSql, cn).ExecuteNonQuery()
                Next
            End Using
            ' The forms read the connection, user and settings from these static globals rather
            ' than from parameters, so all of them are set before frmMain is built.
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            frmMain.LoadSessionDates()
            ' This is set after LoadSessionDates so that this value is the one in force while
            ' today's dates are recorded.
            mSysVariables.dteMaximumAllowed = Date.Today.AddYears(1)

            Dim strNumber As String = Nothing, decToShip As Decimal
            Using main As New frmMain
                mSystemVariables.MainForm = main
                ' The first delegate drives the forms. The second gets each dialog raised
                ' meanwhile and returns True for the ones it handles.
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_Warehouse
                                        ' The menu item's Tag holds the code that OpenModuleForm
                                        ' opens; First takes the item titled Shipments.
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Shipments").Tag))
                                    End Using
                                    Using frm As frmWHShipments = Application.OpenForms.OfType(Of frmWHShipments)().Single()
                                        frm.btnConvert.PerformClick()
                                        ' Row 1, column 8 of flxSales is the quantity still to
                                        ' ship: 4 invoiced minus 3 shipped gives 1.
                                        decToShip = CDec(frm.flxSales(1, 8))
                                        frm.cboType.Text = "Box"
                                        frm.btnRecord.PerformClick()
                                        strNumber = frm.txtDocNumber.Text
                                    End Using
                                End Sub,
                                Function(dlg)
                                    ' Only the shipment picker is answered; any other dialog is
                                    ' left unhandled by returning False.
                                    Dim picker As frmWHShipPicker = TryCast(dlg, frmWHShipPicker)
                                    If picker Is Nothing Then Return False
                                    picker.txtCustName.Text = "Blue Bay Traders" ' as its customer lookup sets it
                                    ' RefreshForm is non-public, so reflection calls it to load
                                    ' the customer's invoice lines after the name is set.
                                    picker.GetType().GetMethod("RefreshForm", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(picker, Nothing)
                                    ' Single also checks that exactly one invoice line is offered.
                                    picker.lvwInvLines.Items.Cast(Of ListViewItem)().Single().Checked = True
                                    picker.OK_Button.PerformClick()
                                    Return True
                                End Function)
                ' This is cleared so later tests do not find the disposed main form.
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal(1D, decToShip)
            Assert.Equal("SH-000000008", strNumber)

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Dim value = Function(strSql As String) CStr(New SqlCommand(strSql, cn).ExecuteScalar())
                ' One widget at 25 gives a total value of 25.
                Assert.Equal("Blue Bay Traders|Box|25.0000", value("SELECT strCustName + '|' + strType + '|' + CAST(decTotalValue AS varchar) FROM tblShipments WHERE strShpDocID = 'SH-000000008'"))
                ' Excluding tax, 1 × 25 = 25; with 15% tax, 25 × 1.15 = 28.75. The reference PO 77
                ' is carried over from the invoice header.
                Assert.Equal("WIDGET|1.0000|25.0000|28.7500|PO 77", value("SELECT strPartNumber + '|' + CAST(decShpQty AS varchar) + '|' + CAST(decTotalValueExc AS varchar) + '|' + CAST(decTotalValueInc AS varchar) + '|' + strReference FROM tblShipmentsDT WHERE strShpDocID = 'SH-000000008'"))
                ' The counter moved from the seeded 7 to 8.
                Assert.Equal("8", value("SELECT CAST(lngSHNumber AS varchar) FROM tblLastIDs"))
            End Using
        End Sub

    End Class

End Namespace
