Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmSalesReserveUse

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' With nothing selected the click is ignored and the dialog stays open.
        If Me.lvwReserved.SelectedItems.Count <> 0 Then

            Me.DialogResult = DialogResult.OK
            Me.Close()

        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub frmSalesReserveUse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'Need to populate listview with a list of 
        Dim li As ListViewItem


        Try

            ' Opened only if needed, yet the Finally block closes it even when it was open on
            ' entry.
            If cn.State <> ConnectionState.Open Then

                cn.Open()

            End If

            ' Ended in Finally so the list redraws even if the query fails.
            lvwReserved.BeginUpdate()

            Dim cmdReserved As New SqlClient.SqlCommand("SELECT strInvDocID, dteSystemDate, strUserName, strNotes FROM tblInvoiceDoc WHERE (bitReserved = 1) ORDER BY strInvDocID", cn)
            Using dreader As SqlDataReader = cmdReserved.ExecuteReader

                Do While dreader.Read

                    ' A NULL ID or date throws on conversion here; the error is shown and only
                    ' the rows read before it remain listed.
                    li = lvwReserved.Items.Add(CStr(dreader(0)))
                    li.SubItems.Add(Format(CDate(dreader(1)), "SHORT DATE"))
                    li.SubItems.Add(dreader(2).ToString())
                    li.SubItems.Add(dreader(3).ToString())

                Loop

                dreader.Close()
            End Using

        Catch ex As Exception

            mSystemVariables.ErrorDialog.Show(ex, Me, False)

        Finally

            lvwReserved.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'asuming exception when the cn.state does not function properly due to network disconnection
            End Try

        End Try

    End Sub

    Private Sub lvwReserved_ItemActivate(ByVal sender As Object, ByVal e As EventArgs) Handles lvwReserved.ItemActivate

        OK_Button.PerformClick()

    End Sub
End Class
End Namespace
