' A WPF dialog body for entering a building, floor and room, hosted inside a Windows Forms form
' through an ElementHost. On load it finds that host form, and the building text controls whether
' OK is enabled. On OK it counts existing rows with the same building, floor and room under a
' different id. If there are none, it closes the host form with DialogResult OK so that the caller
' can save. A duplicate, or any other error, shows the error dialog and leaves the form open.
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucAssetBuildingLocation

    '*****
    Private dal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Set in Loaded by walking from this control's HwndSource to its ElementHost and then to the
    ''' host's parent. If the control isn't hosted in a Windows Forms form, this stays Nothing and
    ''' OK and Cancel do nothing.
    ''' </summary>
    Public parentForm As System.Windows.Forms.Form = Nothing

    Public assetCode As String = ""
    ''' <summary>
    ''' Id of the record being edited, which the duplicate check excludes. When left at its default
    ''' 0, the check compares against every row whose id isn't 0.
    ''' </summary>
    Public Property LocationLngId As Long

    ''' <summary>
    ''' Only the building is required. Floor and room may be empty, so "" in both still enables OK.
    ''' </summary>
    Private Sub ValidateBuildingLocation()
        Dim isValid As Boolean = True
        If Len(txtBuilding.Text) > 0 Then
            isValid = True
        Else
            isValid = False
        End If

        If isValid = True Then
            OK_Button.IsEnabled = True
        Else
            OK_Button.IsEnabled = False
        End If
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        lblAssetLocationLabel1.Content = mSystemVariables.PL_AssetLocationLabel1 & ":"
        lblAssetLocationLabel2.Content = mSystemVariables.PL_AssetLocationLabel2 & ":"
        lblAssetLocationLabel3.Content = mSystemVariables.PL_AssetLocationLabel3 & ":"
    End Sub

    Private Sub UserControl_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        dal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        Dim hwndSource As System.Windows.Interop.HwndSource = TryCast(System.Windows.PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)

        If Not hwndSource Is Nothing Then
            Dim elemHost As System.Windows.Forms.Integration.ElementHost = TryCast(System.Windows.Forms.Control.FromChildHandle(hwndSource.Handle), System.Windows.Forms.Integration.ElementHost)
            If Not elemHost Is Nothing Then
                parentForm = TryCast(elemHost.Parent, System.Windows.Forms.Form)
            End If
        End If
        ' Run once on load so OK starts disabled when the building box is empty.
        ValidateBuildingLocation()
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click

        If Not IsNothing(parentForm) Then
            Try

                ' Uses the shared connection and opens it only when it isn't already open. The
                ' Finally block below closes it again.
                If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()
                ' Editing id 5 with unchanged values gives count 0 and passes. If another row, id
                ' 7, holds the same triple, the count is 1 and the save is refused.
                Dim sqlCmd As New Data.SqlClient.SqlCommand("SELECT COUNT(lngID) FROM tblAssetLocationBuilding WHERE strBuildingName = @strBuildingName AND strFloor = @strFloor AND strRoom = @strRoom AND lngID <> @SQLngId", mSystemVariables.cn)
                sqlCmd.Parameters.AddWithValue("@strBuildingName", txtBuilding.Text)
                sqlCmd.Parameters.AddWithValue("@strFloor", txtFloor.Text)
                sqlCmd.Parameters.AddWithValue("@strRoom", txtRoom.Text)
                sqlCmd.Parameters.AddWithValue("@SQLngId", LocationLngId)

                If CInt(sqlCmd.ExecuteScalar) > 0 Then
                    txtBuilding.Focus()
                    ' Thrown so the Catch below shows the message and returns without closing the
                    ' form.
                    Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("This Location Already Exists.")
                End If

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
                Return
            Finally
                ' Close failures are swallowed so they can't replace the outcome of the check.
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch
                End Try
            End Try
            parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
            parentForm.Close()
        End If

    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        If Not IsNothing(parentForm) Then
            parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
            parentForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' A single handler serves all three boxes, although validation looks only at the building.
    ''' </summary>
    Private Sub txtBuilding_TextChanged(sender As Object, e As System.Windows.Controls.TextChangedEventArgs) Handles txtBuilding.TextChanged, txtFloor.TextChanged, txtRoom.TextChanged
        ValidateBuildingLocation()
    End Sub
End Class
End Namespace
