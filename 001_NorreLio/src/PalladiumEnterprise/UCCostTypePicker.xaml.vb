' A WPF picker, hosted in a Windows Forms dialog, that lists active cost types in a DevExpress
' grid and returns the chosen code. On load it builds the data layer from the current connection
' string, locates the hosting Form, and then fills the grid through RefreshForm, which needs the
' data layer already in place. OK or a double-click copies the selected row's strCode into
' strSelectedCostType and sets the form's DialogResult to OK. The field is Friend, so code in the
' same assembly can read it once the dialog returns.
Imports Palladium.DAL
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Input
Imports DevExpress.Xpf.Grid

Namespace NorreLio.PalladiumEnterprise
Public Class ucCostTypePicker


    Dim parentForm As Form
    Dim dataLayer As Global.Palladium.DAL.DAL

    ''' <summary>
    ''' Assigned only when the selection casts to CostType; otherwise it keeps its prior value,
    ''' which is Nothing on a fresh control.
    ''' </summary>
    Friend strSelectedCostType As String

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub UserControl_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded

        ' This must come before RefreshForm, which queries through dataLayer.
        dataLayer = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)


        Dim source As Interop.HwndSource = TryCast(PresentationSource.FromVisual(Me), Interop.HwndSource)
        If Not source Is Nothing Then
            Dim elementHost As System.Windows.Forms.Integration.ElementHost = TryCast(System.Windows.Forms.Control.FromChildHandle(source.Handle), System.Windows.Forms.Integration.ElementHost)
            parentForm = TryCast(elementHost.Parent, Form)

        End If

        RefreshForm()

    End Sub

    Private Sub RefreshForm()

        Try

            ' Passes a CostType with bitInactive set to False as the search criteria.
            Dim newEntity As Global.Palladium.DAL.CostType = New Global.Palladium.DAL.CostType
            newEntity.bitInactive = False
            Dim records As List(Of Global.Palladium.DAL.CostType) = dataLayer.CostTypes_Search(newEntity)
            dgItems.ItemsSource = records

        Catch ex As Exception
            ' A load failure is reported in an error dialog owned by parentForm, and the grid
            ' keeps its previous contents.
            ErrorDialog.Show(ex, parentForm, False)
        End Try

    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles OK_Button.Click
        ' With no row selected, OK behaves like Cancel.
        If dgItems.SelectedItems.Count = 0 Then

            parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Exit Sub

        End If

        Dim thisItem As Global.Palladium.DAL.CostType = TryCast(dgItems.SelectedItem, Global.Palladium.DAL.CostType)
        If IsNothing(thisItem) = False Then
            strSelectedCostType = thisItem.strCode
        End If
        ' Setting DialogResult on a modally shown form closes it, so no explicit Close call is
        ' made here.
        parentForm.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Cancel_Button.Click

        parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub
    ''' <summary>
    ''' Double-click is a shortcut for OK; with nothing selected it does nothing and the dialog
    ''' stays open.
    ''' </summary>
    Private Sub dgItems_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles dgItems.MouseDoubleClick
        If dgItems.SelectedItems.Count > 0 Then
            Dim thisItem As Global.Palladium.DAL.CostType = TryCast(dgItems.SelectedItem, Global.Palladium.DAL.CostType)
            If IsNothing(thisItem) = False Then
                strSelectedCostType = thisItem.strCode
            End If
            parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
        End If

    End Sub


End Class
End Namespace
