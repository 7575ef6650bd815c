' Lists inventory rows whose on-hand quantity or value is negative in a grid, and can export that
' grid to Excel. Loading the form opens the shared connection `cn`, fills `flxNegStockItems` from
' a joined query and closes the connection again. The export button saves the grid as an .xls file
' in the Internet cache folder and opens it in a visible Excel window.
Imports System.IO
Imports Microsoft.Office.Interop
Namespace NorreLio.PalladiumEnterprise
Public Class frmNegativeStockItems

    ' Date Created: 17/04/2018
    ' Purpose: This form displays the total stock records that has a negative quantity.

    Private Sub frmNegativeStockItems_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadTheForm()
    End Sub

    Private Sub tsExport_Click(sender As Object, e As EventArgs) Handles tsExport.Click

        ' Purpose: This sub exports all the negative stock items into an excel file.

        Dim iUniqueID As Integer = 0
        ' Base export path; numbered names are tried only when this file cannot be deleted.
        Dim sFile As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\NegativeStockItems.xls"
        Dim xlBook As Excel.Workbook
Start:
100:    If (iUniqueID > 0) Then sFile = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\NegativeStockItems" & iUniqueID & ".xls"
        If File.Exists(sFile) Then
            Try
                ' Only an IOException leads to a retry with the next numbered name.
                File.Delete(sFile)
            Catch ex As IOException
                iUniqueID += 1
                GoTo Start
            End Try
        End If
        ' IncludeFixedCells writes the grid's header row into the workbook as well.
        flxNegStockItems.SaveExcel(sFile, "Negative Stock Items", C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
        Try
            Dim xlApp As New Excel.Application
            xlBook = xlApp.Workbooks.Open(sFile)
            ' The Excel application is shown and not closed here, so the user keeps it open.
            xlApp.Visible = True
            xlBook.Activate()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

    End Sub

    Private Sub LoadTheForm()

        ' Purpose: This sub addes all the negative stock items in a flexgrid.

        Try

            ' The connection is opened only when needed, and the Finally block closes it.
            If cn.State <> ConnectionState.Open Then cn.Open()

            tslCoName.Text = Settings.mSysVariables.PL_CurrentCompanyName

            ' The WHERE clause groups as (decOnHand < 0 OR decValue < 0) AND bitOtherCmp = 0, so
            ' only rows of the current company appear.
            Dim com As New SqlClient.SqlCommand("SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.strLocName, tblInvExt.decAvail, tblInvExt.decAlloc, tblInvExt.decOnHand, tblInvExt.decValue, tblInv.bitInactive, tblInvExt.decManuf FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber WHERE (tblInvExt.decOnHand < 0 OR tblInvExt.decValue < 0) AND bitOtherCmp = 0", cn)
            Using dr As SqlClient.SqlDataReader = com.ExecuteReader

                While dr.Read
                    ' Grid column 0 is left unset; data fills columns 1 to 9.
                    Dim newRow As C1.Win.C1FlexGrid.Row = flxNegStockItems.Rows.Add
                    newRow.Item(1) = CStr(dr.Item(0))
                    newRow.Item(2) = CStr(dr.Item(1))
                    newRow.Item(3) = CStr(dr.Item(2))
                    ' A NULL value makes these conversions throw, which sends control to the
                    ' Catch.
                    newRow.Item(4) = CDec(dr.Item(3))
                    newRow.Item(5) = CDec(dr.Item(4))
                    ' Grid column 6 takes decManuf (reader index 8), so the grid order differs
                    ' from the SELECT order.
                    newRow.Item(6) = CDec(dr.Item(8))
                    newRow.Item(7) = CDec(dr.Item(5))
                    newRow.Item(8) = CDec(dr.Item(6))
                    newRow.Item(9) = CBool(dr.Item(7))
                End While

                dr.Close()

            End Using

        Catch ex As Exception
            ' Any load failure shows the error and closes the form; the Finally block still runs.
            ErrorDialog.Show(ex, Me, False)
            Me.Close()
        Finally
            ' The close has its own Try, so a failure to close cannot replace an earlier error.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

End Class
End Namespace
