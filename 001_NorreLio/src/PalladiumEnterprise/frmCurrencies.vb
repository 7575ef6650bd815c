' Edits the company's currencies in a grid bound to dtCurrency and writes changes back to
' tblCurrency through daCurrency. Save checks that exactly one row is the home currency before
' calling Update, and only a successful Update sets DialogResult to OK, which FormClosing tests
' when blnHomeRequired is set.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The company's currencies (tblCurrency). Opened during a database upgrade with
''' blnHomeRequired True: it then closes only once one currency is marked as the home currency,
''' which the upgrade reads next.
''' </summary>
Public Class frmCurrencies

    Private ReadOnly blnHomeRequired As Boolean
    Private daCurrency As SqlDataAdapter
    Private dtCurrency As New DataTable

    Public Sub New(ByVal blnHomeRequired As Boolean)
        InitializeComponent()
        Me.blnHomeRequired = blnHomeRequired
    End Sub

    Private Sub frmCurrencies_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            daCurrency = New SqlDataAdapter("SELECT strCurrency, strCurrName, strCurrSymbol, intDecimals, bitHome, bitInactive FROM tblCurrency ORDER BY strCurrency", mSystemVariables.cn)
            ' The builder is not referenced again; creating it is enough to give daCurrency the
            ' insert, update and delete commands that Update needs.
            Dim cb As New SqlCommandBuilder(daCurrency)
            daCurrency.Fill(dtCurrency)
            ' New grid rows start with False rather than DBNull in both flag columns.
            dtCurrency.Columns("bitHome").DefaultValue = False
            dtCurrency.Columns("bitInactive").DefaultValue = False
            Me.grdCurrency.DataSource = dtCurrency
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Commits the cell still being edited, so a just-ticked home box is counted below.
            Me.grdCurrency.EndEdit()
            ' Deleted rows are not counted; two ticked rows give 2, which throws, and nothing is
            ' saved.
            Dim intHome As Integer = dtCurrency.Select("bitHome = True").Length
            If intHome <> 1 Then
                Throw New InvalidUserOperationException("Exactly one currency must be marked as the home currency.")
            End If
            daCurrency.Update(dtCurrency)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub frmCurrencies_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If blnHomeRequired AndAlso Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then
            MessageBox.Show("Home Currency Must be Setup to Continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
    End Sub
End Class
End Namespace
