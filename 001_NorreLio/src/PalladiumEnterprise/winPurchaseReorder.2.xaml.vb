' Backs the purchase reorder window: it resets the form to a blank entry state, fills its lookup
' lists from the database, decides from company options whether cost-variance figures are shown,
' computes those variances for a grid row's vendor price, and shows the address of the chosen
' company location. All database work goes through the shared connection cn, which each method
' opens when needed and closes in its Finally block. ShowCostVariance sets B_IsWarn and
' Dec_WarnPercent, which CalculateCostVariance later reads, so it has to run first (RefreshForm
' calls it). Every error is shown through ErrorDialog and not rethrown.
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Markup
Imports System.Windows.Media
Imports CrystalDecisions.[Shared]
Imports CrystalDecisions.CrystalReports.Engine
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Views
Imports C1.Win.C1Report
Imports NorreLio.Palladium.Entities
Imports DevExpress.Xpf.Grid
Imports NorreLio.Palladium.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winPurchaseReorder
#Region " Attributes and Class Variables "
    Inherits Window
#End Region

    ''' <summary>
    ''' Reads the variance options from tblCoOpts; if several rows come back, the last one decides.
    ''' When bitPurchCostVar is off, the panel is hidden and the warning flag and percentage are
    ''' cleared, so CalculateCostVariance never colours a figure red or prompts.
    ''' </summary>
    Private Sub ShowCostVariance()
        Try
            If Not cn.State = ConnectionState.Open Then cn.Open()
            Dim CmdVarience = New SqlCommand("SELECT bitPurchCostVar, bitWarnPurchOver, decWarnPurchOverPerc FROM tblCoOpts", cn)
            Using rCmd = CmdVarience.ExecuteReader
                While rCmd.Read
                    If rCmd(0) Then
                        tblCostVariance.Visibility = Windows.Visibility.Visible
                        B_IsWarn = rCmd(1)
                        Dec_WarnPercent = rCmd(2)
                    Else
                        tblCostVariance.Visibility = Windows.Visibility.Hidden
                        B_IsWarn = False
                        Dec_WarnPercent = 0
                    End If
                End While
                rCmd.Close()
            End Using
        Catch ex As Exception
            Dim tmpForm As New Form
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, tmpForm, False)
        Finally
            ' State is compared as a number, so any state other than Closed counts as true.
            ' Closing here means a caller that keeps querying must reopen cn afterwards.
            If cn.State Then cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Compares the row's VendPrice with last invoice, average and standard cost as a percentage
    ''' rounded to four places. For example, a price of 110 against a last invoice cost of 100 gives
    ''' (110 - 100) / 100 * 100 = 10.0000. A lower price gives a negative value (90 against 100
    ''' gives -10), which stays below a non-negative warning percentage.
    ''' </summary>
    Private Sub CalculateCostVariance(Row As Integer, bln_ShowWarning As Boolean)
        Dim blnWarn As Boolean = False
        Dim strMessage As String = ""
        Dim Caost = CType(dgDetails.GetCellValue(Row, dgDetails.Columns("VendPrice")).ToString, Decimal)
        numLastInvioceCost.Value = IIf(numLastInvioceCost.Value = 0, 0, numLastInvioceCost.Value)
        ' If either the price or the reference cost is zero, the variance is set to 0, so there is
        ' no division by zero.
        If Caost > 0 And numLastInvioceCost.Value > 0 Then
            numLastInvioceCostVar.Value = Math.Round(((Caost - numLastInvioceCost.Value) / numLastInvioceCost.Value * 100), 4)
        Else
            numLastInvioceCostVar.Value = 0
        End If
        numLastInvioceCostVar.Value = IIf(numLastInvioceCostVar.Value = 0, 0, numLastInvioceCostVar.Value)
        ' Only the last invoice variance builds the prompt message. The average and standard
        ' variances below only change colour.
        If CType(numLastInvioceCostVar.Value, Decimal) > Dec_WarnPercent And B_IsWarn = True Then
            numLastInvioceCostVar.Foreground = New SolidColorBrush(Colors.Red)
            blnWarn = True
            strMessage = "Your Purchase Price Variance Exceeds your Allowable tolerance of " & Math.Round(Dec_WarnPercent, 2) & "%. Would you like to continue?" & Environment.NewLine
        Else
            numLastInvioceCostVar.Foreground = New SolidColorBrush(Colors.Black)
        End If

        numAverageCost.Value = IIf(numAverageCost.Value = 0, 0, numAverageCost.Value)
        If Caost > 0 And numAverageCost.Value > 0 Then
            numAverageCostVar.Value = Math.Round(((Caost - numAverageCost.Value) / numAverageCost.Value * 100), 4)
        Else
            numAverageCostVar.Value = 0
        End If
        numAverageCostVar.Value = IIf(numAverageCostVar.Value = 0, 0, numAverageCostVar.Value)
        If CType(numAverageCostVar.Value, Decimal) > Dec_WarnPercent And B_IsWarn = True Then
            numAverageCostVar.Foreground = New SolidColorBrush(Colors.Red)
        Else
            numAverageCostVar.Foreground = New SolidColorBrush(Colors.Black)
        End If

        numStandardCost.Value = IIf(numStandardCost.Value = 0, 0, numStandardCost.Value)
        If Caost > 0 And numStandardCost.Value > 0 Then
            numStandardCostVar.Value = Math.Round(((Caost - numStandardCost.Value) / numStandardCost.Value * 100), 4)
        Else
            numStandardCostVar.Value = Math.Round(0D, 4)
        End If
        numStandardCostVar.Value = IIf(numStandardCostVar.Value = 0, 0, numStandardCostVar.Value)
        If CType(numStandardCostVar.Value, Decimal) > Dec_WarnPercent And B_IsWarn = True Then
            numStandardCostVar.Foreground = New SolidColorBrush(Colors.Red)
        Else
            numStandardCostVar.Foreground = New SolidColorBrush(Colors.Black)
        End If
        ' On Cancel, VendPrice is put back to the last invoice cost, all three figures are zeroed
        ' and turned black, and the method runs again with bln_ShowWarning False. That rerun
        ' recomputes the figures for the restored price and cannot prompt a second time, which
        ' keeps the recursion to a single level.
        If blnWarn And bln_ShowWarning = True Then
            If MessageBox.Show(strMessage, "", MessageBoxButton.OKCancel, MessageBoxImage.Exclamation) = MessageBoxResult.Cancel Then
                dgDetails.SetCellValue(Row, dgDetails.Columns("VendPrice"), numLastInvioceCost.Value)
                numLastInvioceCostVar.Value = Math.Round(0D, 4)
                numAverageCostVar.Value = Math.Round(0D, 4)
                numStandardCostVar.Value = Math.Round(0D, 4)
                numLastInvioceCostVar.Foreground = New SolidColorBrush(Colors.Black)
                numAverageCostVar.Foreground = New SolidColorBrush(Colors.Black)
                numStandardCostVar.Foreground = New SolidColorBrush(Colors.Black)
                Call CalculateCostVariance(Row, False)
            End If
            ' Removes the minus sign so the figures show as magnitudes (-3.5 becomes 3.5). This
            ' happens only on the path where a warning was raised and shown.
            numLastInvioceCostVar.Value = CType(numLastInvioceCostVar.Value.ToString.Replace("-", ""), Decimal)
            numAverageCostVar.Value = CType(numAverageCostVar.Value.ToString.Replace("-", ""), Decimal)
            numStandardCostVar.Value = CType(numStandardCostVar.Value.ToString.Replace("-", ""), Decimal)
        End If
    End Sub

    ''' <summary>
    ''' Puts the window back into new-document mode. It re-enables entry controls, blanks text and
    ''' cost fields, resets dates, and reloads the lookup lists.
    ''' </summary>
    Private Sub RefreshForm()

        'Sets the default parameters on the attach button
        changeAttachFilelabel()
        btnInvEnquiries.IsEnabled = False
        btnPurchaseHistory.IsEnabled = False
        btnViewImages.IsEnabled = False

        If cn.State Then cn.Close()
        btnRecord.IsEnabled = True
        mnuFileRecord.IsEnabled = True
        dgDetails.Columns("strVendName").ReadOnly = False
        dgDetails.View.AllowDrop = True
        btnLoad.IsEnabled = True
        cmbCompanyLocation.IsEnabled = True
        cmbLocation1.IsEnabled = True
        txtLocationDetails.IsEnabled = True
        grpLocation.IsEnabled = True
        txtNote.Text = ""
        txtNote.IsReadOnly = False

        txtDocNumber.Text = ""
        txtStatsAccBalance.Text = ""
        txtStatsCreditAvailable.Text = ""
        txtStatsOpenOrders.Text = ""
        txtStatsOpenQuotes.Text = ""
        txtReference.Text = ""
        txtAdditionalInfo.Text = ""
        txtLocationDetails.Text = ""

        numLastInvioceCostVar.Value = 0
        numLastInvioceCost.Value = 0
        numAverageCostVar.Value = 0
        numAverageCost.Value = 0
        numStandardCostVar.Value = 0
        numStandardCost.Value = 0

        ' The date is set to today first, but after ResetDateCombo it is overwritten with the
        ' session date below.
        dteDate.Text = Today
        ResetDateCombo()

        'set a minimum date for the date
        dteDate.MinValue = Settings.mSysVariables.dteEarliestAllowed
        dteDate.MaxValue = Settings.mSysVariables.dteMaximumAllowed
        dteDate.Text = Settings.mSysVariables.dteSessionDate
        dteRequired.MinValue = Settings.mSysVariables.dteEarliestAllowed
        ' The required date is the session date plus intReqDays. For example, a session date on
        ' the 10th with intReqDays of 7 gives the 17th.
        dteRequired.Text = DateAdd(DateInterval.Day, intReqDays, Settings.mSysVariables.dteSessionDate)

        ' set a minimum date for the required date
        dteRequired.MinValue = Settings.mSysVariables.dteEarliestAllowed
        ' if the required date field contains a date earlier than the session date
        ' reset it from the session date
        If CDate(dteRequired.Text) < Settings.mSysVariables.dteSessionDate Then
            dteRequired.Text = DateAdd(DateInterval.Day, intReqDays, Settings.mSysVariables.dteSessionDate)
        End If

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Company locations are loaded only while the list is empty, so later refreshes reuse
            ' them. "<< Default >>" stays at index 0 and stands for the main company record.
            If cmbCompanyLocation.Items.Count = 0 Then

                If cn.State <> ConnectionState.Open Then cn.Open()

                cmbCompanyLocation.Items.Add("<< Default >>")
                Dim Command1 As New SqlCommand("SELECT strLocName FROM tblCompanyLoc ORDER BY strLocName", cn)
                Using rCmd As SqlDataReader = Command1.ExecuteReader

                    While rCmd.Read
                        cmbCompanyLocation.Items.Add(CStr(rCmd(0)))
                    End While

                    rCmd.Close()
                End Using
            End If

            ' Selecting index 0 can raise cmbCompanyLocation_SelectionChanged, which closes cn in
            ' its Finally. That is why each later query checks the connection and reopens it.
            If cmbCompanyLocation.Items.Count > 0 Then cmbCompanyLocation.SelectedIndex = 0

            ' Inventory locations are also loaded only once. The entry named exactly "DEFAULT" is
            ' preselected, and if there is none, lngDefault stays 0 so the first entry is chosen.
            If cmbLocation1.Items.Count = 0 Then

                Dim lngDefault As Long = 0

                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim Command2 As New SqlCommand("SELECT strLocName FROM tblInvLoc ORDER BY strLocName", cn)

                Using rCmd As SqlDataReader = Command2.ExecuteReader

                    While rCmd.Read
                        cmbLocation1.Items.Add(CStr(rCmd(0)))
                        If StrComp(CStr(rCmd(0)), "DEFAULT") = 0 Then lngDefault = cmbLocation1.Items.Count - 1
                    End While

                    rCmd.Close()
                End Using

                If cmbLocation1.Items.Count > 0 Then
                    cmbLocation1.SelectedIndex = lngDefault
                End If

            End If

            ' Unlike the location lists, status types are cleared and reloaded on every refresh,
            ' and only active ones (bitInactive = 0) are listed.
            cboStatusTypes.Items.Clear()

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim Command3 As New SqlCommand("SELECT strStatusTypeCode FROM tblStatusTypes WHERE bitInactive = 0 ORDER BY strStatusTypeCode", cn)

            Using rCmdStatusType As SqlDataReader = Command3.ExecuteReader

                While rCmdStatusType.Read
                    cboStatusTypes.Items.Add(CStr(rCmdStatusType(0)))
                End While

                rCmdStatusType.Close()
            End Using

            ' "- None -" is always the first department entry. Each department shows as its number
            ' and description separated by a space, for example "3 Sales".
            cboDepartment.Items.Clear()
            cboDepartment.Items.Add("- None -")


            ' When departments are disabled, only "- None -" is in the list, and both the combo
            ' and its label are hidden.
            If mSystemVariables.PL_DepartmentsEnabled Then

                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim CommandD As New SqlCommand("SELECT intDept, strDesc FROM tblDepartments", cn)

                Using rCmdD As SqlDataReader = CommandD.ExecuteReader

                    While rCmdD.Read
                        cboDepartment.Items.Add(CStr(rCmdD(0)) & " " & CStr(rCmdD(1)))
                    End While

                    rCmdD.Close()
                End Using
            Else
                cboDepartment.SelectedIndex = 0
                cboDepartment.Visibility = Windows.Visibility.Hidden
                lblDepartment.Visibility = Windows.Visibility.Hidden
            End If
            cboDepartment.SelectedIndex = 0

            ' Show or Not cost variance based on settings in tblCooPts 

            Call ShowCostVariance()

            ' ShowCostVariance has just closed cn in its Finally block, so the check on the next
            ' line is what reopens it for the terms query.
            cboTerms.Items.Clear()
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Only terms with intAllowedIn of 1 or 2 are offered here.
            Dim CmdTerms As New SqlCommand("SELECT strTerm FROM tblTerms WHERE (intAllowedIn = 1 OR intAllowedIn = 2)", cn)
            Using rCmdTerms As SqlDataReader = CmdTerms.ExecuteReader
                While rCmdTerms.Read
                    cboTerms.Items.Add(CStr(rCmdTerms(0)))
                End While
                rCmdTerms.Close()
            End Using
            rdbCompany.IsChecked = True
            rdbLocation.IsChecked = False

            ' Setting the source to an empty string empties the detail grid.
            dgDetails.ItemsSource = ""

        Catch ex As Exception
            Dim tmpForm As New Form
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, tmpForm, False)
        Finally
            ' Errors from closing are swallowed so cleanup cannot throw out of the Finally block.
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Builds the address text for the chosen company location. The name and two street lines each
    ''' take their own line, then city, province and postal code share one line separated by two
    ''' spaces, and the country goes on the last line. Empty fields are skipped.
    ''' </summary>
    Private Sub cmbCompanyLocation_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cmbCompanyLocation.SelectionChanged
        ' An index of -1 means nothing is selected, for example while the list is empty or being
        ' cleared, so there is nothing to show.
        If cmbCompanyLocation.SelectedIndex = -1 Then Exit Sub
        Try
            Dim sCmd As String

            If cn.State <> ConnectionState.Open Then cn.Open()

            sCmd = ""

            ' The default entry reads the single company record from tblCompany. Any other name is
            ' looked up in tblCompanyLoc through a parameter.
            If CStr(cmbCompanyLocation.SelectedValue).Contains("<< Default >>") Then

                Dim SCommand As New SqlCommand("SELECT strName, strStreet1, strStreet2, strCity, strProvince, strPostal, strCountry FROM tblCompany", cn)

                Using rCmd As SqlDataReader = SCommand.ExecuteReader

                    While rCmd.Read
                        ' A non-empty name restarts the text instead of appending to it, so if
                        ' several rows come back, the last row with a name decides what is shown.
                        If Len(CStr(rCmd(0))) > 0 Then
                            sCmd = CStr(rCmd(0)) & vbNewLine
                        End If
                        If Len(CStr(rCmd(1))) > 0 Then
                            sCmd = sCmd & CStr(rCmd(1)) & vbNewLine
                        End If
                        If Len(CStr(rCmd(2))) > 0 Then
                            sCmd = sCmd & CStr(rCmd(2)) & vbNewLine
                        End If
                        If Len(CStr(rCmd(3))) > 0 Then
                            sCmd = sCmd & CStr(rCmd(3)) & "  "
                        End If
                        If Len(CStr(rCmd(4))) > 0 Then
                            sCmd = sCmd & CStr(rCmd(4)) & "  "
                        End If
                        If Len(CStr(rCmd(5))) > 0 Then
                            sCmd = sCmd & CStr(rCmd(5))
                        End If
                        If Len(CStr(rCmd(6))) > 0 Then
                            sCmd = sCmd & vbNewLine & CStr(rCmd(6))
                        End If
                    End While

                    rCmd.Close()
                End Using
            Else

                Dim SCommand As New SqlCommand("SELECT strLocName, strStreet1, strStreet2, strCity, strProvince, strPostal, strCountry FROM tblCompanyLoc WHERE strLocName = @SQLocName", cn)

                SCommand.Parameters.AddWithValue("@SQLocName", cmbCompanyLocation.SelectedValue)

                Using rCmd As SqlDataReader = SCommand.ExecuteReader

                    While rCmd.Read
                        If Len(CStr(rCmd(0))) > 0 Then
                            sCmd = CStr(rCmd(0)) & vbNewLine
                        End If
                        If Len(CStr(rCmd(1))) > 0 Then
                            sCmd = sCmd & CStr(rCmd(1)) & vbNewLine
                        End If
                        If Len(CStr(rCmd(2))) > 0 Then
                            sCmd = sCmd & CStr(rCmd(2)) & vbNewLine
                        End If
                        If Len(CStr(rCmd(3))) > 0 Then
                            sCmd = sCmd & CStr(rCmd(3)) & "  "
                        End If
                        If Len(CStr(rCmd(4))) > 0 Then
                            sCmd = sCmd & CStr(rCmd(4)) & "  "
                        End If
                        If Len(CStr(rCmd(5))) > 0 Then
                            sCmd = sCmd & CStr(rCmd(5))
                        End If
                        If Len(CStr(rCmd(6))) > 0 Then
                            sCmd = sCmd & vbNewLine & CStr(rCmd(6))
                        End If
                    End While

                    rCmd.Close()
                End Using

            End If

            ' If the query returns no rows, sCmd is still empty and the details box is cleared.
            txtLocationDetails.Text = sCmd
        Catch ex As Exception
            Dim tmpForm As New Form
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, tmpForm, False)
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
End Class
End Namespace
