' Imports opening inventory balances from an Excel workbook into the database, with every row
' posted inside one SQL transaction and a progress dialog updated as rows go. Each row is read
' into the public fields, validated, checked for an account set at its location, and then posted
' through clInvOpenBal. When Kenyan ESD is enabled in multi-invoice mode, each row is also sent as
' a one-line tax transaction through ProcessESDKenya, using the same connection and transaction.
' Any exception rolls back the whole import and shows the error. A separate helper builds Kenya
' tax lines from fixed grid columns.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Imports Palladium.Common.Enums
Imports Palladium.Entities
Imports Palladium.BusinessService.HelperService
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmMain_Control
    Inherits Form

    ''' <summary>
    ''' These fields hold the row being imported, and FillDataForPurchaseSave reads them, so they
    ''' must be set for the row before it is called.
    ''' </summary>
    Public strPartNumber As String
    Public strLocation As String
    Public decQty As Decimal
    Public decVal As Decimal
    Public strBinCode As String

    Private Sub ImportOpeningInventory(ByVal SimplyExcelForm As frmImportOpeningBalances)
        Dim trans As SqlClient.SqlTransaction = Nothing
        Dim ProgressDialog As New frmProgressDialog
        Try
            Dim commonAccess As New Global.Palladium.DataAccess.Repository.CommonAccessDB
            DefaultOptions = commonAccess.GetDefaultNotesForVB
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' One transaction spans all rows, so a failure on any row also undoes the rows already
            ' posted.
            trans = cn.BeginTransaction
            Dim FlexGrid As New C1.Win.C1FlexGrid.C1FlexGrid
            Dim iRow As Integer
            FlexGrid.LoadExcel(SimplyExcelForm.txtCoLoc.Text, 8)
            ProgressDialog.proStatusBar.Maximum = FlexGrid.Rows.Count
            ProgressDialog.Show()
            Dim OpenBal As New clInvOpenBal(trans)

            For iRow = 0 To FlexGrid.Rows.Count - 1
                ' Rows with an empty first cell are skipped without advancing the bar, so the bar
                ' can stop short of its maximum, which counts every row.
                If FlexGrid.Item(iRow, 1) Is Nothing Then Continue For
                ProgressDialog.proStatusBar.Value += 1
                ProgressDialog.lblStatus.Text = "Importing Item (" & ProgressDialog.proStatusBar.Value & ") of (" & ProgressDialog.proStatusBar.Maximum & ")"
                ' DoEvents lets the dialog repaint during the long loop.
                System.Windows.Forms.Application.DoEvents()
                strPartNumber = FlexGrid.Item(iRow, 1)
                strLocation = FlexGrid.Item(iRow, 2)
                ' Math.Round uses banker's rounding by default, so 2.345 becomes 2.34 while 2.346
                ' becomes 2.35.
                decQty = Math.Round(CDec(FlexGrid.Item(iRow, 3)), 2)
                decVal = Math.Round(CDec(FlexGrid.Item(iRow, 4)), 2)
                strBinCode = FlexGrid.Item(iRow, 5)

                ' A negative quantity passes these checks. A row with zero quantity and zero value
                ' also passes and is left unposted further down.
                If decVal < 0 Then Throw New ImportArgumentException("Item Number (" & strPartNumber & ") has a negative value. Negative values are not allowed.")
                If strLocation Is Nothing OrElse strLocation.Length = 0 Then Throw New ImportArgumentException("Item Number (" & strPartNumber & ") has no Location.")
                If strBinCode Is Nothing OrElse strBinCode.Length = 0 Then Throw New ImportArgumentException("Item Number (" & strPartNumber & ") has no BinCode.")
                If decQty = 0 And decVal <> 0 Then Throw New ImportArgumentException("Item Number (" & strPartNumber & ") has a value but no quantity.")

                ' Counts tblInvExt rows for this part and location that have a non-empty
                ' strAcctSet. A count of zero aborts the import.
                Dim cmd = New SqlCommand("SELECT COUNT(strPartNumber) FROM tblInvExt WHERE strPartNumber = @SQPartNumber AND strLocName = @SQLocName AND ISNULL(strAcctSet,'') <> ''", cn, trans)
                cmd.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
                cmd.Parameters.AddWithValue("@SQLocName", strLocation)
                Dim accountSetExist = CInt(cmd.ExecuteScalar)
                If accountSetExist = 0 Then Throw New ImportArgumentException("Item Number (" & strPartNumber & ") doesn't have an Account Set setup for Location " & strLocation & ".")

                ' The ESD block below still runs for rows that are not posted here, such as rows
                ' with zero quantity.
                If Len(strPartNumber) > 0 AndAlso decQty <> 0 Then
                    OpenBal.DoOpenBalance(strPartNumber, strLocation, decQty, decVal, strBinCode)
                End If

                Dim kenyaTaxHelperService = New KenyaTaxHelper()

                If DefaultOptions.IsESDEnabled = True Then
                    If DefaultOptions.ESDCountry = CountryTeleCodesEnum.Kenya.ToString Then
                        ' Tax submission happens only when ESD is enabled, the country is Kenya,
                        ' settings exist, and the configuration type is MultiInvoice.
                        If kenyaTaxHelperService.kenyaESDSettings IsNot Nothing AndAlso kenyaTaxHelperService.kenyaESDSettings.KenyaConfigurationType = KenyaConfigurationTypesEnum.MultiInvoice Then
                            Dim kenyaHelperEntity As New KenyaCountryTransactionHelperEntity
                            ' Builds a one-line entity from the current row's part number and
                            ' quantity.
                            kenyaHelperEntity = FillDataForPurchaseSave()
                            ProcessESDKenya(cn, trans, kenyaHelperEntity)
                        End If
                    End If

                End If
            Next


            ' The commit is reached only after every row has validated and posted.
            trans.Commit()
            ProgressDialog.Close()
            mSystemVariables.MainForm.RefreshAllForms()

        Catch ex As Exception
            ProgressDialog.Close()
            ' A failing rollback is swallowed, so the original exception is the one shown.
            Try
                If trans IsNot Nothing Then trans.Rollback()
            Catch
            End Try
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' The dialog is closed again here, so it is closed on both the success path and the
            ' failure path.
            ProgressDialog.Close()
            Try
                ' State is used as a Boolean, so any state other than Closed (zero) counts as
                ' true.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Only the part number and quantity are carried over; value, location and bin are not.
    ''' </summary>
    Private Function FillDataForPurchaseSave() As KenyaCountryTransactionHelperEntity
        Dim kenyaHelperEntity As New KenyaCountryTransactionHelperEntity
        kenyaHelperEntity.Lines = New List(Of KenyaLinesEntity)

        Dim kenyaLines As New KenyaLinesEntity
        kenyaLines.PartNumber = strPartNumber
        kenyaLines.Qty = decQty

        kenyaHelperEntity.Lines.Add(kenyaLines)
        Return kenyaHelperEntity
    End Function

    ''' <summary>
    ''' Reads grid rows from 1 upward and skips rows whose column 1 is empty. Columns are fixed: 1
    ''' part, 2 description, 4 quantity, 7 unit, 10 price, 11 discount, 12 tax code, 13 tax amount,
    ''' 60 line number.
    ''' </summary>
    Private Function CreateListOfDataConverionModelKenya(ByVal flxGrid As C1FlexGrid) As List(Of KenyaLinesEntity)
        Dim i As Integer = 0
        Dim listKenyaLinesEntity As List(Of KenyaLinesEntity) = New List(Of KenyaLinesEntity)
        For i = 1 To flxGrid.Rows.Count - 1
            If IsNothing(flxGrid(i, 1)) = False Then
                Dim item As KenyaLinesEntity = New KenyaLinesEntity
                item.PartNumber = flxGrid(i, 1)
                item.Description = flxGrid(i, 2)
                item.TaxCode = flxGrid(i, 12)
                item.Price = flxGrid(i, 10)
                item.LineDiscPer = flxGrid(i, 11)
                item.Qty = flxGrid(i, 4)
                item.LineNo = flxGrid(i, 60)
                item.LineTaxAmount = flxGrid(i, 13)
                item.Unit = flxGrid(i, 7)

                If cn.State <> ConnectionState.Closed Then cn.Close()

                listKenyaLinesEntity.Add(item)
            End If
        Next
        Return listKenyaLinesEntity
    End Function

    ''' <summary>
    ''' Submits the transaction as a PAINVOICE document, passing along the caller's connection and
    ''' transaction.
    ''' </summary>
    Public Sub ProcessESDKenya(cnn As SqlConnection, transaction As SqlTransaction, kenyaTransacton As KenyaCountryTransactionHelperEntity)

        Dim kenyaTaxHelperService = New KenyaTaxHelper()
        Dim receiptStatus As ReceiptStatusEntity
        Try
            receiptStatus = kenyaTaxHelperService.KenyaCountryTransaction(kenyaTransacton, True, KenyaTaxHelper.eTIMSDocType.PAINVOICE, cnn, transaction)
        Catch ex As Exception
            Throw ex
        End Try

        ' Any result code other than "000" raises an error, which rolls back the whole import. A
        ' status of Nothing passes without error.
        If receiptStatus IsNot Nothing AndAlso receiptStatus.resultCd <> "000" Then
            Throw New Exception("Tax submission returned result code " & receiptStatus.resultCd & ".")
        End If
    End Sub

End Class
End Namespace
