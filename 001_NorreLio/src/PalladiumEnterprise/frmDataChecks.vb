' Checks data consistency and repairs it. Documents in a date range that the
' GetAllTotalMismatchedDocuments procedure returns are listed with their document total, line
' total and difference, filtered by a search box after a short timer delay. Double-clicking a
' listed document opens it in the sales or purchase form for its number prefix. A button runs
' three stored procedures in one transaction to correct bin quantities. Every operation shares the
' connection cn, opening it when needed and closing it afterwards.
Imports System.Data.SqlClient

Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmDataCheck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Values are column indexes in fgTransactions starting at 1, so DoDocumentSearch never writes
    ''' grid column 0.
    ''' </summary>
    Public Enum FlxDocumentsEnum
        DocumentNumber = 1
        DocDate = 2
        CSCode = 3
        CSName = 4
        DocTotal = 5
        LineTotal = 6
        Difference = 7
    End Enum

    Public Delegate Sub SetTextCallback(ByVal [text] As String, ByVal tb As Label)


#Region "Pocedures"

    ''' <summary>
    ''' Reads every account with at least one link flag set and sorts its GL number into the AP,
    ''' prepayment, cash and transferred slots, returned in that order as Item1 to Item4. If several
    ''' rows fill the same slot, the last one read wins, and a slot that no row fills stays an empty
    ''' string.
    ''' </summary>
    Private Function GetDefaultAccounts() As Tuple(Of String, String, String, String)

        ' Set only when this method opens cn, so the Finally block leaves an already-open
        ' connection open.
        Dim dacnWasOpened As Boolean = False
        Try

            Dim strDefaultAP As String = String.Empty
            Dim strDefaultPrePayment As String = String.Empty
            Dim strDefaultCASH As String = String.Empty
            Dim strDefaultTransfered As String = String.Empty


            If cn.State <> ConnectionState.Open Then
                cn.Open()
                dacnWasOpened = True
            End If

            Dim cmdGetAccounts As New SqlCommand("SELECT intGLNumber, bitLinkAP, bitLinkPrePay, bitLinkAR, bitLinkDeposit FROM tblAccounts WHERE bitLinkAP = 1 OR bitLinkPrePay = 1 OR bitLinkAR = 1 OR bitLinkDeposit = 1", cn)

            Using reader As SqlDataReader = cmdGetAccounts.ExecuteReader
                While reader.Read
                    ' Because of the WHERE clause, a row reaching this branch has AR or Deposit
                    ' set. For example, AR=1 and Deposit=1 fills both cash and transferred, AR=1
                    ' and Deposit=0 fills cash only, and AR=0 with Deposit=1 falls to the Else and
                    ' fills transferred only.
                    If CBool(reader.Item("bitLinkAP")) = False AndAlso CBool(reader.Item("bitLinkPrePay")) = False Then
                        If CBool(reader.Item("bitLinkAR")) = True And CBool(reader.Item("bitLinkDeposit")) = True Then
                            strDefaultCASH = reader.Item("intGLNumber")
                            strDefaultTransfered = reader.Item("intGLNumber")
                        ElseIf CBool(reader.Item("bitLinkAR")) = True And CBool(reader.Item("bitLinkDeposit")) = False Then
                            strDefaultCASH = reader.Item("intGLNumber")
                        Else
                            strDefaultTransfered = reader.Item("intGLNumber")
                        End If

                    ElseIf CBool(reader.Item("bitLinkAP")) = True And CBool(reader.Item("bitLinkPrePay")) = True Then
                        strDefaultAP = reader.Item("intGLNumber")
                        strDefaultPrePayment = reader.Item("intGLNumber")
                    ElseIf CBool(reader.Item("bitLinkAP")) = True And CBool(reader.Item("bitLinkPrePay")) = False Then
                       strDefaultAP = reader.Item("intGLNumber")
                    Else
                        strDefaultPrePayment = reader.Item("intGLNumber")
                    End If
                End While
            End Using

            Return New Tuple(Of String, String, String, String)(strDefaultAP, strDefaultPrePayment, strDefaultCASH, strDefaultTransfered)
        Catch ex As Exception
            Throw ex
        Finally
            ' cn.State is converted to a Boolean here, so any state other than Closed (value 0)
            ' counts as true.
            If dacnWasOpened AndAlso cn.State Then cn.Close()
        End Try
    End Function
