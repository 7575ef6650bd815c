' Handles a price-list form's actions: exporting the shown selling grid to an Excel file in the
' Internet cache folder and opening it in Excel, reloading through RefreshForm, and keeping the
' end date within one month of the start date. The date rule applies only while bIsFromLoad is
' True, and the closing handler sets it back to False.
Imports DevExpress.XtraEditors
Imports System.ComponentModel
Imports System.IO
Imports System
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports Microsoft.Office
Imports System.Windows.Forms


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPricelistUpdaterSet
    Inherits System.Windows.Forms.Form

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Dim intCount As Integer = 0
        Dim strTempFile As String
        ' For price list X the first name tried is SystemPricingX.xls in the cache folder.
        strTempFile = System.Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\" + "SystemPricing" + strPricelist + ".xls"
        Dim result As DialogResult
        While True
            If intCount > 0 Then
                strTempFile = System.Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\" + "SystemPricing" + strPricelist & intCount & ".xls"
            End If


            ' If deleting an existing file throws an IOException, the counter goes up and the loop
            ' retries with SystemPricingX1.xls, then SystemPricingX2.xls, until a name is free or
            ' deletable.
            If IO.File.Exists(strTempFile) = True Then
                Try
                    System.IO.File.Delete(strTempFile)
                Catch ex As System.IO.IOException
                    intCount = intCount + 1
                    Continue While
                End Try
            End If

            Exit While
        End While
        ' Index 0 of the price list combo exports flxPLSelling and any other index exports
        ' flxSelling, fixed cells included.
        If cboPricelist.SelectedIndex = 0 Then
            flxPLSelling.SaveExcel(strTempFile, "System Pricing", FileFlags.IncludeFixedCells)
        Else
            flxSelling.SaveExcel(strTempFile, "System Pricing", FileFlags.IncludeFixedCells)
        End If

        If result = DialogResult.Cancel Then
            Exit Sub
        End If

        Try
            'create excel application object
            Dim objExcel As Interop.Excel.Application
            ' Excel is started through COM interop and left visible with the workbook active; any
            ' failure is shown only as its message.
            objExcel = New Interop.Excel.Application
            'Open the specified Excel application file object
            Dim objWb As Interop.Excel.Workbook
            objWb =
            objExcel.Workbooks.Open(strTempFile)

            objExcel.Visible = True
            objWb.Activate()

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString)
        End Try

    End Sub

    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        RefreshForm()
    End Sub

    Private Sub frmInvPricelistUpdaterSet_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseHover

    End Sub
    Private Sub dtpDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged
        Try
            If bIsFromLoad = True Then
                dtpDateTo.MaxDate = dtpDateFrom.Value.AddMonths(1)
                ' For example, a start of 15 Jan with an end of 20 Feb moves the end back to 15
                ' Feb.
                If dtpDateTo.Value > dtpDateFrom.Value.AddMonths(1) Then
                    dtpDateTo.Value = dtpDateFrom.Value.AddMonths(1)
                End If

                If dtpDateTo.Value < dtpDateFrom.Value Then
                    dtpDateTo.Value = dtpDateFrom.Value.AddMonths(1)
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub
    Private Sub frmInvPricelistUpdaterSet_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' Clearing the flag stops start-date changes from moving the end date once closing begins.
        bIsFromLoad = False
    End Sub
End Class
End Namespace
