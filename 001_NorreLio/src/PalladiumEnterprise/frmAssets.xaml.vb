' Edits a fixed asset inside a WPF user control that is hosted in a Windows Forms dialog through
' an ElementHost. When the control loads, it builds a DAL from the current connection string and
' finds the host form. It then relabels grid columns from system variables, sets default dates,
' and loads the asset types and the optional-field setup, along with the related lists and the
' depreciation method choices. LoadTheForm fills dicMandatoryFields, and GoodToGo reads it each
' time text changes to decide whether the OK button is enabled. The buttons close the host form
' with a DialogResult for its caller to read.
Imports System.Windows
Imports System.Windows.Interop
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise

    Partial Public Class ucAsset
        Inherits System.Windows.Controls.UserControl

#Region "Initialize"

        ''' <summary>
        ''' The optional flag is stored in blnIsFromPI. When it is True, the Loaded handler leaves
        ''' the purchase and depreciation dates as the caller set them instead of defaulting them to
        ''' the session date.
        ''' </summary>
        Public Sub New(Optional blnIsFromPIForm As Boolean = False)

            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            inventoryImagesListData.Clear()

            blnIsFromPI = blnIsFromPIForm
        End Sub

        Friend CenterID As Guid? = Nothing

        Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
            ' Each DAL call in this class goes through this instance, so LoadDropDownLists and the
            ' lookups below only work after Loaded has run. Called earlier, dal is Nothing and
            ' LoadDropDownLists reports the failure through its own error dialog.
            dal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)

            ' Walks from this WPF element to its Win32 window, then to the ElementHost that owns
            ' that handle, then to the host's parent. parentForm stays Nothing if the control is
            ' not in an ElementHost or the host's direct parent is not a Form. In that case the OK
            ' and Cancel handlers do nothing and error dialogs get no owner.
            Dim windowSource = TryCast(PresentationSource.FromVisual(Me), HwndSource)
            If windowSource IsNot Nothing Then
                Dim host = TryCast(Forms.Control.FromChildHandle(windowSource.Handle), Forms.Integration.ElementHost)
                If host IsNot Nothing Then
                    parentForm = TryCast(host.Parent, Forms.Form)
                End If
            End If

            'Get Company options
            Dim lstCompanyOptions As List(Of Global.Palladium.DAL.CompanyOptions)
            Dim selectedAsset As Global.Palladium.DAL.Asset
            ' Precondition: at least one company options row exists. Only the first row is kept,
            ' and an empty list makes the index throw before anything else loads.
            lstCompanyOptions = dal.CompanyOptions_SelectAll()
            companyOptions = lstCompanyOptions(0)

            'Warning for select first date of month
            If companyOptions.intDepreciationCalculationMethod = 1 Then
                ' The tooltip text ties method 1 to monthly depreciation, which expects a
                ' depreciation start on the first of a month. The tooltips are only a hint; the
                ' chosen date is not checked here.
                lblDeprecationFrom.ToolTip = "Please select the first day of the month when using the Monthly Depreciation Method"
                dtpDeprecationFrom.ToolTip = "Please select the first day of the month when using the Monthly Depreciation Method"
            ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then

            End If

            'Validate Labels
            lblVendNumber.Content = mSystemVariables.PL_NameVendors & ":"
            ' Columns are addressed by position, so reordering the grid columns in the markup
            ' would put these headers on the wrong columns.
            dgRepairs.Columns.Item(2).Header = mSystemVariables.PL_NameVendors & " Number"
            dgRepairs.Columns.Item(3).Header = mSystemVariables.PL_NameVendors & " Invoice"

            ' Positions 1 to 5 receive the names of the five depreciation methods, in the same
            ' order as the five cboMethodOther boxes and the five strDepreciationCode fields.
            dgDeprecationHist.Columns.Item(1).Header = mSystemVariables.PL_NameDepMethod1
            dgDeprecationHist.Columns.Item(2).Header = mSystemVariables.PL_NameDepMethod2
            dgDeprecationHist.Columns.Item(3).Header = mSystemVariables.PL_NameDepMethod3
            dgDeprecationHist.Columns.Item(4).Header = mSystemVariables.PL_NameDepMethod4
            dgDeprecationHist.Columns.Item(5).Header = mSystemVariables.PL_NameDepMethod5

            ' These location columns are looked up by their names rather than by position, so
            ' renaming a column breaks this lookup.
            dgLocations.Columns.Item("strBuilding").Header = mSystemVariables.PL_AssetLocationLabel1
            dgLocations.Columns.Item("strFloor").Header = mSystemVariables.PL_AssetLocationLabel2
            dgLocations.Columns.Item("strRoom").Header = mSystemVariables.PL_AssetLocationLabel3

            'Set default dates   
            If Not mSystemVariables.PL_IsEditing Then
                ' A new asset defaults both dates to the session date unless it comes from the PI
                ' form. The disposal date is cleared either way, which later hides the disposal
                ' amount.
                If Not blnIsFromPI Then
                    dtpPurchaseDate.EditValue = Settings.mSysVariables.dteSessionDate
                    dtpDeprecationFrom.EditValue = Settings.mSysVariables.dteSessionDate
                End If
                dtpDisposalDate.EditValue = Nothing
            End If

            ' The order matters. LoadTheForm must build dicMandatoryFields before GoodToGo reads
            ' it, and the asset type list must be loaded before its selection is used to pick
            ' default methods below.
            LoadDropDownLists()
            LoadTheForm()
            RefreshFiles()
            RefreshRepairs()
            RefreshLocations()
            RefreshUsage()
            RefreshSubAssets()
            RefreshHistory()
            GoodToGo()
            cmdPrevious.Visibility = Windows.Visibility.Hidden
            cmdNext.Visibility = Windows.Visibility.Hidden
            cmdAddAnother.Visibility = Windows.Visibility.Hidden
            cmdLabels.Visibility = Windows.Visibility.Hidden
            ' PL_IsEditing is read once in this handler and then reset. A caller that opens an
            ' existing asset must set it again before every load.
            mSystemVariables.PL_IsEditing = False
            ' The asset is looked up by whatever code txtCode holds at this point. The result is
            ' used without a null check, so Assets_Select is expected to return an object, with a
            ' blank strAssetCode meaning that no asset matched.
            selectedAsset = dal.Assets_Select(txtCode.Text, Nothing, Nothing)
            If selectedAsset.strAssetCode IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(selectedAsset.strAssetCode) Then
                cboMethodOther1.SelectedValue = selectedAsset.strDepreciationCode1
                cboMethodOther2.SelectedValue = selectedAsset.strDepreciationCode2
                cboMethodOther3.SelectedValue = selectedAsset.strDepreciationCode3
                cboMethodOther4.SelectedValue = selectedAsset.strDepreciationCode4
                cboMethodOther5.SelectedValue = selectedAsset.strDepreciationCode5
                ' When the asset has all five method codes blank and a type is chosen, the type's
                ' codes fill the five boxes. For example, a blank asset of type "VEH" takes VEH's
                ' five codes. If the active-type search returns nothing, every box falls back to
                ' index 0, which GoodToGo treats as no method.
                If String.IsNullOrWhiteSpace(selectedAsset.strDepreciationCode1) AndAlso
                String.IsNullOrWhiteSpace(selectedAsset.strDepreciationCode2) AndAlso
                String.IsNullOrWhiteSpace(selectedAsset.strDepreciationCode3) AndAlso
                String.IsNullOrWhiteSpace(selectedAsset.strDepreciationCode4) AndAlso
                String.IsNullOrWhiteSpace(selectedAsset.strDepreciationCode5) AndAlso
                cboAssetTypes.SelectedIndex > -1 Then
                    Dim assetTypeFilter As New Global.Palladium.DAL.AssetType
                    assetTypeFilter.bitInactive = False
                    ' The filter combines bitInactive = False with the selected strCode. As a
                    ' result, an asset whose type has since been made inactive gets the index 0
                    ' fallback.
                    assetTypeFilter.strCode = CType(cboAssetTypes.SelectedValue, String)
                    Dim assetTypeList As List(Of Global.Palladium.DAL.AssetType) = dal.AssetTypes_Search(assetTypeFilter)
                    If assetTypeList.Count > 0 Then
                        cboMethodOther1.SelectedValue = assetTypeList(0).strDepreciationCode1
                        cboMethodOther2.SelectedValue = assetTypeList(0).strDepreciationCode2
                        cboMethodOther3.SelectedValue = assetTypeList(0).strDepreciationCode3
                        cboMethodOther4.SelectedValue = assetTypeList(0).strDepreciationCode4
                        cboMethodOther5.SelectedValue = assetTypeList(0).strDepreciationCode5
                    Else
                        cboMethodOther1.SelectedIndex = 0
                        cboMethodOther2.SelectedIndex = 0
                        cboMethodOther3.SelectedIndex = 0
                        cboMethodOther4.SelectedIndex = 0
                        cboMethodOther5.SelectedIndex = 0
                    End If
                End If
            End If
            ' This visibility is decided once at load. It only tracks later changes to the
            ' disposal date if other code updates it.
            If dtpDisposalDate.EditValue Is Nothing Then
                lblDisposalAmount.Visibility = Windows.Visibility.Collapsed
                nudDisposalAmount.Visibility = Windows.Visibility.Collapsed
            Else
                lblDisposalAmount.Visibility = Windows.Visibility.Visible
                nudDisposalAmount.Visibility = Windows.Visibility.Visible
            End If

        End Sub

#End Region


        Public Sub LoadDropDownLists()
            'Load Asset Type dropdown
            Try
                ' Date pickers range from one month before the session date to the current year
                ' end. For example, a session date of 15 Mar gives 15 Feb, and DateAdd clamps 31
                ' Mar to the last day of February.
                dtePickerStartDate = DateAdd(DateInterval.Month, -1, Settings.mSysVariables.dteSessionDate)
                dtePickerEndDate = Settings.mSysVariables.dteCurrentYearEnds

                Dim assetTypeFilter As New Global.Palladium.DAL.AssetType
                assetTypeFilter.bitInactive = False
                Dim assetTypeList As List(Of Global.Palladium.DAL.AssetType) = dal.AssetTypes_Search(assetTypeFilter)

                ' The current selection is captured before ItemsSource is replaced, because
                ' swapping the source clears it. It is then restored by strCode. If that code is
                ' no longer among the active types, nothing ends up selected.
                Dim selectedAssetType As String = CType(cboAssetTypes.SelectedValue, String)
                cboAssetTypes.ItemsSource = assetTypeList
                cboAssetTypes.DisplayMemberPath = "strDescription"
                cboAssetTypes.SelectedValuePath = "strCode"
                ' Both operands of And are evaluated, but String.IsNullOrEmpty accepts Nothing, so
                ' a missing selection simply skips the restore.
                If selectedAssetType IsNot Nothing And
                    Not String.IsNullOrEmpty(selectedAssetType) Then
                    cboAssetTypes.SelectedValue = selectedAssetType
                End If


            Catch ex As Exception
                ' Errors are shown and not rethrown, so the combo may keep its previous list and
                ' the caller continues.
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            End Try
        End Sub


        ''' <summary>
        ''' Load form 
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub LoadTheForm()

            ' Reads the labels and mandatory flags for the twelve optional fields and marks the
            ' required ones. This method opens the shared connection mSystemVariables.cn itself
            ' and leaves it closed afterwards, whatever its state was on entry.
            Try

                If mSystemVariables.cn.State <> ConnectionState.Open Then
                    mSystemVariables.cn.Open()
                End If

                'Set dictionary for mandatory optional fields
                dicMandatoryFields = New Dictionary(Of String, Boolean)
                ' Columns 0 to 11 are the field captions and columns 12 to 23 their mandatory
                ' flags, so caption i pairs with flag i + 12. For example, strFA3 at index 2 goes
                ' with bitFA3 at index 14 and txtField3.
                Dim objcommand1 As New SqlClient.SqlCommand("SELECT strFA1,strFA2,strFA3,strFA4,strFA5,strFA6,strFA7,strFA8,strFA9,strFA10,strFA11,strFA12,bitFA1,bitFA2,bitFA3,bitFA4,bitFA5,bitFA6,bitFA7,bitFA8,bitFA9,bitFA10,bitFA11,bitFA12 FROM tblOptFields", mSystemVariables.cn)
                ' Each block below handles one optional field. A blank caption leaves that field
                ' unlabelled and adds no dictionary entry, so GoodToGo never requires it.
                Using reader1 As SqlClient.SqlDataReader = objcommand1.ExecuteReader
                    Do While reader1.Read
                        If Len(CStr(reader1.Item(0))) > 0 Then
                            lblField1.Content = CStr(reader1.Item(0)) & ":"
                            ' dicMandatoryFields is recreated on every call. Add throws on a
                            ' repeated key, so tblOptFields is expected to hold a single row; a
                            ' second row would land in the Catch partway through.
                            dicMandatoryFields.Add("txtField1", reader1.Item(12))
                            If reader1.Item(12) Then
                                lblField1Req.Visibility = Windows.Visibility.Visible
                            End If
                        End If
                        If Len(CStr(reader1.Item(1))) > 0 Then
                            lblField2.Content = CStr(reader1.Item(1)) & ":"
                            dicMandatoryFields.Add("txtField2", reader1.Item(13))
                            If reader1.Item(13) Then
                                lblField2Req.Visibility = Windows.Visibility.Visible
                            End If
                        End If
                        If Len(CStr(reader1.Item(2))) > 0 Then
                            lblField3.Content = CStr(reader1.Item(2)) & ":"
                            dicMandatoryFields.Add("txtField3", reader1.Item(14))
                            If reader1.Item(14) Then
                                lblField3Req.Visibility = Windows.Visibility.Visible
                            End If
                        End If
                        If Len(CStr(reader1.Item(3))) > 0 Then
                            lblField4.Content = CStr(reader1.Item(3)) & ":"
                            dicMandatoryFields.Add("txtField4", reader1.Item(15))
                            If reader1.Item(15) Then
                                lblField4Req.Visibility = Windows.Visibility.Visible
                            End If
                        End If
                        If Len(CStr(reader1.Item(4))) > 0 Then
                            lblField5.Content = CStr(reader1.Item(4)) & ":"
                            dicMandatoryFields.Add("txtField5", reader1.Item(16))
                            If reader1.Item(16) Then
                                lblField5Req.Visibility = Windows.Visibility.Visible
                            End If
                        End If
                        If Len(CStr(reader1.Item(5))) > 0 Then
                            lblField6.Content = CStr(reader1.Item(5)) & ":"
                            dicMandatoryFields.Add("txtField6", reader1.Item(17))
                            If reader1.Item(17) Then
                                lblField6Req.Visibility = Windows.Visibility.Visible
                            End If
                        End If
                        If Len(CStr(reader1.Item(6))) > 0 Then
                            lblField7.Content = CStr(reader1.Item(6)) & ":"
                            dicMandatoryFields.Add("txtField7", reader1.Item(18))
                            If reader1.Item(18) Then
                                lblField7Req.Visibility = Windows.Visibility.Visible
                            End If
                        End If
                        If Len(CStr(reader1.Item(7))) > 0 Then
                            lblField8.Content = CStr(reader1.Item(7)) & ":"
                            dicMandatoryFields.Add("txtField8", reader1.Item(19))
                            If reader1.Item(19) Then
                                lblField8Req.Visibility = Windows.Visibility.Visible
                            End If
                        End If
                        If Len(CStr(reader1.Item(8))) > 0 Then
                            lblField9.Content = CStr(reader1.Item(8)) & ":"
                            dicMandatoryFields.Add("txtField9", reader1.Item(20))
                            If reader1.Item(20) Then
                                lblField9Req.Visibility = Windows.Visibility.Visible
                            End If
                        End If
                        If Len(CStr(reader1.Item(9))) > 0 Then
                            lblField10.Content = CStr(reader1.Item(9)) & ":"
                            dicMandatoryFields.Add("txtField10", reader1.Item(21))
                            If reader1.Item(21) Then
                                lblField10Req.Visibility = Windows.Visibility.Visible
                            End If
                        End If
                        If Len(CStr(reader1.Item(10))) > 0 Then
                            lblField11.Content = CStr(reader1.Item(10)) & ":"
                            dicMandatoryFields.Add("txtField11", reader1.Item(22))
                            If reader1.Item(22) Then
                                lblField11Req.Visibility = Windows.Visibility.Visible
                            End If
                        End If
                        If Len(CStr(reader1.Item(11))) > 0 Then
                            lblField12.Content = CStr(reader1.Item(11)) & ":"
                            dicMandatoryFields.Add("txtField12", reader1.Item(23))
                            If reader1.Item(23) Then
                                lblField12Req.Visibility = Windows.Visibility.Visible
                            End If
                        End If
                    Loop

                    ' The Using block disposes the reader even if a field block throws, which is
                    ' what lets the Finally close the connection.
                    reader1.Close()
                End Using

                ' Disposed or inactive assets cannot have their history deleted. This method only
                ' ever disables the button and never re-enables it.
                If chkInactive.IsChecked = True Or dtpDisposalDate.EditValue IsNot Nothing Then
                    btnDeleteHistory.IsEnabled = False
                End If
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            Finally
                ' The inner Try swallows errors from closing the connection, so a failed close
                ' cannot replace the exception already reported.
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then
                        Call mSystemVariables.cn.Close()
                    End If
                Catch : End Try
            End Try
        End Sub

        ''' <summary>
        ''' Sets OK on the host form and closes it; the code that opened the dialog decides what OK
        ''' means.
        ''' </summary>
        Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
            If Not IsNothing(parentForm) Then
                parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
                parentForm.Close()
            End If
        End Sub

        ''' <summary>
        ''' Cancel closes the host form the same way but reports Cancel.
        ''' </summary>
        Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
            If Not IsNothing(parentForm) Then
                parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
                parentForm.Close()
            End If
        End Sub

        ''' <summary>
        ''' Previous, Next and Add Another all close the host with Cancel. The Loaded handler hides
        ''' all three, so they only act if other code shows them again.
        ''' </summary>
        Private Sub cmdPrevious_Click(sender As Object, e As RoutedEventArgs) Handles cmdPrevious.Click
            If Not IsNothing(parentForm) Then
                parentForm.DialogResult = Forms.DialogResult.Cancel
                parentForm.Close()
            End If
        End Sub

        Private Sub cmdNext_Click(sender As Object, e As RoutedEventArgs) Handles cmdNext.Click
            If Not IsNothing(parentForm) Then
                parentForm.DialogResult = Forms.DialogResult.Cancel
                parentForm.Close()
            End If
        End Sub

        Private Sub cmdAddAnother_Click(sender As Object, e As RoutedEventArgs) Handles cmdAddAnother.Click
            If Not IsNothing(parentForm) Then
                parentForm.DialogResult = Forms.DialogResult.Cancel
                parentForm.Close()
            End If
        End Sub
        ''' <summary>
        ''' Every listed text box reruns the full validation, so the markers and the OK button
        ''' follow each keystroke.
        ''' </summary>
        Private Sub txt_TextChanged(sender As Object, e As EventArgs) Handles txtCode.TextChanged, txtField5.TextChanged, txtField6.TextChanged, txtField7.TextChanged, txtField8.TextChanged, txtField9.TextChanged, txtField10.TextChanged, txtField11.TextChanged, txtField12.TextChanged, txtVendNumber.TextChanged, txtAccountNumber.TextChanged, txtField4.TextChanged, txtField3.TextChanged, txtField2.TextChanged, txtField1.TextChanged, txtFinanceMethod.TextChanged, txtDescription.TextChanged
            GoodToGo()
        End Sub

        ''' <summary>
        ''' Only the Checked event is handled here; clearing the box does not rerun validation from
        ''' this handler.
        ''' </summary>
        Private Sub chkInactive_Checked(sender As Object, e As EventArgs) Handles chkInactive.Checked
            GoodToGo()

        End Sub

