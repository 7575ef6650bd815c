' Builds a contract expiry report for a date range picked in two date controls, with this WPF
' control hosted inside a Windows Forms form. OK_Button_Click checks the range and calls LoadQuery
' to fill myDataSet from SQL Server. It then hands the same rows to two arContractExpiry
' instances: aReport, which a RptReportViewer displays, and aReportExport, which
' LoadReportToExport runs straight away with text wrapping off and page headers trimmed by
' RemovePageHeader. The shared connection cn is opened for each load and closed afterwards. On
' success the parent form is hidden, and it is closed when the viewer closes.
Imports System.Data.SqlClient
Imports System.Windows.Interop
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Class ucRptContractExpiryReport
    Inherits System.Windows.Controls.UserControl
    ''' <summary>
    ''' Host form found in the Loaded handler; it stays Nothing when no Windows Forms host is found,
    ''' and the button handlers then skip hiding or closing it.
    ''' </summary>
    Private parentForm As System.Windows.Forms.Form = Nothing
    Public aReport As arContractExpiry
    ''' <summary>
    ''' Rows from the last successful query; set to Nothing when LoadQuery fails.
    ''' </summary>
    Private myDataSet As New dsContractExpiry

    ''' <summary>
    ''' When True, OK_Button_Click rebuilds the report data but opens no new viewer.
    ''' </summary>
    Public IsRedo As Boolean = False

    ''' <summary>
    ''' Reads contracts into a new myDataSet and creates a fresh aReport. Callers check myDataSet
    ''' for Nothing to learn whether it failed.
    ''' </summary>
    Private Sub LoadQuery()

        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' A new dataset and report on each run, so repeated runs never pile rows onto earlier
            ' results.
            myDataSet = New dsContractExpiry    ' Clear the dataset
            aReport = New arContractExpiry

            Dim cmd As New SqlCommand
            Dim mySQL As String

            cmd.CommandTimeout = PL_ReportTimeout
            cmd.Connection = cn
            ' A contract is listed only if one of its detail rows has a last bill date between the
            ' two picker values, inclusive. That date becomes ContractExpiryDate, and the WHERE
            ' clause repeats the same subquery to drop contracts that have none. Rows are ordered
            ' by bill type.
            mySQL = "SELECT " _
                        & "( " _
                            & "SELECT TOP 1 D.dtpLastBillDate" & vbTab _
                                & "FROM tblContractBillDT D " _
                                & "WHERE D.strContDocID = M.strContDocID AND D.dtpLastBillDate BETWEEN @SQStart AND @SQEnd " _
                            & ") AS ContractExpiryDate, " _
                            & "M.dtpLastProcessDate AS LastInvoiceDate, " _
                            & "M.strContBillType AS ContractType, " _
                            & "M.strContDocID AS ContractNumber, " _
                            & "M.strCustName AS CustomerNumber, " _
                            & "( " _
                            & "SELECT strCustDesc" & vbTab _
                                & "FROM tblCustomers " _
                                & "WHERE strCustName = M.strCustName" _
                            & ") AS CustomerName, " _
                        & "M.strReference AS Reference, " _
                        & "M.decSubTotal AS PriceExcl, " _
                        & "M.decVAT AS TAX, " _
                        & "M.decTotal AS PriceIncl " _
                    & "FROM tblContractBill M " _
                    & "INNER JOIN tblCustomers C ON M.strCustName = C.strCustName " _
                    & "WHERE " _
                    & "( " _
                        & "SELECT TOP 1 D.dtpLastBillDate " _
                        & "FROM tblContractBillDT D " _
                        & "WHERE D.strContDocID = M.strContDocID AND D.dtpLastBillDate BETWEEN @SQStart AND @SQEnd " _
                        & ") Is Not Null " _
                    & "ORDER BY M.strContBillType " _
                    & " "

            ' Add parameters to the command
            cmd.Parameters.AddWithValue("@SQStart", dtpStartDate.DateTime)
            cmd.Parameters.AddWithValue("@SQEnd", dtpEndDate.DateTime)

            cmd.CommandText = mySQL
            Using postReader As SqlDataReader = cmd.ExecuteReader()

                Do While postReader.Read

                    Dim myRow As DataRow = myDataSet.tblContractExpiry.Rows.Add()
                    ' Date columns hold formatted short-date text, so a null date becomes an empty
                    ' string rather than a DBNull.
                    If postReader.IsDBNull(0) Then
                        myRow("ContractExpiryDate") = String.Empty
                    Else
                        myRow("ContractExpiryDate") = CType(postReader("ContractExpiryDate"), DateTime).ToShortDateString
                    End If

                    If postReader.IsDBNull(1) Then
                        myRow("LastInvoiceDate") = String.Empty
                    Else
                        myRow("LastInvoiceDate") = CType(postReader("LastInvoiceDate"), DateTime).ToShortDateString
                    End If

                    myRow("ContractType") = CStr(postReader("ContractType"))
                    myRow("ContractNumber") = CStr(postReader("ContractNumber"))
                    myRow("CustomerNumber") = CStr(postReader("CustomerNumber"))
                    myRow("CustomerName") = CStr(postReader("CustomerName"))
                    myRow("Reference") = CStr(postReader("Reference"))
                    myRow("PriceExcl") = CDec(postReader("PriceExcl"))
                    myRow("TAX") = CDec(postReader("TAX"))
                    myRow("PriceIncl") = CDec(postReader("PriceIncl"))

                Loop

                postReader.Close()

            End Using

        Catch ex As Exception
            ' Nothing is the failure signal that makes OK_Button_Click stop before building any
            ' report.
            myDataSet = Nothing
            Dim message As New DXChildErrorDialog
            message.Show(ex, False)
            message.ShowDialog()
        Finally
            Try
                ' State is an enum whose Closed value is zero, so any other state counts as True
                ' and leads to a close.
                If cn.State Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Sub ucRptContractExpiryReport_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        Try
            ' Walks from the WPF visual to its window handle, then to the ElementHost that owns
            ' that handle, then to the Form that contains the host.
            Dim hwndSource = TryCast(System.Windows.PresentationSource.FromVisual(Me), HwndSource)
            If hwndSource IsNot Nothing Then
                Dim host = TryCast(System.Windows.Forms.Control.FromChildHandle(hwndSource.Handle), System.Windows.Forms.Integration.ElementHost)
                parentForm = TryCast(host.Parent, System.Windows.Forms.Form)
            End If
            ' Both pickers start at the session date, so the first range covers a single day.
            dtpStartDate.Text = mSysVariables.dteSessionDate
            dtpEndDate.Text = mSysVariables.dteSessionDate
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles OK_Button.Click
        ' IsLoading blocks a second click while a load is running. The Finally block resets it on
        ' every path.
        If IsLoading = True Then Exit Sub

        Try
            If dtpStartDate.DateTime > dtpEndDate.DateTime Then
                System.Windows.MessageBox.Show("Start date cannot be after ending date.", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
                Exit Sub
            End If

            IsLoading = True

            LoadQuery()
            ' LoadQuery has already shown its error dialog, so the method simply stops here.
            If myDataSet Is Nothing Then Exit Sub

            If myDataSet.Tables("tblContractExpiry").Rows.Count = 0 Then
                ' Thrown into this method's own Catch, so an empty result reaches the user through
                ' the error dialog and no viewer opens.
                Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The export copy is built and run before the display report gets its data.
            LoadReportToExport(myDataSet)

            aReport.DsContractExpiry.Merge(myDataSet)

            aReport.CoName.Value = PL_CurrentCompanyName
            aReport.StartDate.Value = dtpStartDate.DateTime
            aReport.FinishDate.Value = dtpEndDate.DateTime
            aReport.DecimalPlaces.Value = PL_CurrencyDecimal

            aReport.Footer.Value = PL_ReportFooter

            If IsRedo = False Then
                Dim cr As New RptReportViewer(Nothing)
                cr.objUserControl = Me
                cr.objParentForm = parentForm
                cr.strReportFilterName = strContractExpiry
                cr.btnRedo.Visibility = System.Windows.Visibility.Visible
                cr.Title = "Contract Expiry"
                cr.vvReport.LoadDocument(aReport)
                cr.Show()
                ' Closing the viewer closes the parent form with Cancel, through
                ' RptReportViewerClosed.
                AddHandler cr.Closed, AddressOf RptReportViewerClosed
            End If

            If IsNothing(parentForm) Then Exit Sub
            parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
            parentForm.Hide()

            IsLoading = False
        Catch ex As Exception
            Dim message As New DXChildErrorDialog
            message.Show(ex, False)
            message.ShowDialog()
        Finally
            Try
                IsLoading = False
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the viewer window closes. The host form is closed, not just hidden.
    ''' </summary>
    Protected Sub RptReportViewerClosed(sender As Object, e As EventArgs)
        If IsNothing(parentForm) Then Exit Sub
        parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
        parentForm.Close()
    End Sub

    ''' <summary>
    ''' Hides the host form rather than closing it, with Cancel as the result.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles Cancel_Button.Click
        If IsNothing(parentForm) Then Exit Sub
        parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
        parentForm.Hide()
    End Sub


    Private reportPageCount As Integer = 0
    Public aReportExport As arContractExpiry
    Public IsLoading As Boolean = False

    ''' <summary>
    ''' Builds a second report from myDataSet with the same parameters as aReport, then runs it so
    ''' its pages exist right away.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)

        ' Reset before Run so that RemovePageHeader counts pages from one for each export.
        reportPageCount = 0

        aReportExport = New arContractExpiry

        aReportExport.DsContractExpiry.Merge(myDataSet)

        aReportExport.CoName.Value = PL_CurrentCompanyName
        aReportExport.StartDate.Value = dtpStartDate.DateTime
        aReportExport.FinishDate.Value = dtpEndDate.DateTime
        aReportExport.DecimalPlaces.Value = PL_CurrencyDecimal

        aReportExport.Footer.Value = PL_ReportFooter

        Dim t As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim lbl As New GrapeCity.ActiveReports.SectionReportModel.Label
        ' Matches controls by short type name and sets every TextBox and Label to NoWrap, so each
        ' value stays on one line in the exported output.
        For c As Integer = 0 To aReportExport.Sections.Count - 1
            For i As Integer = 0 To aReportExport.Sections(c).Controls.Count - 1
                If (aReportExport.Sections(c).Controls(i)).GetType().Name = "TextBox" Then
                    CType(aReportExport.Sections(c).Controls(i), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If (aReportExport.Sections(c).Controls(i)).GetType().Name = "Label" Then
                    CType(aReportExport.Sections(c).Controls(i), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next

        ' Run raises PageStart once for each page it renders.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()

    End Sub

    ''' <summary>
    ''' Counts pages as they start. Section2 stays visible on the first page only, while Section5
    ''' and the ReportInfo1 control inside Section2 are hidden on every page. For a three-page run,
    ''' page one shows Section2 without ReportInfo1, and pages two and three show no Section2 at
    ''' all.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1

        If reportPageCount > 1 Then
            TryCast(sender, arContractExpiry).Sections("Section2").Visible = False
        End If

        TryCast(sender, arContractExpiry).Sections("Section5").Visible = False

        TryCast(sender, arContractExpiry).Sections("Section2").Controls("ReportInfo1").Visible = False

    End Sub

End Class
End Namespace
