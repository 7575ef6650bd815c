' Shows an inventory pricing report for the options chosen in a setup dialog, and exports or
' emails it. On load the viewer toolbars are tinted and RefreshForm runs. If no options have been
' accepted yet, RefreshForm clicks btnRedo to open the dialog, and a confirmed dialog calls
' RefreshForm again. RefreshForm builds and runs the SQL, fills a dataset with an added percentage
' column and passes it to two reports: one for the viewer and one for Excel output, which has word
' wrap set and some page sections hidden. The shared connection cn is opened for each refresh and
' closed again in its Finally block.
Imports DevExpress.Docs
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvPricing
  'Note: Determined form is setup for viewing by form name
  'Copy form name to OptrRight.getVisualOptions to enable viewing of form in the settings screen
  'ie sysRoles.vb class

  'reports form variables
  Dim OptionsForm As frmRptInvPricingSetup

  ''' <summary>
  ''' Report shown in Viewer1; a new instance is created on each refresh.
  ''' </summary>
  Dim aReport As arInvPricing

#Region " Form Events "
  ''' <summary>
  ''' Drops the report, disposes the stored dialog and the viewer, then forces a collection; any
  ''' error is ignored so closing always proceeds.
  ''' </summary>
  Private Sub frm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    Try
      If aReport IsNot Nothing Then aReport = Nothing
      If OptionsForm IsNot Nothing Then OptionsForm.Dispose()
      Viewer1.Dispose()
      GC.WaitForPendingFinalizers()
      GC.Collect()
    Catch
    End Try
  End Sub

  ''' <summary>
  ''' Restores and raises the main form without closing this one.
  ''' </summary>
  Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
    If MainForm.WindowState = FormWindowState.Minimized Then
      MainForm.WindowState = FormWindowState.Normal
    End If
    MainForm.BringToFront()
  End Sub

  ''' <summary>
  ''' The local OptionsForm shadows the field: a new dialog is built only while none is stored,
  ''' otherwise the stored one is shown again with its earlier choices.
  ''' </summary>
  Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
    Dim OptionsForm As frmRptInvPricingSetup
    If Me.OptionsForm Is Nothing Then
      OptionsForm = New frmRptInvPricingSetup
    Else
      OptionsForm = Me.OptionsForm
    End If

    ' The field is set only after OK, so a first dialog that is cancelled never becomes the stored
    ' one.
    If OptionsForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
      'remove previous report
      Try

        If aReport IsNot Nothing Then aReport = Nothing

        GC.WaitForPendingFinalizers()
        GC.Collect()
      Catch
      End Try
      Me.OptionsForm = OptionsForm
      RefreshForm()
    Else
      ' A cancelled dialog that was never stored is disposed here.
      If OptionsForm IsNot Me.OptionsForm Then OptionsForm.Dispose()
      ' Closes the form when no options were ever accepted or nothing is displayed, e.g.
      ' cancelling the very first dialog.
      If Me.OptionsForm Is Nothing = True Or Me.Viewer1.Document.Pages.Count = 0 Then
        Me.Close()
      End If
    End If

  End Sub

  ''' <summary>
  ''' Tinting errors are ignored so the report still loads.
  ''' </summary>
  Private Sub frmRptInvPricing_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    Try
      Dim tempControl As Control
      For Each tempControl In Viewer1.Controls
        If TypeOf tempControl Is ToolStrip Then
          tempControl.BackColor = Color.FromArgb(207, 219, 224)
        End If
      Next
    Catch
    End Try
    RefreshForm()
  End Sub

  ''' <summary>
  ''' Builds the report from the stored options. Without them it opens the dialog and returns, since
  ''' a confirmed dialog calls this method again. Any failure, including an empty result, shows the
  ''' error and reopens the dialog.
  ''' </summary>
  Public Sub RefreshForm()
    'check form has option form
    If OptionsForm Is Nothing Then
      btnRedo.PerformClick()
      Return
    End If

    Try
      'Open connection
      If cn.State <> ConnectionState.Open Then cn.Open()
      aReport = New arInvPricing
      'Create data source connection
      Dim ds As New dsInvPricing
      Dim sqlCmd As New SqlClient.SqlCommand
      sqlCmd.CommandTimeout = PL_ReportTimeout
      sqlCmd.Connection = cn
      Dim sql As String = String.Empty
      'add code here to change instance of controls
      With OptionsForm
        ' Category mode filters on categories and puts tblInv.strCategory into OrderbyCol so rows
        ' group by category. The other three modes build the same SQL filtered on part numbers,
        ' with an empty OrderbyCol so only the sort columns apply.
        If .optCategory.Checked = True Then
          sql += "SELECT tblInv.strPartNumber " _
                 & ",tblInv.strDesc" _
                 & ",(tblInvPrice.strPricelist" _
                 & " + ' (' + convert(nvarchar,tblPriceListsByDate.dteStartDate, 110)" _
                 & " + ' - ' + convert(nvarchar,tblPriceListsByDate.dteFinishDate, 110) + ')') As strPricelist" _
                 & ",tblInvPrice.decSelling" _
                 & ",tblInv.strSellUnit" _
                 & ",tblInv.decLastPPUnit / tblInv.decBuyToStock" _
                 & ",tblInv.strSellStockUnit" _
                 & ",tblInvPrice.decSelling / tblInv.decSellFromStock" _
                 & ",tblInv.strCategory AS OrderbyCol" _
                 & " FROM tblInv INNER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber" _
                 & " INNER JOIN tblPriceListsByDate ON tblPriceListsByDate.uidPriceBasedID = tblInvPrice.uidPriceBasedID AND tblPriceListsByDate.strPricelist = tblInvPrice.strPricelist "

          '**Update the criteria here***************
          sql += "WHERE (tblInv.strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQCategory, ','))) AND tblPriceListsByDate.strPricelist = @SQPriceList AND tblPriceListsByDate.uidPriceBasedID = @uidPriceBasedID "

          ' The selected list texts are joined with commas, e.g. "A1,B2", and fnSplitStringAsTable
          ' splits them again in the query. An item whose text holds a comma is split into two
          ' values.
          With sqlCmd
            Dim lstItems As New List(Of String)
            For Each item As ListViewItem In OptionsForm.lvwItems.SelectedItems
              lstItems.Add(item.Text)
            Next
            'category list
            .Parameters.AddWithValue("@SQCategory", String.Join(",", lstItems.ToArray))
            'pricelist name
            .Parameters.AddWithValue("@SQPriceList", OptionsForm.cboPricelist.Text)
            'pricelistbydate uidid
            .Parameters.AddWithValue("@uidPriceBasedID", Convert.ToString(CType(OptionsForm.cboPricelistByDate.SelectedItem, PriceListByDate).uidPriceBasedID))
          End With
        ElseIf .optItems.Checked = True Then
          sql += "SELECT tblInv.strPartNumber " _
                 & ",tblInv.strDesc" _
                 & ",(tblInvPrice.strPricelist" _
                 & " + ' (' + convert(nvarchar,tblPriceListsByDate.dteStartDate, 110)" _
                 & " + ' - ' + convert(nvarchar,tblPriceListsByDate.dteFinishDate, 110) + ')') As strPricelist" _
                 & ",tblInvPrice.decSelling" _
                 & ",tblInv.strSellUnit" _
                 & ",tblInv.decLastPPUnit / tblInv.decBuyToStock" _
                 & ",tblInv.strSellStockUnit" _
                 & ",tblInvPrice.decSelling / tblInv.decSellFromStock" _
                 & ",'' AS OrderbyCol" _
                 & " FROM tblInv INNER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber" _
                 & " INNER JOIN tblPriceListsByDate ON tblPriceListsByDate.uidPriceBasedID = tblInvPrice.uidPriceBasedID AND tblPriceListsByDate.strPricelist = tblInvPrice.strPricelist "

          '**Update the criteria here***************
          sql += "WHERE (tblInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ','))) AND tblPriceListsByDate.strPricelist = @SQPriceList AND tblPriceListsByDate.uidPriceBasedID = @uidPriceBasedID "

          With sqlCmd
            Dim lstItems As New List(Of String)
            For Each item As ListViewItem In OptionsForm.lvwItems.SelectedItems
              lstItems.Add(item.Text)
            Next
            'part number list
            .Parameters.AddWithValue("@SQPartNumber", String.Join(",", lstItems.ToArray))
            'pricelist name
            .Parameters.AddWithValue("@SQPriceList", OptionsForm.cboPricelist.Text)
            'pricelistbydate uidid
            .Parameters.AddWithValue("@uidPriceBasedID", Convert.ToString(CType(OptionsForm.cboPricelistByDate.SelectedItem, PriceListByDate).uidPriceBasedID))
          End With
        ElseIf .optService.Checked = True Then
          sql += "SELECT tblInv.strPartNumber " _
                       & ",tblInv.strDesc" _
                       & ",(tblInvPrice.strPricelist" _
                       & " + ' (' + convert(nvarchar,tblPriceListsByDate.dteStartDate, 110)" _
                       & " + ' - ' + convert(nvarchar,tblPriceListsByDate.dteFinishDate, 110) + ')') As strPricelist" _
                       & ",tblInvPrice.decSelling" _
                       & ",tblInv.strSellUnit" _
                       & ",tblInv.decLastPPUnit / tblInv.decBuyToStock" _
                       & ",tblInv.strSellStockUnit" _
                       & ",tblInvPrice.decSelling / tblInv.decSellFromStock" _
                       & ",'' AS OrderbyCol" _
                       & " FROM tblInv INNER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber" _
                       & " INNER JOIN tblPriceListsByDate ON tblPriceListsByDate.uidPriceBasedID = tblInvPrice.uidPriceBasedID AND tblPriceListsByDate.strPricelist = tblInvPrice.strPricelist "

          '**Update the criteria here***************
          sql += "WHERE (tblInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ','))) AND tblPriceListsByDate.strPricelist = @SQPriceList AND tblPriceListsByDate.uidPriceBasedID = @uidPriceBasedID "

          With sqlCmd
            Dim lstItems As New List(Of String)
            For Each item As ListViewItem In OptionsForm.lvwItems.SelectedItems
              lstItems.Add(item.Text)
            Next
            'part number list
            .Parameters.AddWithValue("@SQPartNumber", String.Join(",", lstItems.ToArray))
            'pricelist name
            .Parameters.AddWithValue("@SQPriceList", OptionsForm.cboPricelist.Text)
            'pricelistbydate uidid
            .Parameters.AddWithValue("@uidPriceBasedID", Convert.ToString(CType(OptionsForm.cboPricelistByDate.SelectedItem, PriceListByDate).uidPriceBasedID))
          End With
        ElseIf .optAll.Checked = True Then
          sql += "SELECT tblInv.strPartNumber " _
                                & ",tblInv.strDesc" _
                                & ",(tblInvPrice.strPricelist" _
                                & " + ' (' + convert(nvarchar,tblPriceListsByDate.dteStartDate, 110)" _
                                & " + ' - ' + convert(nvarchar,tblPriceListsByDate.dteFinishDate, 110) + ')') As strPricelist" _
                                & ",tblInvPrice.decSelling" _
                                & ",tblInv.strSellUnit" _
                                & ",tblInv.decLastPPUnit / tblInv.decBuyToStock" _
                                & ",tblInv.strSellStockUnit" _
                                & ",tblInvPrice.decSelling / tblInv.decSellFromStock" _
                                & ",'' AS OrderbyCol" _
                                & " FROM tblInv INNER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber" _
                                & " INNER JOIN tblPriceListsByDate ON tblPriceListsByDate.uidPriceBasedID = tblInvPrice.uidPriceBasedID AND tblPriceListsByDate.strPricelist = tblInvPrice.strPricelist "

          '**Update the criteria here***************
          sql += "WHERE (tblInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ','))) AND tblPriceListsByDate.strPricelist = @SQPriceList AND tblPriceListsByDate.uidPriceBasedID = @uidPriceBasedID "

          With sqlCmd
            Dim lstItems As New List(Of String)
            For Each item As ListViewItem In OptionsForm.lvwItems.SelectedItems
              lstItems.Add(item.Text)
            Next
            'part number list
            .Parameters.AddWithValue("@SQPartNumber", String.Join(",", lstItems.ToArray))
            'pricelist name
            .Parameters.AddWithValue("@SQPriceList", OptionsForm.cboPricelist.Text)
            'pricelistbydate uidid
            .Parameters.AddWithValue("@uidPriceBasedID", Convert.ToString(CType(OptionsForm.cboPricelistByDate.SelectedItem, PriceListByDate).uidPriceBasedID))
          End With
        End If

        ' With neither option checked, no bitInactive filter is added, so both active and inactive
        ' items are listed.
        If .optActiveItems.Checked = True Then
          sql += " AND tblInv.bitInactive = 0 "
        ElseIf .optInactiveItems.Checked = True Then
          sql += " AND tblInv.bitInactive = 1 "
        End If


      End With

      ' OrderbyCol always sorts first, so in category mode rows group by category before the
      ' PL_InvSortDescription choice orders by part number or by description.
      If PL_InvSortDescription = False Then
        sql += "ORDER BY OrderbyCol,tblInv.strPartNumber"
      Else
        sql += "ORDER BY OrderbyCol,tblInv.strDesc, tblInv.strPartNumber"
      End If

      ' Reader columns are 0 part, 1 description, 2 price list label, 3 selling price, 4 sell
      ' unit, 5 last cost per stock unit, 6 stock unit, 7 selling price per stock unit, 8
      ' OrderbyCol.
      sqlCmd.CommandText = sql
      Using sdr As SqlClient.SqlDataReader = sqlCmd.ExecuteReader
        While sdr.Read
          'read data into dataset
          Dim objScenario As DataRow = ds.tblInvPricelist.Rows.Add()

          ' A NULL text in the first three columns, such as an item without a description, is read
          ' as blank. CStr and CDec throw on other NULL columns, and the Catch shows the error.
          For i As Integer = 0 To 2
            objScenario.Item(i) = Convert.ToString(sdr.Item(i))
          Next

          ' From column 6 on, dataset columns sit one place later than reader columns, because
          ' dataset column 6 holds the computed difference.
          objScenario.Item(3) = CDec(sdr.Item(3))
          objScenario.Item(4) = CStr(sdr.Item(4))
          objScenario.Item(5) = CDec(sdr.Item(5))

          ' Base is the selling price (column 3) and Rebate is the cost per stock unit (column 5).
          Dim Base As Decimal = CDec(sdr.Item(3))
          Dim Rebate As Decimal = CDec(sdr.Item(5))

          Dim dif As Decimal = 0
          'percentage difference rounded to 1 dp, zero if no base price

          If Base = 0 Then
            dif = 0
          Else
            ' Example: selling 30 and cost 20 give (1 - 0.6667) * 100 = 33.333, rounded to 33.3.
            ' Math.Round on a Decimal rounds halves to even, so 12.25 becomes 12.2.
            dif = (1 - (Rebate / Base)) * 100
            dif = Math.Round(dif, 1)
          End If

          objScenario.Item(6) = dif
          objScenario.Item(7) = CStr(sdr.Item(6))
          objScenario.Item(8) = CDec((sdr.Item(7)))
          objScenario.Item(9) = CStr(sdr.Item(8))
        End While
        sdr.Close()
      End Using
      'load no data found error if no rows
      If ds.Tables(0).Rows.Count = 0 Then
        ' An empty result is raised as an exception, so it takes the same path as a failure: error
        ' dialog, then the options dialog again.
        Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
      End If

      'load report to be exported
      LoadReportToExport(ds)

      ' The export report is filled first by LoadReportToExport; the viewer report gets its own
      ' merge of the same dataset.
      aReport.DsInvPricing1.Merge(ds)
      'remove when template is updated
      aReport.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
      aReport.ReportFooter.Value = PL_ReportFooter
      Viewer1.LoadDocument(aReport)

    Catch ex As Exception
      ' Reopening the dialog lets the user change the options; if it is cancelled while the viewer
      ' has no pages, the form closes.
      ErrorDialog.Show(ex, Me, False)
      btnRedo.PerformClick()
    Finally
      Try
        ' Runs on success and on failure so the shared connection is not left open; errors while
        ' closing are ignored.
        If cn.State <> ConnectionState.Closed Then cn.Close()
      Catch
      End Try
    End Try

  End Sub


  ''' <summary>
  ''' The email handlers differ from the export handlers only in passing True instead of False as
  ''' the third argument.
  ''' </summary>
  Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
    clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
  End Sub

  ''' <summary>
  ''' Excel output uses aReportExport, the wrapped copy with trimmed headers, not the viewer
  ''' document; PDF and Word use what the viewer shows.
  ''' </summary>
  Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
    clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
  End Sub

  Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
    clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
  End Sub

  Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
    clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
  End Sub

  Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
    clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
  End Sub

  Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
    clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
  End Sub
