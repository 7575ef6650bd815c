' Edits one asset's location transfer in a WPF control hosted inside a Windows Forms dialog.
' Construction sets the label captions, defaults the transfer date to the session date and loads
' the department list over the shared connection. The Loaded event then creates the data-access
' object, finds the host form and fills the building list through that object. Picking a building
' copies its floor and room into the text boxes and re-checks whether OK may be enabled. OK
' rejects a transfer date already used by another location row for the same asset code; otherwise
' it closes the host form with an OK result.
Imports DevExpress.Xpf.Editors
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Interop
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Public Class ucAssetLocation
    ''' <summary>
    ''' Created in the Loaded handler, not the constructor, so it is Nothing until the control is
    ''' loaded, and LoadDropDownLists depends on it.
    ''' </summary>
    Dim dal As DAL
    ''' <summary>
    ''' Set at load time; it stays Nothing when the control is not inside an ElementHost on a form,
    ''' and then OK and Cancel do nothing.
    ''' </summary>
    Private parentForm As System.Windows.Forms.Form = Nothing
    ''' <summary>
    ''' Asset whose location rows are checked for a clashing transfer date when OK is pressed.
    ''' </summary>
    Public strAssetCode as String = ""
    Private _locationLngId As Long
    ''' <summary>
    ''' ID of the location row being edited; the duplicate-date query leaves out the row with this
    ''' ID, so that row never clashes with itself.
    ''' </summary>
    Public Property LocationLngId() As Long
        Get
            Return _locationLngId
        End Get
        Set(ByVal value As Long)
            _locationLngId = value
        End Set
    End Property

#Region "Event Code"
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        lblAssetLocationLabel1.Content = PL_AssetLocationLabel1 & ":"
        lblAssetLocationLabel2.Content = PL_AssetLocationLabel2 & ":"
        lblAssetLocationLabel3.Content = PL_AssetLocationLabel3 & ":"
        Me.dtpTransferDate.EditValue = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
        LoadTheForm()
    End Sub

    Private Sub UserControl_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        dal = New DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        ' Walks from this visual to its Win32 handle, then to the ElementHost owning that handle,
        ' then to the host's parent form; any failed cast leaves parentForm Nothing.
        Dim hwndSource As HwndSource = TryCast(PresentationSource.FromVisual(Me), HwndSource)
        If hwndSource IsNot Nothing Then
            Dim host As System.Windows.Forms.Integration.ElementHost = TryCast(System.Windows.Forms.Control.FromChildHandle(hwndSource.Handle), System.Windows.Forms.Integration.ElementHost)
            If host IsNot Nothing Then parentForm = TryCast(host.Parent, System.Windows.Forms.Form)
        End If

        'Load the drop down combos
        LoadDropDownLists()
        GoodToGo()
    End Sub

    Private Sub LoadTheForm()
        Try
            ' Uses the shared connection rather than dal; it is opened only if not already open
            ' and is closed again in Finally.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            'Load the drop down lists
            cboDepartment.Items.Add("- None -")
            ' Each department entry is its number and description joined by a space, after the "-
            ' None -" entry at index 0, so the selection below defaults to no department whether
            ' or not departments are enabled.
            If mSystemVariables.PL_DepartmentsEnabled Then
                Dim cmdDepartments As New SqlClient.SqlCommand("SELECT intDept, strDesc FROM tblDepartments", mSystemVariables.cn)
                Using dtrDepartments As SqlClient.SqlDataReader = cmdDepartments.ExecuteReader
                    Do While dtrDepartments.Read
                        cboDepartment.Items.Add(CStr(dtrDepartments.Item(0)) & " " & CStr(dtrDepartments.Item(1)))
                    Loop
                    dtrDepartments.Close()
                End Using
            Else
                cboDepartment.IsEnabled = False
                lblDepartment.IsEnabled = False
            End If
            cboDepartment.SelectedIndex = 0

        Catch exp As Exception
            ErrorDialog.Show(exp, parentForm, False)
        Finally
            Try
                ' Errors from closing are swallowed so they don't replace an error already shown.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If IsNothing(parentForm) Then Exit Sub
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' check if the data exists. 
            Dim cmdCountLocations As New SqlCommand("SELECT COUNT(lngID) FROM tblAssetLocation WHERE strAssetCode = @SQAssetCode AND dteTransferDate = @SQTransferDate AND lngID <> @SQLngId", mSystemVariables.cn)
            cmdCountLocations.Parameters.AddWithValue("@SQAssetCode", strAssetCode)
            cmdCountLocations.Parameters.AddWithValue("@SQTransferDate", Me.dtpTransferDate.DateTime)
            cmdCountLocations.Parameters.AddWithValue("@SQLngId", LocationLngId)
            ' Counts rows for this asset with the same transfer date and a different ID; any count
            ' above zero means the date is already taken.
            Dim intCount As Integer = CInt(cmdCountLocations.ExecuteScalar)

            If intCount > 0 Then
                Me.dtpTransferDate.Focus()
                ' The throw sends control to Catch, which shows the message and exits before the
                ' dialog result is set, so the dialog stays open.
                Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Location Transfer already exists for the selected Transfer Date.")
            End If
        Catch exp As Exception
            ErrorDialog.Show(exp, parentForm, False)
            Exit Sub
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

        ' close the dialog if all tests pass
        parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
        parentForm.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        If IsNothing(parentForm) Then Exit Sub
        parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
        parentForm.Close()
    End Sub

    Private Sub cboAssetBuilding_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cboAssetBuilding.SelectionChanged
        GoodToGo()
        Dim builing As AssetLocationBuilding = CType(cboAssetBuilding.SelectedItem, AssetLocationBuilding)
        txtFloor.Text = builing.strFloor
        txtRoom.Text = builing.strRoom
    End Sub

#End Region
#Region "Custom Procedures"
    ''' <summary>
    ''' OK is enabled only while a building is selected; with none selected, the required marker
    ''' shows instead.
    ''' </summary>
    Private Sub GoodToGo()
        Dim blnAllAreWell As Boolean = True
        If cboAssetBuilding.SelectedIndex > -1 Then
            lblBuildReq.Visibility = Windows.Visibility.Hidden
        Else
            lblBuildReq.Visibility = Windows.Visibility.Visible
            blnAllAreWell = False
        End If

        If blnAllAreWell Then
            OK_Button.IsEnabled = True
        Else
            OK_Button.IsEnabled = False
        End If
    End Sub

    Private Sub LoadDropDownLists()
        Try
            Dim buildingItems As List(Of AssetLocationBuilding) = dal.AssetLocationBuildings_SelectAll()
            cboAssetBuilding.ItemsSource = buildingItems
            For Each lb As AssetLocationBuilding In buildingItems
                ' Example: with labels Building, Floor and Room and building A on floor 2, room
                ' 14, the text becomes "Building:A,Floor:2,Room:14".
                lb.fullLocationDisplay = mSystemVariables.PL_AssetLocationLabel1 & ":" & lb.strBuildingName & "," _
                    & mSystemVariables.PL_AssetLocationLabel2 & ":" & lb.strFloor & "," _
                    & mSystemVariables.PL_AssetLocationLabel3 & ":" & lb.strRoom

            Next
            ' The combo shows the combined text built above, and its selected value is the
            ' building's lngID.
            cboAssetBuilding.DisplayMemberPath = "fullLocationDisplay"
            cboAssetBuilding.SelectedValuePath = "lngID"

        Catch exp As Exception
            ErrorDialog.Show(exp, parentForm, False)
        End Try
    End Sub
#End Region

End Class
End Namespace
