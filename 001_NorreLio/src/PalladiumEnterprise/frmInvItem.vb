' Edits an inventory item on a Windows form. The constructor sets up data access and hosts an
' image navigator whose logo event turns the shown images into image entities for the current
' part. On close, any empty field flagged in dicMandatoryFields is collected and shown in a
' dialog, and that dialog can cancel the close. The pricing grid gets its columns from
' SetCoulmnForPricing. LoadQueryNew or LoadQueryEdit then refill the shared lstPricelist over the
' open connection cn, with zero prices for a new item or stored prices for an existing part.
Imports System.Data.SqlClient
Imports Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvItem
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboOverridingTaxCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblTaxCode As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents chkUseMinTaxValue As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents cboAffectedTaxCodes As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents lblAffectedTaxCode1Req As System.Windows.Forms.Label
    Friend WithEvents txtRRP As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents tpgWebstore As System.Windows.Forms.TabPage
    Friend WithEvents pnlWebstore As System.Windows.Forms.Panel
    Friend WithEvents chkAllowAdjustKit As System.Windows.Forms.CheckBox
    Friend WithEvents grpKenyaHSCode As System.Windows.Forms.GroupBox
    Friend WithEvents txtHSDesc As TextBox
    Friend WithEvents mskHSCode As MaskedTextBox
    Friend WithEvents Label47 As Label
    Friend WithEvents Label48 As Label
    Friend WithEvents grpUgandaEFRIS As GroupBox
    Friend WithEvents txtURACode As TextBox
    Friend WithEvents Label49 As Label
    Friend WithEvents grpKenyaDefaultTaxCode As GroupBox
    Friend WithEvents Label51 As Label
    Friend WithEvents cboKenyaItemClassification As ComboBox
    Friend WithEvents txtKenyaItemCode As TextBox
    Friend WithEvents Label50 As Label
    Friend WithEvents Label52 As Label
    Friend WithEvents cboKenyaTaxCode As ComboBox
    Friend WithEvents cboKenyaCountryCode As ComboBox
    Friend WithEvents Label53 As Label
    Private WithEvents C1SpellChecker1 As C1.Win.C1SpellChecker.C1SpellChecker
    Private WithEvents C1SuperTooltip1 As C1.Win.C1SuperTooltip.C1SuperTooltip
    Private WithEvents objWebStoreAttr As Global.Palladium.CustomControls.Inventory.InvWebstoreAttributes

    ''' <summary>
    ''' Part number stamped onto each image entity built in eventDisplayLogohandler.
    ''' </summary>
    Dim strPartNumberInDB As String = ""
    Dim blnLoadingForm As Boolean = False
    Dim strItemNumConvBuild As String = ""
    Dim blnLoadForm As Boolean = True
    Dim strDefaultLocation As String = ""
    Dim blnSetDates As Boolean = True
    Dim blnAirtimeEnabled As Boolean = False
    Dim SystemVaiable As Object
    Dim oFileList As List(Of clFile) = New List(Of clFile)
    'for multiple images
    Dim dal As Global.Palladium.DAL.DAL
    Dim imgNavigator As ucImageNavigator
    ''' <summary>
    ''' LoadUserDescriptionField passes the negation of this flag, so a new item asks for
    ''' description fields as not existing.
    ''' </summary>
    Dim blnIsNew As Boolean = False
    Dim strDefaultInvCat As String = ""

    ''' <summary>
    ''' Shared result of LoadQueryNew and LoadQueryEdit; each of them clears it before filling, so
    ''' only the last load's rows remain.
    ''' </summary>
    Dim lstPricelist As New List(Of PriceListInfo)

    ''' <summary>
    ''' InitializeComponent must run first because hostImage is created there. The navigator is then
    ''' docked to fill hostImage, its image list is emptied, and the logo handler is attached before
    ''' PrepareCard runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Data access is bound to the connection string current when the form is created; a later
        ' change of connection does not reach this instance.
        dal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        imgNavigator = New ucImageNavigator()
        hostImage.Dock = DockStyle.Fill
        hostImage.Child = imgNavigator
        imgNavigator.MultipleImageValue.Clear()
        AddHandler imgNavigator.eventDisplayLogo, AddressOf eventDisplayLogohandler
        PrepareCard()
    End Sub

    ''' <summary>
    ''' Runs when the navigator raises its logo event. With no images nothing is built; otherwise
    ''' each image's bytes, default flag and ID are copied into an entity tagged with
    ''' strPartNumberInDB.
    ''' </summary>
    Private Sub eventDisplayLogohandler()

        If imgNavigator.MultipleImageValue.Count > 0 Then
            Dim lstImageEntity As New List(Of InventoryImagesEntity)

            For Each imageData As ImageDataDetail In imgNavigator.MultipleImageValue

                Dim imageEntity As New InventoryImagesEntity
                imageEntity.ImageData = imageData.ImageByte
                imageEntity.IsDefaultImage = imageData.IsDefaultImage
                imageEntity.ImageID = imageData.ImageID
                imageEntity.PartNumber = strPartNumberInDB

                lstImageEntity.Add(imageEntity)
            Next

        End If
    End Sub

    'Added for the mandatory attribute
    'Kindly add the name of the control you want to make Mandatory in table INV_ITEM_MANDATORY_FIELD using frmMandetoryFiled
    'Related controls will automatically be added to the collection
    'Nd u can set value both True an False,depending on whether u want to include that in checking
    'at runtime frmiterm is first populated with the dictionary data in table Inv_ITEM_Mandatory_Field whether its true or false
    Dim dicMandatoryFields As Dictionary(Of String, Boolean)

    ''' <summary>
    ''' Tag is set to "Closing" before the check so other code can tell the form is closing.
    ''' dicMandatoryFields must already be assigned, since the loop reads it directly. Only entries
    ''' whose value is True are checked.
    ''' </summary>
    Private Sub frmInvItem_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'below line is written because the this form is closed using click on New of previous item in copy ack from invoice(clientkeyhandlerNew) 
        Me.Tag = "Closing"
        Dim lstMandatoryFieldsDetail As List(Of MandatoryFieldsDetail) = New List(Of MandatoryFieldsDetail)
        'code added for mandetory fields
        For Each kvp As KeyValuePair(Of String, Boolean) In dicMandatoryFields
            'if Y or true

            If kvp.Value Then
                'finding contol instance and text box for label
                Dim ctl() As Control = Me.Controls.Find(kvp.Key, True)
                ' The label name is "lbl" plus the control name without its first three
                ' characters, so "txtRRP" pairs with "lblRRP". The search includes child
                ' containers.
                Dim ctllabel() As Control = Me.Controls.Find(String.Format("lbl{0}", kvp.Key.Substring(3)), True)
                ' A field is listed only when exactly one control and one label match and the
                ' control's text is empty. The label text, control name, control type name and the
                ' value 50 go into the detail.
                If ctl.Length = 1 And ctllabel.Length = 1 Then
                    If ctl(0).Text.Length = 0 Then
                        lstMandatoryFieldsDetail.Add(New MandatoryFieldsDetail(ctllabel(0).Text, ctl(0).Name, ctl(0).GetType().Name, 50))

                    End If


                End If

            End If
        Next


        '--default dialog result is added because because when the New keyhandler is passing the control through the event handleer<c
        Dim dg As DialogResult = Windows.Forms.DialogResult.OK
        ' The dialog appears only if at least one field is missing and the form was not closed
        ' with Cancel. A cancelled close skips the check entirely.
        If lstMandatoryFieldsDetail.Count > 0 And Me.DialogResult <> Windows.Forms.DialogResult.Cancel Then

            Dim frm As frmMandatoryFields = New frmMandatoryFields(lstMandatoryFieldsDetail)

            dg = frm.ShowDialog()


            'the value of the control is manipulated as ctl()  is not refereing the control but its value
            'the control value in the form is being set by getting the control instance and setting values to its
            'textbox.text property
            ' 1: If outstanding field is bigger than 0 keep the winow open and return
            If frm.OutStandingMandatoryFields > 0 Or dg = DialogResult.Cancel Then
                Me.Tag = "" 'settin placeholder to the default state of the from otherwise it,ll not save the data as it,ll be checking for the tag in all functions
                e.Cancel = True
                Exit Sub
            ElseIf dg = DialogResult.OK Then
                'in this case there are no outstanding field or DB mandatory amnt has been met therefore procceed with original flow

                For Each msg In frm.MandatoryFields
                    ' The values entered in the dialog are written back by control name. This
                    ' takes the first match, so each name is expected to exist on the form.
                    Me.Controls.Find(msg.ControlName, True)(0).Text = msg.ControlValue
                Next


            End If

        End If

    End Sub

    ''' <summary>
    ''' No return type is declared, so callers receive the location grid as Object.
    ''' </summary>
    Public Function GetFgAcctSetLoc()
        Return Me.fgAcctSetLoc
    End Function

    ''' <summary>
    ''' The location grid is filled only on the first visit, while blnTpgLocationLoaded is False.
    ''' Selecting the BOM tab checks its grid and adds a row when one is needed.
    ''' </summary>
    Private Sub Tabcontrol1_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles TabControl1.Selected
        ' check tab seleted here
        If Me.TabControl1.SelectedTab.Name = "tpgLocation" Then
            If blnTpgLocationLoaded = False Then
                populateLocationFg(False)
            End If
        ElseIf Me.TabControl1.SelectedTab.Name = "tpgBOM" Then
            ValidateGridAddNewIfNeededBOM()
        End If
    End Sub

    ''' <summary>
    ''' Six columns are appended in order: Pricelist (read-only), Effective Date, Selling Price,
    ''' Estimated Local Cost, Estimated Import Cost, and a hidden Old Selling Price. Dragging is off
    ''' for all of them.
    ''' </summary>
    Public Sub SetCoulmnForPricing()
        'Price grid
        Dim col As C1.Win.C1FlexGrid.Column = Me.flxPricing.Cols.Add
        col.Name = "Pricelist"
        col.Caption = "Pricelist"
        col.Width = 150
        col.AllowDragging = False
        col.AllowEditing = False
        Dim col2 As C1.Win.C1FlexGrid.Column = Me.flxPricing.Cols.Add
        col2.Width = 200
        col2.Name = "Effective Date"
        col2.Caption = "Effective Date"
        col2.AllowDragging = False
        col2.AllowEditing = True

        Dim col3 As C1.Win.C1FlexGrid.Column = Me.flxPricing.Cols.Add
        col3.Name = "Selling Price"
        col3.Caption = "Selling Price"
        col3.Width = 150
        col3.AllowDragging = False

        Dim col4 As C1.Win.C1FlexGrid.Column = Me.flxPricing.Cols.Add
        col4.Name = "Estimated Local Cost"
        col4.Caption = "Estimated Local Cost"
        col4.Width = 150
        col4.AllowDragging = False

        Dim col5 As C1.Win.C1FlexGrid.Column = Me.flxPricing.Cols.Add
        col5.Name = "Estimated Import Cost"
        col5.Caption = "Estimated Import Cost"
        col5.Width = 150
        col5.AllowDragging = False

        Dim col6 As C1.Win.C1FlexGrid.Column = Me.flxPricing.Cols.Add
        col6.Name = "Old Selling Price"
        col6.Caption = "Old Selling Price"
        col6.Width = 150

        col6.Visible = False
        col6.AllowDragging = False

        ' The column at index 1 gets a drop-down-list combo with suggest-append autocomplete, so
        ' only listed entries can be chosen.
        Dim myCombo As New ComboBox
        myCombo.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        myCombo.DropDownStyle = ComboBoxStyle.DropDownList
        Me.flxPricing.Cols.Item(1).Editor = myCombo

    End Sub

#Region " Loading Price list"

    ''' <summary>
    ''' Loads every active date-based price list, ordered by name and then start date, for an item
    ''' with no stored prices. All six price fields start as the string "0.00". cn must be open for
    ''' ExecuteReader to run.
    ''' </summary>
    Public Sub LoadQueryNew()
        lstPricelist.Clear()
        ' CONVERT to DATE drops the time part on the server, and .Date drops it again on the
        ' client.
        Dim cmd As SqlCommand = New SqlCommand("SELECT strPricelist,CONVERT (DATE, dteStartDate) As dteStartDate,CONVERT (DATE, dteFinishDate) As dteFinishDate,uidPriceBasedID FROM tblPriceListsByDate WHERE bitInactive = 0  order by strPricelist,dteStartDate", cn)
        Using rdr As SqlDataReader = cmd.ExecuteReader
            While rdr.Read
                Dim objprice As New PriceListInfo
                objprice.strPricelist = Convert.ToString(rdr.Item(0))
                ' Dates are stored as strings in the current culture's date format, not as
                ' DateTime values.
                objprice.strStartDate = Convert.ToString(Convert.ToDateTime(rdr.Item(1)).Date)
                objprice.strEndDate = Convert.ToString(Convert.ToDateTime(rdr.Item(2)).Date)
                objprice.strGuid = Convert.ToString(rdr.Item(3))
                objprice.decSelling = String.Format("{0:0.00}", 0.0)
                objprice.decEstLocalCost = String.Format("{0:0.00}", 0.0)
                objprice.decEstImportCost = String.Format("{0:0.00}", 0.0)
                objprice.decOldSelling = String.Format("{0:0.00}", 0.0)
                objprice.decEstLocalCostOLD = String.Format("{0:0.00}", 0.0)
                objprice.decEstImportCostOLD = String.Format("{0:0.00}", 0.0)
                lstPricelist.Add(objprice)
            End While
            rdr.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Reads the stored prices for one part, joined to their price-list periods and ordered by
    ''' price list. The part number is passed as a parameter.
    ''' </summary>
    Public Sub LoadQueryEdit(strWasPartNumber As String)
        lstPricelist.Clear()
        Dim cmd As SqlCommand = New SqlCommand("SELECT tblInvPrice.strPartNumber,tblInvPrice.strPricelist,tblInvPrice.decSelling,CONVERT (DATE, tblPriceListsByDate.dteStartDate),CONVERT (DATE, tblPriceListsByDate.dteFinishDate),tblPriceListsByDate.uidPriceBasedID, tblInvPrice.decEstLocalCost, tblInvPrice.decEstImportCost FROM tblInvPrice INNER JOIN tblPriceListsByDate ON tblInvPrice.uidPriceBasedID = tblPriceListsByDate.uidPriceBasedID WHERE strPartNumber = @SQPart order by tblInvPrice.strPricelist", cn)
        cmd.Parameters.AddWithValue("@SQPart", strWasPartNumber)
        Using rdr As SqlDataReader = cmd.ExecuteReader
            While rdr.Read
                Dim objprice As New PriceListInfo
                objprice.strPartNumber = Convert.ToString(rdr.Item(0))
                objprice.strPricelist = Convert.ToString(rdr.Item(1))
                objprice.strStartDate = Convert.ToString(Convert.ToDateTime(rdr.Item(3)).Date)
                objprice.strEndDate = Convert.ToString(Convert.ToDateTime(rdr.Item(4)).Date)
                objprice.strGuid = Convert.ToString(rdr.Item(5))
                ' Each amount is formatted to two decimals, so 12.5 becomes "12.50".
                objprice.decSelling = String.Format("{0:0.00}", rdr.Item(2))
                objprice.decEstLocalCost = String.Format("{0:0.00}", rdr.Item(6))
                objprice.decEstImportCost = String.Format("{0:0.00}", rdr.Item(7))
                ' The old selling price and the old cost fields copy the current values, so on
                ' load both sets are equal.
                objprice.decOldSelling = String.Format("{0:0.00}", rdr.Item(2))
                objprice.decEstLocalCostOLD = String.Format("{0:0.00}", rdr.Item(6))
                objprice.decEstImportCostOLD = String.Format("{0:0.00}", rdr.Item(7))
                lstPricelist.Add(objprice)
            End While
            rdr.Close()
        End Using
    End Sub

