' Edits one delivery method record. The load handler prepares the in-memory band table and the
' courier service type list. When strDelMethodCode was set beforehand, it then calls LoadDelivery
' to fill the controls and rates from tblDeliveryMethods and its rate tables. Rates are held
' twice: one grid row per rate for display, and one dtRatesServices row per band for saving.
' OK_Button_Click writes the method and rebuilds every rate and band for it inside one
' transaction, then records the saved code in strDelMethodCode. Each database step opens the
' shared connection cn if it is closed and closes it in its Finally block.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHDelivery

    ''' <summary>The code the card was loaded under ("" for a new method); a changed code renames it.</summary>
    Friend strDelMethodCode As String = ""

    ''' <summary>
    ''' The billing method names the rates grid shows, by stored intBillingMethod; each parses back
    ''' through BillingMethodNameToIndex.
    ''' </summary>
    Private Shared ReadOnly BillingMethodNames As String() = {"Fixed Rate", "Weight", "Volume", "Heaviest", "Base on Line Dollar Value", "Miles Distance", "Base on Selected Product Line Dollar Value", "Per Pallet"}

    ''' <summary>
    ''' This handler must run before LoadDelivery. dtRatesServices needs its columns before bands
    ''' are added, and the service type list must be filled before LoadDelivery selects the stored
    ''' service type in it.
    ''' </summary>
    Private Sub frmWHDelivery_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The rates as UpdateRates and UpdateDatatable read them: one row a band of a rate.
        dtRatesServices = New DataTable
        For Each strCol As String In {"strPartNumber", "strTaxCode"}
            dtRatesServices.Columns.Add(strCol, GetType(String))
        Next
        dtRatesServices.Columns.Add("intBillingMethod", GetType(Integer))
        For Each strCol As String In {"decFrom", "decTo", "decAmount", "decMinCharge"}
            dtRatesServices.Columns.Add(strCol, GetType(Decimal))
        Next
        ' intDeliveryRateType is carried on each band but is not part of the key used to group
        ' bands into rates when saving.
        dtRatesServices.Columns.Add("intDeliveryRateType", GetType(Integer))
        pbDriver.Visible = False
        pbVehicle.Visible = False
        pbRoute.Visible = False
        Try
            ' cn is shared with the rest of the form, so it is opened only if closed, and the
            ' Finally block closes it whatever happens.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Only active service types are offered, so a stored type that is now inactive is not
            ' among the items LoadDelivery can select.
            Dim cmd As New SqlCommand("SELECT strServiceTypeCode FROM tblServiceTypes WHERE bitInactive = 0 ORDER BY strServiceTypeCode", cn)
            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    cboServiceType.Items.Add(CStr(dr(0)))
                End While
            End Using
        Catch ex As Exception
            ' A failed lookup is reported, but the form still opens and the record is still loaded
            ' below.
            ErrorDialog.Show(ex, Me, False)
        Finally
            cn.Close()
        End Try
        ' The courier settings group follows the integration check box from the start, before any
        ' record is loaded.
        grpCourierIntegrationSetting.Enabled = ChkEnbleEnvironIntegration.Checked
        ' An empty code means a new method, so nothing is read and the card stays blank.
        If strDelMethodCode <> "" Then LoadDelivery(strDelMethodCode)
    End Sub

    ''' <summary>Fills the card with the delivery method, its rates and their bands.</summary>
    Friend Sub LoadDelivery(ByVal strCode As String)
        ' Any failure, including a missing code, is shown in the error dialog and leaves the card
        ' filled only up to that point.
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT * FROM tblDeliveryMethods WHERE strDelMethodCode = @SQCode", cn)
            cmd.Parameters.AddWithValue("@SQCode", strCode)
            Using dr As SqlDataReader = cmd.ExecuteReader
                ' The exception is raised inside the Try, so its message reaches the error dialog
                ' below and nothing further is loaded.
                If Not dr.Read Then Throw New InvalidUserOperationException("Delivery Method " & strCode & " does not exist.")
                ' The code is read back from the row. This stored value is the one OK_Button_Click
                ' later passes as the old key for the update and rename.
                strDelMethodCode = CStr(dr("strDelMethodCode"))
                txtCode.Text = strDelMethodCode
                txtDesc.Text = DbText(dr("strDesc"))
                chkInactive.Checked = DbBit(dr("bitInactive"))
                optDetail.Checked = DbBit(dr("bitDisplay"))
                ' Detail and summary display are two option buttons stored as one bit, as are live
                ' and test mode below, so the second button is set to the inverse of the first.
                optSummary.Checked = Not optDetail.Checked
                ChkEnbleEnvironIntegration.Checked = DbBit(dr("bitEnableEnviron"))
                grpCourierIntegrationSetting.Enabled = ChkEnbleEnvironIntegration.Checked
                rdbSalesOrder.Checked = DbBit(dr("bitSalesOrder"))
                rdbSalesInvoice.Checked = DbBit(dr("bitSalesInvoice"))
                rdbLive.Checked = DbBit(dr("bitMethod"))
                rdbTest.Checked = Not rdbLive.Checked
                ' The stored text is matched against the items the load handler filled.
                cboServiceType.SelectedItem = DbText(dr("strCourierServiceType"))
                cboCourierOpt.SelectedItem = DbText(dr("strCourierOpt"))
                txtPrefix.Text = DbText(dr("strCourierPrefix"))
                txtCourierSenderAccNo.Text = DbText(dr("strCourierSenderAccNo"))
                txtCourierSenderCompany.Text = DbText(dr("strCourierSenderCompany"))
                txtCourierSenderContactPerson.Text = DbText(dr("strCourierSenderContactPerson"))
                txtCourierSenderAdd1.Text = DbText(dr("strCourierSenderAdd1"))
                txtCourierSenderAdd4.Text = DbText(dr("strCourierSenderAdd4"))
                txtCourierSenderAdd5.Text = DbText(dr("strCourierSenderAdd5"))
                txtCourierSenderWorkTel.Text = DbText(dr("strCourierSenderWorkTel"))
                txtCourierSenderWebsite.Text = DbText(dr("strCourierSenderWebsite"))
                txtCourierStoreCode.Text = DbText(dr("strCourierStoreCode"))
                txtNotes.Text = DbText(dr("strAddInfo"))
                ' txtField1 to txtField6 are paired by position with columns strField1 to
                ' strField6.
                Dim txtFields As TextBox() = {txtField1, txtField2, txtField3, txtField4, txtField5, txtField6}
                For I As Integer = 0 To 5
                    txtFields(I).Text = DbText(dr("strField" & (I + 1)))
                Next
            End Using

            ' Each rate a grid row (item, its description, billing method, tax code, its
            ' description, min charge); each band a row of dtRatesServices.
            dtRatesServices.Rows.Clear()
            ' Setting the count to 1 removes every rate row but keeps the grid's header row.
            flxRatesServices.Rows.Count = 1
            ' The left joins keep a rate that has no bands, returning one row with null band
            ' values, and also keep a rate whose item or tax code is missing. Ordering by rate
            ' number and then band number keeps each rate's rows together, which the change test
            ' below relies on.
            Dim cmdRates As New SqlCommand("SELECT S.strPartNumber, S.intBillingMethod, S.strTaxCode, S.decMinCharge, S.intDeliveryRateType, S.intDelMethodRateService, I.strDesc, T.strDescription, " &
                "B.decFrom, B.decTo, B.decAmount FROM tblDeliveryMethodRatesServices S LEFT JOIN tblDeliveryMethodRateBilling B ON B.intDelMethodRateService = S.intDelMethodRateService " &
                "LEFT JOIN tblInv I ON I.strPartNumber = S.strPartNumber LEFT JOIN tblTaxCodes T ON T.strTaxCode = S.strTaxCode " &
                "WHERE S.strDelMethodCode = @SQCode ORDER BY S.intDelMethodRateService, B.intDeliveryMethodRateBilling", cn)
            cmdRates.Parameters.AddWithValue("@SQCode", strCode)
            ' -1 only has to differ from the first rate number so that the first row starts a grid
            ' row. For example, rows for rates 4, 4 and 7 give two grid rows and three band rows.
            Dim intRate As Integer = -1
            Using dr As SqlDataReader = cmdRates.ExecuteReader
                While dr.Read
                    If CInt(dr("intDelMethodRateService")) <> intRate Then
                        intRate = CInt(dr("intDelMethodRateService"))
                        Dim rw As C1.Win.C1FlexGrid.Row = flxRatesServices.Rows.Add
                        rw.Item(1) = DbText(dr("strPartNumber"))
                        rw.Item(2) = DbText(dr("strDesc"))
                        ' The stored number indexes BillingMethodNames directly: 0 shows Fixed
                        ' Rate, 1 shows Weight and 7 shows Per Pallet. A number outside 0 to 7
                        ' raises an exception, which ends the load at that rate.
                        rw.Item(3) = BillingMethodNames(CInt(dr("intBillingMethod")))
                        rw.Item(4) = DbText(dr("strTaxCode"))
                        rw.Item(5) = DbText(dr("strDescription"))
                        rw.Item(6) = CDec(dr("decMinCharge"))
                    End If
                    ' Every joined row becomes a band row carrying its rate's item, billing
                    ' method, tax code and min charge. OK_Button_Click later groups these values
                    ' back into rates.
                    Dim drItem As DataRow = dtRatesServices.Rows.Add()
                    drItem("strPartNumber") = DbText(dr("strPartNumber"))
                    drItem("intBillingMethod") = dr("intBillingMethod")
                    drItem("strTaxCode") = DbText(dr("strTaxCode"))
                    drItem("decMinCharge") = dr("decMinCharge")
                    drItem("intDeliveryRateType") = dr("intDeliveryRateType")
                    ' A rate without bands gets a single band of 0, 0, 0 here, and that band is
                    ' written back as a real band on the next save.
                    drItem("decFrom") = If(IsDBNull(dr("decFrom")), 0D, dr("decFrom"))
                    drItem("decTo") = If(IsDBNull(dr("decTo")), 0D, dr("decTo"))
                    drItem("decAmount") = If(IsDBNull(dr("decAmount")), 0D, dr("decAmount"))
                End While
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Saves the card into tblDeliveryMethods (a new code is added, the loaded one updated and, if
    ''' its code changed, renamed with its files) and replaces its rates: each distinct item, billing
    ''' method, tax code and min charge of dtRatesServices a rate under the next free number, its
    ''' bands (from, to, amount) under it.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Trans is declared outside the Try so the Catch can roll back a transaction that was
        ' started.
        Dim Trans As SqlTransaction = Nothing
        Try
            Dim strCode As String = Trim(txtCode.Text)
            If strCode = "" Then
                txtCode.Focus()
                ' This is raised before any transaction exists, so the Catch finds Trans empty and
                ' only shows the message.
                Throw New InvalidUserOperationException("Delivery Method Code Cannot be Blank.")
            End If
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Every command below passes Trans, because SqlClient requires commands on a
            ' connection with a pending local transaction to be enlisted in it.
            Trans = cn.BeginTransaction
            Dim cmdExists As New SqlCommand("SELECT COUNT(*) FROM tblDeliveryMethods WHERE strDelMethodCode = @SQCode", cn, Trans)
            cmdExists.Parameters.AddWithValue("@SQCode", strCode)
            ' A code held by another method is refused, but keeping the loaded code is allowed.
            ' For example, with a card loaded as ROAD, typing AIR when AIR exists fails, while
            ' saving as ROAD passes.
            If CInt(cmdExists.ExecuteScalar) > 0 And strCode <> strDelMethodCode Then
                txtCode.Focus()
                Throw New InvalidUserOperationException("Delivery Method " & strCode & " already exists.")
            End If

            Dim strSql As String
            ' An empty loaded code means the card was opened for a new method, so the record is
            ' inserted. Otherwise the row under the loaded code is updated.
            If strDelMethodCode = "" Then
                strSql = "INSERT INTO tblDeliveryMethods (strDelMethodCode, strDesc, bitInactive, bitDisplay, bitEnableEnviron, bitSalesInvoice, bitSalesOrder, bitMethod, strCourierServiceType, strCourierOpt, strCourierPrefix, " &
                    "strCourierSenderAccNo, strCourierSenderCompany, strCourierSenderContactPerson, strCourierSenderAdd1, strCourierSenderAdd4, strCourierSenderAdd5, strCourierSenderWorkTel, strCourierSenderWebsite, strCourierStoreCode, " &
                    "strAddInfo, strField1, strField2, strField3, strField4, strField5, strField6) VALUES (@SQCode, @SQDesc, @SQInactive, @SQDisplay, @SQEnviron, @SQInvoice, @SQOrder, @SQMethod, @SQServiceType, @SQCourierOpt, @SQPrefix, " &
                    "@SQAccNo, @SQCompany, @SQContact, @SQAdd1, @SQAdd4, @SQAdd5, @SQWorkTel, @SQWebsite, @SQStore, @SQAddInfo, @SQField1, @SQField2, @SQField3, @SQField4, @SQField5, @SQField6)"
            Else
                ' The second statement moves rows of tblDeliveryMethodsF to the new code. When the
                ' code is unchanged, both statements just rewrite the same key.
                strSql = "UPDATE tblDeliveryMethods SET strDelMethodCode = @SQCode, strDesc = @SQDesc, bitInactive = @SQInactive, bitDisplay = @SQDisplay, bitEnableEnviron = @SQEnviron, bitSalesInvoice = @SQInvoice, bitSalesOrder = @SQOrder, " &
                    "bitMethod = @SQMethod, strCourierServiceType = @SQServiceType, strCourierOpt = @SQCourierOpt, strCourierPrefix = @SQPrefix, strCourierSenderAccNo = @SQAccNo, strCourierSenderCompany = @SQCompany, " &
                    "strCourierSenderContactPerson = @SQContact, strCourierSenderAdd1 = @SQAdd1, strCourierSenderAdd4 = @SQAdd4, strCourierSenderAdd5 = @SQAdd5, strCourierSenderWorkTel = @SQWorkTel, strCourierSenderWebsite = @SQWebsite, " &
                    "strCourierStoreCode = @SQStore, strAddInfo = @SQAddInfo, strField1 = @SQField1, strField2 = @SQField2, strField3 = @SQField3, strField4 = @SQField4, strField5 = @SQField5, strField6 = @SQField6 WHERE strDelMethodCode = @SQOld; " &
                    "UPDATE tblDeliveryMethodsF SET strDelMethodCode = @SQCode WHERE strDelMethodCode = @SQOld"
            End If
            Dim cmd As New SqlCommand(strSql, cn, Trans)
            With cmd.Parameters
                .AddWithValue("@SQCode", strCode)
                ' This parameter is added for both statements, but only the update text refers to
                ' @SQOld.
                .AddWithValue("@SQOld", strDelMethodCode)
                .AddWithValue("@SQDesc", txtDesc.Text)
                .AddWithValue("@SQInactive", chkInactive.Checked)
                .AddWithValue("@SQDisplay", optDetail.Checked)
                .AddWithValue("@SQEnviron", ChkEnbleEnvironIntegration.Checked)
                .AddWithValue("@SQInvoice", rdbSalesInvoice.Checked)
                .AddWithValue("@SQOrder", rdbSalesOrder.Checked)
                .AddWithValue("@SQMethod", rdbLive.Checked)
                .AddWithValue("@SQServiceType", cboServiceType.Text)
                .AddWithValue("@SQCourierOpt", cboCourierOpt.Text)
                .AddWithValue("@SQPrefix", txtPrefix.Text)
                .AddWithValue("@SQAccNo", txtCourierSenderAccNo.Text)
                .AddWithValue("@SQCompany", txtCourierSenderCompany.Text)
                .AddWithValue("@SQContact", txtCourierSenderContactPerson.Text)
                .AddWithValue("@SQAdd1", txtCourierSenderAdd1.Text)
                .AddWithValue("@SQAdd4", txtCourierSenderAdd4.Text)
                .AddWithValue("@SQAdd5", txtCourierSenderAdd5.Text)
                .AddWithValue("@SQWorkTel", txtCourierSenderWorkTel.Text)
                .AddWithValue("@SQWebsite", txtCourierSenderWebsite.Text)
                .AddWithValue("@SQStore", txtCourierStoreCode.Text)
                .AddWithValue("@SQAddInfo", txtNotes.Text)
                .AddWithValue("@SQField1", txtField1.Text)
                .AddWithValue("@SQField2", txtField2.Text)
                .AddWithValue("@SQField3", txtField3.Text)
                .AddWithValue("@SQField4", txtField4.Text)
                .AddWithValue("@SQField5", txtField5.Text)
                .AddWithValue("@SQField6", txtField6.Text)
            End With
            cmd.ExecuteNonQuery()

            ' Bands are removed before their rates because they are found through the rates'
            ' numbers. Rates under both the old and the new code are cleared, so after a rename
            ' none remain under the old code and none are duplicated under the new one.
            Dim cmdDel As New SqlCommand("DELETE FROM tblDeliveryMethodRateBilling WHERE intDelMethodRateService IN (SELECT intDelMethodRateService FROM tblDeliveryMethodRatesServices WHERE strDelMethodCode = @SQOld OR strDelMethodCode = @SQCode); " &
                "DELETE FROM tblDeliveryMethodRatesServices WHERE strDelMethodCode = @SQOld OR strDelMethodCode = @SQCode", cn, Trans)
            cmdDel.Parameters.AddWithValue("@SQCode", strCode)
            cmdDel.Parameters.AddWithValue("@SQOld", strDelMethodCode)
            cmdDel.ExecuteNonQuery()
            ' New numbers continue from the highest in each table, read inside the transaction
            ' after the deletes. For example, if the highest rate number is 12, the first rate
            ' saved here is 13.
            Dim intRate As Integer = CInt(New SqlCommand("SELECT ISNULL(MAX(intDelMethodRateService), 0) FROM tblDeliveryMethodRatesServices", cn, Trans).ExecuteScalar)
            Dim intBand As Integer = CInt(New SqlCommand("SELECT ISNULL(MAX(intDeliveryMethodRateBilling), 0) FROM tblDeliveryMethodRateBilling", cn, Trans).ExecuteScalar)
            ' A distinct view over the four key columns collapses each rate's bands into one row.
            ' Because intDeliveryRateType is not in the key, band rows that differ only in it
            ' still form one rate.
            Dim dtRates As DataTable = dtRatesServices.DefaultView.ToTable(True, "strPartNumber", "intBillingMethod", "strTaxCode", "decMinCharge")
            For Each rate As DataRow In dtRates.Rows
                ' Band rows without an item are skipped and not saved.
                If IsDBNull(rate("strPartNumber")) OrElse CStr(rate("strPartNumber")) = "" Then Continue For
                intRate += 1
                ' This finds the bands of the current rate. Quotes are doubled for the filter
                ' syntax, a null tax code compares as empty, and the min charge is formatted with
                ' the invariant culture, so 12.5 appears as 12.5 rather than 12,5.
                Dim bands As DataRow() = dtRatesServices.Select("strPartNumber = '" & CStr(rate("strPartNumber")).Replace("'", "''") & "' AND intBillingMethod = " & CInt(rate("intBillingMethod")) &
                    " AND ISNULL(strTaxCode, '') = '" & DbText(rate("strTaxCode")).Replace("'", "''") & "' AND decMinCharge = " & CDec(rate("decMinCharge")).ToString(Globalization.CultureInfo.InvariantCulture))
                Dim cmdRate As New SqlCommand("INSERT INTO tblDeliveryMethodRatesServices (strPartNumber, strDelMethodCode, intBillingMethod, strTaxCode, decMinCharge, intDeliveryRateType, intDelMethodRateService) " &
                    "VALUES (@SQPart, @SQCode, @SQBilling, @SQTax, @SQMin, @SQRateType, @SQRate)", cn, Trans)
                cmdRate.Parameters.AddWithValue("@SQPart", rate("strPartNumber"))
                cmdRate.Parameters.AddWithValue("@SQCode", strCode)
                cmdRate.Parameters.AddWithValue("@SQBilling", rate("intBillingMethod"))
                cmdRate.Parameters.AddWithValue("@SQTax", rate("strTaxCode"))
                cmdRate.Parameters.AddWithValue("@SQMin", rate("decMinCharge"))
                ' The rate type is taken from the first band of this rate in table order.
                cmdRate.Parameters.AddWithValue("@SQRateType", bands(0)("intDeliveryRateType"))
                cmdRate.Parameters.AddWithValue("@SQRate", intRate)
                cmdRate.ExecuteNonQuery()
                ' Each band takes the next band number in turn, so numbering runs on across rates.
                ' If the highest number is 30, a first rate with two bands takes 31 and 32, and
                ' the next rate starts at 33.
                For Each band As DataRow In bands
                    intBand += 1
                    Dim cmdBand As New SqlCommand("INSERT INTO tblDeliveryMethodRateBilling (intDeliveryMethodRateBilling, intDelMethodRateService, decFrom, decTo, decAmount) VALUES (@SQBand, @SQRate, @SQFrom, @SQTo, @SQAmount)", cn, Trans)
                    cmdBand.Parameters.AddWithValue("@SQBand", intBand)
                    cmdBand.Parameters.AddWithValue("@SQRate", intRate)
                    cmdBand.Parameters.AddWithValue("@SQFrom", band("decFrom"))
                    cmdBand.Parameters.AddWithValue("@SQTo", band("decTo"))
                    cmdBand.Parameters.AddWithValue("@SQAmount", band("decAmount"))
                    cmdBand.ExecuteNonQuery()
                Next
            Next
            ' Only after the commit does the form take the saved code as its loaded code.
            Trans.Commit()
            strDelMethodCode = strCode
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' A commit or rollback clears Trans.Connection, so this rolls back only a transaction
            ' that is still pending.
            If Trans IsNot Nothing AndAlso Trans.Connection IsNot Nothing Then Trans.Rollback()
            ErrorDialog.Show(ex, Me, False)
        Finally
            cn.Close()
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>OK is enabled once the method has a code and a description, as on the other cards.</summary>
    Private Sub GoodToGo(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode.TextChanged, txtDesc.TextChanged
        OK_Button.Enabled = Len(txtCode.Text) > 0 And Len(txtDesc.Text) > 0
    End Sub

    Private Shared Function DbText(ByVal value As Object) As String
        ' Both DBNull and Nothing read as an empty string, so the text boxes never receive a null.
        Return If(IsDBNull(value) OrElse value Is Nothing, "", CStr(value))
    End Function

    Private Shared Function DbBit(ByVal value As Object) As Boolean
        ' A null bit reads as unchecked.
        Return Not IsDBNull(value) AndAlso CBool(value)
    End Function

End Class
End Namespace
