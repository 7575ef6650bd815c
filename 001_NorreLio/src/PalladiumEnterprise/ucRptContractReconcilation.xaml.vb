' Builds a contract reconciliation report from a dialog hosted in a Windows Forms window,
' comparing billed totals per contract document across two date ranges. On load it finds the
' hosting form and reads the latest journal date. The OK handler lists the contract lines, adds
' each range's billing totals to every line of the matching document, and drops lines with nothing
' in either range. It then fills the report parameters, opens the preview and closes the host
' dialog with OK. All database work goes through the shared connection in mSystemVariables, which
' each handler opens on entry and closes in its Finally block.
Imports System.Windows.Controls
Imports System.Windows
Imports System.Windows.Interop
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise

    Partial Public Class ucRptContractReconcilation

        ''' <summary>
        ''' Filled in on load with the latest journal date, or the current-year start when that
        ''' cannot be read.
        ''' </summary>
        Dim dteMaxJourDate As DateTime
        Dim dteMaxJourDateLY As DateTime = mSysVariables.dteLYEnded
        ''' <summary>
        ''' When True, the OK handler builds the report but disposes the preview instead of showing
        ''' it.
        ''' </summary>
        Public IsRedo As Boolean = False
        ''' <summary>
        ''' Windows Forms window hosting this WPF control, found on load; Cancel and OK close it.
        ''' </summary>
        Private parentForm As System.Windows.Forms.Form
        Public blnFlag As Boolean = True
        Dim dal As Global.Palladium.DAL.DAL
        ''' <summary>
        ''' Report built by the last OK run, exposed publicly after the handler returns.
        ''' </summary>
        Public aReport As Ent_ContractReconcilationReport
        Dim myDataSet As New dsContractReconcilation
        ''' <summary>
        ''' Set while the OK handler runs so a second click is ignored until the run ends.
        ''' </summary>
        Public IsLoading As Boolean = False

        Private Sub UserControl_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
            Try
                dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

                ' The WPF control sits in an ElementHost, so the route to the owning form is WPF
                ' source, then Win32 handle, then ElementHost, then its Parent.
                Dim sourceObject As Object = PresentationSource.FromVisual(Me)
                Dim source As HwndSource = TryCast(sourceObject, HwndSource)

                If (Not (source) Is Nothing) Then
                    Dim host As System.Windows.Forms.Integration.ElementHost = TryCast(System.Windows.Forms.Control.FromChildHandle(source.Handle), System.Windows.Forms.Integration.ElementHost)
                    parentForm = TryCast(host.Parent, System.Windows.Forms.Form)
                End If

                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                ' MAX over an empty table still returns one row holding NULL, so HasRows is true
                ' and CDate(DBNull) throws; the inner Catch then falls back to the current-year
                ' start.
                Dim cmdData As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", mSystemVariables.cn)

                Try
                    Using reader As SqlClient.SqlDataReader = cmdData.ExecuteReader
                        If reader.HasRows Then
                            reader.Read()
                            dteMaxJourDate = CDate(reader.Item(0))
                        Else
                            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                        End If
                        reader.Close()
                    End Using
                Catch
                    dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                End Try
            Catch ex As Exception
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            Finally
                ' The shared connection is closed even when the query failed, so later handlers
                ' find it closed and reopen it.
                Try
                    'match number of open statements with close statements
                    If Not (mSystemVariables.cn.State = ConnectionState.Closed) Then mSystemVariables.cn.Close()
                Catch
                End Try

            End Try
        End Sub

        Private Sub dtpStart_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs) Handles dtpStart.EditValueChanged
            ' Keeps the reconciliation range starting where the main range does; the user can
            ' still change it afterwards.
            dtpStartConcilation.EditValue = dtpStart.EditValue
        End Sub

        Private Sub dtpFinish_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs) Handles dtpFinish.EditValueChanged
            dtpFinishConcilation.EditValue = dtpFinish.EditValue
        End Sub

        Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
            If Not IsNothing(parentForm) Then
                parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
                parentForm.Close()
            End If
        End Sub

        ''' <summary>
        ''' Builds the report; each of the three queries runs on the shared connection in turn, and
        ''' later steps work on rows created by the first.
        ''' </summary>
        Private Sub OK_Button_Click(sender As Object, e As RoutedEventArgs) Handles cmdOK.Click

            ' Ignores clicks that arrive while a build is still running.
            If IsLoading Then
                Exit Sub
            End If

            ' Both ranges are checked; if either starts after it ends, nothing is queried.
            If dtpStart.EditValue > dtpFinish.EditValue Or dtpStartConcilation.EditValue > dtpFinishConcilation.EditValue Then
                System.Windows.Forms.MessageBox.Show("Start date can't be after ending date.", System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
                Exit Sub
            End If


            ' Created before the Try so the Catch can dispose it when any step fails.
            Dim frmContractReconcilationReportPreview As New frmRptContractReconcilationReport
            Try
                IsLoading = True

                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                aReport = New Ent_ContractReconcilationReport
                Dim dsContractReconcilation1 As New dsContractReconcilation
                Dim SQL As String = ""

                Dim cmdData As New SqlClient.SqlCommand With {
                    .CommandTimeout = mSystemVariables.PL_ReportTimeout,
                    .Connection = mSystemVariables.cn
                }

                ' GroupSeq is 0 for intType 5 and 1 for intType 0, otherwise NULL, so after NULL
                ' rows are skipped type-5 lines come first, then type-0 lines, each ordered by
                ' contract document. The two literal '0.00' columns only seed ordinals 6 and 7;
                ' GroupSeq is ordinal 8.
                SQL = "Select tblContractBillDT.strContDocID,tblContractBill.strCustName,tblCustomers.strCustDesc," &
                      "tblContractBillDT.strPartNumber,tblContractBillDT.strPartDesc,tblContractBill.strContBillType," &
                      " 'decOpenBalance'='0.00','decOpenBalance'='0.00','GroupSeq' = CASE WHEN tblContractBillDT.intType=5 THEN 0 WHEN tblContractBillDT.intType=0 THEN 1 ELSE NULL END" &
                      " from tblContractBillDT INNER JOIN tblContractBill ON tblContractBillDT.strContDocID=tblContractBill.strContDocID" &
                      " INNER JOIN tblCustomers ON tblContractBill.strCustName=tblCustomers.strCustName" &
                      " Group by tblContractBill.strContBillType,tblContractBillDT.strContDocID,tblContractBill.strCustName,tblCustomers.strCustDesc," &
                      "tblContractBillDT.strPartNumber,tblContractBillDT.strPartDesc,tblContractBillDT.intType" &
                      " Order by GroupSeq,tblContractBillDT.strContDocID"
                cmdData.CommandText = SQL

                Using reader As SqlClient.SqlDataReader = cmdData.ExecuteReader

                    Do While reader.Read
                        ' Rows whose GroupSeq is NULL (intType other than 5 or 0) are left out of
                        ' the report.
                        If Not reader.IsDBNull(8) Then
                            Dim newRow As DataRow = dsContractReconcilation1.tblContractReconcilation1.Rows.Add

                            newRow.Item(0) = CStr(reader.Item(0))
                            newRow.Item(1) = CStr(reader.Item(1))
                            newRow.Item(2) = CStr(reader.Item(2))
                            newRow.Item(3) = CStr(reader.Item(3))
                            newRow.Item(4) = CStr(reader.Item(4))
                            newRow.Item(5) = CStr(reader.Item(5))

                            If dtpStart.Text = dtpStart.Text Then
                                newRow.Item(6) = CDec(reader.Item(6))
                            Else
                                newRow.Item(6) = 0D
                            End If

                            If dtpStartConcilation.Text = dtpStartConcilation.Text Then
                                newRow.Item(7) = CDec(reader.Item(7))
                            Else
                                newRow.Item(7) = 0D
                            End If

                            ' Columns 8 to 11 start as zero flags and sums; column 12 keeps
                            ' GroupSeq for grouping in the report.
                            newRow.Item(8) = 0
                            newRow.Item(9) = 0D
                            newRow.Item(10) = 0
                            newRow.Item(11) = 0D
                            newRow.Item(12) = CInt(reader.Item(8))
                        End If
                    Loop

                    reader.Close()
                End Using


                ' Totals decTotal per contract document over the first date range, inclusive at
                ' both ends.
                Dim Sales As SqlClient.SqlCommand = New SqlClient.SqlCommand()
                Sales.CommandTimeout = mSystemVariables.PL_ReportTimeout
                Sales.Connection = mSystemVariables.cn
                Sales.CommandText = "SELECT tblContractBill.strContDocID, SUM(tblContractBill.decTotal) " &
                                    "FROM tblContractBill " &
                                    "WHERE (tblContractBill.dteJournalDate >= @SQStart) AND (tblContractBill.dteJournalDate <= @SQFinish) " &
                                    "GROUP BY tblContractBill.strContDocID"
                Sales.Parameters.AddWithValue("@SQStart", dtpStart.DateTime)
                Sales.Parameters.AddWithValue("@SQFinish", dtpFinish.DateTime)

                Using reader As SqlClient.SqlDataReader = Sales.ExecuteReader
                    Do While reader.Read
                        Dim strContDocID As String = CStr(reader.Item(0))
                        Dim decTotal As Decimal = CDec(reader.Item(1))

                        For Each dr As DataRow In dsContractReconcilation1.tblContractReconcilation1.Rows
                            If CStr(dr.Item(0)) = strContDocID Then
                                dr.Item(6) = CDec(dr.Item(6)) + decTotal
                            End If
                        Next

                    Loop
                    reader.Close()
                End Using

                ' The command is reused, so the old parameters are cleared first; adding @SQStart
                ' again without this would declare the name twice.
                Sales.Parameters.Clear()
                Sales.CommandText = "SELECT tblContractBill.strContDocID, SUM(tblContractBill.decTotal) " &
                                    "FROM tblContractBill " &
                                    "WHERE (tblContractBill.dteJournalDate >= @SQStart) AND (tblContractBill.dteJournalDate <= @SQFinish) " &
                                    "GROUP BY tblContractBill.strContDocID"
                ' Same query over the reconciliation range, whose totals go into column 7.
                Sales.Parameters.AddWithValue("@SQStart", dtpStartConcilation.DateTime)
                Sales.Parameters.AddWithValue("@SQFinish", dtpFinishConcilation.DateTime)
                Using reader As SqlClient.SqlDataReader = Sales.ExecuteReader
                    Do While reader.Read
                        Dim strContDocID As String = CStr(reader.Item(0))
                        Dim decTotal As Decimal = CDec(reader.Item(1))

                        For Each dr As DataRow In dsContractReconcilation1.tblContractReconcilation1.Rows
                            If CStr(dr.Item(0)) = strContDocID Then
                                dr.Item(7) = CDec(dr.Item(7)) + decTotal
                            End If
                        Next
                    Loop
                    reader.Close()
                End Using


                ' Walks backwards so RemoveAt does not shift rows that have not been visited yet.
                For i = dsContractReconcilation1.tblContractReconcilation1.Rows.Count - 1 To 0 Step -1
                    Dim DR As DataRow = dsContractReconcilation1.tblContractReconcilation1.Rows(i)

                    ' A line with no billing in either range is dropped.
                    If CDec(DR.Item(6)) = 0 And CDec(DR.Item(7)) = 0 Then
                        dsContractReconcilation1.tblContractReconcilation1.Rows.RemoveAt(i)
                        Continue For
                    End If


                Next

                Dim blnUpdate As Boolean
                Dim decSumQuoteQty As Decimal
                Dim decSumInvoiceQty As Decimal

                blnUpdate = Nothing
                decSumQuoteQty = Nothing
                decSumInvoiceQty = Nothing

                For i = 0 To dsContractReconcilation1.tblContractReconcilation1.Rows.Count - 1
                    Dim DR As DataRow = dsContractReconcilation1.tblContractReconcilation1.Rows(i)
                    If blnUpdate = True Then
                        Dim DR2 As DataRow = dsContractReconcilation1.tblContractReconcilation1.Rows(i - 1)
                        DR2.Item(8) = 1
                        DR2.Item(9) = decSumQuoteQty
                        DR2.Item(10) = 1
                        DR2.Item(11) = decSumInvoiceQty
                        blnUpdate = False
                        decSumQuoteQty = Nothing
                        decSumInvoiceQty = Nothing
                    Else
                        Dim DR2 As DataRow = dsContractReconcilation1.tblContractReconcilation1.Rows(IIf(i = 0, 0, i - 1))
                        DR2.Item(9) = CDec(DR.Item(6))
                        DR2.Item(11) = CDec(DR.Item(7))
                    End If
                Next

                If blnUpdate = True Then
                    Dim DR2 As DataRow = dsContractReconcilation1.tblContractReconcilation1.Rows(dsContractReconcilation1.tblContractReconcilation1.Rows.Count - 1)
                    If CInt(DR2.Item(8)) = 0 Then
                        DR2.Item(8) = 1
                        DR2.Item(9) = decSumQuoteQty
                        DR2.Item(10) = 1
                        DR2.Item(11) = decSumInvoiceQty
                    End If
                End If

                If dsContractReconcilation1.Tables(2).Rows.Count = 0 Then
                    ' Routed to the Catch below, which shows the message in the error dialog and
                    ' disposes the unused preview.
                    Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' Merging copies the built tables into the report's own dataset.
                aReport.DsContractReconcilation1.Merge(dsContractReconcilation1)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                ' Dates are sent as text with a two-digit day, an abbreviated month name and a
                ' four-digit year.
                aReport.StartDate.Value = dtpStart.DateTime.ToString("dd-MMM-yyyy")
                aReport.FinishDate.Value = dtpFinish.DateTime.ToString("dd-MMM-yyyy")
                aReport.StartDate2.Value = dtpStartConcilation.DateTime.ToString("dd-MMM-yyyy")
                aReport.FinishDate2.Value = dtpFinishConcilation.DateTime.ToString("dd-MMM-yyyy")
                ' Passes the configured currency decimal count as text for the report's number
                ' formatting.
                aReport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
                frmContractReconcilationReportPreview.UcRptContractReconcilationSet1.vvReport.LoadDocument(aReport)

                ' The preview form is shown only on a first run, with its Redo button visible. On
                ' a redo it is disposed without being shown.
                If Not IsRedo Then
                    frmContractReconcilationReportPreview.UcRptContractReconcilationSet1.btnRedo.Visibility = Visibility.Visible
                    frmContractReconcilationReportPreview.UcRptContractReconcilationSet1.vvReport.LoadDocument(aReport)
                    frmContractReconcilationReportPreview.Show()
                Else
                    frmContractReconcilationReportPreview.Dispose()
                End If

                ' The host dialog closes with OK on both first runs and redos; a shown preview
                ' stays open as a separate window.
                parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
                parentForm.Close()
                IsLoading = False

            Catch ex As Exception
                ' Any failure in the build, including the empty-report exception, shows here with
                ' the host form as owner.
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
                frmContractReconcilationReportPreview.Dispose()
            Finally
                Try
                    ' Cleared here too, so a failed build does not leave the OK button ignoring
                    ' clicks.
                    IsLoading = False
                    'match number of open statements with close statements
                    If Not mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch
                End Try
            End Try
        End Sub

    End Class
End Namespace
