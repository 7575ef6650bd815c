' Exports, emails and prints Crystal Reports documents for this form, working against the shared
' connection in mSystemVariables.cn. The menu handlers pass the viewer on the selected tab to
' clExportReports, either as an email attachment with the customer password setting or as a plain
' export. The overdue-invoice routines first call GetCustomerDescription to load the customer's
' VAT number and invoice form name into form-level fields. They then look up the report file for
' that form name and, for each invoice number, fill a fresh report from uFillDataInvoice plus
' company parameters. PrintOverdueInvoices sends each report to a printer, while
' EmailOverdueInvoices writes each one to a PDF file and returns the file paths.
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmRptCustStatements
    Inherits System.Windows.Forms.Form


#Region "Code for Export/Email; DO NOT DELETE"
    ''' <summary>
    ''' Emails the selected tab's report as a PDF. All three email handlers pass True, the tab
    ''' caption and the customer attachment password setting with EnumPasswordType.Customer, and
    ''' differ only in the clExportReports method they call.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_PDF.Click
        Dim strSubject As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        ' Only CrystalReportViewer controls on the currently selected tab are acted on. A tab with
        ' no viewer does nothing, and a tab with several viewers exports each one in turn.
        For Each objCrystalViewer As Control In tcCrystal.TabPages(tcCrystal.SelectedIndex).Controls
            If TypeOf (objCrystalViewer) Is CrystalDecisions.Windows.Forms.CrystalReportViewer Then
                ' The subject is built as "company name - form caption", for example "Acme -
                ' Customer Statements" when the form caption is "Customer Statements".
                clExportReports.ExportToPDF(strSubject, CType(objCrystalViewer, CrystalDecisions.Windows.Forms.CrystalReportViewer).ReportSource, True,
                            Nothing, "", tcCrystal.TabPages(tcCrystal.SelectedIndex).Text,
                            mSystemVariables.PL_IsCustAttchEmailPassword, clExportReports.EnumPasswordType.Customer)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same flow as tsmEmail_PDF_Click, but hands the viewer's report source to ExportToExcel.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Excel.Click
        Dim strSubject As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        For Each objCrystalViewer As Control In tcCrystal.TabPages(tcCrystal.SelectedIndex).Controls
            If TypeOf (objCrystalViewer) Is CrystalDecisions.Windows.Forms.CrystalReportViewer Then
                clExportReports.ExportToExcel(strSubject, CType(objCrystalViewer, CrystalDecisions.Windows.Forms.CrystalReportViewer).ReportSource, True,
                              Nothing, "", tcCrystal.TabPages(tcCrystal.SelectedIndex).Text,
                              mSystemVariables.PL_IsCustAttchEmailPassword, clExportReports.EnumPasswordType.Customer)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same flow as tsmEmail_PDF_Click, but hands the viewer's report source to ExportToWord.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Word.Click
        Dim strSubject As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        For Each objCrystalViewer As Control In tcCrystal.TabPages(tcCrystal.SelectedIndex).Controls
            If TypeOf (objCrystalViewer) Is CrystalDecisions.Windows.Forms.CrystalReportViewer Then
                clExportReports.ExportToWord(strSubject, CType(objCrystalViewer, CrystalDecisions.Windows.Forms.CrystalReportViewer).ReportSource, True,
                             Nothing, "", tcCrystal.TabPages(tcCrystal.SelectedIndex).Text,
                             mSystemVariables.PL_IsCustAttchEmailPassword, clExportReports.EnumPasswordType.Customer)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Plain exports differ from the email handlers only in their arguments: False in place of
    ''' True, empty strings for the tab caption, no password and EnumPasswordType.None.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_PDF.Click
        Dim strSubject As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        For Each objCrystalViewer As Control In tcCrystal.TabPages(tcCrystal.SelectedIndex).Controls
            If TypeOf (objCrystalViewer) Is CrystalDecisions.Windows.Forms.CrystalReportViewer Then
                clExportReports.ExportToPDF(strSubject, CType(objCrystalViewer, CrystalDecisions.Windows.Forms.CrystalReportViewer).ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
            End If
        Next
    End Sub

    Private Sub tsmExport_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Excel.Click
        Dim strSubject As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        For Each objCrystalViewer As Control In tcCrystal.TabPages(tcCrystal.SelectedIndex).Controls
            If TypeOf (objCrystalViewer) Is CrystalDecisions.Windows.Forms.CrystalReportViewer Then
                clExportReports.ExportToExcel(strSubject, CType(objCrystalViewer, CrystalDecisions.Windows.Forms.CrystalReportViewer).ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
            End If
        Next
    End Sub

    Private Sub tsmExport_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Word.Click
        Dim strSubject As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        For Each objCrystalViewer As Control In tcCrystal.TabPages(tcCrystal.SelectedIndex).Controls
            If TypeOf (objCrystalViewer) Is CrystalDecisions.Windows.Forms.CrystalReportViewer Then
                clExportReports.ExportToWord(strSubject, CType(objCrystalViewer, CrystalDecisions.Windows.Forms.CrystalReportViewer).ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
            End If
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Loads the named customer's currency, email, VAT number and invoice form name into form-level
    ''' fields that the overdue-invoice routines read afterwards. If no customer matches, the fields
    ''' keep whatever values they held before. If several rows share the name, the values from the
    ''' last row read are kept.
    ''' </summary>
    Private Sub GetCustomerDescription(strCustName As String)
        Try
            ' The connection is opened only if it is not already open, and the Finally block
            ' closes it again. Callers therefore have to reopen it after this call.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim cm As New SqlCommand
            cm.Connection = mSystemVariables.cn
            Dim strSQl As String = "SELECT strCurrency, strEmailInv, strVAT, strINVFormDocName FROM tblCustomers WHERE strCustName = @SQstrName"
            cm.CommandText = strSQl
            cm.Parameters.AddWithValue("@SQstrName", strCustName)

            Using drMain As SqlDataReader = cm.ExecuteReader
                Do While drMain.Read
                    strCurrency = Convert.ToString(drMain(0))
                    strEmail = Convert.ToString(drMain(1))
                    strVATNo = Convert.ToString(drMain(2))
                    strINVFormDocName = Convert.ToString(drMain(3))
                Loop
                drMain.Close()
            End Using

        Catch ex As Exception
            ' Errors are shown but not rethrown, so the caller carries on with the field values as
            ' they stand.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Any error raised while closing is swallowed, so that it cannot hide the original
                ' failure or escape the Finally block.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Prints one copy of each invoice in invoiceList, in list order, using the customer's invoice
    ''' form. Any exception ends the loop. For example, if the second of three invoices has no data,
    ''' the first is printed, the error is shown and the third is never printed.
    ''' </summary>
    Private Sub PrintOverdueInvoices(invoiceList As List(Of String), strCustName As String)
        Try
            GetCustomerDescription(strCustName)
            ' GetCustomerDescription closed the shared connection in its Finally block, so the
            ' connection is reopened here before the form lookup.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim clsForms As New clFormsSets
            Dim strFormName As String = String.Empty

            'Open Form Document from DB
            Dim cm As New SqlCommand("SELECT strForm FROM tblFormsDocs WHERE strName = @FormName AND intType = 5 AND (strMachine = @MachineName OR ISNULL(strMachine,'') = '') ORDER BY bitGlobal", mSystemVariables.cn)
            ' The lookup matches the customer's form name with intType 5, taking rows for this
            ' machine or rows with no machine set. ORDER BY bitGlobal puts rows with bitGlobal 0
            ' ahead of 1, and only the first row read is used.
            cm.Parameters.AddWithValue("@FormName", strINVFormDocName)
            cm.Parameters.AddWithValue("@MachineName", Environment.MachineName)

            Using dr As SqlDataReader = cm.ExecuteReader
                If dr.HasRows Then
                    dr.Read()
                    strFormName = Convert.ToString(dr(0))
                Else
                    ' When no form document matches, the report file falls back to the INV value
                    ' of clFormsSets.
                    strFormName = clsForms.INV
                End If
                dr.Close()
            End Using

            ' Each invoice gets its own ReportDocument, so data and parameter values never carry
            ' over from one invoice to the next.
            For Each strINVno As String In invoiceList
                Dim ReportDoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                Try
                ' OpenReportByTempCopy makes Crystal work from a temporary copy of the report file
                ' rather than the file itself.
                ReportDoc.Load(strFormName, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)

                Dim dsInv As dsInvoice = uFillDataInvoice(mSysVariables.PL_LogoARInvoices, strINVno, strCustName)
                ' An invoice whose dataset comes back with no rows in its first table raises
                ' NoDataFoundException. This stops the run before anything is printed for that
                ' invoice.
                If dsInv.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                Else
                    ReportDoc.SetDataSource(dsInv)
                End If

                ''Fill in info
                Dim cmCompany As New SqlCommand("SELECT * FROM tblCompany", mSystemVariables.cn)
                ' A new company query runs for every invoice, and only its first row is read.
                Using drComp As SqlDataReader = cmCompany.ExecuteReader
                    ' An empty tblCompany ends the run with NoDataFoundException.
                    If Not drComp.HasRows Then Throw New NoDataFoundException("Company Info is Missing.")

                    drComp.Read()

                    Dim pCoName As New CrystalDecisions.Shared.ParameterValues
                    ' Values are read by column position from SELECT *, so the parameter mapping
                    ' depends on the column order of tblCompany. CStr throws on a NULL column,
                    ' which ends the run like any other error.
                    pCoName.AddValue(CStr(drComp(0)))
                    ReportDoc.ParameterFields("CoName").CurrentValues = pCoName

                    Dim pCoAddress1 As New CrystalDecisions.Shared.ParameterValues
                    pCoAddress1.AddValue(CStr(drComp(1)))
                    ReportDoc.ParameterFields("CoAddress1").CurrentValues = pCoAddress1
                    Dim pCoAddress2 As New CrystalDecisions.Shared.ParameterValues
                    pCoAddress2.AddValue(CStr(drComp(2)))
                    ReportDoc.ParameterFields("CoAddress2").CurrentValues = pCoAddress2
                    Dim pCoCity As New CrystalDecisions.Shared.ParameterValues
                    pCoCity.AddValue(CStr(drComp(3)))
                    ReportDoc.ParameterFields("CoCity").CurrentValues = pCoCity
                    Dim pCoProvince As New CrystalDecisions.Shared.ParameterValues
                    pCoProvince.AddValue(CStr(drComp(4)))
                    ReportDoc.ParameterFields("CoProvince").CurrentValues = pCoProvince
                    Dim pCoPostal As New CrystalDecisions.Shared.ParameterValues
                    pCoPostal.AddValue(CStr(drComp(5)))
                    ReportDoc.ParameterFields("CoPostal").CurrentValues = pCoPostal

                    ' Column 6 is skipped; the phone, fax, email, CoCK and VAT parameters take
                    ' columns 7 to 12.
                    Dim pCoPhone1 As New CrystalDecisions.Shared.ParameterValues
                    pCoPhone1.AddValue(CStr(drComp(7)))
                    ReportDoc.ParameterFields("CoPhone1").CurrentValues = pCoPhone1
                    Dim pCoPhone2 As New CrystalDecisions.Shared.ParameterValues
                    pCoPhone2.AddValue(CStr(drComp(8)))
                    ReportDoc.ParameterFields("CoPhone2").CurrentValues = pCoPhone2
                    Dim pCoFax As New CrystalDecisions.Shared.ParameterValues
                    pCoFax.AddValue(CStr(drComp(9)))
                    ReportDoc.ParameterFields("CoFax").CurrentValues = pCoFax
                    Dim pCoEmail As New CrystalDecisions.Shared.ParameterValues
                    pCoEmail.AddValue(CStr(drComp(10)))
                    ReportDoc.ParameterFields("CoEmail").CurrentValues = pCoEmail
                    Dim pCoCK As New CrystalDecisions.Shared.ParameterValues
                    pCoCK.AddValue(CStr(drComp(11)))
                    ReportDoc.ParameterFields("CoCK").CurrentValues = pCoCK
                    Dim pCoVAT As New CrystalDecisions.Shared.ParameterValues
                    pCoVAT.AddValue(CStr(drComp(12)))
                    ReportDoc.ParameterFields("CoVAT").CurrentValues = pCoVAT

                    ' CustVAT comes from the form-level field set by GetCustomerDescription, not
                    ' from the company row.
                    Dim pCustVAT As New CrystalDecisions.Shared.ParameterValues
                    pCustVAT.AddValue(strVATNo)
                    ReportDoc.ParameterFields("CustVAT").CurrentValues = pCustVAT
                    drComp.Close()
                End Using

                ' The printer is changed only when clFormsSets supplies a non-empty name;
                ' otherwise the report's own printer setting is kept.
                If Len(clsForms.PrinterST) > 0 Then
                    Try
                        ReportDoc.PrintOptions.PrinterName = clsForms.PrinterST
                    Catch ex As Exception
                        ' Any failure when assigning the printer name is reported as
                        ' InvalidPrinterException carrying that name.
                        Throw New InvalidPrinterException(clsForms.PrinterST)
                    End Try
                End If

                ' The call prints one copy, collated, with start and end page 0, which tells
                ' Crystal to print every page.
                ReportDoc.PrintToPrinter(1, True, 0, 0)
                Finally
                    ' Runs whether or not the invoice succeeded, so each ReportDocument and its
                    ' temporary copy are released before the exception reaches the outer handler.
                    ReportDoc.Close()
                    ReportDoc.Dispose()
                End Try
            Next
        Catch ex As Exception
            ' The error is shown once, and the invoices after the failing one are skipped.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one PDF per invoice and returns their file paths in the order of invoiceList. Form
    ''' selection, data checks and company parameters follow the same steps as PrintOverdueInvoices.
    ''' </summary>
    Private Function EmailOverdueInvoices(invoiceList As List(Of String), strCustName As String) As List(Of String)
        Try
            GetCustomerDescription(strCustName)
            ' The connection is reopened because GetCustomerDescription closes it on the way out.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim clsForms As New clFormsSets
            Dim strFormName As String = String.Empty

            'Open Form Document from DB
            Dim cm As New SqlCommand("SELECT strForm FROM tblFormsDocs WHERE strName = @FormName AND intType = 5 AND (strMachine = @MachineName OR ISNULL(strMachine,'') = '') ORDER BY bitGlobal", mSystemVariables.cn)
            cm.Parameters.AddWithValue("@FormName", strINVFormDocName)
            cm.Parameters.AddWithValue("@MachineName", Environment.MachineName)

            Using dr As SqlDataReader = cm.ExecuteReader
                If dr.HasRows Then
                    dr.Read()
                    strFormName = Convert.ToString(dr(0))
                Else
                    strFormName = clsForms.INV
                End If
                dr.Close()
            End Using

            ' Paths are added only after an export succeeds. The list is returned only if every
            ' invoice succeeds.
            Dim attachmentPaths As New List(Of String)

            ' Each PDF is written to the user's Internet cache folder and named after the invoice
            ' number. For example, invoice "INV1001" becomes "...\INV1001.pdf", and a later export
            ' of the same number overwrites it. When PL_IsCustAttchEmailPassword is set, the file
            ' is encrypted with the customer password type keyed on the customer name.
            For Each strINVNo As String In invoiceList
                Dim ReportDoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                Try
                ReportDoc.Load(strFormName, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)

                ' A blank invoice raises NoDataFoundException, as in the print routine, which ends
                ' the whole batch.
                Dim dsInv As dsInvoice = uFillDataInvoice(mSysVariables.PL_LogoARInvoices, strINVNo, strCustName)
                If dsInv.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                Else
                    ReportDoc.SetDataSource(dsInv)
                End If

                ''Fill in info
                Dim cmCompany As New SqlCommand("SELECT * FROM tblCompany", mSystemVariables.cn)
                Using drComp As SqlDataReader = cmCompany.ExecuteReader
                    If Not drComp.HasRows Then Throw New NoDataFoundException("Company Info is Missing.")

                    drComp.Read()

                    Dim pCoName As New CrystalDecisions.Shared.ParameterValues
                    pCoName.AddValue(CStr(drComp(0)))
                    ReportDoc.ParameterFields("CoName").CurrentValues = pCoName

                    Dim pCoAddress1 As New CrystalDecisions.Shared.ParameterValues
                    pCoAddress1.AddValue(CStr(drComp(1)))
                    ReportDoc.ParameterFields("CoAddress1").CurrentValues = pCoAddress1
                    Dim pCoAddress2 As New CrystalDecisions.Shared.ParameterValues
                    pCoAddress2.AddValue(CStr(drComp(2)))
                    ReportDoc.ParameterFields("CoAddress2").CurrentValues = pCoAddress2
                    Dim pCoCity As New CrystalDecisions.Shared.ParameterValues
                    pCoCity.AddValue(CStr(drComp(3)))
                    ReportDoc.ParameterFields("CoCity").CurrentValues = pCoCity
                    Dim pCoProvince As New CrystalDecisions.Shared.ParameterValues
                    pCoProvince.AddValue(CStr(drComp(4)))
                    ReportDoc.ParameterFields("CoProvince").CurrentValues = pCoProvince
                    Dim pCoPostal As New CrystalDecisions.Shared.ParameterValues
                    pCoPostal.AddValue(CStr(drComp(5)))
                    ReportDoc.ParameterFields("CoPostal").CurrentValues = pCoPostal

                    Dim pCoPhone1 As New CrystalDecisions.Shared.ParameterValues
                    pCoPhone1.AddValue(CStr(drComp(7)))
                    ReportDoc.ParameterFields("CoPhone1").CurrentValues = pCoPhone1
                    Dim pCoPhone2 As New CrystalDecisions.Shared.ParameterValues
                    pCoPhone2.AddValue(CStr(drComp(8)))
                    ReportDoc.ParameterFields("CoPhone2").CurrentValues = pCoPhone2
                    Dim pCoFax As New CrystalDecisions.Shared.ParameterValues
                    pCoFax.AddValue(CStr(drComp(9)))
                    ReportDoc.ParameterFields("CoFax").CurrentValues = pCoFax
                    Dim pCoEmail As New CrystalDecisions.Shared.ParameterValues
                    pCoEmail.AddValue(CStr(drComp(10)))
                    ReportDoc.ParameterFields("CoEmail").CurrentValues = pCoEmail
                    Dim pCoCK As New CrystalDecisions.Shared.ParameterValues
                    pCoCK.AddValue(CStr(drComp(11)))
                    ReportDoc.ParameterFields("CoCK").CurrentValues = pCoCK
                    Dim pCoVAT As New CrystalDecisions.Shared.ParameterValues
                    pCoVAT.AddValue(CStr(drComp(12)))
                    ReportDoc.ParameterFields("CoVAT").CurrentValues = pCoVAT

                    Dim pCustVAT As New CrystalDecisions.Shared.ParameterValues
                    pCustVAT.AddValue(strVATNo)
                    ReportDoc.ParameterFields("CustVAT").CurrentValues = pCustVAT
                    drComp.Close()
                End Using

                'Get a reportpath
                Dim strReportPath As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & strINVNo & ".pdf"

                'Export report
                ReportDoc.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, strReportPath)
                'Encrypt if set
                If mSystemVariables.PL_IsCustAttchEmailPassword Then clExportReports.EncryptPDF(strReportPath, strCustName, clExportReports.EnumPasswordType.Customer)
                'Add to paths
                attachmentPaths.Add(strReportPath)

                Finally
                ' Releases the report even when export or encryption fails. Files already written
                ' for earlier invoices stay on disk.
                ReportDoc.Close()
                ReportDoc.Dispose()
                End Try
            Next

            ' If any step throws, control goes to the Catch block, which shows the error and
            ' returns no value. The function then returns Nothing instead of a partial list.
            Return attachmentPaths

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Function


End Class
End Namespace
