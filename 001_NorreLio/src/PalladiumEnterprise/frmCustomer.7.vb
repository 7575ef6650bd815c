' Event handlers and helpers for the customer maintenance form: they flag empty mandatory text
' boxes, load child customers and provinces from SQL, manage the item-customer grid, toggle the
' trading and delivery time pickers, generate a password, geocode the address and show a CRM
' activity count. Database work goes through the shared connection mSystemVariables.cn, which each
' method opens if needed and closes in a Finally block, so no method assumes the connection stays
' open between calls. Address edits reach GetCustomerGeocoordinates through the Leave handler, and
' field oldAddress stops a repeat lookup when nothing changed. CRM counts flow from
' GetCRMActivityDetails into _cRMCount, which btnCRM_Click passes to the dashboard.
Imports System.Data.SqlClient
Imports System.ComponentModel.Component
Imports Palladium.BusinessService.CustomerService
Imports Palladium.Entities
Imports Palladium.ViewModels.CRM
Imports Palladium.Entities.CRM
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCustomer
    Inherits System.Windows.Forms.Form

#Region "Global varibales"
    ''' <summary>
    ''' Shared TextChanged handler for twelve text boxes; only boxes whose name maps to True in
    ''' dicMandatoryFields are touched, so any other box changes no marker at all.
    ''' </summary>
    Private Sub IsMandatoryTextFieldCompleted(sender As Object, e As EventArgs) Handles txtField6.TextChanged, txtField1.TextChanged, txtField5.TextChanged, txtField2.TextChanged, txtField4.TextChanged, txtField3.TextChanged, txtField12.TextChanged, txtField7.TextChanged, txtField11.TextChanged, txtField8.TextChanged, txtField10.TextChanged, txtField9.TextChanged
        Dim oTextBox As TextBox = DirectCast(sender, TextBox)
        Dim value As Boolean = False

        ' The dictionary is created lazily, so a change event that fires before it is filled
        ' simply finds no entry and returns.
        If IsNothing(dicMandatoryFields) Then
            dicMandatoryFields = New Dictionary(Of String, Boolean)
        End If

        If dicMandatoryFields.TryGetValue(oTextBox.Name, value) Then
            If value Then
                ' The info marker is cleared first so an empty mandatory box never shows both the
                ' info and the error icon at once.
                infoProvider.SetError(oTextBox, "")
                If oTextBox.Text.Length = 0 Then
                    errorProvider.SetError(oTextBox, frmMandatoryFields.strMandatoryMessage)
                Else
                    errorProvider.SetError(oTextBox, "")
                End If
            End If
        End If
    End Sub

#End Region


#Region "Children tab"
    Private Sub RefreshChildren()
        Try
            ' The list is cleared before the query, so if the query fails the list stays empty
            ' rather than stale.
            lvwChildren.Items.Clear()

            ' All child names travel as one comma-separated parameter, which fnSplitStringAsTable
            ' splits back on ','; for example children A1 and B2 become the single value "A1,B2".
            Dim strCustomerNames = String.Join(",", strChildren.ToArray)

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim sql As SqlCommand = New SqlCommand("SELECT strCustName, strCustDesc FROM tblCustomers WHERE strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQstrCustName,','))", mSystemVariables.cn)
            sql.Parameters.AddWithValue("@SQstrCustName", strCustomerNames)

            Using dr As SqlDataReader = sql.ExecuteReader
                While dr.Read
                    Dim lsv As New ListViewItem(CStr(dr.Item(0)))
                    lsv.SubItems.Add(CStr(dr.Item(1)))
                    Me.lvwChildren.Items.Add(lsv)
                End While
            End Using

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch ex As Exception
            End Try
        End Try
        ' This block runs after the Try, even when loading failed, so an empty list after an error
        ' still resets the print method to its first entry and locks it.
        If Me.lvwChildren.Items.Count = 0 Then
            Me.cboNAPrintMethod.SelectedIndex = 0
            Me.cboNAPrintMethod.Enabled = False

        Else
            Me.cboNAPrintMethod.Enabled = True
        End If
    End Sub