#Region "GoodtoGo"

        ''' <summary>
        ''' Recomputes readiness from scratch on each call and toggles every required-field marker
        ''' on the way. OK is enabled only when each check passes, and lblRequired is shown whenever
        ''' any check fails.
        ''' </summary>
        Private Sub GoodToGo()
            Dim blnReadyToGo As Boolean = True

            ' Len of Nothing is 0, so an unset text counts as empty. Whitespace counts as filled:
            ' "  " has length 2 and passes.
            If Len(txtCode.Text) > 0 Then
                lblNumReq.Visibility = Windows.Visibility.Hidden
            Else
                lblNumReq.Visibility = Windows.Visibility.Visible
                blnReadyToGo = False
            End If

            If Len(txtDescription.Text) > 0 Then
                lblDescReq.Visibility = Windows.Visibility.Hidden
            Else
                lblDescReq.Visibility = Windows.Visibility.Visible
                blnReadyToGo = False
            End If

            ' SelectedIndex -1 means no asset type is chosen.
            If cboAssetTypes.SelectedIndex > -1 Then
                lblAssetTypeReq.Visibility = Windows.Visibility.Hidden
            Else
                lblAssetTypeReq.Visibility = Windows.Visibility.Visible
                blnReadyToGo = False
            End If

            ' Index 0 counts as no method, matching the index 0 fallback in the Loaded handler.
            ' One box at index 1 or higher is enough; for example, indexes 0, 2, 0, 0, 0 pass.
            If cboMethodOther1.SelectedIndex > 0 Or
                    cboMethodOther2.SelectedIndex > 0 Or
                    cboMethodOther3.SelectedIndex > 0 Or
                    cboMethodOther4.SelectedIndex > 0 Or
                    cboMethodOther5.SelectedIndex > 0 Then

                lblDeprecMethodsReq.Visibility = Windows.Visibility.Hidden
            Else
                lblDeprecMethodsReq.Visibility = Windows.Visibility.Visible
                blnReadyToGo = False
            End If

            ' Quantity must be strictly positive, so 0 keeps OK disabled, as does a zero purchase
            ' price below.
            If nudQuantity.Value > 0 Then
                lblQtyReq.Visibility = Windows.Visibility.Hidden
            Else
                lblQtyReq.Visibility = Windows.Visibility.Visible
                blnReadyToGo = False
            End If

            If Not IsNothing(dtpDeprecationFrom.DateTime) Then
                lblDepFromReq.Visibility = Windows.Visibility.Hidden
            Else
                lblDepFromReq.Visibility = Windows.Visibility.Visible
                blnReadyToGo = False
            End If

            If Not IsNothing(dtpPurchaseDate.DateTime) Then
                lblPurchDateReq.Visibility = Windows.Visibility.Hidden
            Else
                lblPurchDateReq.Visibility = Windows.Visibility.Visible
                blnReadyToGo = False
            End If

            If nudPurchasePrice.Value > 0 Then
                lblPurchPriceReq.Visibility = Windows.Visibility.Hidden
            Else
                lblPurchPriceReq.Visibility = Windows.Visibility.Visible
                blnReadyToGo = False
            End If

            ' The dictionary is Nothing until LoadTheForm runs. Text changed events can fire
            ' before that, so the optional-field checks are skipped then.
            If dicMandatoryFields IsNot Nothing Then
                For Each kvp As KeyValuePair(Of String, Boolean) In dicMandatoryFields
                    ' Keys are stored as "txtField1" and so on, so lowercasing each one makes them
                    ' match these literals. Exact equality keeps "txtfield1" from matching
                    ' "txtfield10".
                    If kvp.Key.ToLower = "txtfield1" And kvp.Value Then
                        ' Only entries flagged mandatory are checked. A field whose flag is False
                        ' is never required and never shows its marker.
                        If Len(txtField1.Text) > 0 Then
                            lblField1Req.Visibility = Windows.Visibility.Hidden
                        Else
                            lblField1Req.Visibility = Windows.Visibility.Visible
                            blnReadyToGo = False
                        End If
                    End If
                    If kvp.Key.ToLower = "txtfield2" And kvp.Value Then
                        If Len(txtField2.Text) > 0 Then
                            lblField2Req.Visibility = Windows.Visibility.Hidden
                        Else
                            lblField2Req.Visibility = Windows.Visibility.Visible
                            blnReadyToGo = False
                        End If
                    End If
                    If kvp.Key.ToLower = "txtfield3" And kvp.Value Then
                        If Len(txtField3.Text) > 0 Then
                            lblField3Req.Visibility = Windows.Visibility.Hidden
                        Else
                            lblField3Req.Visibility = Windows.Visibility.Visible
                            blnReadyToGo = False
                        End If
                    End If
                    If kvp.Key.ToLower = "txtfield4" And kvp.Value Then
                        If Len(txtField4.Text) > 0 Then
                            lblField4Req.Visibility = Windows.Visibility.Hidden
                        Else
                            lblField4Req.Visibility = Windows.Visibility.Visible
                            blnReadyToGo = False
                        End If
                    End If
                    If kvp.Key.ToLower = "txtfield5" And kvp.Value Then
                        If Len(txtField5.Text) > 0 Then
                            lblField5Req.Visibility = Windows.Visibility.Hidden
                        Else
                            lblField5Req.Visibility = Windows.Visibility.Visible
                            blnReadyToGo = False
                        End If
                    End If
                    If kvp.Key.ToLower = "txtfield6" And kvp.Value Then
                        If Len(txtField6.Text) > 0 Then
                            lblField6Req.Visibility = Windows.Visibility.Hidden
                        Else
                            lblField6Req.Visibility = Windows.Visibility.Visible
                            blnReadyToGo = False
                        End If
                    End If
                    If kvp.Key.ToLower = "txtfield7" And kvp.Value Then
                        If Len(txtField7.Text) > 0 Then
                            lblField7Req.Visibility = Windows.Visibility.Hidden
                        Else
                            lblField7Req.Visibility = Windows.Visibility.Visible
                            blnReadyToGo = False
                        End If
                    End If
                    If kvp.Key.ToLower = "txtfield8" And kvp.Value Then
                        If Len(txtField8.Text) > 0 Then
                            lblField8Req.Visibility = Windows.Visibility.Hidden
                        Else
                            lblField8Req.Visibility = Windows.Visibility.Visible
                            blnReadyToGo = False
                        End If
                    End If
                    If kvp.Key.ToLower = "txtfield9" And kvp.Value Then
                        If Len(txtField9.Text) > 0 Then
                            lblField9Req.Visibility = Windows.Visibility.Hidden
                        Else
                            lblField9Req.Visibility = Windows.Visibility.Visible
                            blnReadyToGo = False
                        End If
                    End If
                    If kvp.Key.ToLower = "txtfield10" And kvp.Value Then
                        If Len(txtField10.Text) > 0 Then
                            lblField10Req.Visibility = Windows.Visibility.Hidden
                        Else
                            lblField10Req.Visibility = Windows.Visibility.Visible
                            blnReadyToGo = False
                        End If
                    End If
                    If kvp.Key.ToLower = "txtfield11" And kvp.Value Then
                        If Len(txtField11.Text) > 0 Then
                            lblField11Req.Visibility = Windows.Visibility.Hidden
                        Else
                            lblField11Req.Visibility = Windows.Visibility.Visible
                            blnReadyToGo = False
                        End If
                    End If
                    If kvp.Key.ToLower = "txtfield12" And kvp.Value Then
                        If Len(txtField12.Text) > 0 Then
                            lblField12Req.Visibility = Windows.Visibility.Hidden
                        Else
                            lblField12Req.Visibility = Windows.Visibility.Visible
                            blnReadyToGo = False
                        End If
                    End If
                Next
            End If

            ' lblRequired and the OK button always move together, so OK can only be clicked while
            ' no required field is missing.
            If blnReadyToGo Then
                lblRequired.Visibility = Windows.Visibility.Hidden
                OK_Button.IsEnabled = True
            Else
                lblRequired.Visibility = Windows.Visibility.Visible
                OK_Button.IsEnabled = False
            End If

        End Sub

#End Region

#Region "Variables"

        Friend blnLoading As Boolean = False
        Dim CenterString As String
        ''' <summary>
        ''' Holds a blank instance until the Loaded handler replaces it with the first company
        ''' options row.
        ''' </summary>
        Dim companyOptions As New Global.Palladium.DAL.CompanyOptions

        ''' <summary>
        ''' Emptied by the constructor before the control is used.
        ''' </summary>
        Friend inventoryImagesListData As New List(Of ImageDataDetail)
        ''' <summary>
        ''' Set only by the constructor and read by the Loaded handler when it chooses default
        ''' dates.
        ''' </summary>
        Private blnIsFromPI As Boolean = False

#End Region
    End Class



End Namespace
