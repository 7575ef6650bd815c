' This dialog maps voucher codes to inventory part numbers. On load it fills column 3's drop-down
' with part numbers of type 4 items where bitOtherCmp is 0, then lists every voucher code with its
' description and any part already linked through tblInv's voucher code. Editing column 3 rejects
' a part that another row already holds. OK writes each non-empty mapping to tblInv in one
' transaction, and every database method opens the shared connection cn when needed and closes it
' in its Finally block.
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmVoucherMapping

#Region "Form Methods And Functions"

    Private Sub frmVoucherMapping_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

#Region "Initialize Form"

        'Set Window Text
        Me.Text = PL_NameVoucher & " Mapping"

        'Set Headers
        flxVouchers.Cols(1).Caption = PL_NameVoucher & " Code"

        'Fill Service Items Combo
        GetServiceItems()

        'Fill Form With Data
        RefreshForm()

#End Region

    End Sub

    ''' <summary>
    ''' Restores the main form first when it is minimized, so that BringToFront makes it visible.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'Open Forms From Taskbar From Taskbar
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()

    End Sub

    Private Sub GetServiceItems()
        Try

            ' The list is reset so that repeated calls do not add the same part numbers again.
            flxVouchers.Cols(3).ComboList = ""

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim sqlCmd As SqlCommand

            sqlCmd = New SqlCommand("SELECT strPartNumber FROM tblInv WHERE intType = 4 AND tblInv.bitOtherCmp = 0 ORDER BY strPartNumber", cn)

            Using sqlDR As SqlDataReader = sqlCmd.ExecuteReader
                Do While sqlDR.Read
                    ' ComboList is pipe-separated and each part gets a trailing bar, so parts A
                    ' and B give "A|B|".
                    flxVouchers.Cols(3).ComboList &= CStr(sqlDR(0)) & "|"
                Loop
                sqlDR.Close()
            End Using

        Catch ex As Exception
            ' On failure the item list may be empty or partial, and the error is shown.
            ErrorDialog.Show(ex, Me, False)
            Return
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

#End Region

#Region "Database Functions"

    Private Sub RefreshForm()
        Try

            ' A count of 1 removes all data rows but keeps header row 0, so data rows start at
            ' index 1.
            flxVouchers.Rows.Count = 1

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim sqlCmd As SqlCommand

            ' The LEFT JOIN keeps voucher codes with no linked part, and ISNULL gives them an
            ' empty column 3, which OK treats as unmapped.
            sqlCmd = New SqlCommand("SELECT tblVoucherCodes.strVoucherCode, tblVoucherCodes.strDescription, ISNULL(tblInv.strPartNumber, '') " & _
                                    "FROM tblVoucherCodes LEFT JOIN tblInv ON tblVoucherCodes.strVoucherCode = tblInv.strVoucherCode", cn)

            Using sqlDR As SqlDataReader = sqlCmd.ExecuteReader
                Do While sqlDR.Read
                    Dim r As Row = flxVouchers.Rows.Add()
                    r(1) = CStr(sqlDR(0))
                    r(2) = CStr(sqlDR(1))
                    r(3) = CStr(sqlDR(2))
                Loop
                sqlDR.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub flxVouchers_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxVouchers.AfterEdit
        Try
            If e.Col = 3 Then
                Dim strSelected As String = CStr(flxVouchers(e.Row, e.Col))
                For i As Int32 = 1 To flxVouchers.Rows.Count - 1
                    ' An empty selection skips the check, so many rows can stay unmapped.
                    If i <> e.Row AndAlso strSelected <> "" Then
                        ' For example, if row 2 picks P1 while row 5 already has P1, row 2 is
                        ' cleared and the message names row 5's voucher code.
                        If flxVouchers(i, 3) = flxVouchers(e.Row, 3) Then
                            ' The cell is cleared before the throw, so the grid never keeps a
                            ' duplicate, and the Catch below shows the message modally.
                            flxVouchers(e.Row, 3) = ""
                            Throw New InvalidExpressionException(String.Format("Part Number {0} Has Already Been Assigned To {1}", strSelected, flxVouchers(i, 1)))
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            ErrorDialog.ShowDialog(ex, Me, False)
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim cmdUpdate As SqlCommand
        Dim Trans As SqlTransaction = Nothing

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            'Check for mapped part numbers
            Dim boolMap As Boolean = False
            ' If no row has a part, Exit Sub leaves before any transaction starts and without
            ' setting DialogResult, so the dialog stays open while Finally still closes cn.
            For i As Int32 = 1 To flxVouchers.Rows.Count - 1
                If CStr(flxVouchers(i, 3)).Length > 0 Then
                    boolMap = True
                    Exit For
                End If
            Next

            'Abort if no mapping
            If Not boolMap Then Exit Sub

            'Begin SQL Transaction
            Trans = cn.BeginTransaction

#Region "UPDATE Voucher Mapping"

            'Update SQL Command
            cmdUpdate = New SqlCommand("UPDATE tblInv SET " & _
                "bitVoucherEnabled = @SQVoucherEnabled, strVoucherCode = @SQVoucherCode " & _
                "WHERE strPartNumber = @SQPartNumber", cn, Trans)

            For i As Int32 = 1 To flxVouchers.Rows.Count - 1
                If CStr(flxVouchers(i, 3)).Length > 0 Then
                    ' One command object is reused, so parameters are cleared for each row before
                    ' being added again.
                    cmdUpdate.Parameters.Clear()
                    cmdUpdate.Parameters.AddWithValue("@SQVoucherEnabled", True)
                    cmdUpdate.Parameters.AddWithValue("@SQVoucherCode", flxVouchers(i, 1))
                    cmdUpdate.Parameters.AddWithValue("@SQPartNumber", flxVouchers(i, 3))
                    cmdUpdate.ExecuteNonQuery()
                End If
            Next

#End Region

            'Commit SQL Transaction
            Trans.Commit()

            ' DialogResult is set only after the commit, so the dialog closes only when every
            ' update succeeded.
            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception

            Try
                ' Trans is still Nothing if the failure came before BeginTransaction, and rollback
                ' errors are swallowed so that the original error is the one shown.
                If Trans IsNot Nothing Then Trans.Rollback()
            Catch
            End Try

            ErrorDialog.Show(ex, Me, False)

        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try


    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

#End Region

End Class
End Namespace
