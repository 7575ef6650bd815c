' A WPF dialog for entering a contract bill type, whose OK button is enabled only while both the
' contract type and description boxes hold text. The constructor builds data access from the
' current connection string, fills the charge-day list and selects the charge-interval option. OK
' sets DialogResult to True before closing, while Cancel closes without setting it.
Imports System.Windows
Imports System.Windows.Controls
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillType
    Inherits Window

    Private parentForm As System.Windows.Forms.Form

    Private dataAccess As DAL
    ''' <summary>
    ''' The keys are days 1 to 28 plus 29 for the last-day entry, and the combo box binds to this
    ''' dictionary directly.
    ''' </summary>
    Private dicChargeDay As New Dictionary(Of Integer, String)

    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.DialogResult = True
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescription.TextChanged, txtContractType.TextChanged
        Call GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' Len counts whitespace, so a text of " " (length 1) still enables OK.
        If Len(txtContractType.Text) > 0 And Len(txtDescription.Text) > 0 Then
            cmdOK.IsEnabled = True
        Else
            cmdOK.IsEnabled = False
        End If
    End Sub
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        dataAccess = New DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        Call FillChargeDayComboBox()
        optChargeInterval.IsChecked = True
        GoodToGo()
    End Sub

    Private Sub optChargeInterval_Checked(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles optChargeInterval.Checked
        cboRepeatInterval.IsEnabled = True
        cboRepeatInterval.SelectedIndex = 0

    End Sub

    Private Sub chkLimitOccurence_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles chkLimitOccurence.Click
        ' IsChecked is a nullable Boolean, and a Nothing state compares as not True, so it
        ' disables the control.
        If chkLimitOccurence.IsChecked = True Then
            nudOccurrenceLimit.IsEnabled = True
        Else
            nudOccurrenceLimit.IsEnabled = False
        End If
    End Sub

    Private Sub optChargeDay_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles optChargeDay.Click

    End Sub

    Private Sub FillChargeDayComboBox()
        cboChargeDay.Items.Clear()
        ' Every month has days 1 to 28, so key 29 holds the last-day choice rather than a literal
        ' day 29.
        For i As Integer = 1 To 28
            ' Add throws on a duplicate key, and Items.Clear does not empty this dictionary, so a
            ' second fill on the same instance would fail.
            dicChargeDay.Add(i, i.ToString)
        Next
        dicChargeDay.Add(29, "Last Day of Month")
        cboChargeDay.ItemsSource = dicChargeDay
    End Sub
End Class
End Namespace