#End Region

    Private Sub RefreshProvince()
        Try

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' Cleared after the connection opens; if opening fails the old items remain.
            cboProvince.Items.Clear()
            Dim sql As SqlCommand = New SqlCommand("SELECT strProvince FROM tblProvince ORDER BY strProvince", mSystemVariables.cn)

            Using dr As SqlDataReader = sql.ExecuteReader
                While dr.Read
                    cboProvince.Items.Add(CStr(dr(0)))
                End While
                dr.Close()
            End Using

            ' Index -1 leaves no province selected after the reload, so the user must choose one.
            cboProvince.SelectedIndex = -1

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)

        Finally
            Try
                ' The connection is closed whoever opened it, so a caller cannot rely on it
                ' staying open afterwards.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Returns the company-wide tracking flag from tblCoOpts; ISNULL turns a null flag into 0, and
    ''' if the table has no row ExecuteScalar gives Nothing, which CInt converts to 0.
    ''' </summary>
    Private Function IsUserTrackingActivate() As Integer
        ' justOpened records whether this method opened the connection, so it closes only what it
        ' opened and leaves a caller's open connection open.
        Dim justOpened As Boolean = False
        If (mSystemVariables.cn.State = ConnectionState.Closed) Then
            mSystemVariables.cn.Open()
            justOpened = True
        End If
        Dim isEnabled As Integer = CInt(New SqlCommand("SELECT ISNULL(intUserTrackingActivate, 0) FROM tblCoOpts", mSystemVariables.cn).ExecuteScalar())
        If justOpened AndAlso (mSystemVariables.cn.State = ConnectionState.Open) Then
            mSystemVariables.cn.Close()
        End If
        Return isEnabled
    End Function


    Private Sub btnCustomerPriceNew_Click(sender As System.Object, e As System.EventArgs) Handles btnCustomerPriceNew.Click
        ' Opens the item picker; only after OK are the chosen items merged into the grid.
        Dim f As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.ItemService, "", "", False, "REGULAR", "", True, False, "", False, "")

        If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                For Each nItem As frmInvPickerNew.SelectedItem In f.SelectedItems
                    Dim found As Boolean = False
                    ' Row 0 is skipped as the header; column 2 holds the item code.
                    For iRow As Integer = 1 To flxItemCustomers.Rows.Count - 1
                        ' CompareMethod.Text makes the match case-insensitive, so picking "abc1"
                        ' when "ABC1" is listed adds nothing; a code picked twice in one pass is
                        ' also added once, because the first copy is already in the grid when the
                        ' second is checked.
                        If StrComp(flxItemCustomers(iRow, 2), nItem.ItemCode, CompareMethod.Text) = 0 Then
                            found = True
                            Exit For
                        End If
                    Next

                    If Not found Then

                        ' Column 1, which the delete handler reads as the database ID, is left
                        ' unset on new rows, so they exist only in the grid until saved.
                        Dim newRow As C1.Win.C1FlexGrid.Row = flxItemCustomers.Rows.Add
                        newRow(2) = nItem.ItemCode
                        newRow(3) = nItem.ItemDescription
                        newRow(4) = ""
                        newRow(5) = ""
                    End If
                Next
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            End Try
        End If
    End Sub

    Private Sub btnCustomerPriceDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnCustomerPriceDelete.Click
        ' RowSel above 0 means a data row rather than the header is selected.
        If flxItemCustomers.RowSel > 0 Then
            Try
                Dim lngID As Integer = flxItemCustomers(flxItemCustomers.Row, 1)

                ' Only rows with a positive ID have a database record to delete; rows added by
                ' btnCustomerPriceNew_Click never set that column.
                If lngID > 0 Then
                    If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                    Dim sql As SqlCommand = New SqlCommand("DELETE FROM tblInvCustomer WHERE lngID = @SQlngID", mSystemVariables.cn)
                    sql.Parameters.AddWithValue("@SQlngID", lngID)
                    sql.ExecuteNonQuery()

                End If
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch

                End Try
                ' The grid row is removed in Finally, so it leaves the grid even when the database
                ' delete raised an error.
                flxItemCustomers.Rows.Remove(flxItemCustomers.Row)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Each day checkbox enables or disables that day's From and To trading pickers together, so an
    ''' unchecked day cannot be edited; the next six handlers do the same for the other days.
    ''' </summary>
    Private Sub chkTradSun_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkTradSun.CheckedChanged
        dtpTradFromSun.Enabled = chkTradSun.Checked
        dtpTradToSun.Enabled = chkTradSun.Checked
    End Sub

    Private Sub chkTradmon_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkTradMon.CheckedChanged
        dtpTradFromMon.Enabled = chkTradMon.Checked
        dtpTradToMon.Enabled = chkTradMon.Checked
    End Sub

    Private Sub chkTradtue_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkTradTue.CheckedChanged
        dtpTradFromTue.Enabled = chkTradTue.Checked
        dtpTradToTue.Enabled = chkTradTue.Checked
    End Sub

    Private Sub chkTradwed_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkTradWed.CheckedChanged
        dtpTradFromWed.Enabled = chkTradWed.Checked
        dtpTradToWed.Enabled = chkTradWed.Checked
    End Sub

    Private Sub chkTradthu_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkTradThu.CheckedChanged
        dtpTradFromThu.Enabled = chkTradThu.Checked
        dtpTradToThu.Enabled = chkTradThu.Checked
    End Sub

    Private Sub chkTradfri_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkTradFri.CheckedChanged
        dtpTradFromFri.Enabled = chkTradFri.Checked
        dtpTradToFri.Enabled = chkTradFri.Checked
    End Sub

    Private Sub chkTradsat_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkTradSat.CheckedChanged
        dtpTradFromSat.Enabled = chkTradSat.Checked
        dtpTradToSat.Enabled = chkTradSat.Checked
    End Sub

    ''' <summary>
    ''' Same pattern for the delivery pickers, one handler per day.
    ''' </summary>
    Private Sub chkDelSun_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkDelSun.CheckedChanged
        dtpDelFromSun.Enabled = chkDelSun.Checked
        dtpDelToSun.Enabled = chkDelSun.Checked
    End Sub

    Private Sub chkDelmon_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkDelMon.CheckedChanged
        dtpDelFromMon.Enabled = chkDelMon.Checked
        dtpDelToMon.Enabled = chkDelMon.Checked
    End Sub

    Private Sub chkDeltue_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkDelTue.CheckedChanged
        dtpDelFromTue.Enabled = chkDelTue.Checked
        dtpDelToTue.Enabled = chkDelTue.Checked
    End Sub

    Private Sub chkDelwed_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkDelWed.CheckedChanged
        dtpDelFromWed.Enabled = chkDelWed.Checked
        dtpDelToWed.Enabled = chkDelWed.Checked
    End Sub

    Private Sub chkDelthu_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkDelThu.CheckedChanged
        dtpDelFromThu.Enabled = chkDelThu.Checked
        dtpDelToThu.Enabled = chkDelThu.Checked
    End Sub

    Private Sub chkDelfri_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkDelFri.CheckedChanged
        dtpDelFromFri.Enabled = chkDelFri.Checked
        dtpDelToFri.Enabled = chkDelFri.Checked
    End Sub

    Private Sub chkDelsat_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkDelSat.CheckedChanged
        dtpDelFromSat.Enabled = chkDelSat.Checked
        dtpDelToSat.Enabled = chkDelSat.Checked
    End Sub



    Private Sub cmdGeneratePassword_Click(sender As Object, e As EventArgs) Handles cmdGeneratePassword.Click
        ' The result has a fixed shape, 4 letters, 4 digits, then 8 letters, giving 16 characters.
        txtCustomerPassword.Text = RandomPasswordAsync(32)
    End Sub

    ''' <summary>
    ''' Letters come from floor(26*x+65) with x in [0,1), i.e. codes 65 to 90, the upper-case
    ''' letters A to Z; for x=0.5 this gives floor(78)=78, the letter N.
    ''' </summary>
    Public Function RandomPasswordAsync(Optional size As Integer = 0) As String
        Dim builder As New System.Text.StringBuilder()
        Dim ch As Char

        For i As Integer = 0 To 3
            ' Each character uses a fresh secure random double from NextSecureDouble.
            ch = Convert.ToChar(Convert.ToInt32(Math.Floor(26 * NextSecureDouble() + 65)))
            builder.Append(ch)
        Next

        'Creates a random int between 1000 and 9999. Since this is an int,
        'the string will never start with 0
        builder.Append((1000 + Convert.ToInt32(Math.Floor(8999 * NextSecureDouble()))).ToString)

        ' The two loops that follow are identical, together adding eight more letters.
        For i As Integer = 0 To 3
            ch = Convert.ToChar(Convert.ToInt32(Math.Floor(26 * NextSecureDouble() + 65)))
            builder.Append(ch)
        Next

        For i As Integer = 0 To 3
            ch = Convert.ToChar(Convert.ToInt32(Math.Floor(26 * NextSecureDouble() + 65)))
            builder.Append(ch)
        Next

        Return builder.ToString()
    End Function

    ''' <summary>
    ''' Builds a uniform double in [0,1) from secure random bytes; a new generator is created and
    ''' disposed on every call.
    ''' </summary>
    Private Shared Function NextSecureDouble() As Double
        Dim bytes(7) As Byte
        Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
            rng.GetBytes(bytes)
        End Using
        ' Shifting the 64 random bits right by 11 keeps 53 bits, and dividing by 2^53 maps them
        ' into [0,1) at the full precision of a Double.
        Return (BitConverter.ToUInt64(bytes, 0) >> 11) / 9007199254740992.0
    End Function


    Public Sub GetCustomerGeocoordinates()
        ' Skipped while data is loading, so filling the form from a record does not trigger
        ' lookups.
        If blnIsDataLoading Then
            Return
        End If

        ' A disabled location button turns off automatic lookups as well.
        If Not btnLocation.Enabled Then
            Return
        End If

        Dim latitude As Double = 0
        Dim longitude As Double = 0

        Dim coordinates As CommonEntity.LatitudeLongitudeEntity = New CommonEntity.LatitudeLongitudeEntity

        ' Address parts are joined with commas; TextBox6 sits between province and country.
        Dim test As String = txtStreet1.Text & ", " & txtStreet2.Text & ", " & txtSuburb.Text & ", " & txtCity.Text & ", " & cboProvince.Text & ", " & TextBox6.Text & "," & cboCountry.Text

        ' Every comma is then removed and the ends trimmed, so empty parts leave only inner
        ' spaces; with only street "1 Main" filled the text becomes "1 Main" and with every part
        ' empty it becomes "".
        test = String.Join("", test.Split(","c)).Trim
        ' A lookup runs only when the address text differs from the last one seen; when oldAddress
        ' is still Nothing it compares equal to "", so an empty address does nothing.
        If Not oldAddress = test Then
            If Not String.IsNullOrWhiteSpace(test) Then
                ' The external lookup is made only when the company tracking flag is exactly 1;
                ' otherwise the coordinates are written as 0 and 0.
                If IsUserTrackingActivate() = 1 Then
                    coordinates = Global.Palladium.Common.Helpers.CommonFunctions.GetLaitudeLongitude(test)
                Else
                    coordinates.Latitude = latitude
                    coordinates.Longitude = longitude
                End If
            Else
                coordinates.Latitude = latitude
                coordinates.Longitude = longitude
            End If

            ' TextBox1 receives latitude and TextBox2 longitude, formatted with the current
            ' culture.
            TextBox1.Text = coordinates.Latitude.ToString
            TextBox2.Text = coordinates.Longitude.ToString

        End If
        ' oldAddress is updated on every pass, even when no lookup ran.
        oldAddress = test
    End Sub
    Private Sub btnCRM_Click(sender As Object, e As EventArgs) Handles btnCRM.Click
        Try
            ' The dashboard is built from the customer number and the count loaded by
            ' GetCRMActivityDetails, and is shown modally.
            Dim crmDashboard As Global.Palladium.Views.CRM.CRMDashboard = New Global.Palladium.Views.CRM.CRMDashboard(crmWinDBCallViewModel.GetCRMActivtiyViewModelForDashboard(Me.txtCustNumber.Text, _cRMCount))
            crmDashboard.ShowDialog()
            ' The count is reloaded after the dialog closes, so the button caption reflects
            ' activities changed in the dashboard.
            GetCRMActivityDetails(txtCustNumber.Text)
        Catch ex As Exception
            ' Errors here are shown against ParentForm, unlike the other handlers, which use the
            ' form itself.
            mSystemVariables.ErrorDialog.Show(ex, Me.ParentForm, False)
        End Try
    End Sub
    Private Sub GetCRMActivityDetails(ByVal custNumber As String)
        Try
            btnCRM.Text = "CRM"
            ' Caption and count are reset before the query, so a failed query leaves "CRM" and 0.
            _cRMCount = 0
            ' Reading Result waits for the task to finish, so the form does not respond until the
            ' count arrives.
            _cRMCount = crmWinDBCallViewModel.GetCustomerCRMdetails(custNumber).Result
            If _cRMCount > 0 Then
                btnCRM.Text = "CRM (" + _cRMCount.ToString() + ")"
                ' This only turns the button on; a zero count leaves Enabled as it was, and
                ' EnableCRM sets it afterwards anyway.
                btnCRM.Enabled = True
            Else
                btnCRM.Text = "CRM"
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
    Private Sub EnableCRM()
        Try
            ' The final Enabled state depends only on whether a customer number is present,
            ' overriding the value GetCRMActivityDetails set.
            btnCRM.Enabled = False
            If (String.IsNullOrWhiteSpace(txtCustNumber.Text)) Then
                ' A blank customer number is queried with a placeholder, so the count is still
                ' reset and refreshed.
                GetCRMActivityDetails("<< No Customer >>")
                Me.btnCRM.Enabled = False
            Else
                GetCRMActivityDetails(txtCustNumber.Text)
                Me.btnCRM.Enabled = True
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
    ''' <summary>
    ''' Gives all 28 trading and delivery pickers a 24-hour hours:minutes display.
    ''' </summary>
    Private Sub SetCustomDateFormat()
        Try
            Me.dtpTradFromSun.CustomFormat = "HH:mm"
            Me.dtpTradFromMon.CustomFormat = "HH:mm"
            Me.dtpTradFromTue.CustomFormat = "HH:mm"
            Me.dtpTradFromWed.CustomFormat = "HH:mm"
            Me.dtpTradFromThu.CustomFormat = "HH:mm"
            Me.dtpTradFromFri.CustomFormat = "HH:mm"
            Me.dtpTradFromSat.CustomFormat = "HH:mm"

            Me.dtpTradToSun.CustomFormat = "HH:mm"
            Me.dtpTradToMon.CustomFormat = "HH:mm"
            Me.dtpTradToTue.CustomFormat = "HH:mm"
            Me.dtpTradToWed.CustomFormat = "HH:mm"
            Me.dtpTradToThu.CustomFormat = "HH:mm"
            Me.dtpTradToFri.CustomFormat = "HH:mm"
            Me.dtpTradToSat.CustomFormat = "HH:mm"

            Me.dtpDelFromSun.CustomFormat = "HH:mm"
            Me.dtpDelFromMon.CustomFormat = "HH:mm"
            Me.dtpDelFromTue.CustomFormat = "HH:mm"
            Me.dtpDelFromWed.CustomFormat = "HH:mm"
            Me.dtpDelFromThu.CustomFormat = "HH:mm"
            Me.dtpDelFromFri.CustomFormat = "HH:mm"
            Me.dtpDelFromSat.CustomFormat = "HH:mm"

            Me.dtpDelToSun.CustomFormat = "HH:mm"
            Me.dtpDelToMon.CustomFormat = "HH:mm"
            Me.dtpDelToTue.CustomFormat = "HH:mm"
            Me.dtpDelToWed.CustomFormat = "HH:mm"
            Me.dtpDelToThu.CustomFormat = "HH:mm"
            Me.dtpDelToFri.CustomFormat = "HH:mm"
            Me.dtpDelToSat.CustomFormat = "HH:mm"

            ' CustomFormat takes effect only while Format is Custom, so both settings are needed.
            Me.dtpTradFromSun.Format = DateTimePickerFormat.Custom
            Me.dtpTradFromMon.Format = DateTimePickerFormat.Custom
            Me.dtpTradFromTue.Format = DateTimePickerFormat.Custom
            Me.dtpTradFromWed.Format = DateTimePickerFormat.Custom
            Me.dtpTradFromThu.Format = DateTimePickerFormat.Custom
            Me.dtpTradFromFri.Format = DateTimePickerFormat.Custom
            Me.dtpTradFromSat.Format = DateTimePickerFormat.Custom


            Me.dtpTradToSun.Format = DateTimePickerFormat.Custom
            Me.dtpTradToMon.Format = DateTimePickerFormat.Custom
            Me.dtpTradToTue.Format = DateTimePickerFormat.Custom
            Me.dtpTradToWed.Format = DateTimePickerFormat.Custom
            Me.dtpTradToThu.Format = DateTimePickerFormat.Custom
            Me.dtpTradToFri.Format = DateTimePickerFormat.Custom
            Me.dtpTradToSat.Format = DateTimePickerFormat.Custom


            Me.dtpDelFromSun.Format = DateTimePickerFormat.Custom
            Me.dtpDelFromMon.Format = DateTimePickerFormat.Custom
            Me.dtpDelFromTue.Format = DateTimePickerFormat.Custom
            Me.dtpDelFromWed.Format = DateTimePickerFormat.Custom
            Me.dtpDelFromThu.Format = DateTimePickerFormat.Custom
            Me.dtpDelFromFri.Format = DateTimePickerFormat.Custom
            Me.dtpDelFromSat.Format = DateTimePickerFormat.Custom


            Me.dtpDelToSun.Format = DateTimePickerFormat.Custom
            Me.dtpDelToMon.Format = DateTimePickerFormat.Custom
            Me.dtpDelToTue.Format = DateTimePickerFormat.Custom
            Me.dtpDelToWed.Format = DateTimePickerFormat.Custom
            Me.dtpDelToThu.Format = DateTimePickerFormat.Custom
            Me.dtpDelToFri.Format = DateTimePickerFormat.Custom
            Me.dtpDelToSat.Format = DateTimePickerFormat.Custom
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

#Region "GetCustomerLatLonggetCoordinates"

    ''' <summary>
    ''' Leaving any of the seven address controls triggers a lookup; when the address is unchanged
    ''' GetCustomerGeocoordinates does nothing because of oldAddress.
    ''' </summary>
    Private Sub txtStreet1_Leave(sender As Object, e As EventArgs) Handles txtStreet1.Leave, txtStreet2.Leave, txtCity.Leave, TextBox6.Leave, cboCountry.Leave, cboProvince.Leave, txtSuburb.Leave
        Try
            GetCustomerGeocoordinates()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

#End Region

    Private Sub chkSynctowebstore_CheckedChanged(sender As Object, e As EventArgs) Handles chkSynctowebstore.CheckedChanged
        Try
            If chkSynctowebstore.Checked Then
                txtWebstoreEmail.Enabled = True
            Else
                txtWebstoreEmail.Enabled = False
                ' Unchecking clears the email so no stale address stays in the disabled field.
                txtWebstoreEmail.Text = String.Empty
            End If
            ' GoodToGo is called after the field has been enabled or cleared, so it sees the new
            ' state.
            GoodToGo()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

End Class
End Namespace
