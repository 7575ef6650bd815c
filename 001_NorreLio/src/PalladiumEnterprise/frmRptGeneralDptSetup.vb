' Extends the general ledger setup window with a department list and a currency box, both filled
' from the database when the form loads. Load reads the active departments and the currencies,
' then selects the home currency. That selection raises the currency handler, which fetches the
' currency's latest exchange rate into decRate and the rate box. A hidden combo box runs beside
' the visible one, holding each currency's code at the same index as its name. The Reset button
' puts the fetched rate back after the user has edited it.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The departmental general ledger's setup (frmRptGeneralDpt's OptionsForm): the general ledger
''' setup's year, period, sort and account choices, beside them the department list and the
''' currency and exchange-rate choices of the departmental trial balance setup, which are all
''' frmRptGeneralDpt reads.
''' </summary>
Public Class frmRptGeneralDptSetup
    Inherits frmRptGeneralSetup

    ''' <summary>
    ''' Column 0 holds the department number and the subitem its description; with MultiSelect off,
    ''' at most one department is picked at a time.
    ''' </summary>
    Friend WithEvents lvwDepartment As New System.Windows.Forms.ListView
    Friend WithEvents cboCurrency As New System.Windows.Forms.ComboBox
    Friend WithEvents cboCurrencyCodes As New System.Windows.Forms.ComboBox
    Friend WithEvents nudExchange As New System.Windows.Forms.NumericUpDown
    Friend WithEvents btnExchange As New System.Windows.Forms.Button

    ''' <summary>
    ''' Holds the last rate fetched for the chosen currency, or 1 until one is found; Reset restores
    ''' this value.
    ''' </summary>
    Dim decRate As Decimal = 1

    Public Sub New()
        MyBase.New()
        Dim grpDept As New System.Windows.Forms.GroupBox With {.Text = "Department", .Location = New System.Drawing.Point(481, 12), .Size = New System.Drawing.Size(290, 430)}
        lvwDepartment.Columns.Add("", 60)
        lvwDepartment.Columns.Add("", 200)
        lvwDepartment.FullRowSelect = True
        lvwDepartment.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        ' With HideSelection off, the chosen department stays highlighted after focus moves to
        ' other controls.
        lvwDepartment.HideSelection = False
        lvwDepartment.MultiSelect = False
        lvwDepartment.View = System.Windows.Forms.View.Details
        lvwDepartment.Location = New System.Drawing.Point(12, 19)
        lvwDepartment.Size = New System.Drawing.Size(266, 400)
        grpDept.Controls.Add(lvwDepartment)
        Dim grpCurrency As New System.Windows.Forms.GroupBox With {.Text = "Currency", .Location = New System.Drawing.Point(481, 448), .Size = New System.Drawing.Size(290, 86)}
        cboCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboCurrency.Location = New System.Drawing.Point(12, 19)
        cboCurrency.Size = New System.Drawing.Size(266, 21)
        cboCurrencyCodes.Visible = False
        nudExchange.DecimalPlaces = 6
        ' The rate must be positive and no more than 100000000000, kept to six decimal places.
        nudExchange.Minimum = 0.000001D
        nudExchange.Maximum = 100000000000D
        nudExchange.Location = New System.Drawing.Point(12, 50)
        nudExchange.Size = New System.Drawing.Size(180, 20)
        btnExchange.Text = "Reset"
        btnExchange.Location = New System.Drawing.Point(203, 48)
        btnExchange.Size = New System.Drawing.Size(75, 23)
        grpCurrency.Controls.AddRange(New System.Windows.Forms.Control() {cboCurrency, cboCurrencyCodes, nudExchange, btnExchange})
        Me.Controls.Add(grpDept)
        Me.Controls.Add(grpCurrency)
        ' The two groups start at x 481 and are 290 wide, so the client area grows by 300 to hold
        ' them.
        Me.ClientSize = New System.Drawing.Size(Me.ClientSize.Width + 300, Me.ClientSize.Height)
    End Sub

    Private Sub frmRptGeneralDptSetup_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Load can run again on a later showing; once the list is filled, the lists and the user's
        ' choices are left as they are. With no active departments, the queries run again each
        ' time.
        If lvwDepartment.Items.Count > 0 Then Exit Sub
        Me.Text = "General Ledger by Department"
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdDept As New SqlClient.SqlCommand("SELECT intDept,strDesc FROM tblDepartments WHERE bitInactive = 0 ORDER BY intDept", cn)
            Using drdDept As SqlClient.SqlDataReader = cmdDept.ExecuteReader
                While drdDept.Read
                    With lvwDepartment.Items.Add(CStr(drdDept(0)))
                        .SubItems.Add(CStr(drdDept(1)))
                    End With
                End While
            End Using
            ' The first department by number is preselected, so the report has a department even
            ' if the user picks none.
            If lvwDepartment.Items.Count > 0 Then lvwDepartment.Items.Item(0).Selected = True

            Dim cmdGetCurrency As New SqlClient.SqlCommand("SELECT strCurrency, strCurrName, bitHome FROM tblCurrency ORDER BY strCurrName", cn)
            ' This stays 0 when no currency is flagged as home, so the first name alphabetically
            ' is chosen; if several are flagged, the last one read wins.
            Dim intHomeIndex As Integer = 0
            Using drdGetCurrency As SqlClient.SqlDataReader = cmdGetCurrency.ExecuteReader
                While drdGetCurrency.Read()
                    Dim intListIndex As Integer = cboCurrency.Items.Add(CStr(drdGetCurrency(1)))
                    cboCurrencyCodes.Items.Add(CStr(drdGetCurrency(0)))
                    If CBool(drdGetCurrency(2)) Then intHomeIndex = intListIndex
                End While
            End Using
            ' Setting the index raises cboCurrency_SelectedIndexChanged, which opens and closes cn
            ' itself, so the connection is already closed when this method's Finally runs; any
            ' code after this line that needs cn must reopen it.
            If cboCurrency.Items.Count > 0 Then cboCurrency.SelectedIndex = intHomeIndex
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' As in the departmental trial balance setup: the chosen currency's latest rate; the home
    ''' currency's rate is locked.
    ''' </summary>
    Private Sub cboCurrency_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCurrency.SelectedIndexChanged
        Try
            ' Keeping the hidden list at the same index makes its Text the code of the chosen
            ' name.
            cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The rate is reset first, so a currency with no recorded rates gets 1 rather than the
            ' previous currency's rate.
            decRate = 1
            Dim cmdExchangeRate As New SqlClient.SqlCommand("SELECT TOP 1 decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrCode ORDER BY dteDate DESC", cn)
            cmdExchangeRate.Parameters.AddWithValue("@SQCurrCode", cboCurrencyCodes.Text)
            Using drdDate As SqlClient.SqlDataReader = cmdExchangeRate.ExecuteReader
                While drdDate.Read
                    decRate = drdDate(0)
                End While
            End Using
            nudExchange.Value = decRate
            ' The home currency's rate stays as loaded and can't be edited or reset; any other
            ' currency's rate can be changed.
            nudExchange.Enabled = mSystemVariables.PL_HomeCurrencyCode <> cboCurrencyCodes.Text
            btnExchange.Enabled = nudExchange.Enabled
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub btnExchange_Click(sender As Object, e As EventArgs) Handles btnExchange.Click
        ' This discards the user's edit and shows the rate last read from tblCurrencyExc, or 1 if
        ' none was found.
        nudExchange.Value = decRate
    End Sub

End Class
End Namespace
