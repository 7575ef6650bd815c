Imports C1.C1Excel
Imports System.ComponentModel
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEntEnums

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Inventory quantity by location report. It is driven by frmRptInvQtyLocSetup and keeps a second,
''' export-ready copy of the report.
''' </summary>
Public Class frmRptInvQtyLoc

    'Stores the option form
    Private OptionsForm As frmRptInvQtyLocSetup

    'Defines the report to be loaded in the viewer
    Private aReport As arInvQtySumLoc

    ''' <summary>
    ''' This counts pages started in the current export run.
    ''' </summary>
    Private reportPageCount As Integer = 0

    ''' <summary>
    ''' Excel exports read from this; it is replaced on every successful refresh.
    ''' </summary>
    Public aReportExport As arInvQtySumLoc

#Region " Form level events "

    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            'Dispose of this report memory object
            If aReport IsNot Nothing Then
                aReport = Nothing
            End If
            ' Errors during disposal are swallowed so that closing the form is never blocked.
            Viewer1.Dispose()

            'Garbage collection to clear memory
            GC.WaitForPendingFinalizers()
            GC.Collect()

        Catch

        End Try

    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

        'Bring main form to the front
        If MainForm.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
            MainForm.WindowState = System.Windows.Forms.FormWindowState.Normal
        End If
        ' A minimized window is restored first so that bringing it to the front makes it visible.
        MainForm.BringToFront()

    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        'Object reference of the options form
        Dim dialog As frmRptInvQtyLocSetup

        'Decides if the options form object exists
        'If not then create a new one else use the existing 
        If OptionsForm Is Nothing Then
            ' Reusing the stored form keeps the user's previous selections when the report is
            ' redone.
            dialog = New frmRptInvQtyLocSetup
        Else
            dialog = OptionsForm
        End If

        'Show the option form
        If dialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then

            'If the options form was just canelled out of immediately close this screen 
            'If the report has content then the just chould the options form and keep viewing the report
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                ' The form closes only when no options were ever accepted or the viewer holds no
                ' pages. Otherwise the report already shown stays in view.
                Me.Close()
            End If

            Exit Sub

        Else

            Try

                'Dispose of this report memory object
                If aReport IsNot Nothing Then
                    aReport = Nothing
                End If

                'Garbage collection to clear memory
                GC.WaitForPendingFinalizers()
                GC.Collect()

            Catch

            End Try

            'Set form option
            OptionsForm = dialog

            'Refresh the form
            RefreshForm()

        End If

    End Sub

    Private Sub frmRptInvQtyLoc_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try

            For Each c As Control In Viewer1.Controls
                If (TypeOf c Is ToolStrip) Then
                    ' This recolours the viewer's own toolbars; any failure here is ignored.
                    c.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next

        Catch

        End Try

        RefreshForm()

    End Sub

    Sub RefreshForm()

        'Check to see if the options form has been set
        'If not then revert to the original option screen
        If OptionsForm Is Nothing Then
            ' With no options set, the Redo click shows the options form. On OK it stores the form
            ' and calls back into this method once.
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try

            'Open connection
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            'Init new report
            aReport = New arInvQtySumLoc

            'Creates the dataset which the report will be bound to
            Dim ds As New dsInvQtySum

            'Define SQL variables
            Dim sqlCommand As New SqlClient.SqlCommand

            'Sets SQL command timeout to system variable
            sqlCommand.CommandTimeout = PL_ReportTimeout

            'Define and link other SQL requirements
            sqlCommand.Connection = cn

            'Declares the SQL command string
            Dim pSQL As String

            'Set a reference to the options form
            Dim dlg As frmRptInvQtyLocSetup = OptionsForm

            'Check the full statement needed depending on the selectedreport option and manipulate it
            If dlg.optAcctSets.Checked Then 'We are reporting off account sets which requires a single server side transaction

                ' ToOrder is max level minus available, where available = on hand - allocated -
                ' manufacturing + on order. For example, max 100, on hand 40, alloc 10, manuf 5,
                ' on order 20 gives 100 - 45 = 55.
                pSQL = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.decOnHand, tblInvExt.intReorderPoint, " & _
                         "tblInvExt.decOnOrder, tblInvExt.decAlloc, tblInvExt.decMaxLevel - (tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf + tblInvExt.decOnOrder) AS ToOrder, " & _
                         "tblInv.strAcctSet AS OrderbyCol, tblInvExt.decManuf AS decManufacture,tblInvExt.decMinimumLevel,Inv.decEconomicOrderQty,Inv.decMinimumOrderQuantity,tblInvExt.decMaxLevel,dbo.GetTransferOrders(tblInv.strPartNumber,tblInvExt.strLocName, 0) as TransferOrder,dbo.GetGoodsInTransit(tblInv.strPartNumber,tblInvExt.strLocName, 0) as GoodsInTransit " & _
                         "FROM fnTblInvForLocJoin() tblInv inner join tblInv Inv on tblInv.strPartNumber=Inv.strPartNumber INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber AND tblInv.strLocName = tblInvExt.strLocName " & _
                         "WHERE (tblInv.intType = 1) AND"

                'should the user wants the report filtered so it only shows to order items then
                'the critical critereal statement will be added. Else if will show all items
                If OptionsForm.chkToOrder.Checked Then
                    ' "To order only" keeps rows whose available quantity, as defined for ToOrder,
                    ' is below the minimum level. Otherwise a row is kept when the four quantities
                    ' do not sum to zero.
                    pSQL = pSQL & " (((tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf) + tblInvExt.decOnOrder) < tblInvExt.decMinimumLevel) AND"
                Else
                    pSQL = pSQL & " ((tblInvExt.decOnHand + tblInvExt.decOnOrder + tblInvExt.decAlloc + tblInvExt.decManuf) <> 0) AND"
                End If

                ' The selected values are sent as one comma-joined string and split on the server,
                ' so a value that itself contains a comma would split into separate values.
                pSQL = pSQL & " ( tblInv.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet, ','))) "

                Dim selItems = New List(Of String)
                For Each item As ListViewItem In dlg.lvwItems.SelectedItems
                    selItems.Add(item.Text)
                Next
                sqlCommand.Parameters.AddWithValue("@SQAcctSet", String.Join(",", selItems.ToArray()))

            ElseIf dlg.optAssets.Checked Then 'We are reporting off related assets breaks in the same account from 2 different account sets

                pSQL = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.decOnHand, tblInvExt.intReorderPoint, " & _
                  "tblInvExt.decOnOrder, tblInvExt.decAlloc, tblInvExt.decMaxLevel - (tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf + tblInvExt.decOnOrder) AS ToOrder, " & _
                  "CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc AS OrderbyCol, tblInvExt.decManuf AS decManufacture,tblInvExt.decMinimumLevel,Inv.decEconomicOrderQty,Inv.decMinimumOrderQuantity,tblInvExt.decMaxLevel,dbo.GetTransferOrders(tblInv.strPartNumber,tblInvExt.strLocName, 0) as TransferOrder,dbo.GetGoodsInTransit(tblInv.strPartNumber,tblInvExt.strLocName, 0) as GoodsInTransit" & _
                  " FROM" & _
                  " fnTblInvForLocJoin() tblInv inner join tblInv Inv on tblInv.strPartNumber=Inv.strPartNumber INNER JOIN" & _
                  " tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN" & _
                  " tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber INNER JOIN" & _
                  " tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber AND tblInv.strLocname = tblInvExt.strLocName" & _
                  " WHERE (tblInv.intType = 1) AND"

                'should the user wants the report filtered so it only shows to order items then
                'the critical critereal statement will be added. Else if will show all items
                If OptionsForm.chkToOrder.Checked Then
                    pSQL = pSQL & " (((tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf) + tblInvExt.decOnOrder) < tblInvExt.decMinimumLevel) AND"
                Else
                    pSQL = pSQL & " ((tblInvExt.decOnHand + tblInvExt.decOnOrder + tblInvExt.decAlloc + tblInvExt.decManuf) <> 0) AND"
                End If

                pSQL = pSQL & " ( tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber, ','))) "

                Dim selItems = New List(Of String)
                For Each item As ListViewItem In dlg.lvwItems.SelectedItems
                    selItems.Add(item.Text)
                Next
                sqlCommand.Parameters.AddWithValue("@SQGLNumber", String.Join(",", selItems.ToArray()))

            ElseIf dlg.optCategory.Checked Then 'We are reporting off inventory categories

                ' Unlike the account set and asset queries, this one reads tblInv directly with
                ' bitOtherCmp = 0 and joins tblInvExt on part number only. The location is limited
                ' later by @SQLoc.
                pSQL = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.decOnHand, tblInvExt.intReorderPoint, " & _
                         "tblInvExt.decOnOrder, tblInvExt.decAlloc, tblInvExt.decMaxLevel - (tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf + tblInvExt.decOnOrder) AS ToOrder, " & _
                         "tblInv.strCategory AS OrderbyCol, tblInvExt.decManuf AS decManufacture,tblInvExt.decMinimumLevel,tblInv.decEconomicOrderQty,tblInv.decMinimumOrderQuantity,tblInvExt.decMaxLevel,dbo.GetTransferOrders(tblInv.strPartNumber,tblInvExt.strLocName, 0) as TransferOrder,dbo.GetGoodsInTransit(tblInv.strPartNumber,tblInvExt.strLocName, 0) as GoodsInTransit " & _
                         "FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber " & _
                         "WHERE (tblInv.intType = 1) AND tblInv.bitOtherCmp = 0 AND"

                'should the user wants the report filtered so it only shows to order items then
                'the critical critereal statement will be added. Else if will show all items
                If OptionsForm.chkToOrder.Checked Then
                    pSQL = pSQL & " (((tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf) + tblInvExt.decOnOrder) < tblInvExt.decMinimumLevel) AND"
                Else
                    pSQL = pSQL & " ((tblInvExt.decOnHand + tblInvExt.decOnOrder + tblInvExt.decAlloc + tblInvExt.decManuf) <> 0) AND"
                End If

                pSQL = pSQL & " (tblInv.strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQCategory, ',')))"

                Dim selItems = New List(Of String)
                For Each item As ListViewItem In dlg.lvwItems.SelectedItems
                    selItems.Add(item.Text)
                Next
                sqlCommand.Parameters.AddWithValue("@SQCategory", String.Join(",", selItems.ToArray()))

            Else 'We are reporting off part numbers

                pSQL = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.decOnHand, tblInvExt.intReorderPoint, " & _
                         "tblInvExt.decOnOrder, tblInvExt.decAlloc, tblInvExt.decMaxLevel - (tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf + tblInvExt.decOnOrder) AS ToOrder, " & _
                         "'' AS OrderbyCol, tblInvExt.decManuf AS decManufacture,tblInvExt.decMinimumLevel,tblInv.decEconomicOrderQty,tblInv.decMinimumOrderQuantity,tblInvExt.decMaxLevel,dbo.GetTransferOrders(tblInv.strPartNumber,tblInvExt.strLocName, 0) as TransferOrder,dbo.GetGoodsInTransit(tblInv.strPartNumber,tblInvExt.strLocName, 0) as GoodsInTransit " & _
                         "FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber " & _
                         "WHERE (tblInv.intType = 1) AND tblInv.bitOtherCmp = 0 AND"

                'should the user wants the report filtered so it only shows to order items then
                'the critical critereal statement will be added. Else if will show all items
                If OptionsForm.chkToOrder.Checked Then
                    pSQL = pSQL & " (((tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf) + tblInvExt.decOnOrder) < tblInvExt.decMinimumLevel) AND"
                Else
                    pSQL = pSQL & " ((tblInvExt.decOnHand + tblInvExt.decOnOrder + tblInvExt.decAlloc + tblInvExt.decManuf) <> 0) AND"
                End If

                pSQL = pSQL & " ( tblInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ','))) "

                Dim selItems = New List(Of String)
                For Each item As ListViewItem In dlg.lvwItems.SelectedItems
                    selItems.Add(item.Text)
                Next
                sqlCommand.Parameters.AddWithValue("@SQPartNumber", String.Join(",", selItems.ToArray()))

            End If

            ' There is no leading space here; this relies on every branch ending its filter with a
            ' space or a closing parenthesis.
            pSQL = pSQL & "AND (tblInvExt.strLocName = @SQLoc) "
            ' The location must match the combo text exactly.
            sqlCommand.Parameters.AddWithValue("@SQLoc", OptionsForm.cboLocation.Text)

            'check if the user has choosen only a active/inactive report and alter the SQL string if so
            If dlg.optActiveItems.Checked Then
                ' When neither option is checked, both active and inactive items are listed.
                pSQL = pSQL & " AND tblInv.bitInactive = 0 "
            ElseIf dlg.optInactiveItems.Checked Then
                pSQL = pSQL & " AND tblInv.bitInactive = 1 "
            End If

            dlg = Nothing

            'Determines the sort order and adds the respective string
            If Not PL_InvSortDescription Then
                ' The fragments before this end with a space or a closing parenthesis, so ORDER BY
                ' can follow them without a separator.
                pSQL = pSQL & "ORDER BY OrderbyCol,tblInv.strPartNumber"
            Else
                pSQL = pSQL & "ORDER BY OrderbyCol,tblInv.strDesc"
            End If

            sqlCommand.Parameters.AddWithValue("@SQJobOpen", PL_JobCloseType.eOpen)
            sqlCommand.Parameters.AddWithValue("@SQJobWIP", PL_JobCloseType.eWIP)

            'Assigns the SQL string variable to the command variable
            sqlCommand.CommandText = pSQL

            'Runs the SQL command variable
            Using sdr As SqlClient.SqlDataReader = sqlCommand.ExecuteReader

                'Assigns the dataset data to the report
                While sdr.Read
                    With ds.tblInvQty.Rows.Add
                        Dim decAlloc As Decimal = 0
                        Dim decOnOrder As Decimal = 0
                        Dim decWIPQty As Decimal = 0
                        Dim decReservedToFufil As Decimal = 0
                        ' Reader ordinals follow the SELECT list order, which all four queries
                        ' share: 4 decOnOrder, 5 decAlloc, 6 ToOrder, 7 OrderbyCol, 8
                        ' decManufacture, 9 decMinimumLevel, 10 decEconomicOrderQty, 11
                        ' decMinimumOrderQuantity, 12 decMaxLevel, 13 TransferOrder, 14
                        ' GoodsInTransit. Reordering any SELECT list shifts every value read
                        ' below.
                        decAlloc = sdr(5)
                        decOnOrder = sdr(4)
                        decWIPQty = sdr(13)
                        decReservedToFufil = sdr(14)

                        ' A negative column-13 value is added to allocated, so allocated goes
                        ' down. A positive one is taken off on order. Zero changes neither.
                        If decWIPQty < 0 Then
                            decAlloc = decAlloc + decWIPQty
                        End If

                        If decWIPQty > 0 Then
                            decOnOrder = decOnOrder - decWIPQty
                        End If

                        ' Column 14 is floored at zero before it is stored in item 15.
                        If decReservedToFufil < 0 Then
                            decReservedToFufil = 0
                        End If

                        .Item(0) = CStr(sdr(0))
                        .Item(1) = CStr(sdr(1))
                        .Item(2) = CStr(sdr(2))
                        .Item(3) = CStr(sdr(3))
                        .Item(4) = decOnOrder
                        .Item(5) = decAlloc
                        Dim ToOrder As Decimal = sdr(6)

                        ' Stock above the max level gives a negative ToOrder; clamping it here
                        ' keeps the rounded result at 0 instead of a negative order.
                        If ToOrder < 0 Then
                            ToOrder = 0
                        End If

                        Dim decWIPQtyToOrder As Decimal = sdr(12)

                        'calculate the round up based on reorder qty/mimmum qty and ordered qty var.
                        Dim decMinimumOrderQuantity As Decimal = sdr(10)

                        Dim decRoundToOrder As Decimal
                        ' A unit of zero would make Mod and the division throw, so it is treated
                        ' as 1. With unit 1, a fractional ToOrder such as 7.5 still rounds up to
                        ' 8.
                        If decMinimumOrderQuantity = 0 Then decMinimumOrderQuantity = 1
                        ' Rounds the suggested quantity up to a whole multiple of the rounding
                        ' unit. For example, ToOrder 17 with unit 5 gives 17 Mod 5 = 2, so the
                        ' result is 5 * (3 + 1) = 20. ToOrder 15 stays 15, and ToOrder 0 stays 0.
                        If (ToOrder Mod decMinimumOrderQuantity) > 0 Then
                            decRoundToOrder = decMinimumOrderQuantity * (Math.Truncate((ToOrder / decMinimumOrderQuantity)) + 1)
                        Else
                            decRoundToOrder = decMinimumOrderQuantity * Math.Truncate((ToOrder / decMinimumOrderQuantity))
                        End If

                        .Item(6) = decRoundToOrder
                        .Item(7) = CStr(sdr(7))
                        .Item(8) = CDec(sdr(8))
                        .Item(9) = CDec(sdr(12))
                        .Item(11) = CDec(sdr(10))
                        .Item(12) = CDec(sdr(11))
                        .Item(13) = CDec(sdr(9))
                        .Item(14) = decWIPQty
                        .Item(15) = decReservedToFufil

                    End With
                End While

                sdr.Close()

            End Using

            'If the dataset is empty then alert the user that there is no data
            If ds.Tables(0).Rows.Count = 0 Then
                ' This is raised into the Catch below, which shows the error and reopens the
                ' options form.
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The export copy is built from the same dataset before it is merged into the
            ' on-screen report.
            LoadReportToExport(ds)

            aReport.DsInvQtySum1.Merge(ds)

            'Puts info in footer such as date and time
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.ReportPara.Value = OptionsForm.cboLocation.Text
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            'Loads the report 
            Viewer1.LoadDocument(aReport)


        Catch ex As Exception
            Dim dialog As frmErrorDialog = mSystemVariables.ErrorDialog
            dialog.Show(ex, Me, False)
            ' Reopening the options form after an error closes this form if the user cancels and
            ' nothing is loaded.
            btnRedo.PerformClick()
            Exit Sub

        Finally
            'Trys to close the database connection
            Try
                ' Zero is ConnectionState.Closed. The connection is closed here whether or not
                ' this method opened it.
                If cn.State <> 0 Then
                    cn.Close()
                End If
            Catch
            End Try

        End Try

    End Sub

