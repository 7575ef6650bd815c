' Lists dimension profiles in a grid and deletes the selected one. On load the company name is
' shown and RefreshForm fills the grid from tblDimensionProfiles through its data class.
' Double-clicking a row runs the edit button. Delete removes the selected code inside a
' transaction on the shared connection cn, then asks MainForm to refresh all forms.
Imports System.Data.SqlClient
Imports RennoLia
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmInvDimensions

    Private Sub frmInvDimensions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles MyBase.Load
        tslCoName.Text = Settings.mSysVariables.PL_CurrentCompanyName
        RefreshForm()
    End Sub

    Sub RefreshForm()
        Try
            ' Cutting the row count to 1 keeps only row 0 and drops all data rows, so each refresh
            ' rebuilds the list instead of appending to it.
            fgDimensionProfiles.Rows.Count = 1

            ' Set before the data class is used, so the query runs against the current company's
            ' connection.
            staticSettings.CnnString = Settings.mSysVariables.PL_CurrentConnectionString

            Dim daltblDimensionProfiles As New tblDimensionProfiles()
            Dim Dim_tbl As Object = daltblDimensionProfiles.GettblDimensionProfiles()
            ' Columns 0 to 4 hold code, description, auto-invoke, rounding decimals and inactive.
            ' The delete handler reads the code back from column 0.
            For Each dmPTbl As tblDimensionProfiles In Dim_tbl
                Dim r As C1.Win.C1FlexGrid.Row = fgDimensionProfiles.Rows.Add()
                r.Item(0) = dmPTbl.strDimProCode
                r.Item(1) = dmPTbl.strDescription
                r.Item(2) = dmPTbl.bitAutoInvoke
                r.Item(3) = dmPTbl.intRoundingDecimals
                r.Item(4) = dmPTbl.bitInactive
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub fgDimensionProfiles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles fgDimensionProfiles.DoubleClick
        ' Double-click and the Edit button share one handler path.
        btnEdit.PerformClick()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnDelete.Click
        Dim DbTrans As SqlTransaction
        Dim DbCmd As SqlCommand

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            DbTrans = cn.BeginTransaction

            ' Do the work
            Dim strDimProCode As String = CType(fgDimensionProfiles.GetData(fgDimensionProfiles.RowSel, 0), String) ' col 0 of datasource

            DbCmd = New SqlCommand("DELETE FROM tblDimensionProfiles " & _
                                   "WHERE strDimProCode = @SQstrDimProCode", _
                                   cn, _
                                   DbTrans)
            DbCmd.Parameters.AddWithValue("@SQstrDimProCode", strDimProCode)
            DbCmd.ExecuteNonQuery()


            'Commit transaction 
            DbTrans.Commit()
            ' In VPN mode this form is also reloaded directly after the global refresh.
            MainForm.RefreshAllForms()

            If Settings.mSysVariables.PL_VPNModeOn Then
                RefreshForm()
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' DbTrans stays Nothing when opening the connection or beginning the transaction
            ' failed, so there is nothing to roll back.
            If DbTrans IsNot Nothing Then
                DbTrans.Rollback()
            End If
        Finally
            Try
                ' Errors from closing are swallowed so they can't mask the delete's own outcome.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
                ' do nothing
            End Try
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        clCommon.BackToHome(Me)
    End Sub
End Class
End Namespace
