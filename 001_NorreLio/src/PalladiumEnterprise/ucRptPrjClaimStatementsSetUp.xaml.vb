' Lets the user pick which customers to include and how to output the claim statements, inside a
' WPF control hosted by a Windows Forms dialog. On load it relabels options with the configured
' customer name, finds the hosting Form, asks the SPProjClaimStatements stored procedure whether
' email goes through Outlook, and fills the list. Every filter change reruns the procedure and
' rebinds the list, after which GoodToGo recomputes whether OK is allowed. The shared connection
' mSystemVariables.cn is opened before and closed after each query. OK and Cancel only set the
' host Form's DialogResult and close it.
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Forms.Integration
Imports System.Windows.Interop

Namespace NorreLio.PalladiumEnterprise
' Handles the Interaction logic for: WPF_Controls/ucRptPrjClaimStatementsSetUp.xaml
Partial Public Class ucRptPrjClaimStatementsSetUp
    Dim dataLayer As DAL
    Dim parentForm As Form = Nothing
    ''' <summary>
    ''' Stays False until SetBlnEmailUsingOutlook reads it from the database; together with the
    ''' Email or Delivery Method option it decides whether gbxOutlook is enabled.
    ''' </summary>
    Dim blnEmailUsingOutlook As Boolean = False

    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded

        optPreview.IsChecked = True
        GroupBox2.Header = "Filter " + mSystemVariables.PL_NameCustomer + "s"
        optAll.Content = "All " + mSystemVariables.PL_NameCustomer + "s"
        optSelected.Content = "Selected " + mSystemVariables.PL_NameCustomer + "s"
        optCustDelMethod.Content = mSystemVariables.PL_NameCustomer + " Delivery Method"

        If (optEmail.IsChecked Or optCustDelMethod.IsChecked) And blnEmailUsingOutlook Then
            gbxOutlook.IsEnabled = True
        Else
            gbxOutlook.IsEnabled = False
        End If

        dataLayer = New DAL(mSysVariables.PL_CurrentConnectionString)

        ' PresentationSource is Nothing while the control is not in a window, in which case
        ' parentForm stays Nothing and OK and Cancel cannot close anything.
        Dim source As HwndSource = TryCast(PresentationSource.FromVisual(Me), HwndSource)
        If Not source Is Nothing Then
            ' FromChildHandle maps the WPF window handle back to the Windows Forms control that
            ' owns it, the ElementHost, whose Parent is the dialog Form.
            Dim host As ElementHost = TryCast(System.Windows.Forms.Control.FromChildHandle(source.Handle), ElementHost)
            parentForm = TryCast(host.Parent, Form)
        End If

        SetBlnEmailUsingOutlook()
        RefreshForm()

    End Sub

    ''' <summary>
    ''' Runs procedure option 9 and stores its scalar result as the Outlook flag; any error is shown
    ''' in the error dialog and the flag keeps its previous value.
    ''' </summary>
    Private Sub SetBlnEmailUsingOutlook()
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            Dim cmd As SqlCommand = New SqlCommand("SPProjClaimStatements", mSystemVariables.cn)
            cmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
            cmd.CommandType = CommandType.StoredProcedure
            cmd.Parameters.AddWithValue("@Opt", 9)

            ' ExecuteScalar returns the first column of the first row, converted implicitly to
            ' Boolean; a value that cannot convert throws and is handled by the Catch.
            blnEmailUsingOutlook = cmd.ExecuteScalar

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        Finally

            ' Closing is wrapped separately so a failure while closing cannot hide an earlier
            ' error or escape the Finally.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try

        End Try
    End Sub


    ''' <summary>
    ''' Reruns procedure option 4 with the current filters, loads all rows into a new DataTable and
    ''' binds its DefaultView as the list's DataContext, replacing the previous rows.
    ''' </summary>
    Private Sub RefreshForm()
        Dim cmd As SqlCommand
        Dim rdr As SqlDataReader
        Dim dt As DataTable

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' EndInit sits in the Finally so the list leaves initialization mode even when the
            ' query fails.
            lvwNames.BeginInit()

            cmd = New SqlCommand("SPProjClaimStatements", mSystemVariables.cn)
            cmd.CommandType = CommandType.StoredProcedure

            cmd.Parameters.AddWithValue("@Opt", 4)
            cmd.Parameters.AddWithValue("@SQInactivechecked", If(chkInactive.IsChecked, "Y", "N"))
            ' Search text is sent only while the Search option is checked; otherwise an empty
            ' string is passed.
            cmd.Parameters.AddWithValue("@SQSearchBy", If(optSearch.IsChecked, txtSearch.Text, ""))
            cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            cmd.Parameters.AddWithValue("@SQConsolidated", mEntEnums.PL_NationalAccounts.Customer)
            cmd.Parameters.AddWithValue("@SQBPToolsMode", If(mSystemVariables.MainForm.blnBPToolsMode = True, "Y", "N"))

            rdr = cmd.ExecuteReader
            dt = New DataTable
            dt.Load(rdr)

            lvwNames.DataContext = dt.DefaultView

            GoodToGo()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        Finally
            lvwNames.EndInit()

            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Each keystroke triggers a full database query.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As TextChangedEventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As RoutedEventArgs) Handles OK_Button.Click

        ' Unless All is chosen, at least one row must be selected.
        If optAll.IsChecked = False AndAlso lvwNames.SelectedItems.Count = 0 Then
            System.Windows.MessageBox.Show(String.Format("Select at least one {0}.", mSystemVariables.PL_NameCustomer), System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
            Exit Sub
        End If


        ' And binds tighter than OrElse, giving two cases: All with Preview and more than 10 rows
        ' listed, or Selected with Preview and more than 10 rows selected. For example, All plus
        ' Preview with 12 rows shows the message and keeps the dialog open, while All plus Print
        ' with 12 rows closes it with OK.
        If lvwNames.Items.Count > 10 AndAlso (optAll.IsChecked = True AndAlso optPreview.IsChecked = True) _
            OrElse lvwNames.SelectedItems.Count > 10 AndAlso (optAll.IsChecked = False AndAlso optPreview.IsChecked = True) Then

            System.Windows.MessageBox.Show(String.Format("Previewing is only allowed on a maximum of 10 {0}s.", mSystemVariables.PL_NameCustomer), System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        ElseIf IsNothing(parentForm) = False Then
            parentForm.DialogResult = DialogResult.OK
            parentForm.Close()
        End If

    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As RoutedEventArgs) Handles Cancel_Button.Click
        If IsNothing(parentForm) = False Then
            parentForm.DialogResult = DialogResult.Cancel
            parentForm.Close()
        End If
    End Sub


    Private Sub cmdSelectAll_Click(sender As Object, e As RoutedEventArgs) Handles cmdSelectAll.Click
        ' SelectAll is skipped on an empty list.
        If lvwNames.Items.Count = 0 Then Exit Sub
        lvwNames.SelectAll()
        GoodToGo()
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwNames.SelectionChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is enabled whenever All is checked; otherwise only while at least one row is selected.
    ''' </summary>
    Private Sub GoodToGo()

        If optAll.IsChecked = False Then
            If lvwNames.SelectedItems.Count = 0 Then
                OK_Button.IsEnabled = False
            Else
                OK_Button.IsEnabled = True
            End If
        Else
            OK_Button.IsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Wired to Click, so it runs on user clicks rather than on every change to IsChecked.
    ''' </summary>
    Private Sub optSearch_Checked(sender As Object, e As RoutedEventArgs) Handles optSearch.Click

        txtSearch.IsEnabled = optSearch.IsChecked
        RefreshForm()
        lvwNames.IsEnabled = True
        cmdSelectAll.IsEnabled = True

    End Sub

    Private Sub optAll_Checked(sender As Object, e As RoutedEventArgs) Handles optAll.Click
        lvwNames.IsEnabled = False
        cmdSelectAll.IsEnabled = False
        txtSearch.IsEnabled = False
        RefreshForm()
    End Sub

    Private Sub optSelected_Checked(sender As Object, e As RoutedEventArgs) Handles optSelected.Click
        RefreshForm()
        lvwNames.IsEnabled = True
        cmdSelectAll.IsEnabled = True
        txtSearch.IsEnabled = False
    End Sub

    ''' <summary>
    ''' Shared by all five output options, so gbxOutlook follows whichever one is now checked.
    ''' </summary>
    Private Sub optPrint_Checked(sender As Object, e As RoutedEventArgs) Handles optCustDelMethod.Click, optEmail.Click, optPDF.Click, optPreview.Click, optPrint.Click
        If (optEmail.IsChecked Or optCustDelMethod.IsChecked) And blnEmailUsingOutlook Then
            gbxOutlook.IsEnabled = True
        Else
            gbxOutlook.IsEnabled = False
        End If
    End Sub

    Private Sub chkInactive_Checked(sender As Object, e As RoutedEventArgs) Handles chkInactive.Checked, chkInactive.Unchecked
        RefreshForm()
    End Sub

    Private Sub optOmitLess_Checked(sender As Object, e As RoutedEventArgs) Handles optOmitLess.Checked

        ' Guards against the Checked event firing before nudOmitLess has been created.
        If IsNothing(nudOmitLess) = True Then
            Exit Sub
        End If

        nudOmitLess.IsEnabled = True
        RefreshForm()

    End Sub

    Private Sub optOmitLess_Unchecked(sender As Object, e As RoutedEventArgs) Handles optOmitLess.Unchecked

        ' Resets the threshold to 0 before disabling it.
        nudOmitLess.Value = 0
        nudOmitLess.IsEnabled = False
        RefreshForm()

    End Sub
End Class
End Namespace
