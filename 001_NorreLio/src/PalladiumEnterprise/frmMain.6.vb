' Replaces the content of pnlMain whenever a node in tvwCo is picked, and provides two helpers
' that close or refresh the application's other open forms. The tree handler ignores selections
' while blnMainLoading is set. Otherwise it runs the two reset calls, then embeds one borderless,
' docked, non-top-level form for the chosen area, or frmMain_Permission when the current user's
' flags grant none of that area's rights. Some of the embedded pages are kept in fields such as
' _home and _accountPayable. CloseAllForms walks the open forms backwards and keeps only frmMain
' and forms whose names start with "frmMain". It then hides every WPF window except MainHome,
' while RefreshAllForms late-binds a RefreshForm call on each open form.
Imports NorreLio.Palladium.Common.Settings
Imports System.Linq

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Menu Tree "
    ''' <summary>
    ''' Picks which page to host from the selected node's Name. Every branch applies the same four
    ''' settings before Show, so a new page follows that pattern to appear filling the panel.
    ''' </summary>
    Private Sub tvwCo_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwCo.AfterSelect
        ' Selection changes made while blnMainLoading is True open nothing, so the tree can be
        ' filled or preselected without building pages.
        If blnMainLoading = False Then

            Try

                ' These two calls run for every handled selection before any branching, so each
                ' page below is created after whatever state they leave.
                CloseAllMDIChildrenForms()
                ExpandFrames()

                ' Matching is on the node's Name, not its visible Text. A name that matches no
                ' branch adds nothing new to the panel. If SelectedNode is Nothing, the
                ' NullReferenceException goes to the Catch below and is shown in the error dialog.
                If tvwCo.SelectedNode.Name = "nodHome" Then
                    Dim obj As New frmMain_Home
                    ' A Form can only be added to another control's Controls collection once
                    ' TopLevel is False; WinForms throws ArgumentException for a top-level form.
                    obj.TopLevel = False
                    obj.FormBorderStyle = FormBorderStyle.None
                    obj.Dock = DockStyle.Fill
                    Me.pnlMain.Controls.Add(obj)
                    obj.Show()

                    ' The home page is kept in _home so other code in frmMain can reach the
                    ' instance that is currently shown.
                    _home = obj
                ElseIf tvwCo.SelectedNode.Name = "nodControl" Then
                    ' The permission page appears only when all three flags are False. For
                    ' example, a user with CompanyAdmin False, CompanySetup False and
                    ' CoFileHandling True gets frmMain_Control.
                    If PL_oCurrentUser.CompanyAdmin = False And PL_oCurrentUser.CompanySetup = False And PL_oCurrentUser.CoFileHandling = False Then

                        Dim obj As New frmMain_Permission
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()


                    Else


                        Dim obj As New frmMain_Control
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                    End If

                ElseIf tvwCo.SelectedNode.Name = "nodHelp" Then
                    Dim obj As New frmMain_Help
                    obj.TopLevel = False
                    obj.FormBorderStyle = FormBorderStyle.None
                    obj.Dock = DockStyle.Fill
                    Me.pnlMain.Controls.Add(obj)
                    obj.Show()

                ElseIf tvwCo.SelectedNode.Name = "nodSMS" Then
                    ' Or evaluates both operands, so both properties are read even when the first
                    ' is True. Either one being True is enough to open the SMS page.
                    If PL_oCurrentUser.HasAnySMS = True Or PL_oCurrentUser.HasAnySMSReports = True Then
                        Dim obj As New frmMain_SMS
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                    Else
                        Dim obj As New frmMain_Permission
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                    End If

                ElseIf tvwCo.SelectedNode.Name = "nodSummary" Then
                    ' Unlike most areas, Summary depends on a single flag, with no separate
                    ' reports right.
                    If PL_oCurrentUser.MainSummary = True Then
                        Dim obj As New frmMain_Summary
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                    Else
                        Dim obj As New frmMain_Permission
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                    End If

                ElseIf tvwCo.SelectedNode.Name = "nodGL" Then
                    ' Any one of the three GL rights opens the ledger page; a user with only
                    ' HasAnyGLCenterReports True still gets frmMain_Ledger.
                    If PL_oCurrentUser.HasAnyGL = True Or PL_oCurrentUser.HasAnyGLLedgerReports = True Or PL_oCurrentUser.HasAnyGLCenterReports = True Then
                        Dim obj As New frmMain_Ledger
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                    Else
                        Dim obj As New frmMain_Permission
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                    End If
                ElseIf tvwCo.SelectedNode.Name = "nodAP" Then
                    ' DashAccountsPayable is tested without "= True", which gives the same result
                    ' for a Boolean. A user who only has the payables dashboard right still gets
                    ' the full AP page.
                    If PL_oCurrentUser.HasAnyAP = True Or PL_oCurrentUser.HasAnyPayablesReports = True _
                    Or PL_oCurrentUser.DashAccountsPayable Then
                        Dim obj As New frmMain_AP
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                        ' The tab index is set after Show. Opening AP therefore always starts on
                        ' the first docking tab, whatever tab was last used.
                        obj.C1DockingTab1.SelectedIndex = 0
                        ' The AP page is stored so code elsewhere in frmMain can reach it; the AR,
                        ' inventory, warehouse and business branches below do the same with their
                        ' own fields.
                        _accountPayable = obj
                    Else
                        Dim obj As New frmMain_Permission
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                    End If
                ElseIf tvwCo.SelectedNode.Name = "nodAR" Then
                    ' Same rule as AP: any of the AR rights, AR reports or the AR dashboard opens
                    ' frmMain_AR.
                    If PL_oCurrentUser.HasAnyAR = True Or PL_oCurrentUser.HasAnyReceivablesReports = True Or PL_oCurrentUser.DashAR = True Then
                        Dim obj As New frmMain_AR
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                        obj.C1DockingTab1.SelectedIndex = 0
                        _accountReceivable = obj
                    Else
                        Dim obj As New frmMain_Permission
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                    End If
                ElseIf tvwCo.SelectedNode.Name = "nodINV" Then
                    If PL_oCurrentUser.HasAnyInv = True Or PL_oCurrentUser.HasAnyInventoryReports = True Or PL_oCurrentUser.DashInventory = True Then
                        Dim obj As New frmMain_Inventory
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                        obj.C1DockingTab1.SelectedIndex = 0
                        _inventory = obj
                    Else
                        Dim obj As New frmMain_Permission
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                    End If
                ElseIf tvwCo.SelectedNode.Name = "nodWarehouse" Then
                    If PL_oCurrentUser.HasAnyWarehouse = True Or PL_oCurrentUser.HasAnyWarehouseReports = True Or PL_oCurrentUser.DashWarehouse Then
                        Dim obj As New frmMain_Warehouse
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                        obj.C1DockingTab1.SelectedIndex = 0
                        _wareHouse = obj
                    Else
                        Dim obj As New frmMain_Permission
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                    End If
                ElseIf tvwCo.SelectedNode.Name = "nodPOS" Then
                    ' POS has no dashboard flag, so only the POS rights or POS reports rights
                    ' count.
                    If PL_oCurrentUser.HasAnyPOS = True Or PL_oCurrentUser.HasAnyPOSReports = True Then
                        Dim obj As New frmMain_POS
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()

                    Else
                        Dim obj As New frmMain_Permission
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                    End If

                ElseIf tvwCo.SelectedNode.Name = "nodBusiness" Then
                    If PL_oCurrentUser.HasAnyBus = True Or PL_oCurrentUser.HasAnyBusinessReports = True _
                    Or PL_oCurrentUser.DashBusiness = True Then
                        Dim obj As New frmMain_Business
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                        obj.C1DockingTab1.SelectedIndex = 0
                        _business = obj
                    Else
                        Dim obj As New frmMain_Permission
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                    End If

                ElseIf tvwCo.SelectedNode.Name = "nodFA" Then
                    ' Fixed assets are gated by two flags only; the page is not stored in a field
                    ' and no tab is reset.
                    If PL_oCurrentUser.HasAnyFixedAssets = True Or PL_oCurrentUser.HasAnyFixedAssetsReports = True Then
                        Dim obj As New frmMain_Assets
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                    Else
                        Dim obj As New frmMain_Permission
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                    End If
                ElseIf tvwCo.SelectedNode.Name = "nodManufacture" Then
                    ' Manufacturing shares its rights check with the first half of the Workshop
                    ' branch below.
                    If PL_oCurrentUser.HasAnyManufacturing = True Or PL_oCurrentUser.HasAnyManufacturingReports = True Then
                        Dim obj As New frmMain_Manufacture
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                    Else
                        Dim obj As New frmMain_Permission
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                    End If
                ElseIf tvwCo.SelectedNode.Name = "nodWorkshop" Then
                    ' The Workshop node adds two pages to the panel: first the manufacturing page
                    ' (or a permission page) and then the workshop page (or a permission page).
                    If PL_oCurrentUser.HasAnyManufacturing = True Or PL_oCurrentUser.HasAnyManufacturingReports = True Then
                        Dim obj As New frmMain_Manufacture
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                    Else
                        Dim obj As New frmMain_Permission
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                    End If
                    ' This second check is independent of the first. For example, a user with
                    ' manufacturing rights but no workshop rights ends up with a permission page
                    ' placed over frmMain_Manufacture.
                    If PL_oCurrentUser.HasAnyWS = True Or PL_oCurrentUser.HasAnyWorkshopReports = True Then
                        Dim obj As New frmMain_Workshop
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                        ' BringToFront puts the workshop page on top of the page added just before
                        ' it, so the second page is the one the user sees.
                        obj.BringToFront()
                        obj.C1DockingTab1.SelectedIndex = 0
                    Else
                        Dim obj As New frmMain_Permission
                        obj.TopLevel = False
                        obj.FormBorderStyle = FormBorderStyle.None
                        obj.Dock = DockStyle.Fill
                        Me.pnlMain.Controls.Add(obj)
                        obj.Show()
                        obj.BringToFront()
                    End If

                End If
            Catch ex As Exception
                ' Any exception from the reset calls or from building a page is reported here
                ' instead of escaping the event handler; Me is passed as the dialog's owner.
                ErrorDialog.Show(ex, Me, False)
            End Try

        End If
    End Sub
