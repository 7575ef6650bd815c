' 001's shipment browser (frmBrowserShipment, the Warehouse panel's Browser item): a customer's
' shipments listed for the period and one opened on the shipment form, against the sample company
' (CreateDB + InstallCompany) on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Shares the "VBSqlServer" collection, and so its serial running and fixture, with the other
    ''' form tests that change the same globals.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class BrowserShipmentTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub ACustomersShipmentIsListedAndOpensOnTheShipmentForm()
            Dim strCompany As String = server.CreateSampleCompany()
            ' A shipment of 2 widgets as the shipment form records it.
            Dim lstLineColumns As New List(Of String) From {"strReference"}
            ' Builds 31 names: strReference, 12 strField, 6 strInvField and 12 strLineField. Each
            ' of them gets an empty string in the detail insert through the Repeat over the list's
            ' count.
            lstLineColumns.AddRange(Enumerable.Range(1, 12).Select(Function(i) "strField" & i).Concat(Enumerable.Range(1, 6).Select(Function(i) "strInvField" & i)).Concat(Enumerable.Range(1, 12).Select(Function(i) "strLineField" & i)))
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                For Each strSql As String In {
                    "INSERT INTO tblShipments (strShpDocID, dteJournalDate, dteRequired, strUserName, strCustName, strSoldTo, strShipTo, strReference, bitHistoryTrans, strNotes, strTrackingNo, strWayBillNo, decTotalValue, decVolW, decVolH, decVolD, decCuVol, decWeight, strType, bitCustMultiple, decVolumetricWeight, decFactor, strUnitOfMeasure) VALUES " &
                        "('SH-000000001', '" & Date.Today.ToString("yyyy-MM-dd") & "', '" & Date.Today.ToString("yyyy-MM-dd") & "', 'Administrator', 'Blue Bay Traders', 'Blue Bay Traders', '12 Harbour Street', 'PO 77', 0, '', 'TRK-1', 'WB-1', 50, 1, 1, 1, 1, 4, 'Box', 0, 0, 0, '')",
                    "INSERT INTO tblShipmentsDT (strShpDocID, strInvDocID, intLineNo, strPartNumber, strPartDesc, decInvQty, decInvRemQty, strUnit, decShpQty, decPriceEaExc, decPriceEaInc, dteField13, dteField14, strCustName, strSoldTo, strShipTo, strNotes, intSeqNo, " & String.Join(", ", lstLineColumns) & ") VALUES " &
                        "('SH-000000001', 'IN-000000001', 1, 'WIDGET', 'Widget', 2, 2, 'Each', 2, 25, 28.75, '2026-01-01', '2026-01-01', 'Blue Bay Traders', 'Blue Bay Traders', '12 Harbour Street', '', 1" & String.Concat(Enumerable.Repeat(", ''", lstLineColumns.Count)) & ")"}
                    Call New SqlCommand(strSql, cn).ExecuteNonQuery()
                Next
            End Using
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.cn = New SqlConnection(strCompany)
            ' Unlike the inventory tests, the user here is given no InvShowItemCost.
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            frmMain.LoadSessionDates()
            ' Set after LoadSessionDates, so this limit of one year ahead is the one in force.
            mSysVariables.dteMaximumAllowed = Date.Today.AddYears(1)

            Dim strListed As String = Nothing, strOpened As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_Warehouse
                                        ' Single rather than First, so the test fails if the
                                        ' Warehouse panel lists more than one Browser item.
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Browser").Tag))
                                    End Using
                                    Using frm As frmBrowserShipment = Application.OpenForms.OfType(Of frmBrowserShipment)().Single()
                                        frm.txtCustNumber.Text = "Blue Bay Traders" ' as its customer lookup sets it
                                        ' The refresh lists the customer's shipments. Single below
                                        ' fails unless exactly the one shipment inserted above
                                        ' comes back.
                                        frm.btnRefresh.PerformClick()
                                        Dim itm As ListViewItem = frm.lvwBrowser.Items.Cast(Of ListViewItem)().Single()
                                        ' Joins the document number with subitems 3 and 5, which
                                        ' the assertion expects to be the customer and the
                                        ' tracking number.
                                        strListed = String.Join("|", itm.Text, itm.SubItems(3).Text, itm.SubItems(5).Text)
                                        itm.Selected = True
                                        ' The item-activate handler is private, so it is invoked
                                        ' by reflection once the item is selected, as a
                                        ' double-click would do.
                                        frm.GetType().GetMethod("lvwBrowser_ItemActivate", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {frm.lvwBrowser, EventArgs.Empty})
                                        Using shipment As frmWHShipments = Application.OpenForms.OfType(Of frmWHShipments)().Single()
                                            ' Reads the shipment form's first data row of
                                            ' flxSales: column 3 is expected to hold the part
                                            ' number, and column 8 the shipped quantity of 2 shown
                                            ' to four decimals.
                                            strOpened = String.Join("|", shipment.txtDocNumber.Text, shipment.txtCustNumber.Text, shipment.cboType.Text, CStr(shipment.flxSales(1, 3)), CStr(shipment.flxSales(1, 8)))
                                        End Using
                                    End Using
                                End Sub,
                                Function(dlg) False)
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal("SH-000000001|Blue Bay Traders|TRK-1", strListed)
            Assert.Equal("SH-000000001|Blue Bay Traders|Box|WIDGET|2.0000", strOpened)
        End Sub

    End Class

End Namespace
