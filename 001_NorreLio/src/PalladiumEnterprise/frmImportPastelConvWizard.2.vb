' Sets up a conversion import wizard's options page and keeps its step checkboxes consistent. On
' load, it puts the configured customer and vendor names into labels and captions, reads a flag
' from the setup table into bitEvo, refreshes the form, and resizes fonts at some screen DPIs.
' Each checkbox handler checks the steps that the chosen step depends on, or clears the steps that
' depend on one being unchecked. Setting Checked in code raises that box's own CheckedChanged only
' when the value changes, so changes cascade through the other handlers. Every handler ends with
' CheckRequiredSteps, which decides whether Next is enabled.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.DataAccess.Repository

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmImportPastelConvWizard
    Inherits System.Windows.Forms.Form

    Private Sub frmImportPastelWizard_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' Each caption is set on two labels so both show the same configured name with "s"
        ' appended; for example, if PL_NameCustomer held "Client", both would read "08 - Import
        ' Clients".
        lblCustomers.Text = "08 - Import " & mSystemVariables.PL_NameCustomer & "s"
        lblImportCustomers.Text = "08 - Import " & mSystemVariables.PL_NameCustomer & "s"
        lblVendors.Text = "09 - Import " & mSystemVariables.PL_NameVendors & "s"
        lblImportVendors.Text = "09 - Import " & mSystemVariables.PL_NameVendors & "s"
        lblCustomerInvoices.Text = "14 - Import " & mSystemVariables.PL_NameCustomer & " Invoices (History)"
        lblWizCustInvHist.Text = "14 - Import " & mSystemVariables.PL_NameCustomer & " Invoices (History)"
        lblVendorInvoices.Text = "15 - Import " & mSystemVariables.PL_NameVendors & " Invoices (History)"
        lblWizVendInvHist.Text = "15 - Import " & mSystemVariables.PL_NameVendors & " Invoices (History)"
        gbCustCategories.Text = mSystemVariables.PL_NameCustomer & " Categories"
        gbCustLocations.Text = mSystemVariables.PL_NameCustomer & " Locations"
        gbVendCategories.Text = mSystemVariables.PL_NameVendors & " Categories"
        chkOpenItemCust.Text = "Import " & mSystemVariables.PL_NameCustomer & " Open Items / Balance Forward"
        chkOpenItemVend.Text = "Import " & mSystemVariables.PL_NameVendors & " Open Items / Balance Forward"

        ' Builds the data access object from the current connection string before RefreshForm
        ' runs.
        dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

        Dim cmdCOLCheck As SqlClient.SqlCommand
        Try
            ' The shared connection is opened only if it is not already open, but the Finally
            ' block closes it in every case, so it is always closed once Load finishes.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            cmdCOLCheck = New SqlCommand("SELECT bitEvo FROM tblUtilitySetupConnection", mSystemVariables.cn)
            ' If the query returns no row, ExecuteScalar gives Nothing and CBool turns that into
            ' False. A DBNull value, a missing table or any other error reaches the Catch, which
            ' also sets False.
            bitEvo = CBool(cmdCOLCheck.ExecuteScalar)
        Catch
            bitEvo = False
        Finally
            ' Errors while closing are swallowed so the rest of Load still runs.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

        RefreshForm(False)

        'font size
        Dim lDPI, rDPI As Integer
        Using GraphicsObject As Graphics = Me.CreateGraphics()
            lDPI = CInt(GraphicsObject.DpiX)
            rDPI = CInt(GraphicsObject.DpiY)
        End Using

        ' The font change applies only when horizontal DPI is strictly between 100 and 125. For
        ' example, 120 qualifies, while 96, 125 and 144 do not.
        If 100 < lDPI And 125 > lDPI Then
            Dim wFontList As New List(Of String)
            Dim wFR As New FontResize()
            FontResize.ChangeFontSize(Me, wFontList)
        End If

    End Sub

    ''' <summary>
    ''' Checking GL accounts also checks master files. Unchecking it clears invoices, GL
    ''' transactions and open items, which all need GL. Master files is then cleared only if no
    ''' other master-file step remains, and its handler then clears everything else.
    ''' </summary>
    Private Sub chkGLAccounts_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkGLAccounts.CheckedChanged
        If chkGLAccounts.Checked = True Then
            If chkMasterfiles.Checked = False Then chkMasterfiles.Checked = True
        Else
            If chkCustomerInvoices.Checked = True Then chkCustomerInvoices.Checked = False
            If chkVendorInvoices.Checked = True Then chkVendorInvoices.Checked = False
            If chkGLTransactions.Checked = True Then chkGLTransactions.Checked = False
            If chkOpenItems.Checked = True Then chkOpenItems.Checked = False
            If chkCustomers.Checked = False And chkVendors.Checked = False And chkInventory.Checked = False And _
                chkSalesPersons.Checked = False And chkCustomerInvoices.Checked = False And chkVendorInvoices.Checked = False Then
                chkMasterfiles.Checked = False
            End If
        End If

        CheckRequiredSteps()

    End Sub

    ''' <summary>
    ''' Customers depends on GL accounts and sales persons. Unchecking it clears customer invoices
    ''' and open items, but it leaves sales persons checked.
    ''' </summary>
    Private Sub chkCustomers_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkCustomers.CheckedChanged
        If chkCustomers.Checked = True Then
            If chkGLAccounts.Checked = False Then chkGLAccounts.Checked = True
            If chkMasterfiles.Checked = False Then chkMasterfiles.Checked = True
            If chkSalesPersons.Checked = False Then chkSalesPersons.Checked = True
        Else
            If chkCustomerInvoices.Checked = True Then chkCustomerInvoices.Checked = False
            If chkOpenItems.Checked = True Then chkOpenItems.Checked = False
            If chkGLAccounts.Checked = False And chkVendors.Checked = False And chkInventory.Checked = False And _
            chkSalesPersons.Checked = False And chkCustomerInvoices.Checked = False And chkVendorInvoices.Checked = False Then chkMasterfiles.Checked = False
        End If

        CheckRequiredSteps()

    End Sub

    ''' <summary>
    ''' Vendors depends on GL accounts. Unchecking it clears vendor invoices and open items.
    ''' </summary>
    Private Sub chkVendors_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkVendors.CheckedChanged
        If chkVendors.Checked = True Then
            If chkGLAccounts.Checked = False Then chkGLAccounts.Checked = True
            If chkMasterfiles.Checked = False Then chkMasterfiles.Checked = True
        Else
            If chkVendorInvoices.Checked = True Then chkVendorInvoices.Checked = False
            If chkOpenItems.Checked = True Then chkOpenItems.Checked = False
            If chkGLAccounts.Checked = False And chkCustomers.Checked = False And chkInventory.Checked = False And _
            chkSalesPersons.Checked = False And chkCustomerInvoices.Checked = False And chkVendorInvoices.Checked = False Then chkMasterfiles.Checked = False
        End If

        CheckRequiredSteps()

    End Sub

    ''' <summary>
    ''' Unchecking inventory clears both invoice types and open items, because each of those checks
    ''' inventory when it is selected.
    ''' </summary>
    Private Sub chkInventory_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkInventory.CheckedChanged
        If chkInventory.Checked = True Then
            If chkGLAccounts.Checked = False Then chkGLAccounts.Checked = True
            If chkMasterfiles.Checked = False Then chkMasterfiles.Checked = True
        Else
            If chkCustomerInvoices.Checked = True Then chkCustomerInvoices.Checked = False
            If chkVendorInvoices.Checked = True Then chkVendorInvoices.Checked = False
            If chkOpenItems.Checked = True Then chkOpenItems.Checked = False
            If chkGLAccounts.Checked = False And chkCustomers.Checked = False And chkVendors.Checked = False And _
            chkSalesPersons.Checked = False And chkCustomerInvoices.Checked = False And chkVendorInvoices.Checked = False Then
                chkMasterfiles.Checked = False
            End If
        End If

        CheckRequiredSteps()

    End Sub

    ''' <summary>
    ''' Sales persons pulls in only master files, not GL accounts. Unchecking it does not uncheck
    ''' customers, even though customers checks it.
    ''' </summary>
    Private Sub chkSalesPersons_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSalesPersons.CheckedChanged
        If chkSalesPersons.Checked = True Then
            If chkMasterfiles.Checked = False Then chkMasterfiles.Checked = True
        Else
            If chkGLAccounts.Checked = False And chkCustomers.Checked = False And chkVendors.Checked = False And chkInventory.Checked = False And _
            chkCustomerInvoices.Checked = False And chkVendorInvoices.Checked = False Then chkMasterfiles.Checked = False
        End If

        CheckRequiredSteps()

    End Sub

    ''' <summary>
    ''' Customer invoices needs GL accounts, customers and inventory. Checking customers also brings
    ''' in sales persons through its handler. Unchecking this box changes nothing else.
    ''' </summary>
    Private Sub chkCustomerInvoices_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkCustomerInvoices.CheckedChanged
        If chkCustomerInvoices.Checked = True Then
            If chkGLAccounts.Checked = False Then chkGLAccounts.Checked = True
            If chkCustomers.Checked = False Then chkCustomers.Checked = True
            If chkInventory.Checked = False Then chkInventory.Checked = True
            If chkMasterfiles.Checked = False Then chkMasterfiles.Checked = True
        End If

        CheckRequiredSteps()

    End Sub

    ''' <summary>
    ''' Vendor invoices needs GL accounts, vendors and inventory. Unchecking it changes nothing
    ''' else.
    ''' </summary>
    Private Sub chkVendorInvoices_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkVendorInvoices.CheckedChanged
        If chkVendorInvoices.Checked = True Then
            If chkGLAccounts.Checked = False Then chkGLAccounts.Checked = True
            If chkVendors.Checked = False Then chkVendors.Checked = True
            If chkInventory.Checked = False Then chkInventory.Checked = True
            If chkMasterfiles.Checked = False Then chkMasterfiles.Checked = True
        End If

        CheckRequiredSteps()

    End Sub

    ''' <summary>
    ''' GL transactions needs only GL accounts and master files.
    ''' </summary>
    Private Sub chkGLTransactions_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkGLTransactions.CheckedChanged
        If chkGLTransactions.Checked = True Then
            If chkGLAccounts.Checked = False Then chkGLAccounts.Checked = True
            If chkMasterfiles.Checked = False Then chkMasterfiles.Checked = True
        End If

        CheckRequiredSteps()

    End Sub

    Private Sub chkMasterfiles_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkMasterfiles.CheckedChanged
        'If already NOT checked - check the master files
        If chkMasterfiles.Checked = True Then
            ' The select-all runs only when no master-file step is checked yet. This stops
            ' dependency cascades from turning everything on. For example, checking Vendors checks
            ' GL accounts, GL's handler checks master files, and this test then sees GL checked
            ' and leaves the other boxes alone.
            If chkGLAccounts.Checked = False And chkCustomers.Checked = False And chkVendors.Checked = False And _
            chkInventory.Checked = False And chkSalesPersons.Checked = False Then
                chkGLAccounts.Checked = True
                chkCustomers.Checked = True
                chkVendors.Checked = True
                chkInventory.Checked = True
                chkSalesPersons.Checked = True
            End If
        Else
            ' Unchecking master files clears all nine other step boxes, including the invoice, GL
            ' transaction and open item steps.
            chkGLAccounts.Checked = False
            chkCustomers.Checked = False
            chkVendors.Checked = False
            chkInventory.Checked = False
            chkSalesPersons.Checked = False
            chkCustomerInvoices.Checked = False
            chkVendorInvoices.Checked = False
            chkGLTransactions.Checked = False
            chkOpenItems.Checked = False
        End If

        CheckRequiredSteps()

    End Sub

    ''' <summary>
    ''' Open items needs GL accounts, customers, vendors and inventory. Sales persons follows
    ''' through the customers handler.
    ''' </summary>
    Private Sub chkOpenItems_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkOpenItems.CheckedChanged
        If chkOpenItems.Checked = True Then
            If chkGLAccounts.Checked = False Then chkGLAccounts.Checked = True
            If chkCustomers.Checked = False Then chkCustomers.Checked = True
            If chkVendors.Checked = False Then chkVendors.Checked = True
            If chkInventory.Checked = False Then chkInventory.Checked = True
            If chkMasterfiles.Checked = False Then chkMasterfiles.Checked = True
        End If

        CheckRequiredSteps()

    End Sub

    ''' <summary>
    ''' Next is disabled only when all ten step boxes are clear. Because every handler calls this,
    ''' it runs many times during a cascade, and the last call reflects the final state.
    ''' </summary>
    Private Sub CheckRequiredSteps()
        If chkGLAccounts.Checked = False And chkCustomers.Checked = False And chkVendors.Checked = False And chkInventory.Checked = False _
            And chkSalesPersons.Checked = False And chkMasterfiles.Checked = False And chkCustomerInvoices.Checked = False _
            And chkVendorInvoices.Checked = False And chkGLTransactions.Checked = False And chkOpenItems.Checked = False Then
            btnNext.Enabled = False
        Else
            btnNext.Enabled = True
        End If
    End Sub

End Class
End Namespace
