' 001's sales-order EDI: an EDI partner's order file imported into a sales order. The partner's
' window (ucSalesOrderEDI, WPF in frmSalesOrderEDI: not shown under Mono, and nothing opens it)
' hands the file to frmSalesImportExport as it does here: Show, Hide, LoadSOEdcon(file),
' ImportSOEdcon, Close. Against the sample company (CreateDB + InstallCompany) on the SQL Server
' stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class SalesOrderEDITests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub EDIOrderFileBecomesASalesOrderListedForItsPartner()
            ' Partner VDC (a Vodacom-switch EDI) orders for Blue Bay Traders (GLN 6001000000001) to
            ' its store 0042, taxed at the standard rate; widgets carry a bar code, are priced on
            ' Blue Bay's price list and in stock in the main store.
            Dim strCompany As String = SalesTests.StockedCompany(server,
                "INSERT INTO tblSalesOrderEDIs (strEDI, strEDIDescription, strEDISwitch, bitInactive) VALUES ('VDC', 'Vodacom orders', 'Vodacom', 0)",
                "INSERT INTO tblSalesOrderEDICustomers (strCustName, strGLN, strEDI) VALUES ('Blue Bay Traders', '6001000000001', 'VDC')",
                "INSERT INTO tblCustomerLoc (strCustName, strLocName, strNumber) VALUES ('Blue Bay Traders', 'Umhlanga store', '0042')",
                "INSERT INTO tblPricelists (strPricelist, intPricelistType, uidPriceBasedID) SELECT strPricelist, 0, uidPriceBasedID FROM tblInvPrice WHERE strPartNumber = 'WIDGET'",
                "UPDATE tblCustomers SET strTaxCode = 'S' WHERE strCustName = 'Blue Bay Traders'",
                "UPDATE tblInv SET strBarCode = '6009000000017' WHERE strPartNumber = 'WIDGET'",
                "UPDATE tblPOSOpts SET dteLastUpdatedSynchTime = '2026-01-01'")
            Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "edi-order" & Guid.NewGuid().ToString("N") & ".xml")
            IO.File.WriteAllText(strFile,
                "<order><orderIdentification><uniqueCreatorIdentification>PO-7781</uniqueCreatorIdentification><creationDate>20260610</creationDate></orderIdentification>" &
                "<customer><gln>6001000000001</gln></customer><deliveryPoint><storeNumber>0042</storeNumber></deliveryPoint><deliveryDates><deliveryDate>20260620</deliveryDate></deliveryDates>" &
                "<orderLineItem><lineNumber>1</lineNumber><unit>EA</unit><requestedQuantity>3</requestedQuantity><netPrice>20</netPrice><currency>ZAR</currency><discount>0</discount><netAmount>60</netAmount>" &
                "<customerIdentifier><barcode>6009000000017</barcode></customerIdentifier></orderLineItem></order>")
            Try
                Using main As New frmMain
                    mSystemVariables.MainForm = main
                    DialogPlay.Play(Sub()
                                        Dim form As frmSalesImportExport = New frmSalesImportExport
                                        form.Show()
                                        form.Hide()
                                        form.cboType.SelectedIndex = form.cboType.FindString("Orders (Vodacom Template)")
                                        form.LoadSOEdcon(strFile)
                                        Assert.Equal("PO-7781|Blue Bay Traders|0042|WIDGET|3|20|VDC", String.Join("|", {1, 4, 5, 9, 8, 13, 15}.Select(Function(c) CStr(form.flxImportExport(1, c)))))
                                        form.ImportSOEdcon()
                                        form.Close()
                                    End Sub,
                                    Function(dlg)
                                        ' Yes to "This is not a Delivery Day for this Customer. Do you want to continue?"
                                        If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                                        dlg.DialogResult = DialogResult.Yes
                                        Return True
                                    End Function)
                    mSystemVariables.MainForm = Nothing
                End Using
            Finally
                IO.File.Delete(strFile)
            End Try
            ' One sales order for the PO, to the store, three widgets at the system price; listed among VDC's orders with the GLNs.
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT D.strOrdDocID + '|' + D.strCustName + '|' + D.strReference + '|' + D.strStoreNumber + '|' + D.strEDI + '|' + L.strPartNumber + '|' + CAST(CAST(L.decQty AS int) AS nvarchar(10)) + '|' + CAST(CAST(L.decLineTotExc AS int) AS nvarchar(10)) + '|' + E.strCustomerGLN + '|' + E.strStoreGLN " &
                                                                            "FROM tblOrderDoc D INNER JOIN tblOrderDocDT L ON L.strOrdDocID = D.strOrdDocID INNER JOIN tblSalesOrderEDIOrders E ON E.strOrdDocID = D.strOrdDocID WHERE E.strEDI = 'VDC'", cn)
                cn.Open()
                Assert.Equal("SO-000000001|Blue Bay Traders|PO-7781|0042|VDC|WIDGET|3|60|6001000000001|0042", CStr(cmd.ExecuteScalar()))
            End Using
        End Sub

    End Class

End Namespace