#End Region

    Dim lstUserDescriptionlist As New List(Of Global.Palladium.Entities.InvItemDescriptionEntity)
    Public Sub LoadUserDescriptionField()
        Try
            Dim objDB As New Global.Palladium.DataAccess.Repository.InvItemDescriptionDB()
            ' IIf(blnIsNew = True, False, True) is simply Not blnIsNew. .Result waits on the
            ' repository task and blocks the UI thread until it finishes.
            lstUserDescriptionlist = New List(Of Global.Palladium.Entities.InvItemDescriptionEntity)(objDB.GetItemDescriptionFieldList(CType(IIf(blnIsNew = True, False, True), Boolean), mskPartNumber.Text).Result.ToList())
            ' When there are no description fields, the builder button is disabled and the
            ' description box stays editable.
            If lstUserDescriptionlist.Count <= 0 Then
                cmdDescriptionBuilder.Enabled = False
                Exit Sub
            End If

            For Each item As Global.Palladium.Entities.InvItemDescriptionEntity In lstUserDescriptionlist
                ' Once any field has a non-blank label value, manual editing of the description is
                ' turned off. The loop stops at the first such field.
                If String.IsNullOrWhiteSpace(item.LabelValue) = False Then
                    txtDescription.Enabled = False
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ' Errors are shown in a dialog and the form stays open, leaving the controls as they
            ' were before the failure.
            ErrorDialog.ShowDialog(ex, Me, False)
        End Try

    End Sub

    Dim lstWebStoreOptFields As New System.Collections.ObjectModel.ObservableCollection(Of Global.Palladium.Entities.OptFieldValueEntity)
    Private _lastKeys As Keys = Keys.None
    Dim ttip As New ToolTip

End Class
End Namespace
