' Dialog for entering a customer location, validating required fields and filling latitude and
' longitude from the entered address. The constructor loads the province list from tblProvince and
' reads the tracking option from tblCoOpts, both over the shared connection cn. Every edit to
' name, city, postal or province reruns GoodToGo, which toggles the required markers and the OK
' button. Leaving an address field or changing province or country reruns
' GetShippingAddressCoordinates, which writes the coordinate boxes unless blnIsEdit is True.
Imports System
Imports Palladium.Common
Imports Palladium.Common.CommonConstants
Imports Palladium.Common.Helpers
Imports Palladium.Entities
Imports System.Data.SqlClient
Imports System.Drawing

Namespace NorreLio.PalladiumEnterprise
Public Class frmCustomerLocation
    ''' <summary>
    ''' Holds the raw value from tblCoOpts; only the value 1 enables the coordinate lookup.
    ''' </summary>
    Public blnIsUserTrackingActivate As Integer = 0
    ''' <summary>
    ''' While True, GetShippingAddressCoordinates returns without touching the coordinate boxes, so
    ''' values already in them are kept.
    ''' </summary>
    Public blnIsEdit As Boolean = False
    Public Sub New()
        InitializeComponent()
        ' Must follow InitializeComponent because it fills cboProvince; it closes cn in its
        ' Finally, so the next call finds the connection closed and opens it itself.
        RefreshProvince()
        blnIsUserTrackingActivate = IsUserTrackingActivate()
        lblProv.Text = PL_NameStateProv + ":"
        lblPost.Text = PL_NamePostal + ":"
        lblCity.Text = PL_NameCityProv + ":"
    End Sub

    Private Sub frmCustomerLocation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = PL_NameCustomer & " Location"
        ' Run once on load so OK starts disabled whenever the name is still empty.
        GoodToGo()

        'Checking System DPI Settings
        Dim dpiX As Integer
        Dim dpiY As Integer
        Using objGraphics As Graphics = Me.CreateGraphics()
            dpiX = CInt(objGraphics.DpiX)
            dpiY = CInt(objGraphics.DpiY)
        End Using
        'Only change the font size of controls on Form when the screen was not set to Default DPI(96)
        If dpiX > 100 And dpiX < 125 Then
            'Change the Font Size is we have to
            Dim MyList As New List(Of String)
            ' Reached only for a horizontal DPI from 101 to 124, such as 120; 96 and 144 both skip
            ' resizing. An empty list is passed.
            Dim objFontResize As New FontResize
            objFontResize.ChangeFontSize(Me, MyList)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared by three text boxes; province changes reach GoodToGo through their own handler.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged, txtCity.TextChanged, txtPostal.TextChanged
        GoodToGo()
    End Sub
    'this procedure will check if each required field is empty and mark it if it is;
    'the OK button is enabled only when no required field is empty
    Public Sub GoodToGo()
        Dim blnGo As Boolean = True

        ' Name is always required and checked by raw length, so spaces alone count as filled,
        ' while city is trimmed first.
        If txtName.Text.Length = 0 Then
            lblNameReq.Visible = True
            blnGo = False
        Else
            lblNameReq.Visible = False
        End If
        ' City, province and postal are checked only when their PL_ flag is True; otherwise their
        ' markers are left as they were.
        If PL_CityProvMandatory = True Then
            If Len(Trim(txtCity.Text)) = 0 Then
                lblCityReq.Visible = True
                blnGo = False
            Else
                lblCityReq.Visible = False
            End If

        End If
        If PL_StateProvMandatory = True Then
            If cboProvince.SelectedIndex = -1 Then
                lblProvReq.Visible = True
                blnGo = False
            Else
                lblProvReq.Visible = False
            End If

        End If
        If PL_PostalMandatory = True Then
            If txtPostal.Text.Length = 0 Then
                lblPostReq.Visible = True
                blnGo = False
            Else
                lblPostReq.Visible = False
            End If

        End If
        ' blnGo starts True and any empty required field clears it.
        OK_Button.Enabled = blnGo
    End Sub

    Private Sub cboProvince_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProvince.SelectedIndexChanged
        GoodToGo()
        ' Province is part of the address string, so the coordinates are refreshed too.
        GetShippingAddressCoordinates()
    End Sub

    Private Sub cmdProvince_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProvince.Click
        Dim strProvince As String
        ' Read before the dialog because RefreshProvince clears the list.
        strProvince = cboProvince.SelectedItem

        Dim frmProv As New frmProvince
        Dim result As DialogResult
        result = frmProv.ShowDialog(Me)
        frmProv.Dispose()
        If result = Windows.Forms.DialogResult.OK Then
            'Refresh the province combobox
            RefreshProvince()
            ' Restores the earlier choice by exact text; a province renamed or deleted in the
            ' dialog gives -1 and stays unselected. A changed index raises SelectedIndexChanged,
            ' rerunning validation and the lookup.
            cboProvince.SelectedIndex = cboProvince.FindStringExact(strProvince)

            If PL_StateProvMandatory = True Then
                If cboProvince.SelectedIndex = -1 Then
                    lblProvReq.Visible = True
                Else
                    lblProvReq.Visible = False
                End If

            End If
        End If
    End Sub

    Private Sub RefreshProvince()
        Try
            'Open connection.
            If cn.State = ConnectionState.Open Then
                'Do nothing
            Else
                ' Opens cn only if needed, but the Finally closes it whenever it is not Closed,
                ' even if it was open on entry.
                cn.Open()
            End If
            cboProvince.Items.Clear()
            Dim cmd As New SqlCommand("SELECT strProvince FROM tblProvince ORDER BY strProvince", cn)
            'Execute reader.
            Using dr As SqlDataReader = cmd.ExecuteReader()
                'Load provinces.
                Do While dr.Read
                    cboProvince.Items.Add(CStr(dr(0)))
                Loop
                dr.Close()
            End Using
            ' Leaves no selection, so a mandatory province is flagged by GoodToGo until the user
            ' picks one.
            cboProvince.SelectedIndex = -1
        Catch ex As Exception
            ' On error the list may be left partly filled.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'DO NOTHING
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Get Shipping Address Latitude and Longitude
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetShippingAddressCoordinates()
        If blnIsEdit = False Then
            Dim dblLatitude As Double = 0
            Dim dblLongitude As Double = 0
            Dim objLocation As New CommonEntity.LatitudeLongitudeEntity
            Dim strFullAddr As String = txtStreet1.Text + ", " + txtStreet2.Text + ", " + txtCity.Text + ", " + cboProvince.Text + ", " + txtPostal.Text + ", " + cboCountry.Text

            ' Removes every comma, including typed ones, so empty parts collapse to spaces: "1
            ' Main St, , Oslo, , , " becomes "1 Main St  Oslo", and an all-empty address becomes
            ' "".
            strFullAddr = String.Join("", strFullAddr.Split(","c)).Trim()
            'Check if address is not null, empty or whitespace
            If Not String.IsNullOrWhiteSpace(strFullAddr) Then
                'Look up the Shipping Addr Coordinates
                If blnIsUserTrackingActivate = 1 Then
                    ' Lookup runs only when tracking is 1 and the address is not blank.
                    objLocation = CommonFunctions.GetLaitudeLongitude(strFullAddr)
                Else
                    objLocation.Latitude = dblLatitude
                    objLocation.Longitude = dblLongitude
                End If
            Else
                ' A blank address writes 0 to both boxes, as does tracking being off.
                objLocation.Latitude = dblLatitude
                objLocation.Longitude = dblLongitude
            End If

            'Set the coordinates on the corresponding textboxes
            txtShippingAddrLat.Text = objLocation.Latitude
            txtShippingAddrLng.Text = objLocation.Longitude
        End If
    End Sub
    ''' <summary>
    ''' Get whether User Tracking is ON or OFF
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsUserTrackingActivate() As Integer
        ' Marks whether this function opened cn, so it closes only a connection it opened itself.
        Dim blnCnOpenedInSub As Boolean = False
        Dim intValue As Integer = 0
        ' ISNULL turns a null option into 0; with no WHERE, ExecuteScalar takes the first column
        ' of the first row.
        Dim commandString As String = "SELECT ISNULL(intUserTrackingActivate, 0) FROM tblCoOpts" 'open the connection here 
        If cn.State = ConnectionState.Closed Then
            cn.Open()
            blnCnOpenedInSub = True
        End If
        Dim cmd As New SqlCommand(commandString, cn)
        ' With no rows ExecuteScalar returns Nothing, which converts to 0.
        intValue = cmd.ExecuteScalar
        'close the connection
        If blnCnOpenedInSub = True Then
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End If
        Return intValue
    End Function

    ''' <summary>
    ''' Leave events trigger the lookup once per field exit rather than on every keystroke.
    ''' </summary>
    Private Sub txtStreet1_Leave(sender As Object, e As EventArgs) Handles txtStreet1.Leave
        GetShippingAddressCoordinates()
    End Sub

    Private Sub txtStreet2_Leave(sender As Object, e As EventArgs) Handles txtStreet2.Leave
        GetShippingAddressCoordinates()
    End Sub

    Private Sub txtCity_Leave(sender As Object, e As EventArgs) Handles txtCity.Leave
        GetShippingAddressCoordinates()
    End Sub

    Private Sub cboCountry_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCountry.SelectedIndexChanged
        GetShippingAddressCoordinates()
    End Sub

    Private Sub txtPostal_Leave(sender As Object, e As EventArgs) Handles txtPostal.Leave
        GetShippingAddressCoordinates()
    End Sub
End Class
End Namespace
