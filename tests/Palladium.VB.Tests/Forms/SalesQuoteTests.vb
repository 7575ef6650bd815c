' 001's freehand quotes (frmSalesQuote): the Accounts Receivable panel's Quotes item opens the quote
' form, against the sample company (CreateDB + InstallCompany) on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Palladium.VB.Tests.Start
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class SalesQuoteTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>Types a value into a grid cell as the user does, so the form's AfterEdit runs.</summary>
        Private Shared Sub Edit(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid, ByVal row As Integer, ByVal col As Integer, ByVal strValue As String)
            Assert.True(flx.StartEditing(row, col))
            flx.Editor.Text = strValue
            flx.FinishEditing(False)
        End Sub

        Private Shared Function Scalar(ByVal strCompany As String, ByVal strSql As String) As String
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand(strSql, cn)
                cn.Open()
                Return String.Format(Globalization.CultureInfo.InvariantCulture, "{0}", cmd.ExecuteScalar())
            End Using
        End Function

        ''' <summary>The sample company with ten widgets in the main store; the session as the quote tests run it.</summary>
        Private Function QuoteCompany(ParamArray strExtraSql() As String) As String
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server, strExtraSql)
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True, .DefaultInvLocation = "MAIN"}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            mSysVariables.dteSessionDate = #6/15/2026#
            Return strCompany
        End Function

        ''' <summary>
        ''' What the customer picker's OK leads to; three widgets at 20.00, standard rate (with
        ''' PickSupplier, the supplier column's button, its vendor picker answered by the caller); then Record.
        ''' </summary>
        Friend Shared Sub RecordQuote(ByVal frm As frmSalesQuote, Optional ByVal PickSupplier As Boolean = False)
            frm.txtCustNumber.Text = "Blue Bay Traders"
            frm.SetCustomer(False)
            ' The customer has no delivery locations: the ship-to is typed.
            frm.txtShipTo.Text = "12 Harbour Street, Durban"
            Edit(frm.flxSales, 1, 1, "WIDGET")
            Edit(frm.flxSales, 1, 4, "3")
            Edit(frm.flxSales, 1, 8, "20")
            Edit(frm.flxSales, 1, 10, "S")
            If PickSupplier Then frm.GetType().GetMethod("flxSales_CellButtonClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {frm.flxSales, New C1.Win.C1FlexGrid.RowColEventArgs(1, 35)})
            frm.btnRecord.PerformClick()
        End Sub

        <Fact>
        Public Sub QuoteForBlueBayIsRecordedAndReloadedByItsNumber()
            Dim strCompany As String = QuoteCompany()
            Dim strNew As String = Nothing, strQuote As String = Nothing, strReloaded As String = Nothing, blnAsked As Boolean
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_AR
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Quotes").Tag))
                                    End Using
                                    Using frm As frmSalesQuote = Application.OpenForms.OfType(Of frmSalesQuote)().Single()
                                        strNew = frm.txtDocNumber.Text
                                        RecordQuote(frm)
                                        strQuote = frm.txtDocNumber.Text
                                    End Using
                                    ' Reloaded by its number, as the open-quotes report's link opens it.
                                    Using frm As New frmSalesQuote
                                        frm.Show()
                                        frm.LoadDocument(strQuote)
                                        strReloaded = frm.txtCustNumber.Text & "|" & CStr(frm.flxSales(1, 1)) & "|" & CDec(frm.flxSales(1, 4)).ToString("0") & "|" & frm.nudTotal.Value.ToString("0.00", Globalization.CultureInfo.InvariantCulture)
                                    End Using
                                End Sub,
                                Function(dlg)
                                    ' Yes to "Sales Person is Blank. Do you want to continue?" (the sample company warns).
                                    If dlg.GetType().Name <> "MessageBoxForm" OrElse blnAsked Then Return False
                                    blnAsked = True
                                    dlg.DialogResult = DialogResult.Yes
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            ' A new quote shows the first quote-system number; recording takes it and moves tblLastIDs on.
            Assert.Equal("QS-000000001", strNew)
            Assert.Equal("QS-000000001", strQuote)
            Assert.Equal("1", Scalar(strCompany, "SELECT MAX(lngQuSysNumber) FROM tblLastIDs"))
            ' 3 × 20.00 + 15 % tax; a quote posts nothing: stock stays.
            Assert.Equal("Blue Bay Traders|WIDGET|3|69.00", strReloaded)
            Assert.Equal("10.0000", Scalar(strCompany, "SELECT decOnHand FROM tblInvExt WHERE strPartNumber = 'WIDGET'"))
        End Sub

        <Fact>
        Public Sub QuoteIsRecordedOnTheSampleCompanyAsInstalled()
            ' The sample company has a second currency, so the start turns multicurrency on.
            Dim strCompany As String = server.CreateSampleCompany()
            Dim strQuote As String = Nothing
            Using main As frmMain = StartSession.Start(server, strCompany)
                Dim panel As Form = StartSession.OpenPanel(main, "frmMain_AR")
                DialogPlay.Play(Sub() StartSession.DoubleClick(panel, "Quotes"), Function(dlg) False)
                Using frm As frmSalesQuote = Application.OpenForms.OfType(Of frmSalesQuote)().Single()
                    DialogPlay.Play(Sub() RecordQuote(frm),
                        Function(dlg)
                            ' Yes to "Sales Person is Blank. Do you want to continue?".
                            If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                            dlg.DialogResult = DialogResult.Yes
                            Return True
                        End Function)
                    strQuote = frm.txtDocNumber.Text
                End Using
            End Using
            Assert.Equal("QS-000000001", strQuote)
            Assert.Equal("ZAR|69.00", Scalar(strCompany, "SELECT strCurrency + '|' + CAST(CAST(decTotal AS decimal(19,2)) AS varchar) FROM tblOrderDocQ WHERE strOrdDocID = 'QS-000000001'"))
        End Sub

        <Fact>
        Public Sub QuoteTransferredOntoASalesOrderIsRecorded()
            Dim strCompany As String = QuoteCompany()
            ' The sales order form's ERP check reads the last synchronisation time (NULL on the sample company).
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("UPDATE tblPOSOpts SET dteLastUpdatedSynchTime = '2026-01-01'", cn)
                cn.Open()
                cmd.ExecuteNonQuery()
            End Using
            Dim strOrder As String = Nothing, strTransferred As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_AR
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Quotes").Tag))
                                    End Using
                                    Using frm As frmSalesQuote = Application.OpenForms.OfType(Of frmSalesQuote)().Single()
                                        RecordQuote(frm)
                                        ' Transfer AR's Sales Order: the quote comes onto a new sales order.
                                        frm.mnuSalesOrder.PerformClick()
                                    End Using
                                    Using frm As frmSales = Application.OpenForms.OfType(Of frmSales)().Single()
                                        strTransferred = frm.lblDocType.Text & "|" & frm.txtCustNumber.Text & "|" & CStr(frm.flxSales(1, 1)) & "|" & CDec(frm.flxSales(1, 4)).ToString("0") & "|" & frm.nudTotal.Value.ToString("0.00", Globalization.CultureInfo.InvariantCulture)
                                        frm.btnRecord.PerformClick()
                                        strOrder = frm.txtDocNumber.Text
                                    End Using
                                End Sub,
                                Function(dlg)
                                    ' Yes to "Sales Person is Blank. Do you want to continue?" and, on the order, to
                                    ' "This is not a Delivery Day for this Customer. Do you want to continue?".
                                    If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                                    dlg.DialogResult = DialogResult.Yes
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal("SALES ORDER|Blue Bay Traders|WIDGET|3|69.00", strTransferred)
            ' Recorded as the company's first sales order, with the quote's line open on it.
            Assert.Equal("SO-000000001", strOrder)
            Assert.Equal("69.00", Scalar(strCompany, "SELECT CAST(decTotal AS decimal(19,2)) FROM tblOrderDoc WHERE strOrdDocID = 'SO-000000001'"))
            Assert.Equal("3.0000", Scalar(strCompany, "SELECT decStockQtyRemain FROM tblOrderDocDT WHERE strOrdDocID = 'SO-000000001' AND strPartNumber = 'WIDGET'"))
        End Sub

        <Fact>
        Public Sub QuoteConvertedIntoAPurchaseOrderForItsSupplierIsRecorded()
            Dim strCompany As String = QuoteCompany()
            Dim strOrder As String = Nothing, strConverted As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_AR
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Quotes").Tag))
                                    End Using
                                    Using frm As frmSalesQuote = Application.OpenForms.OfType(Of frmSalesQuote)().Single()
                                        RecordQuote(frm, True)
                                        ' Convert AP's Purchase Order: one order for the line's supplier.
                                        frm.mnuPurchaseOrder.PerformClick()
                                    End Using
                                    Using po As frmPurchases = Application.OpenForms.OfType(Of frmPurchases)().Single()
                                        strConverted = po.txtDocNumber.Text & "|" & po.txtVendNumber.Text & "|" & CStr(po.flxPurchases(1, 1)) & "|" & CDec(po.flxPurchases(1, 4)).ToString("0") & "|" & CDec(po.flxPurchases(1, 10)).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
                                        po.txtShipTo.Text = "Main store"
                                        po.btnRecord.PerformClick()
                                        strOrder = po.txtDocNumber.Text
                                    End Using
                                End Sub,
                                Function(dlg)
                                    ' The item's vendor picker: its preferred vendor (Acme Supplies) taken.
                                    Dim picker = TryCast(dlg, frmInvVendorPicker)
                                    If picker IsNot Nothing Then picker.OK_Button.PerformClick() : Return True
                                    ' Yes to "Sales Person is Blank. Do you want to continue?".
                                    If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                                    dlg.DialogResult = DialogResult.Yes
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            ' The order takes the next PO number and the quote's quantity at the supplier's cost (10.00).
            Assert.Equal("PO-000000001|Acme Supplies|WIDGET|3|10.00", strConverted)
            Assert.Equal("PO-000000001", strOrder)
            Assert.Equal("Acme Supplies|QS-000000001|3.0000|30.0000", Scalar(strCompany, "SELECT P.strVendName + '|' + P.strOrdFQDocID + '|' + CAST(D.decBuyQty AS varchar) + '|' + CAST(D.decLineTotExc AS varchar) FROM tblOrderDocP P INNER JOIN tblOrderDocPDT D ON P.strOrdPDocID = D.strOrdPDocID"))
        End Sub

        <Fact>
        Public Sub QuoteConvertedIntoASupplierInvoiceIsRecordedIntoStock()
            ' The sample's receiving bin for the widgets, their stock account set and the tender on account.
            Dim strCompany As String = QuoteCompany()
            Dim strInvoice As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_AR
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Quotes").Tag))
                                    End Using
                                    Using frm As frmSalesQuote = Application.OpenForms.OfType(Of frmSalesQuote)().Single()
                                        RecordQuote(frm, True)
                                        ' Convert AP's Purchase Invoice; the line's quantity confirmed, then Record.
                                        frm.mnuPurchaseInvoice.PerformClick()
                                    End Using
                                    Using pi As frmPurchases = Application.OpenForms.OfType(Of frmPurchases)().Single()
                                        Edit(pi.flxPurchases, 1, 4, "3")
                                        pi.txtVendInvNo.Text = "ACME-9"
                                        pi.txtShipTo.Text = "Main store"
                                        pi.cboPayment.SelectedItem = "On Account"
                                        pi.btnRecord.PerformClick()
                                        strInvoice = pi.txtDocNumber.Text
                                    End Using
                                End Sub,
                                Function(dlg)
                                    Dim picker = TryCast(dlg, frmInvVendorPicker)
                                    If picker IsNot Nothing Then picker.OK_Button.PerformClick() : Return True
                                    If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                                    dlg.DialogResult = DialogResult.Yes
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            ' The first supplier invoice, for the quote's supplier; the three widgets received into stock at its cost.
            Assert.Equal("Acme Supplies|ACME-9", Scalar(strCompany, "SELECT strVendName + '|' + strVendInvNo FROM tblInvoiceDocP WHERE strInvPDocID = '" & strInvoice & "'"))
            Assert.Equal("13.0000|130.0000", Scalar(strCompany, "SELECT CAST(decOnHand AS varchar) + '|' + CAST(decValue AS varchar) FROM tblInvExt WHERE strPartNumber = 'WIDGET'"))
        End Sub

    End Class
End Namespace
