' Builds the main control-panel menu when the form loads, trimming and relabelling list items to
' fit the current user and company. The load handler first rescales fonts for one DPI range and
' asks SQL Server for its machine name to decide whether the server-password item can stay. It
' then renames items using the configured vendor and customer names and removes items the user's
' rights, the purchase-order approval settings and the history state don't allow. FindItemByTag
' finds each item by its Tag text. The shared connection cn is opened and closed around each
' query, and DefaultOptions is loaded last.
Imports DevComponents.DotNetBar
Imports Palladium.Controls
Imports System.Data
Imports System.Data.SqlClient
Imports Palladium.Common
Imports Palladium.Common.Helper
Imports Palladium.Entities
Imports Palladium.Views
Imports Palladium.DataAccess.Repository
Imports Palladium.BusinessService
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmMain_Control
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filled only at the end of the load handler, so it stays Nothing if any earlier step in that
    ''' final Try block throws.
    ''' </summary>
    Public DefaultOptions As CoOptEntity
    ' The company's purchase-order approval limits, read from tblCoOpts on load.
    Private blnPOApprovalsVenLimitEnable As Boolean
    ''' <summary>
    ''' Both approval-limit flags are set only for users without CompanySetup rights and only ever
    ''' to True; otherwise they keep their default False.
    ''' </summary>
    Private blnPOApprovalsDocLimit As Boolean
    Private Sub frmMain_Control_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim dpiX As Integer  'This represents the x direction system DPI
        Using g = Me.CreateGraphics

            dpiX = g.DpiX 'This represents the x direction system DPI
            Dim dpiY As Integer = g.DpiY 'This represents the y direction system DPI
        End Using
        ' Only a horizontal DPI strictly between 100 and 125 triggers the resize. For example, 120
        ' (125% scaling) does, while 96 and 144 do not. The blocking list is empty, so no control
        ' is exempted.
        If dpiX > 100 And dpiX < 125 Then
            Dim blockControls As New List(Of String)
            Dim oFontResize As New FontResize
            FontResize.ChangeFontSize(Me, blockControls)
        End If

        Dim strMachineToServer As String = ""
        Dim blnSQL_ServerAndSageServerAreOnSameMachine As Boolean


        ' Do we need to enable the change server password option ? 

        Try
            ' The shared connection is opened only if needed. The Finally below closes it whatever
            ' state it was found in, so later code must reopen it.
            If cn.State <> ConnectionState.Open Then cn.Open()
            strMachineToServer = CStr(New SqlCommand("SELECT SERVERPROPERTY('MachineName')", cn).ExecuteScalar)

            ' A case-insensitive match of the local machine name against the name SQL Server
            ' reports, so "srv01" and "SRV01" count as the same machine.
            If StrComp(Environment.MachineName, strMachineToServer, CompareMethod.Text) = 0 Then
                blnSQL_ServerAndSageServerAreOnSameMachine = True
            Else
                blnSQL_ServerAndSageServerAreOnSameMachine = False
            End If

        Catch ex As Exception
            ' Any failure, such as no connection, is treated as "different machines", which later
            ' removes the ServerPwd item.
            blnSQL_ServerAndSageServerAreOnSameMachine = False
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception

            End Try
        End Try
        Try


            ' Captions follow the configured names; if PL_NameCustomer is "Client", the Customers
            ' item reads "Clients". A missing item throws on .Text, and the empty Catch then skips
            ' every rename after it.
            FindItemByTag("Vendors").Text = PL_NameVendors & "s"
            FindItemByTag("Customers").Text = PL_NameCustomer & "s"
            FindItemByTag("CustomerContacts").Text = PL_NameCustomer & " Contacts"
            FindItemByTag("CustomerDelivery").Text = PL_NameCustomer & " Delivery"
            FindItemByTag("InventoryVendors").Text = "Inventory " & PL_NameVendors & " Pricelists"
            FindItemByTag("CustomerItems").Text = PL_NameCustomer & " Items"


        Catch ex As Exception

        End Try
        ' One Try covers all removals and the options load, so any exception stops the remaining
        ' steps and shows the error dialog.
        Try


            ' Which Entries should be removed if a user is not a System Manager ?

            If Not PL_oCurrentUser.CompanySetup Then
                lvwMenu.Items.Remove(FindItemByTag("CompanySetup"))
                lvwMenu.Items.Remove(FindItemByTag("Company Options"))
                lvwMenu.Items.Remove(FindItemByTag("Sales Taxes / VAT"))
                lvwMenu.Items.Remove(FindItemByTag("Linked Accounts"))
                lvwMenu.Items.Remove(FindItemByTag("Terms"))

                lvwMenu.Items.Remove(FindItemByTag("Currencies"))
                lvwMenu.Items.Remove(FindItemByTag("ExchangeRates"))

                lvwMenu.Items.Remove(FindItemByTag("Number & Date Formats"))
                lvwMenu.Items.Remove(FindItemByTag("Forms Setup"))
                lvwMenu.Items.Remove(FindItemByTag("CustomReports"))
                lvwMenu.Items.Remove(FindItemByTag("POSPoleDisplays"))
                lvwMenu.Items.Remove(FindItemByTag("BudgetsTargets"))
                lvwMenu.Items.Remove(FindItemByTag("StatusTypes"))

                lvwMenu.Items.Remove(FindItemByTag("ReasonCodes"))
                lvwMenu.Items.Remove(FindItemByTag("SalesOrderReasonCodes"))

                lvwMenu.Items.Remove(FindItemByTag("Countries"))
                lvwMenu.Items.Remove(FindItemByTag("PaymentTypes"))
                lvwMenu.Items.Remove(FindItemByTag("JobTitles"))

                lvwMenu.Items.Remove(FindItemByTag("CRMActivityGroup"))
                lvwMenu.Items.Remove(FindItemByTag("CRMActivityStatus"))
                lvwMenu.Items.Remove(FindItemByTag("CRMActionStatus"))
                lvwMenu.Items.Remove(FindItemByTag("CRMActionType"))
                lvwMenu.Items.Remove(FindItemByTag("CRMActivityPrority"))
                Dim oClPOApprovers As New ClPOApprovers


                ' Approval menu items are dropped only when both purchase-order and
                ' inventory-requisition approvals are off. Each removal has its own Try so a
                ' missing item does not stop the other.
                If CBool(oClPOApprovers.POApprovalsSettings("blnUseApprovals")) = False And CBool(oClPOApprovers.IRApprovalsSettings("blnUseApprovals")) = False Then
                    blnUsingPOApprovals = False

                    Try
                        'ListItem
                        Dim intIndex As Int32 = FindItemByTag("POApprovalDocuments").Index

                        lvwMenu.Items.Item(intIndex).Remove()
                    Catch ex As Exception

                    End Try
                    Try
                        'ListItem
                        Dim intIndex As Int32 = FindItemByTag("POApprovalsSetup").Index

                        lvwMenu.Items.Item(intIndex).Remove()
                    Catch ex As Exception

                    End Try
                End If
                ' Only the purchase-order setting turns blnUsingPOApprovals on;
                ' inventory-requisition approvals alone leave it unchanged.
                If CBool(oClPOApprovers.POApprovalsSettings("blnUseApprovals")) = True Then
                    blnUsingPOApprovals = True
                End If
                If Not PL_oCurrentUser.ApprovePurchaseOrders Then
                    ' Checked for Nothing first because the step above may already have removed
                    ' this item.
                    If FindItemByTag("POApprovalDocuments") IsNot Nothing Then
                        Dim intIndex As Int32 = FindItemByTag("POApprovalDocuments").Index
                        lvwMenu.Items.Item(intIndex).Remove()
                    End If
                End If

                If CBool(oClPOApprovers.POApprovalsSettings("blnPOApprovalsVenLimitEnable")) = True Then
                    blnPOApprovalsVenLimitEnable = True
                End If
                If CBool(oClPOApprovers.POApprovalsSettings("blnPOApprovalsDocLimit")) = True Then
                    blnPOApprovalsDocLimit = True
                End If


                ' A per-user check by user name, separate from the user-rights flags tested
                ' further down.
                If ClPOApprovers.blnCanSetupApptovers(PL_oCurrentUser.UserName) = False Then
                    If FindItemByTag("POApprovalsSetup") IsNot Nothing Then
                        Dim intIndex As Short = CShort(FindItemByTag("POApprovalsSetup").Index)
                        lvwMenu.Items.Item(intIndex).Remove()
                    End If
                End If
                oClPOApprovers = Nothing

            End If

            ' Data-maintenance and year-end items are kept only for company administrators.
            If Not PL_oCurrentUser.CompanyAdmin Then
                lvwMenu.Items.Remove(FindItemByTag("Clear Data"))
                lvwMenu.Items.Remove(FindItemByTag("ArchiveData"))
                lvwMenu.Items.Remove(FindItemByTag("Check Data Integrity"))
                lvwMenu.Items.Remove(FindItemByTag("PeriodClose"))
                lvwMenu.Items.Remove(FindItemByTag("Perform Year End"))


                lvwMenu.Items.Remove(FindItemByTag("Finish Entering History"))
                lvwMenu.Items.Remove(FindItemByTag("Switch On History"))

                lvwMenu.Items.Remove(FindItemByTag("ViewUsersInCo"))
                lvwMenu.Items.Remove(FindItemByTag("ExclusiveMode"))
            End If
            If Not PL_oCurrentUser.IsAdmin Then
                lvwMenu.Items.Remove(FindItemByTag("Users"))
                lvwMenu.Items.Remove(FindItemByTag("ServerPwd"))
            End If
            ' Runs even for admins. When SQL Server lives on another machine, the server password
            ' item is hidden because it can only be set on the server itself.
            If blnSQL_ServerAndSageServerAreOnSameMachine = False Then
                ' The this machine is not the SQL Server Machine. Password can only be set from the Server
                lvwMenu.Items.Remove(FindItemByTag("ServerPwd"))
            End If
            ' Without file-handling rights, every import and master-data item is removed,
            ' including the Vendors and Customers items renamed above.
            If Not PL_oCurrentUser.CoFileHandling Then
                lvwMenu.Items.Remove(FindItemByTag("ACCPACSimply"))
                lvwMenu.Items.Remove(FindItemByTag("PastelPartnerDataImporter"))
                lvwMenu.Items.Remove(FindItemByTag("PastelPartnerDataExtractor"))



                lvwMenu.Items.Remove(FindItemByTag("ImportExamples"))
                lvwMenu.Items.Remove(FindItemByTag("OpeningBalances"))

                lvwMenu.Items.Remove(FindItemByTag("LedgerAccounts"))

                lvwMenu.Items.Remove(FindItemByTag("Vendors"))
                lvwMenu.Items.Remove(FindItemByTag("VendorContacts"))
                lvwMenu.Items.Remove(FindItemByTag("Customers"))
                lvwMenu.Items.Remove(FindItemByTag("CustomerItems"))
                lvwMenu.Items.Remove(FindItemByTag("CustomerContacts"))
                lvwMenu.Items.Remove(FindItemByTag("CustomerDelivery"))


                lvwMenu.Items.Remove(FindItemByTag("Inventory"))
                lvwMenu.Items.Remove(FindItemByTag("InventoryLocations"))
                lvwMenu.Items.Remove(FindItemByTag("InventoryBins"))
                lvwMenu.Items.Remove(FindItemByTag("ContainerItems"))
                lvwMenu.Items.Remove(FindItemByTag("ManufactureBOM"))


                lvwMenu.Items.Remove(FindItemByTag("InventoryVendors"))
                lvwMenu.Items.Remove(FindItemByTag("Pricelists"))
                lvwMenu.Items.Remove(FindItemByTag("PricelistsCombined"))
                lvwMenu.Items.Remove(FindItemByTag("SalesData"))
                lvwMenu.Items.Remove(FindItemByTag("ContractBillInvoice"))


                lvwMenu.Items.Remove(FindItemByTag("SerialNumbers"))


                lvwMenu.Items.Remove(FindItemByTag("FixedAssets"))


                lvwMenu.Items.Remove(FindItemByTag("LoadInventoryImage"))
                lvwMenu.Items.Remove(FindItemByTag("ItemDescription"))
                lvwMenu.Items.Remove(FindItemByTag("Employees"))


            End If

            ' With history off, "Switch On History" is hidden once last-year journal entries
            ' exist. A failed query leaves it visible.
            If Not PL_HistoryOn Then
                lvwMenu.Items.Remove(FindItemByTag("OpeningBalances"))

                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim intTotal As Integer = CInt(New SqlCommand("SELECT COUNT(lngJourID) FROM tblJournalEntLY", cn).ExecuteScalar)
                    ' COUNT returns one row, so ExecuteScalar is 0 for an empty table and the item
                    ' stays.
                    If intTotal > 0 Then lvwMenu.Items.Remove(FindItemByTag("Switch On History"))
                Catch ex As Exception

                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch ex As Exception

                    End Try

                End Try
            Else
                ' With history on, the Finish item's caption is set to its Tag text.
                lvwMenu.Items.Remove(FindItemByTag("Switch On History"))
                For Each objItem As ListViewItem In lvwMenu.Items
                    If CStr(objItem.Tag) = "Finish Entering History" Then
                        objItem.Text = CStr(objItem.Tag)
                    End If
                Next
            End If

            ' The approval-documents item stays if the user may approve either purchase orders or
            ' inventory requisitions.
            If PL_oCurrentUser.ApprovePurchaseOrders = False And PL_oCurrentUser.ApproveInventoryRequistions = False Then
                'POApprovalDocuments
                lvwMenu.Items.Remove(FindItemByTag("POApprovalDocuments"))
            End If

            ' Likewise, the approvals-setup item stays if the user may set up either kind of
            ' approval.
            If PL_oCurrentUser.POApprovalsSetup = False And PL_oCurrentUser.IRApprovalsSetup = False Then
                'POApprovalsSetup
                lvwMenu.Items.Remove(FindItemByTag("POApprovalsSetup"))
            End If

            Dim oCommonAccessDB As New CommonAccessDB()

            DefaultOptions = oCommonAccessDB.GetDefaultNotesForVB()

        Catch ex As Exception
            ' The False argument is passed through to the dialog; its meaning is not shown here.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' A linear, case-insensitive scan that returns the first item whose Tag matches, or Nothing if
    ''' none does. Callers that read .Index or .Text on the result rely on a surrounding Try or an
    ''' explicit IsNot Nothing check.
    ''' </summary>
    Private Function FindItemByTag(ByVal TagString As String) As ListViewItem
        For Each lvItems As ListViewItem In Me.lvwMenu.Items
            If StrComp(CStr(lvItems.Tag), TagString, CompareMethod.Text) = 0 Then Return lvItems
        Next
        Return Nothing
    End Function
End Class
End Namespace