#End Region

    ''' <summary>
    ''' After the user confirms, runs CorrectInventoryStock, FillMissingTrackingEntries and
    ''' FillMissingDocumentBinEntries in that order inside one transaction. If any step fails, all
    ''' of them are rolled back and the error is shown.
    ''' </summary>
    Private Sub btnCorrectBinQuntity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrectBinQuntity.Click

        If MessageBox.Show("This action cannot be undone." & ControlChars.NewLine & "Are you sure want to correct inventory bins quantity?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub

        Dim frmProgess As New frmProgressDialog
        Dim tnx As SqlTransaction = Nothing

        Try
            frmProgess.Text = Application.ProductName

            frmProgess.lblStatus.Text = "Updating Bin Quantity..."
            frmProgess.Show()
            ' Lets the progress dialog paint before the blocking database calls start.
            Application.DoEvents()

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Each command below must be given tnx, because SqlClient refuses to run a command
            ' without the transaction while the connection has a pending one.
            tnx = cn.BeginTransaction()

            Dim cmdCorrectInventoryBin As New SqlCommand("CorrectInventoryStock", cn, tnx)
            ' Only the first procedure receives the user name.
            cmdCorrectInventoryBin.Parameters.AddWithValue("@UserName", PL_oCurrentUser.UserName)

            cmdCorrectInventoryBin.CommandType = CommandType.StoredProcedure
            ' The very large timeout keeps long-running corrections from timing out.
            cmdCorrectInventoryBin.CommandTimeout = 99999999
            cmdCorrectInventoryBin.ExecuteNonQuery()

            frmProgess.lblStatus.Text = "Inserting Missing Tracking Bin Entries..."
            Application.DoEvents()
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdMissingTrackingBin As New SqlCommand("FillMissingTrackingEntries", cn, tnx)
            cmdMissingTrackingBin.CommandType = CommandType.StoredProcedure
            cmdMissingTrackingBin.CommandTimeout = 99999999
            cmdMissingTrackingBin.ExecuteNonQuery()
            frmProgess.lblStatus.Text = "Inserting Missing Document Bin Entries..."
            Application.DoEvents()
            Dim cmdMissingDocumentBin As New SqlCommand("FillMissingDocumentBinEntries", cn, tnx)
            cmdMissingDocumentBin.CommandType = CommandType.StoredProcedure
            cmdMissingDocumentBin.CommandTimeout = 99999999
            cmdMissingDocumentBin.ExecuteNonQuery()

            tnx.Commit()

            frmProgess.Close()
            MessageBox.Show("Bin Quantities Updated Successfully.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            Try
                ' Errors from the rollback itself are swallowed so that the original exception is
                ' the one shown.
                If tnx IsNot Nothing Then tnx.Rollback()
            Catch
            End Try
            frmProgess.Close()
            ErrorDialog.ShowDialog(ex, Me, False)
        Finally
            Try
                ' Closes cn whether or not this method opened it.
                If cn.State Then cn.Close()
            Catch ex As Exception
            End Try
        End Try

    End Sub

#Region "Transactions' Events"

    ''' <summary>
    ''' Delays the search while the user types. txtSearch_TextChanged restarts the timer with
    ''' blnIsFirstRun set to True, so the first tick only clears the flag and the next tick stops
    ''' the timer and searches, about two intervals after the last keystroke. Errors are ignored.
    ''' </summary>
    Private Sub tmrCapture_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCapture.Tick
        Try
            If Not blnIsFirstRun Then
                tmrCapture.[Stop]()
                DoDocumentSearch()
            Else
                blnIsFirstRun = False
            End If

        Catch ex As Exception

        Finally
            blnIsFirstRun = False
        End Try
    End Sub

    ''' <summary>
    ''' Rejects a start date later than the end date, clears the grid, then adds one row per record
    ''' returned by the procedure.
    ''' </summary>
    Private Sub DoDocumentSearch()
        If dtpStart.Value > dtpEnd.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Try
            ' Keeps only the fixed header row.
            fgTransactions.Rows.Count = 1
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdRetrieve As New SqlCommand("GetAllTotalMismatchedDocuments", cn)
            cmdRetrieve.Parameters.Add(New SqlParameter("@StartDate", dtpStart.Value))
            cmdRetrieve.Parameters.Add(New SqlParameter("@EndDate", dtpEnd.Value))
            ' The @Search parameter is added only when the trimmed text is non-blank.
            If Not String.IsNullOrEmpty(txtSearch.Text.Trim) Then cmdRetrieve.Parameters.AddWithValue("@Search", txtSearch.Text.Trim)

            cmdRetrieve.CommandType = CommandType.StoredProcedure


            Using reader As SqlDataReader = cmdRetrieve.ExecuteReader()
                While reader.Read()
                    With fgTransactions.Rows.Add
                        .Item(FlxDocumentsEnum.DocumentNumber) = CStr(reader.Item(0))
                        .Item(FlxDocumentsEnum.DocDate) = CDate(reader.Item(1))
                        .Item(FlxDocumentsEnum.CSCode) = CStr(reader.Item(2))
                        .Item(FlxDocumentsEnum.CSName) = CStr(reader.Item(3))
                        .Item(FlxDocumentsEnum.DocTotal) = CDec(reader.Item(4))
                        ' Reader columns 5 to 8 are skipped. A DBNull in any read column makes its
                        ' cast throw, which sends control to the Catch and leaves the grid empty.
                        .Item(FlxDocumentsEnum.LineTotal) = CDec(reader.Item(9))
                        .Item(FlxDocumentsEnum.Difference) = CDec(reader.Item(10))
                    End With
                End While
                reader.Close()
            End Using
        Catch ex As Exception
            ' On any error the grid is left empty and the error is shown.
            fgTransactions.Rows.Count = 1
            ErrorDialog.ShowDialog(ex, Me, False)
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        DoDocumentSearch()
    End Sub


    ''' <summary>
    ''' Each keystroke restarts the delay described at tmrCapture_Tick, so the search runs only once
    ''' typing pauses.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        tmrCapture.[Stop]()
        blnIsFirstRun = True
        tmrCapture.Start()
    End Sub

    ''' <summary>
    ''' Opens the selected document in a form chosen by the prefix in its number. Cases are tested
    ''' in the order IN-, CN-, PI-, DN-, and the first match wins. Contains matches the prefix
    ''' anywhere in the text, a number with no known prefix does nothing, and a user without the
    ''' needed permission gets no message.
    ''' </summary>
    Private Sub fgTransactions_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgTransactions.DoubleClick
        Try
            ' A RowSel below 1 means the header row or no selection.
            If fgTransactions.RowSel < 1 Then Return
            Dim strProjectID As String = fgTransactions(fgTransactions.RowSel, FlxDocumentsEnum.DocumentNumber)
            If Len(strProjectID) > 0 Then
                Select Case True

                    Case strProjectID.Contains("IN-")
                        If Not PL_oCurrentUser.ARSalesInvoices Then Exit Sub
                        Dim frm As New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
                        frm.Show()
                        ' The form is shown before the document is loaded into it.
                        frm.LoadInv(strProjectID)
                    Case strProjectID.Contains("CN-")
                        If Not PL_oCurrentUser.ARSalesInvoices Then Exit Sub
                        Dim frm As New frmSales(frmSales.SalesType.CreditNote, False, False, False, "", "")
                        frm.Show()
                        frm.LoadInv(strProjectID)
                    Case strProjectID.Contains("PI-")
                        If Not PL_oCurrentUser.APPurchaseInvoices Then Exit Sub
                        Dim frm As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
                        frm.Show()
                        frm.LoadPI(strProjectID)
                    Case strProjectID.Contains("DN-")
                        If Not PL_oCurrentUser.APPurchaseInvoices Then Exit Sub
                        Dim frm As New frmPurchases(frmPurchases.PurchaseType.PurchaseReturns, False)
                        frm.Show()
                        frm.LoadPI(strProjectID)
                End Select
            End If
        Catch ex As Exception
            ErrorDialog.ShowDialog(ex, Me, False)
        End Try
    End Sub


#End Region


#Region "Change Events"

    ''' <summary>
    ''' Tabs are matched by their caption text, so renaming a tab stops its branch from running. The
    ''' balance icons appear only on Company Summary, based on isBalanced. The other three named
    ''' tabs open cn around their refresh call and close it afterwards, and any error is dropped
    ''' silently.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedTab.Text = "Company Summary" Then

            lblStatusMessage.Visible = True

            If isBalanced Then
                pbxStop.Visible = False
                pbxOk.Visible = True
            Else
                pbxStop.Visible = True
                pbxOk.Visible = False
            End If

        Else
            lblStatusMessage.Visible = False
            pbxStop.Visible = False
            pbxOk.Visible = False
        End If

        If TabControl1.SelectedTab.Text = "Serial / Lot Tracking" Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                RefreshSerialLotRecord()
                ' Returning here skips the later tab checks, though Finally still closes cn.
                Return
            Catch ex As Exception
                Return
            Finally
                Try
                    If cn.State Then cn.Close()
                Catch ex As Exception
                End Try
            End Try
        End If

        If TabControl1.SelectedTab.Text = "Bin Quantities" Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Application.DoEvents()
                RefreshLocations()
                Return
            Catch ex As Exception
                Return
            Finally
                Try
                    If cn.State Then cn.Close()
                Catch ex As Exception
                End Try
            End Try
        End If

        If TabControl1.SelectedTab.Text = "Bank Transactions" Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Application.DoEvents()
                RefreshIncorrectEntries()
            Catch ex As Exception
            Finally
                Try
                    If cn.State Then cn.Close()
                Catch ex As Exception
                End Try
            End Try
        End If

    End Sub


#End Region

End Class
End Namespace