#End Region

#Region " Report Specific "
  'load report for exports
  Dim reportPageCount As Integer = 0
  ''' <summary>
  ''' Rebuilt by LoadReportToExport on each refresh; the Excel handlers read its Document.
  ''' </summary>
  Public aReportExport As arInvPricing
#End Region

  ''' <summary>
  ''' The window is centred only after InitializeComponent has set its size.
  ''' </summary>
  Public Sub New()

    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    CenterToScreen()
  End Sub

  ''' <summary>
  ''' Builds a second report from the same data for Excel. reportPageCount is reset first because
  ''' RemovePageHeader uses it to find the first page.
  ''' </summary>
  Public Sub LoadReportToExport(dataSet As DataSet)
    reportPageCount = 0
    aReportExport = New arInvPricing
    aReportExport.DsInvPricing1.Merge(dataSet)

    'remove when template is updated
    aReportExport.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
    aReportExport.ReportFooter.Value = PL_ReportFooter

    'set wrap and alignment of report export
    Dim new_text_box As New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Dim new_label As New GrapeCity.ActiveReports.SectionReportModel.Label()
    ' Every control in every section is checked. The match is on the exact type name, so only
    ' controls whose runtime type is named TextBox or Label get word wrap.
    For i As Integer = 0 To aReportExport.Sections.Count - 1
      For c As Integer = 0 To aReportExport.Sections(i).Controls.Count - 1
        If aReportExport.Sections(i).Controls(c).GetType().Name = "TextBox" Then
          DirectCast(aReportExport.Sections(i).Controls(c), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
        End If
        If aReportExport.Sections(i).Controls(c).GetType().Name = "Label" Then
          DirectCast(aReportExport.Sections(i).Controls(c), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
        End If
      Next
    Next


    ' The handler is attached before Run so it is in place when pages start.
    AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
    aReportExport.Run()
  End Sub

  ''' <summary>
  ''' Counts pages as the export report runs. Section2 stays on the first page only; once hidden it
  ''' is never shown again, so it is missing from every later page. Section5 and the ReportInfo1
  ''' control in Section2 are hidden on every page.
  ''' </summary>
  Public Sub RemovePageHeader(sender As Object, e As EventArgs)
    'updates tag to page and current page on each page
    reportPageCount += 1
    If reportPageCount > 1 Then
      TryCast(sender, arInvPricing).Sections("Section2").Visible = False
    End If
    TryCast(sender, arInvPricing).Sections("Section5").Visible = False

    TryCast(sender, arInvPricing).Sections("Section2").Controls("ReportInfo1").Visible = False
  End Sub

End Class
End Namespace
