' Backs a WPF entry panel, hosted in a Windows Forms dialog, where a code, a description, five
' account numbers and up to five depreciation methods are entered. The constructor loads the
' active depreciation methods into five combo boxes through the data layer. Every text, selection
' or checkbox change ends in GoodToGo, which enables OK only when all required inputs are present.
' Two groups of five checkboxes, one box per method row, each act as a single choice and are kept
' in step with their row's combo box. OK and Cancel close the host form found when the control
' loads, after setting its dialog result.
Imports System.Windows
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class ucAssetType


    ''' <summary>
    ''' Created once in the constructor from the current connection string and reused by every
    ''' LoadTheForm call, including the single-row reloads after a method is edited.
    ''' </summary>
    Private dataAccess As DAL

    ''' <summary>
    ''' The Windows Forms dialog that hosts this control. It stays Nothing until the Loaded handler
    ''' finds it, and stays Nothing if the control is not inside an ElementHost on a Form; in that
    ''' case OK and Cancel do nothing.
    ''' </summary>
    Dim parentForm As Form = Nothing

    Public Sub New()

        MyBase.New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        dataAccess = New DAL(mSysVariables.PL_CurrentConnectionString)

        ' Must follow InitializeComponent because it fills the combo boxes and labels; 0 loads all
        ' five rows and sets every label.
        LoadTheForm(0)

        ' Sets the first state of the OK button; with the text boxes still empty it comes out
        ' disabled.
        GoodToGo()

    End Sub

    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded

        ' FromVisual returns Nothing until the control is connected to a presentation source,
        ' which is why the host is looked up on Loaded rather than in the constructor.
        Dim ths As PresentationSource = PresentationSource.FromVisual(Me)

        Dim src As System.Windows.Interop.HwndSource = TryCast(ths, System.Windows.Interop.HwndSource)

        If src IsNot Nothing Then
            ' FromChildHandle maps the window handle to the Windows Forms control that owns it;
            ' for WPF content inside an ElementHost that is the host, whose Parent is taken as the
            ' dialog.
            Dim elementHost As System.Windows.Forms.Integration.ElementHost = TryCast(Form.FromChildHandle(src.Handle), System.Windows.Forms.Integration.ElementHost)
            If elementHost IsNot Nothing Then parentForm = TryCast(elementHost.Parent, Form)
        End If

    End Sub

    ''' <summary>
    ''' intUpdateOnly 0 refills all five combo boxes and rewrites the five row labels; 1 to 5
    ''' refills only that numbered box, which lets the edit buttons refresh one row without
    ''' resetting the others. Any other value refills nothing and changes no selection. An exception
    ''' anywhere in the body ends the method without a message, and the later steps are not run.
    ''' </summary>
    Private Sub LoadTheForm(Optional intUpdateOnly As Integer = 0)

        Try
            Dim dtsDepCodes As New DepreciationMethod
            ' The filled object serves as the search criteria, so only methods not flagged
            ' inactive come back.
            dtsDepCodes.bitInactive = False
            Dim lstDepCodes As List(Of DepreciationMethod) = dataAccess.DepreciationMethods_Search(dtsDepCodes)

            Dim dtsDepCodeNone As New DepreciationMethod
            dtsDepCodeNone.strDescription = "- None -"
            dtsDepCodeNone.strCode = ""
            ' The placeholder sits at index 0, so SelectedIndex > 0 means a real method everywhere
            ' in this class; its empty code is the SelectedValue seen for it.
            lstDepCodes.Insert(0, dtsDepCodeNone)

            If intUpdateOnly = 0 Or intUpdateOnly = 1 Then
                ' With 0 the same list object becomes the source of all five boxes; a later
                ' single-row reload gives that one box its own newly fetched list.
                cboMethodOther1.ItemsSource = lstDepCodes
                cboMethodOther1.DisplayMemberPath = "strDescription"
                cboMethodOther1.SelectedValuePath = "strCode"
            End If

            If intUpdateOnly = 0 Or intUpdateOnly = 2 Then
                cboMethodOther2.ItemsSource = lstDepCodes
                cboMethodOther2.DisplayMemberPath = "strDescription"
                cboMethodOther2.SelectedValuePath = "strCode"
            End If

            If intUpdateOnly = 0 Or intUpdateOnly = 3 Then
                cboMethodOther3.ItemsSource = lstDepCodes
                cboMethodOther3.DisplayMemberPath = "strDescription"
                cboMethodOther3.SelectedValuePath = "strCode"
            End If

            If intUpdateOnly = 0 Or intUpdateOnly = 4 Then
                cboMethodOther4.ItemsSource = lstDepCodes
                cboMethodOther4.DisplayMemberPath = "strDescription"
                cboMethodOther4.SelectedValuePath = "strCode"
            End If

            If intUpdateOnly = 0 Or intUpdateOnly = 5 Then
                cboMethodOther5.ItemsSource = lstDepCodes
                cboMethodOther5.DisplayMemberPath = "strDescription"
                cboMethodOther5.SelectedValuePath = "strCode"
            End If

            If intUpdateOnly = 0 Then

                ' Each label shows the configured name for its row followed by a colon; single-row
                ' reloads leave the labels alone.
                lblMethodOther1.Content = mSystemVariables.PL_NameDepMethod1 & ":"
                lblMethodOther2.Content = mSystemVariables.PL_NameDepMethod2 & ":"
                lblMethodOther3.Content = mSystemVariables.PL_NameDepMethod3 & ":"
                lblMethodOther4.Content = mSystemVariables.PL_NameDepMethod4 & ":"
                lblMethodOther5.Content = mSystemVariables.PL_NameDepMethod5 & ":"

            End If

            ' Every box that was loaded is put back on "- None -". Each
            ' change raises SelectionChanged, which clears that row's Update GL and NBV flags.
            If intUpdateOnly = 0 Or intUpdateOnly = 1 Then cboMethodOther1.SelectedIndex = 0
            If intUpdateOnly = 0 Or intUpdateOnly = 2 Then cboMethodOther2.SelectedIndex = 0
            If intUpdateOnly = 0 Or intUpdateOnly = 3 Then cboMethodOther3.SelectedIndex = 0
            If intUpdateOnly = 0 Or intUpdateOnly = 4 Then cboMethodOther4.SelectedIndex = 0
            If intUpdateOnly = 0 Or intUpdateOnly = 5 Then cboMethodOther5.SelectedIndex = 0

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes no data itself; it only reports OK to the hosting form and closes it, and the button
    ''' can only be clicked once GoodToGo has enabled it.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Set the dialog result

        If Not IsNothing(parentForm) Then
            parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
            parentForm.Close()
        End If

    End Sub
    ''' <summary>
    ''' Reports Cancel to the hosting form and closes it; nothing entered is kept by this handler.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        If Not IsNothing(parentForm) Then
            parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
            parentForm.Close()
        End If

    End Sub


    ''' <summary>
    ''' Any edit in the seven required text fields re-runs validation; the account description boxes
    ''' are not wired here because GoodToGo does not read them.
    ''' </summary>
    Private Sub txt_TextChanged(sender As Object, e As EventArgs) Handles txtCode.TextChanged, txtDescription.TextChanged, txtDepAccNo.TextChanged, txtExpAccNo.TextChanged, txtAssetAccNo.TextChanged, txtRepairAccNo.TextChanged, txtProfitLossOnSaleAccNo.TextChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Picking a real method makes this row the default in each checkbox group, but only when no
    ''' row in that group is checked yet, so an earlier choice is not overridden. Going back to "-
    ''' None -", or to no selection, clears this row's two boxes so neither group points at an empty
    ''' row. Example: row 2 gets a method first and takes both checks; row 4 then gets one and takes
    ''' none.
    ''' </summary>
    Private Sub cbo1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cboMethodOther1.SelectionChanged

        If cboMethodOther1.SelectedIndex > 0 Then
            If Not chkMethodOther1.IsChecked And Not chkMethodOther2.IsChecked And Not chkMethodOther3.IsChecked And Not chkMethodOther4.IsChecked And Not chkMethodOther5.IsChecked Then chkMethodOther1.IsChecked = True
            If Not chkNBVDisplay1.IsChecked And Not chkNBVDisplay2.IsChecked And Not chkNBVDisplay3.IsChecked And Not chkNBVDisplay4.IsChecked And Not chkNBVDisplay5.IsChecked Then chkNBVDisplay1.IsChecked = True
        Else
            If chkMethodOther1.IsChecked = True Then chkMethodOther1.IsChecked = False
            If chkNBVDisplay1.IsChecked = True Then chkNBVDisplay1.IsChecked = False
        End If

        GoodToGo()

    End Sub

    ''' <summary>
    ''' Same rules as row 1, applied to row 2.
    ''' </summary>
    Private Sub cbo2_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cboMethodOther2.SelectionChanged

        If cboMethodOther2.SelectedIndex > 0 Then
            If Not chkMethodOther1.IsChecked And Not chkMethodOther2.IsChecked And Not chkMethodOther3.IsChecked And Not chkMethodOther4.IsChecked And Not chkMethodOther5.IsChecked Then chkMethodOther2.IsChecked = True
            If Not chkNBVDisplay1.IsChecked And Not chkNBVDisplay2.IsChecked And Not chkNBVDisplay3.IsChecked And Not chkNBVDisplay4.IsChecked And Not chkNBVDisplay5.IsChecked Then chkNBVDisplay2.IsChecked = True
        Else
            If chkMethodOther2.IsChecked = True Then chkMethodOther2.IsChecked = False
            If chkNBVDisplay2.IsChecked = True Then chkNBVDisplay2.IsChecked = False
        End If

        GoodToGo()

    End Sub

    ''' <summary>
    ''' Same rules as row 1, applied to row 3.
    ''' </summary>
    Private Sub cbo3_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cboMethodOther3.SelectionChanged

        If cboMethodOther3.SelectedIndex > 0 Then
            If Not chkMethodOther1.IsChecked And Not chkMethodOther2.IsChecked And Not chkMethodOther3.IsChecked And Not chkMethodOther4.IsChecked And Not chkMethodOther5.IsChecked Then chkMethodOther3.IsChecked = True
            If Not chkNBVDisplay1.IsChecked And Not chkNBVDisplay2.IsChecked And Not chkNBVDisplay3.IsChecked And Not chkNBVDisplay4.IsChecked And Not chkNBVDisplay5.IsChecked Then chkNBVDisplay3.IsChecked = True
        Else
            If chkMethodOther3.IsChecked = True Then chkMethodOther3.IsChecked = False
            If chkNBVDisplay3.IsChecked = True Then chkNBVDisplay3.IsChecked = False
        End If

        GoodToGo()

    End Sub

    ''' <summary>
    ''' Same rules as row 1, applied to row 4.
    ''' </summary>
    Private Sub cbo4_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cboMethodOther4.SelectionChanged

        If cboMethodOther4.SelectedIndex > 0 Then
            If Not chkMethodOther1.IsChecked And Not chkMethodOther2.IsChecked And Not chkMethodOther3.IsChecked And Not chkMethodOther4.IsChecked And Not chkMethodOther5.IsChecked Then chkMethodOther4.IsChecked = True
            If Not chkNBVDisplay1.IsChecked And Not chkNBVDisplay2.IsChecked And Not chkNBVDisplay3.IsChecked And Not chkNBVDisplay4.IsChecked And Not chkNBVDisplay5.IsChecked Then chkNBVDisplay4.IsChecked = True
        Else
            If chkMethodOther4.IsChecked = True Then chkMethodOther4.IsChecked = False
            If chkNBVDisplay4.IsChecked = True Then chkNBVDisplay4.IsChecked = False
        End If

        GoodToGo()

    End Sub

    ''' <summary>
    ''' Same rules as row 1, applied to row 5.
    ''' </summary>
    Private Sub cbo5_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cboMethodOther5.SelectionChanged

        If cboMethodOther5.SelectedIndex > 0 Then
            If Not chkMethodOther1.IsChecked And Not chkMethodOther2.IsChecked And Not chkMethodOther3.IsChecked And Not chkMethodOther4.IsChecked And Not chkMethodOther5.IsChecked Then chkMethodOther5.IsChecked = True
            If Not chkNBVDisplay1.IsChecked And Not chkNBVDisplay2.IsChecked And Not chkNBVDisplay3.IsChecked And Not chkNBVDisplay4.IsChecked And Not chkNBVDisplay5.IsChecked Then chkNBVDisplay5.IsChecked = True
        Else
            If chkMethodOther5.IsChecked = True Then chkMethodOther5.IsChecked = False
            If chkNBVDisplay5.IsChecked = True Then chkNBVDisplay5.IsChecked = False
        End If

        GoodToGo()

    End Sub

    ''' <summary>
    ''' Makes the five Update GL boxes act as one choice: checking one clears the other four,
    ''' matched by control name. Then any row whose combo box has no value loses its check; as VB
    ''' compares an empty string equal to Nothing, the "- None -" entry counts too. Example:
    ''' checking row 3 while its box shows "- None -" clears rows 1, 2, 4 and 5, then row 3 itself,
    ''' leaving none checked.
    ''' </summary>
    Private Sub chk_Checked(sender As Object, e As RoutedEventArgs) Handles chkMethodOther1.Checked, chkMethodOther2.Checked, chkMethodOther3.Checked, chkMethodOther4.Checked, chkMethodOther5.Checked

        Dim chkBox As System.Windows.Controls.CheckBox = TryCast(sender, System.Windows.Controls.CheckBox)

        If Not IsNothing(chkBox) Then

            If chkBox.Name <> chkMethodOther1.Name Then chkMethodOther1.IsChecked = False
            If chkBox.Name <> chkMethodOther2.Name Then chkMethodOther2.IsChecked = False
            If chkBox.Name <> chkMethodOther3.Name Then chkMethodOther3.IsChecked = False
            If chkBox.Name <> chkMethodOther4.Name Then chkMethodOther4.IsChecked = False
            If chkBox.Name <> chkMethodOther5.Name Then chkMethodOther5.IsChecked = False

            If cboMethodOther1.SelectedValue = Nothing Then chkMethodOther1.IsChecked = False
            If cboMethodOther2.SelectedValue = Nothing Then chkMethodOther2.IsChecked = False
            If cboMethodOther3.SelectedValue = Nothing Then chkMethodOther3.IsChecked = False
            If cboMethodOther4.SelectedValue = Nothing Then chkMethodOther4.IsChecked = False
            If cboMethodOther5.SelectedValue = Nothing Then chkMethodOther5.IsChecked = False

            GoodToGo()

        End If

    End Sub

    ''' <summary>
    ''' Same one-of-five rule for the NBV boxes. Clearing the others raises their Unchecked event,
    ''' which runs GoodToGo before this handler's own final call.
    ''' </summary>
    Private Sub chkNBVDisplay_Checked(sender As Object, e As RoutedEventArgs) Handles chkNBVDisplay1.Checked, chkNBVDisplay2.Checked, chkNBVDisplay3.Checked, chkNBVDisplay4.Checked, chkNBVDisplay5.Checked

        Dim chkBox As System.Windows.Controls.CheckBox = TryCast(sender, System.Windows.Controls.CheckBox)

        If Not IsNothing(chkBox) Then

            If chkBox.Name <> chkNBVDisplay1.Name Then chkNBVDisplay1.IsChecked = False
            If chkBox.Name <> chkNBVDisplay2.Name Then chkNBVDisplay2.IsChecked = False
            If chkBox.Name <> chkNBVDisplay3.Name Then chkNBVDisplay3.IsChecked = False
            If chkBox.Name <> chkNBVDisplay4.Name Then chkNBVDisplay4.IsChecked = False
            If chkBox.Name <> chkNBVDisplay5.Name Then chkNBVDisplay5.IsChecked = False

            If cboMethodOther1.SelectedValue = Nothing Then chkNBVDisplay1.IsChecked = False
            If cboMethodOther2.SelectedValue = Nothing Then chkNBVDisplay2.IsChecked = False
            If cboMethodOther3.SelectedValue = Nothing Then chkNBVDisplay3.IsChecked = False
            If cboMethodOther4.SelectedValue = Nothing Then chkNBVDisplay4.IsChecked = False
            If cboMethodOther5.SelectedValue = Nothing Then chkNBVDisplay5.IsChecked = False

            GoodToGo()

        End If

    End Sub

    ''' <summary>
    ''' Unchecking the last NBV box has to disable OK, since GoodToGo requires one NBV box checked;
    ''' the Update GL boxes need no such handler because GoodToGo does not read them.
    ''' </summary>
    Private Sub chkNBVDisplay_Unchecked(sender As Object, e As RoutedEventArgs) Handles chkNBVDisplay1.Unchecked, chkNBVDisplay2.Unchecked, chkNBVDisplay3.Unchecked, chkNBVDisplay4.Unchecked, chkNBVDisplay5.Unchecked

        GoodToGo()

    End Sub


    ''' <summary>
    ''' Re-runs validation; the inactive flag itself is not one of GoodToGo's conditions.
    ''' </summary>
    Private Sub chkInactive_Checked(sender As Object, e As EventArgs) Handles chkInactive.Checked

        GoodToGo()

    End Sub

    ''' <summary>
    ''' Each block either keeps blnOK or forces it False, so OK is enabled only when all four hold:
    ''' code and description non-empty, all five account numbers non-empty, at least one combo box
    ''' on a real method, and at least one NBV box checked. Example: everything filled and row 1 on
    ''' a method, but its NBV box unchecked by hand, gives False and OK stays disabled.
    ''' </summary>
    Private Sub GoodToGo()

        Dim blnOK As Boolean = False

        If txtCode.Text.Length > 0 And txtDescription.Text.Length > 0 Then blnOK = True Else blnOK = False

        If txtDepAccNo.Text.Length > 0 And txtExpAccNo.Text.Length > 0 And txtAssetAccNo.Text.Length > 0 And txtRepairAccNo.Text.Length > 0 And txtProfitLossOnSaleAccNo.Text.Length > 0 Then
            If blnOK Then blnOK = True
        Else
            blnOK = False
        End If

        If cboMethodOther1.SelectedIndex > 0 Or cboMethodOther2.SelectedIndex > 0 Or cboMethodOther3.SelectedIndex > 0 Or cboMethodOther4.SelectedIndex > 0 Or cboMethodOther5.SelectedIndex > 0 Then
            If blnOK Then blnOK = True
        Else
            blnOK = False
        End If

        If chkNBVDisplay1.IsChecked = True Or chkNBVDisplay2.IsChecked = True Or chkNBVDisplay3.IsChecked = True Or chkNBVDisplay4.IsChecked = True Or chkNBVDisplay5.IsChecked = True Then
            If blnOK Then blnOK = True
        Else
            blnOK = False
        End If

        OK_Button.IsEnabled = blnOK

    End Sub

    Private Sub cmdDepAccLookup_Click(sender As Object, e As RoutedEventArgs) Handles cmdDepAccLookup.Click

        ' Opens the account picker modally, limited to the category this field needs; on Cancel
        ' both boxes keep their text. Setting the number box already raises TextChanged, which
        ' runs GoodToGo, so the explicit call below repeats it.
        Dim AccountPicker As New frmAccountPicker(frmAccountPicker.AcctToFind.AssetLiabilityNoBank, False, False, "", "", Nothing, Nothing, False, "", Nothing, False)

        If AccountPicker.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            txtDepAccNo.Text = AccountPicker.strPickedAcctDeptString
            txtDepAccDesc.Text = AccountPicker.strPickedAccountDesc
            GoodToGo()

        End If

    End Sub

    Private Sub cmdExpAccLookup_Click(sender As Object, e As RoutedEventArgs) Handles cmdExpAccLookup.Click

        ' Same pattern as the depreciation account, limited to Expense accounts.
        Dim AccountPicker As New frmAccountPicker(frmAccountPicker.AcctToFind.Expense, False, False, "", "", Nothing, Nothing, False, "", Nothing, False)

        If AccountPicker.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            txtExpAccNo.Text = AccountPicker.strPickedAcctDeptString
            txtExpAccDesc.Text = AccountPicker.strPickedAccountDesc
            GoodToGo()

        End If

    End Sub

    Private Sub cmdAssetAccLookup_Click(sender As Object, e As RoutedEventArgs) Handles cmdAssetAccLookup.Click

        ' Same pattern, limited to Asset accounts.
        Dim AccountPicker As New frmAccountPicker(frmAccountPicker.AcctToFind.Asset, False, False, "", "", Nothing, Nothing, False, "", Nothing, False)

        If AccountPicker.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            txtAssetAccNo.Text = AccountPicker.strPickedAcctDeptString
            txtAssetAccDesc.Text = AccountPicker.strPickedAccountDesc
            GoodToGo()

        End If

    End Sub

    Private Sub cmdRepairAccLookup_Click(sender As Object, e As RoutedEventArgs) Handles cmdRepairAccLookup.Click

        ' Same pattern as the expense account, also limited to Expense accounts.
        Dim AccountPicker As New frmAccountPicker(frmAccountPicker.AcctToFind.Expense, False, False, "", "", Nothing, Nothing, False, "", Nothing, False)

        If AccountPicker.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            txtRepairAccNo.Text = AccountPicker.strPickedAcctDeptString
            txtRepairAccDesc.Text = AccountPicker.strPickedAccountDesc
            GoodToGo()

        End If

    End Sub

    Private Sub cmdProfitLossOnSaleLookup_Click(sender As Object, e As RoutedEventArgs) Handles cmdProfitLossOnSaleLookup.Click

        ' Same pattern, limited to RevenueAndExpense accounts.
        Dim AccountPicker As New frmAccountPicker(frmAccountPicker.AcctToFind.RevenueAndExpense, False, False, "", "", Nothing, Nothing, False, "", Nothing, False)

        If AccountPicker.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            txtProfitLossOnSaleAccNo.Text = AccountPicker.strPickedAcctDeptString
            txtProfitLossOnSaleAccDesc.Text = AccountPicker.strPickedAccountDesc
            GoodToGo()

        End If

    End Sub

    ''' <summary>
    ''' Opens the depreciation method window modally, then refreshes only row 1 so new or edited
    ''' methods appear. The reload puts the box back on "- None -", which clears row 1's Update GL
    ''' and NBV checks; restoring the saved code afterwards checks them again only if no other row
    ''' holds that check.
    ''' </summary>
    Private Sub cmdMethodOther1_Click(sender As Object, e As RoutedEventArgs) Handles cmdMethodOther1.Click

        Dim FixedAssetsDepreciationCodeWin As New Global.Palladium.Views.FixedAssets.DepreciationMethods(New Global.Palladium.ViewModels.FixedAssets.DepreciationMethodViewModel)

        Dim UserSelection = cboMethodOther1.SelectedValue

        FixedAssetsDepreciationCodeWin.ShowDialog()
        LoadTheForm(1)
        ' Re-selects by code rather than by index, since the reloaded list may differ in order or
        ' length.
        cboMethodOther1.SelectedValue = UserSelection

    End Sub

    ''' <summary>
    ''' Same refresh-and-restore steps as row 1, for row 2.
    ''' </summary>
    Private Sub cmdMethodOther2_Click(sender As Object, e As RoutedEventArgs) Handles cmdMethodOther2.Click

        Dim FixedAssetsDepreciationCodeWin As New Global.Palladium.Views.FixedAssets.DepreciationMethods(New Global.Palladium.ViewModels.FixedAssets.DepreciationMethodViewModel)

        Dim UserSelection = cboMethodOther2.SelectedValue

        FixedAssetsDepreciationCodeWin.ShowDialog()
        LoadTheForm(2)
        cboMethodOther2.SelectedValue = UserSelection

    End Sub

    ''' <summary>
    ''' Same refresh-and-restore steps as row 1, for row 3.
    ''' </summary>
    Private Sub cmdMethodOther3_Click(sender As Object, e As RoutedEventArgs) Handles cmdMethodOther3.Click

        Dim FixedAssetsDepreciationCodeWin As New Global.Palladium.Views.FixedAssets.DepreciationMethods(New Global.Palladium.ViewModels.FixedAssets.DepreciationMethodViewModel)

        Dim UserSelection = cboMethodOther3.SelectedValue

        FixedAssetsDepreciationCodeWin.ShowDialog()
        LoadTheForm(3)
        cboMethodOther3.SelectedValue = UserSelection

    End Sub

    ''' <summary>
    ''' Same refresh-and-restore steps as row 1, for row 4.
    ''' </summary>
    Private Sub cmdMethodOther4_Click(sender As Object, e As RoutedEventArgs) Handles cmdMethodOther4.Click

        Dim FixedAssetsDepreciationCodeWin As New Global.Palladium.Views.FixedAssets.DepreciationMethods(New Global.Palladium.ViewModels.FixedAssets.DepreciationMethodViewModel)

        Dim UserSelection = cboMethodOther4.SelectedValue

        FixedAssetsDepreciationCodeWin.ShowDialog()
        LoadTheForm(4)
        cboMethodOther4.SelectedValue = UserSelection

    End Sub

    ''' <summary>
    ''' Same refresh-and-restore steps as row 1, for row 5.
    ''' </summary>
    Private Sub cmdMethodOther5_Click(sender As Object, e As RoutedEventArgs) Handles cmdMethodOther5.Click

        Dim FixedAssetsDepreciationCodeWin As New Global.Palladium.Views.FixedAssets.DepreciationMethods(New Global.Palladium.ViewModels.FixedAssets.DepreciationMethodViewModel)

        Dim UserSelection = cboMethodOther5.SelectedValue

        FixedAssetsDepreciationCodeWin.ShowDialog()
        LoadTheForm(5)
        cboMethodOther5.SelectedValue = UserSelection

    End Sub

End Class
End Namespace
