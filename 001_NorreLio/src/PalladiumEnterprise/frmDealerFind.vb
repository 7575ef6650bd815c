' Fetches a dealer list from a web service and shows it in a grid. On load it sets the company
' name label and a grid heading, then asks the user to confirm an internet connection. Cancelling
' closes the form before any network call. Otherwise a progress dialog shows while each row of the
' first returned table is copied into the grid, and any failure closes the form.
Namespace NorreLio.PalladiumEnterprise
Public Class frmDealerFind

    Private Sub frmDealerFind_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmDealerFind_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        tslCoName.Text = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
        flxDealers.Item(0, 1) = mSystemVariables.PL_NameStateProv
        LoadForm()
    End Sub

    Private Sub LoadForm()
        If MessageBox.Show("Please ensure you are connected to the internet and press OK.", _
                           Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = _
                           Windows.Forms.DialogResult.Cancel Then
            Me.Close()
            Exit Sub
        End If

        Dim dlgProgressDialog As New frmProgressDialog
        Try
            dlgProgressDialog.lblStatus.Text = "Connecting to Server...."
            dlgProgressDialog.Show()
            ' DoEvents lets the progress dialog paint before the blocking web call.
            Application.DoEvents()

            Dim mPalladiumWeb As New NorreLio.Palladium.Common.Settings.clPalladiumWeb
            Dim Dealers As DataSet = mPalladiumWeb.uGetDealers

            ' Redraw stays off while rows are added, and the Finally block turns it back on.
            flxDealers.Redraw = False
            For Each row As DataRow In Dealers.Tables(0).Rows
                Dim NewRow As C1.Win.C1FlexGrid.Row = flxDealers.Rows.Add
                ' Source columns 2 and 3 go to grid columns 0 and 1, and source columns 0 and 1 go
                ' to grid columns 2 and 3. Columns 4 to 10 keep their positions.
                NewRow.Item(0) = row.Item(2)
                NewRow.Item(1) = row.Item(3)
                NewRow.Item(2) = row.Item(0)
                NewRow.Item(3) = row.Item(1)
                NewRow.Item(4) = row.Item(4)
                NewRow.Item(5) = row.Item(5)
                NewRow.Item(6) = row.Item(6)
                NewRow.Item(7) = row.Item(7)
                NewRow.Item(8) = row.Item(8)
                NewRow.Item(9) = row.Item(9)
                NewRow.Item(10) = row.Item(10)
            Next
        Catch ex As Exception
            ' On error the dialog is closed here and again in Finally.
            dlgProgressDialog.Close()
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.Close()
        Finally
            dlgProgressDialog.Close()
            ' Any error from sizing the columns or restoring redraw is ignored.
            Try
                flxDealers.AutoSizeCols()
                flxDealers.Redraw = True
            Catch
            End Try
        End Try
    End Sub

End Class
End Namespace
