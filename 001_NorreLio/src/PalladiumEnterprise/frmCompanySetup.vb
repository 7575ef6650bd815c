' Loads the company's details and fiscal-year dates from tblCompany into the form on Load, and
' writes every field back with one UPDATE on Save. After a successful save, the name and year
' dates are copied into shared variables and the dialog closes with OK. The year-date pickers
' become editable only after the main form reports exclusive mode. Each handler opens the shared
' connection if needed and closes it in Finally, so no connection stays open between calls.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The company's details and fiscal year (tblCompany). The control panel unlocks the year dates
''' only in exclusive mode; btnExclusiveMode asks for it from here.
''' </summary>
Public Class frmCompanySetup

    Private Sub frmCompanySetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Opened only when not already open; the Finally block closes it either way, so it
            ' never stays open after Load.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmd As New SqlCommand("SELECT strName, strStreet1, strStreet2, strCity, strProvince, strPostal, strCountry, strPhone1, strPhone2, strFax, strEmail, strCK, strVAT, dteYearStarts, dteYearEnds FROM tblCompany", mSystemVariables.cn)
            Using dr As SqlDataReader = cmd.ExecuteReader
                ' Only the first row is read; if the table has no row, every control keeps its
                ' designer default.
                If dr.Read Then
                    ' NULL columns are skipped, so CStr never sees DBNull and the control keeps
                    ' its prior value.
                    If Not dr.IsDBNull(0) Then Me.txtName.Text = CStr(dr(0))
                    If Not dr.IsDBNull(1) Then Me.txtStreet1.Text = CStr(dr(1))
                    If Not dr.IsDBNull(2) Then Me.txtStreet2.Text = CStr(dr(2))
                    If Not dr.IsDBNull(3) Then Me.txtCity.Text = CStr(dr(3))
                    If Not dr.IsDBNull(4) Then Me.txtProvince.Text = CStr(dr(4))
                    If Not dr.IsDBNull(5) Then Me.txtPostal.Text = CStr(dr(5))
                    If Not dr.IsDBNull(6) Then Me.txtCountry.Text = CStr(dr(6))
                    If Not dr.IsDBNull(7) Then Me.txtPhone1.Text = CStr(dr(7))
                    If Not dr.IsDBNull(8) Then Me.txtPhone2.Text = CStr(dr(8))
                    If Not dr.IsDBNull(9) Then Me.txtFax.Text = CStr(dr(9))
                    If Not dr.IsDBNull(10) Then Me.txtEmail.Text = CStr(dr(10))
                    If Not dr.IsDBNull(11) Then Me.txtCK.Text = CStr(dr(11))
                    If Not dr.IsDBNull(12) Then Me.txtVAT.Text = CStr(dr(12))
                    ' Readers are addressed by ordinal, so the column order in the SELECT must
                    ' match these indexes.
                    If Not dr.IsDBNull(13) Then Me.dtpCurYearBegan.Value = CDate(dr(13))
                    If Not dr.IsDBNull(14) Then Me.dtpCurYearEnds.Value = CDate(dr(14))
                End If
            End Using
        Catch ex As Exception
            ' Any failure is reported and the form stays open with whatever was filled before the
            ' error.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Errors from closing are swallowed so they cannot replace the exception already
                ' reported.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' There is no WHERE clause, so every row of tblCompany receives these values.
            Dim cmd As New SqlCommand("UPDATE tblCompany SET strName = @strName, strStreet1 = @strStreet1, strStreet2 = @strStreet2, strCity = @strCity, strProvince = @strProvince, strPostal = @strPostal, strCountry = @strCountry, strPhone1 = @strPhone1, strPhone2 = @strPhone2, strFax = @strFax, strEmail = @strEmail, strCK = @strCK, strVAT = @strVAT, dteYearStarts = @dteYearStarts, dteYearEnds = @dteYearEnds", mSystemVariables.cn)
            cmd.Parameters.AddWithValue("@strName", Me.txtName.Text)
            cmd.Parameters.AddWithValue("@strStreet1", Me.txtStreet1.Text)
            cmd.Parameters.AddWithValue("@strStreet2", Me.txtStreet2.Text)
            cmd.Parameters.AddWithValue("@strCity", Me.txtCity.Text)
            cmd.Parameters.AddWithValue("@strProvince", Me.txtProvince.Text)
            cmd.Parameters.AddWithValue("@strPostal", Me.txtPostal.Text)
            cmd.Parameters.AddWithValue("@strCountry", Me.txtCountry.Text)
            cmd.Parameters.AddWithValue("@strPhone1", Me.txtPhone1.Text)
            cmd.Parameters.AddWithValue("@strPhone2", Me.txtPhone2.Text)
            cmd.Parameters.AddWithValue("@strFax", Me.txtFax.Text)
            cmd.Parameters.AddWithValue("@strEmail", Me.txtEmail.Text)
            cmd.Parameters.AddWithValue("@strCK", Me.txtCK.Text)
            cmd.Parameters.AddWithValue("@strVAT", Me.txtVAT.Text)
            ' .Date drops the time of day, so the stored year bounds are always at midnight.
            cmd.Parameters.AddWithValue("@dteYearStarts", Me.dtpCurYearBegan.Value.Date)
            cmd.Parameters.AddWithValue("@dteYearEnds", Me.dtpCurYearEnds.Value.Date)
            cmd.ExecuteNonQuery()

            ' These shared values change only after ExecuteNonQuery succeeds, so a failed save
            ' leaves them as they were.
            mSysVariables.PL_CurrentCompanyName = Me.txtName.Text
            mSysVariables.dteCurrentYearBegan = Me.dtpCurYearBegan.Value.Date
            mSysVariables.dteCurrentYearEnds = Me.dtpCurYearEnds.Value.Date
            ' OK tells the caller that the changes were saved; btnCancel closes without setting a
            ' result.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnExclusiveMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExclusiveMode.Click
        ' The outcome is read back from blnCompanyIsExclusiveMode rather than assumed. The dates
        ' unlock and the button disables only when it is True.
        mSystemVariables.MainForm.ToggleExclusiveMode(True)
        Dim blnExclusive As Boolean = mSystemVariables.MainForm.blnCompanyIsExclusiveMode
        Me.dtpCurYearBegan.Enabled = blnExclusive
        Me.dtpCurYearEnds.Enabled = blnExclusive
        Me.lblDatesNoModify.Visible = Not blnExclusive
        Me.btnExclusiveMode.Enabled = Not blnExclusive
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
End Namespace