#End Region

#Region "script for closing all child forms"
    ''' <summary>
    ''' Closes the WinForms children in two passes and then hides the WPF windows. The empty Catch
    ''' means an exception at any step silently skips the remaining steps.
    ''' </summary>
    Friend Sub CloseAllForms()

        Try

            ' The WPF landing page's own close routine runs before any WinForms form is touched.
            frmWPFLandingPage.CloseAllForms()

            Dim i, j As Integer

            ' Walks backwards because Close removes the form from OpenForms; a forward index would
            ' skip the form that moves into the closed one's slot.
            For i = My.Application.OpenForms.Count - 1 To 0 Step -1
                If (TypeOf My.Application.OpenForms.Item(i) Is frmMain) = False Then
                    ' The empty branch keeps any form whose name starts with "frmMain" (Mid is
                    ' 1-based, taking characters 1 to 7), such as the embedded frmMain_Home pages.
                    If Mid(My.Application.OpenForms.Item(i).Name, 1, 7) = "frmMain" Then
                    ElseIf My.Application.OpenForms.Item(i).Name = "frmCashBook" Then
                        My.Application.OpenForms.Item(i).Close()
                        ' Only the first form named frmCashBook found from the end is closed in
                        ' this pass; the pass stops right after it.
                        Exit For
                    End If
                End If
            Next

            ' The second pass closes every remaining form, except frmMain itself and forms named
            ' "frmMain..." — a second frmCashBook included.
            For j = My.Application.OpenForms.Count - 1 To 0 Step -1
                If (TypeOf My.Application.OpenForms.Item(j) Is frmMain) = False Then
                    If Mid(My.Application.OpenForms.Item(j).Name, 1, 7) = "frmMain" Then
                    Else
                        My.Application.OpenForms.Item(j).Close()
                    End If
                End If
            Next

            Dim Window As System.Windows.Window
            ' Uses the WPF Application object. If Current is Nothing, the resulting exception
            ' lands in the empty Catch and nothing more happens.
            For Each Window In System.Windows.Application.Current.Windows
                If Window.Name <> "MainHome" Then
                    ' Windows are hidden, not closed, so they stay in the Windows collection and
                    ' can be shown again.
                    Window.Hide()
                End If
            Next

        Catch

        End Try

    End Sub
#End Region

#Region "script for refreshing all child forms"
    ''' <summary>
    ''' Asks every open form to reload itself, except that forms titled "Journal" are closed
    ''' instead.
    ''' </summary>
    Friend Sub RefreshAllForms()

        ' With VPN mode on, nothing is refreshed or closed.
        If mSysVariables.PL_VPNModeOn = True Then Exit Sub

        Try

            ' ToArray takes a snapshot first, because closing a form while enumerating the live
            ' OpenForms collection would throw InvalidOperationException.
            For Each obj As Object In My.Application.OpenForms.Cast(Of Object)().ToArray()
                Try
                    ' Text and RefreshForm are resolved at run time through Object. A form that
                    ' has no RefreshForm method throws MissingMemberException, which the inner
                    ' Catch swallows, so the loop goes on to the next form.
                    If obj.Text = "Journal" Then
                        ' Matching is on the exact title "Journal". A form whose caption only
                        ' contains that word, or differs in letter case, is refreshed instead.
                        obj.Close()
                    Else
                        obj.RefreshForm()
                    End If
                Catch
                End Try
            Next obj
        Catch
        End Try
    End Sub
#End Region
End Class
End Namespace