#End Region

#Region " Export events "

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click

        ' The email handlers pass True as the third argument and the export handlers pass False;
        ' nothing else differs between them.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click

        ' Excel output reads from the separate export report, which has wrapping off and the page
        ' header trimmed. PDF and Word output read from the viewer document.
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click

        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click

        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click

        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click

        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

#End Region

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CenterToScreen()

    End Sub

    ''' <summary>
    ''' Builds a second copy of the report for Excel export, with every TextBox and Label set to
    ''' no-wrap, and runs it at once.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)

        ' The page counter read by RemovePageHeader must restart for each run, or the header would
        ' be hidden from page one on.
        reportPageCount = 0
        'Initialise and get report ready for export in the background
        aReportExport = New arInvQtySumLoc
        aReportExport.DsInvQtySum1.Merge(dataSet)


        'Puts info in footer such as date and time
        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        aReportExport.ReportPara.Value = OptionsForm.cboLocation.Text
        aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

        Dim cell As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim label As New GrapeCity.ActiveReports.SectionReportModel.Label

        'Puts data in text box and set each control to not 'can grow'. Loop through textboxes
        For i As Integer = 0 To aReportExport.Sections.Count - 1
            For c = 0 To aReportExport.Sections(i).Controls.Count - 1
                ' Controls are matched by type name, so only plain TextBox and Label controls are
                ' changed.
                If aReportExport.Sections(i).Controls(c).GetType().Name = "TextBox" Then
                    cell = aReportExport.Sections(i).Controls(c)
                    cell.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If aReportExport.Sections(i).Controls(c).GetType().Name = "Label" Then
                    label = aReportExport.Sections(i).Controls(c)
                    label.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next


        ' The handler must be attached before Run so that it fires for every page.
        AddHandler aReportExport.PageStart, New EventHandler(AddressOf RemovePageHeader)
        aReportExport.Run()

    End Sub

    ''' <summary>
    ''' Shows Section2 only on the first page, and hides Section5 and ReportInfo1 on every page of
    ''' the export copy.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1

        If reportPageCount > 1 Then
            ' The sender is the export report, the only report this handler is attached to.
            TryCast(sender, arInvQtySumLoc).Sections("Section2").Visible = False
        End If

        TryCast(sender, arInvQtySumLoc).Sections("Section5").Visible = False
        TryCast(sender, arInvQtySumLoc).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

End Class
End Namespace
