Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Options of the asset register report (frmRptAssetRegister): the period, the depreciation method
''' (index 0 to 4 is method 1 to 5, named from tblCoOptsN) and whether inactive assets are listed.
''' StartDate and FinishDate keep the period of the report last shown.
''' </summary>
Public Class frmRptAssetRegisterSetup

    Public StartDate As Date
    Public FinishDate As Date

    Private Sub frmRptAssetRegisterSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults only on the first showing, so a rerun keeps the choices made.
        If cboAssetRegister.Items.Count = 0 Then
            dtpStart.Value = mSysVariables.dteSessionDate
            dtpFinish.Value = mSysVariables.dteSessionDate
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmdOpts As New SqlCommand("SELECT strDepreciationMethod1, strDepreciationMethod2, strDepreciationMethod3, strDepreciationMethod4, strDepreciationMethod5 FROM tblCoOptsN", cn)
                Using oReader As SqlDataReader = cmdOpts.ExecuteReader
                    Dim blnRead As Boolean = oReader.Read
                    For i As Integer = 0 To 4
                        cboAssetRegister.Items.Add(If(Not blnRead OrElse IsDBNull(oReader(i)), "Method " & (i + 1), CStr(oReader(i))))
                    Next
                End Using
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
            If cboAssetRegister.Items.Count > 0 Then cboAssetRegister.SelectedIndex = 0
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub
End Class
End Namespace
