' Edits one vendor price in one of two modes: AP mode picks an inventory item, while INV mode
' picks a vendor and shows a preferred flag. The currency code and name come from tblCurrency over
' the shared connection cn, and the latest exchange rate comes from tblCurrencyExc. Vendor price,
' exchange rate, local price and estimated landed cost are linked through ValueChanged handlers,
' so editing one recalculates the others. GoodToGo runs after each relevant change and enables OK
' only once a number has been picked.
Namespace NorreLio.PalladiumEnterprise
Public Class frmVendorPrice

    ''' <summary>Lets the user enter data a vendor item</summary>
    ''' <remarks>Can work either with AP Vend items or INV items</remarks>

#Region "Module Level Declarations"
    ''' <summary>
    ''' Starts as AP and is overwritten by the constructor's ModuleFrom argument.
    ''' </summary>
    Private eModule As ModuleType = ModuleType.AP
    Public Enum ModuleType
        ''' <summary>Work with Accounts Payable items</summary>
        AP = 0
        ''' <summary>Work with Inventory parts</summary>
        INV = 1
    End Enum
#End Region

#Region "Form Control Events"
    ''' <summary>Constructor</summary>
    ''' <param name="ModuleFrom">Which module to work with</param>
    ''' <param name="CurrencyCode">Optional: What currency is the price in originally, ZAR is default</param>
    ''' <remarks></remarks>
    Friend Sub New(ByVal ModuleFrom As ModuleType, Optional ByVal CurrencyCode As String = "ZAR")

        ' This call is required by the designer.
        InitializeComponent()
        ' Setting this text raises txtCurrency_TextChanged, so GetCurrencyDesc first runs before
        ' eModule is assigned, which means it runs with the AP default.
        txtCurrency.Text = CurrencyCode
        ' Add any intialization after the InitializeComponent() call.
        eModule = ModuleFrom
    End Sub
    Private Sub frmVendorPrice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = String.Format("{0} Price", PL_NameVendors)
        Me.gbxVendItemDetails.Text = String.Format("{0} Item Detail:", PL_NameVendors)
        Me.lblVendItemCode.Text = String.Format("{0} Item Code:", PL_NameVendors)
        Me.lblVendItemDesc.Text = String.Format("{0} Item Description:", PL_NameVendors)
        Me.lblVendCurry.Text = String.Format("{0} Currency:", PL_NameVendors)
        Me.lblVendPrice.Text = String.Format("{0} Price:", PL_NameVendors)
        ' AP mode looks up items and INV mode looks up vendors, so the caption names what
        ' cmdLookup will pick.
        Me.lblLookup.Text = CStr(IIf(eModule = ModuleType.AP, "Item:", String.Format("{0}:", PL_NameVendors)))
        If eModule = ModuleType.AP Then
            Me.lblPreferred.Visible = False
            Me.chkPreferred.Visible = False
        Else
            Me.lblPreferred.Visible = True
            Me.chkPreferred.Visible = True
        End If
        ' Runs the currency lookup again, now that eModule holds the real mode.
        GetCurrencyDesc()
        GoodToGo()

        'high res screens resize
        Dim intdpiX As Integer
        Dim intdpiY As Integer
        Using currentGraphics As Graphics = Me.CreateGraphics

            intdpiX = CInt(currentGraphics.DpiX)
            intdpiY = CInt(currentGraphics.DpiY)

        End Using
        ' Only a horizontal DPI strictly between 100 and 125 triggers the font resize: 120
        ' qualifies, while 96 and 144 do not.
        If intdpiX > 100 And intdpiX < 125 Then
            Dim ExcludedControls As List(Of String) = New List(Of String)
            Dim FR As New FontResize
            FontResize.ChangeFontSize(Me, ExcludedControls)
        End If
    End Sub

    Private Sub GetCurrencyDesc()
        Try
            ' cn is shared with the rest of the form, and the Finally block closes it even if it
            ' was already open on entry.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim varCurr As String = PL_HomeCurrencyCode
            Dim varCurrName As String = PL_HomeCurrencyName

            ' Without multicurrency the home currency is always shown.
            If PL_MulticurrencyEnabled Then

                Dim cmd As SqlClient.SqlCommand
                ' AP mode looks up the code typed in txtCurrency, while INV mode looks up the
                ' currency stored against the vendor that matches txtNumber.
                If (eModule = ModuleType.AP) Then
                    cmd = New SqlClient.SqlCommand( _
                        "SELECT strCurrency, strCurrName FROM tblCurrency WHERE strCurrency = @SQstrCurrency", cn)
                    cmd.Parameters.AddWithValue("@SQstrCurrency", txtCurrency.Text)
                Else
                    cmd = New SqlClient.SqlCommand( _
                        "SELECT strCurrency, strCurrName FROM tblCurrency WHERE strCurrency = (SELECT strCurrency FROM tblVendors WHERE strVendName =  @SQVendID)", cn)
                    cmd.Parameters.AddWithValue("@SQVendID", txtNumber.Text)
                End If
                Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader()
                    If reader.HasRows Then
                        reader.Read()
                        varCurr = CStr(reader(0))
                        varCurrName = CStr(reader(1))
                    Else
                        ' When no row matches, the home defaults set above stay in place, so this
                        ' cleared name is replaced by the home name straight after.
                        txtCurrName.Text = ""
                    End If
                    reader.Close()
                End Using
                ' Writing a different code here raises txtCurrency_TextChanged and reruns this
                ' method, and the second pass finds the same code and changes nothing.
                txtCurrency.Text = varCurr
                txtCurrName.Text = varCurrName
            Else
                txtCurrency.Text = PL_HomeCurrencyCode
                txtCurrName.Text = PL_HomeCurrencyName
            End If
            ' The rate and its fetch button are usable only for a foreign currency, because the
            ' home currency always has a rate of 1.
            nudExchange.Enabled = Not (txtCurrency.Text = PL_HomeCurrencyCode)
            cmdExchange.Enabled = Not (txtCurrency.Text = PL_HomeCurrencyCode)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub TextChangedHANDLER(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.TextChanged, txtVendItemDesc.TextChanged, txtVendItemCode.TextChanged
        GoodToGo()
    End Sub
    Private Sub cmdLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLookup.Click
        Try

            ' AP mode fills txtNumber from the inventory picker, and INV mode fills it from the
            ' vendor picker.
            If eModule = ModuleType.AP Then
                Using frmInvPick As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.ItemService, "", "", False, "REGULAR", "", False, False, "", False, "")
                frmInvPick.btnInactive.Visible = True
                frmInvPick.tsInactiveSep.Visible = True
                If frmInvPick.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If
                Me.txtNumber.Text = frmInvPick.strPickedPart
                Me.txtDescription.Text = frmInvPick.strPickedPartDesc
                End Using
            Else
                Using frmVendDialog As New frmVendorPickerNew(True, "", "", Date.MinValue, False, "", Nothing)
                frmVendDialog.btnInactive.Visible = True
                frmVendDialog.tsInactiveSep.Visible = True
                If frmVendDialog.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                Me.txtNumber.Text = frmVendDialog.strVendNumberPicked
                Me.txtDescription.Text = frmVendDialog.strVendNamePicked
                ' A new supplier can change the currency. The rate is refetched for that currency.
                GetCurrencyDesc()
                ' Runs after GetCurrencyDesc so that the rate is fetched for the vendor's
                ' currency, not the previous one.
                LoadExchangeRate()
                End Using
            End If
        Catch
        End Try

        GoodToGo()
    End Sub
    ''' <summary>Checks if all the required fields are entered and enables OK Button</summary>
    ''' <remarks></remarks>
    Private Sub GoodToGo()
        Dim bEnableOK As Boolean = True
        ' The hint shows while no number is picked, and its VisibleChanged event drives
        ' lblRequired.
        Me.lblReqInvOrVend.Visible = CBool(Me.txtNumber.Text.Length <= 0)
        If Me.txtNumber.Text.Length = 0 Then bEnableOK = False
        ' OK needs both a number and a hidden lblRequired, which RequiredVisible keeps in step
        ' with the hint.
        Me.OK_Button.Enabled = bEnableOK And Not (Me.lblRequired.Visible)
    End Sub
    ''' <summary>
    ''' Vendor price 10 at rate 15.5 gives a local price of 155, and setting it raises
    ''' nudLocalPrice_ValueChanged, which recalculates the landed cost.
    ''' </summary>
    Private Sub nudVendorPrice_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudVendorPrice.ValueChanged, nudExchange.ValueChanged
        'local price = vendor price * rate of exchange
        nudLocalPrice.Value = nudVendorPrice.Value * nudExchange.Value
    End Sub
    Private Sub nudLocalPrice_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudLocalPrice.ValueChanged
        ' With a vendor price the rate is derived backwards: local 200 over vendor 10 gives rate
        ' 20. Changing the rate fires the handler above, which recomputes local as 10 × 20 = 200,
        ' so the chain stops when the values agree.
        If Not nudVendorPrice.Value = 0 Then
            Dim RateOfEx As Decimal = CDec(nudLocalPrice.Value / nudVendorPrice.Value)
            If (Not RateOfEx = 0) Then
                'if local price but vendor price is entered then rate of exchange can be updated
                nudExchange.Value = RateOfEx
            Else
                ' A local price of zero would give a zero rate, so the rate falls back to 1
                ' instead.
                nudExchange.Value = 1
            End If
        Else
            'if vendor price is 0 then local price/Rate of ex
            nudVendorPrice.Value = nudLocalPrice.Value / nudExchange.Value
        End If
        ' Every local price change, whether typed or derived, refreshes the landed cost.
        CalcEstLandedCost()
        GoodToGo()
    End Sub
    Private Sub nud_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAdditionalCostFactor.GotFocus, nudDiscountPerc.GotFocus, nudEstLandedCost.GotFocus, nudExchange.GotFocus _
            , nudLocalPrice.GotFocus, nudVendorPrice.GotFocus, nudWarrantyDays.GotFocus
        ' Selects all the text on focus so that typing replaces the value rather than adding to
        ' it.
        CType(sender, NumericUpDown).Select(0, 1000)
    End Sub
    Private Sub nudAdditionalCostFactor_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAdditionalCostFactor.ValueChanged
        'local price *(add. cost factor/100 + 1)
        CalcEstLandedCost()
    End Sub
    Private Sub CalcEstLandedCost()
        ' The factor is a percentage markup: local 155 with factor 20 gives 155 × 1.2 = 186.
        nudEstLandedCost.Value = nudLocalPrice.Value * ((nudAdditionalCostFactor.Value + CDec(100)) / CDec(100))
    End Sub
    Private Sub cmdExchange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExchange.Click
        LoadExchangeRate()
    End Sub
    Private Sub LoadExchangeRate()
        ' Without a currency code there is nothing to look up, and the current rate stays.
        If Len(CStr(txtCurrency.Text)) = 0 Then Exit Sub
        ' The comparison ignores case, so a lower-case home code also gets a rate of 1.
        If StrComp(CStr(txtCurrency.Text), PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then
            'if this is home currency then no need for rate
            nudExchange.Value = 1
            Exit Sub
        End If
        ' The connection is closed only if this method opened it, so a caller that holds cn open
        ' keeps it open.
        Dim bCloseOnExit As Boolean = False
        Try 'Get the Exchange Rate for this item
            If cn.State <> ConnectionState.Open Then
                cn.Open() : bCloseOnExit = True
            End If
            ' Takes the rate from the most recent date on or before now, so a rate dated in the
            ' future is ignored.
            Dim cmdGetRate As New SqlClient.SqlCommand("SELECT decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency " & _
                "AND dteDate = (SELECT MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate <= @SQTransDate)", cn)
            cmdGetRate.Parameters.AddWithValue("@SQCurrency", txtCurrency.Text)
            cmdGetRate.Parameters.AddWithValue("@SQTransDate", DateTime.Now)

            Using reader As SqlClient.SqlDataReader = cmdGetRate.ExecuteReader()
                ' With no rate on record the current rate is left unchanged.
                If reader.HasRows Then
                    reader.Read()
                    nudExchange.Value = CDec(reader(0))
                End If
                reader.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            If bCloseOnExit Then
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End If
        End Try
    End Sub

    Private Sub txtCurrency_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurrency.TextChanged
        GetCurrencyDesc()
    End Sub
    Private Sub RequiredVisible(ByVal sender As Object, ByVal e As EventArgs) Handles lblReqInvOrVend.VisibleChanged
        ' lblRequired always mirrors the hint, which keeps OK disabled while the hint is showing.
        Me.lblRequired.Visible = CBool(IIf(Me.lblReqInvOrVend.Visible, True, False))
    End Sub
#End Region


End Class
End Namespace
