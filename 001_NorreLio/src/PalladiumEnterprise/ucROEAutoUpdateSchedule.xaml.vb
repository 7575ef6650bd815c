' Gives a WPF control, hosted in a Windows Forms dialog, the ability to close that dialog with OK
' or Cancel and to refresh one currency's exchange rate on demand. When loaded, it finds its
' owning form, and every button handler then relies on that stored reference. Update now takes the
' currency code from the form and fetches today's rate into the home currency. It derives a band
' of 0.5 either side of the rate, then updates today's row in tblCurrencyExc, or inserts one if
' none matched.
Imports System.Windows
Imports System.Windows.Forms.Integration
Imports System.Windows.Controls.Primitives
Namespace NorreLio.PalladiumEnterprise
Public Class ucROEAutoUpdateSchedule
    Dim parentForm As frmCurrencyExchangeAutoUpdate = Nothing
    Private Sub ucROEAutoUpdateSchedule_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        ' The hosting window handle is mapped back to the Windows Forms ElementHost, and that
        ' host's Parent is taken as the owning dialog.
        Dim src As System.Windows.Interop.HwndSource = TryCast(PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)
        If src IsNot Nothing Then
            Dim Host As ElementHost = TryCast(System.Windows.Forms.Form.FromChildHandle(src.Handle), ElementHost)
            parentForm = TryCast(Host.Parent, frmCurrencyExchangeAutoUpdate)
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs) Handles btnCancel.Click
        parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
        parentForm.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As RoutedEventArgs) Handles btnOK.Click
        parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
        parentForm.Close()
    End Sub

    Private Sub btnUpdatenow_Click(sender As Object, e As RoutedEventArgs) Handles btnUpdatenow.Click
        Try

            Dim currencyFromCurrency As String = parentForm.strCurrency
            Dim currencyconverter As New currencyconverter.Converter
            Dim decRate As Decimal = currencyconverter.GetConversionRate(currencyFromCurrency, PL_HomeCurrencyCode, Date.Today.ToShortDateString)
            Dim decMinRate As Decimal = 0
            Dim decMaxRate As Decimal = 0

            ' A rate of 1.2 gives a band of 0.7 to 1.7. A rate of 0.3 gives 0.000001 to 0.8,
            ' because 0.3 minus 0.5 is below zero. A zero or negative rate is stored as 0.000001
            ' with a band of 0.000001 to 0.5.
            If decRate <= 0 Then
                decRate = 0.000001
                decMinRate = 0.000001
                decMaxRate = 0.5
            Else
                If (decRate - 0.5) <= 0 Then
                    decMinRate = 0.000001
                Else
                    decMinRate = decRate - 0.5
                End If
                decMaxRate = decRate + 0.5
            End If

            Dim dteDate As Date = Date.Today

            ' The shared connection is opened only if needed, but the Finally block closes it
            ' whatever state it was in before.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlClient.SqlCommand("UPDATE tblCurrencyExc SET decRate = @SQdecRate, decMinRate = @SQdecMinRate, decMaxRate = @SQdecMaxRate WHERE strCurrency = @SQstrCurrency AND dteDate = @SQdteDate", cn)
            cmd.Parameters.AddWithValue("@SQdecRate", decRate)
            cmd.Parameters.AddWithValue("@SQdecMinRate", decMinRate)
            cmd.Parameters.AddWithValue("@SQdecMaxRate", decMaxRate)
            cmd.Parameters.AddWithValue("@SQstrCurrency", currencyFromCurrency)
            cmd.Parameters.AddWithValue("@SQdteDate", dteDate)
            Dim intRows As Integer = cmd.ExecuteNonQuery
            ' Zero rows means there is no row yet for this currency and today's date, so the same
            ' values are inserted instead.
            If intRows = 0 Then
                ' No rows where updated, this had to be first time that rate was entered for currency on date.
                Dim cmd2 As New SqlClient.SqlCommand("INSERT INTO tblCurrencyExc (strCurrency, dteDate, decRate, decMinRate, decMaxRate) VALUES (@SQstrCurrency, @SQdteDate, @SQdecRate, @SQdecMinRate, @SQdecMaxRate)", cn)
                cmd2.Parameters.AddWithValue("@SQstrCurrency", currencyFromCurrency)
                cmd2.Parameters.AddWithValue("@SQdteDate", dteDate)
                cmd2.Parameters.AddWithValue("@SQdecRate", decRate)
                cmd2.Parameters.AddWithValue("@SQdecMinRate", decMinRate)
                cmd2.Parameters.AddWithValue("@SQdecMaxRate", decMaxRate)
                cmd2.ExecuteNonQuery()
            End If
        Catch ex As Exception
            ' The error is shown against the owning form and not rethrown, so the refresh below
            ' still runs.
            ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try
                If cn.State = ConnectionState.Open Then cn.Close()
            Catch
            End Try
        End Try
        ' All forms are refreshed whether the update succeeded or failed.
        MainForm.RefreshAllForms()
    End Sub

End Class
End Namespace
