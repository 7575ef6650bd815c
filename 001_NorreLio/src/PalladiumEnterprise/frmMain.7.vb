' Fills the main form's dashboard charts and runs the company database setup jobs. RefreshForm
' reloads the top-item lists. When the current user has the main summary enabled, it fills six
' monthly series on the first chart from journal totals grouped by account type and class, then
' calls RefreshGraphAP and RefreshGraphAR while the shared connection cn is still open. Each
' series is filled in two passes over the same query: one counts rows to size the point arrays,
' the other writes dates and amounts by index. SetupNewCompany and SetupSampleDB run a CASSBAS
' script on an STA worker thread while the UI thread pumps messages, then rethrow any worker
' exception on the UI thread.
#Region "Namespaces Import"

Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Security.Principal
Imports System.Data.DataSet
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Imports NorreLio.PalladiumEnterprise.PalladiumCASSBAS

#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Code Originally From Form 11"
    ''' <summary>
    ''' Top-item lists load before the Try, so an exception from LoadTop50 or LoadTop20 reaches the
    ''' caller without the error dialog. All later steps use the form's shared connection cn, which
    ''' is opened here and closed in Finally.
    ''' </summary>
    Public Sub RefreshForm()
        LoadTop50()
        LoadTop20()
        Try
            ' Opens cn only if it is not already open, but Finally closes it whenever this method
            ' ends, even if the caller had it open.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ''Dashboard starts here
            If PL_oCurrentUser.MainSummary = True Then

                ' The three dashboard charts are shown only when the user's MainSummary flag is
                ' True; the Else branch hides them instead.
                C1Chart1.Visible = True
                C1Chart2.Visible = True
                C1Chart3.Visible = True

                ' Revenue per calendar month: sums decAmount over journal entries posted to
                ' accounts of intAccType 4, grouped and ordered by year then month. A month with
                ' no entries returns no row, so the series skips that month rather than plotting
                ' zero.
                Dim cmdChart1 As New SqlCommand("SELECT DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEnt.decAmount),0) AS Revenue FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE (intAccType = 4)) GROUP BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)", cn)
                ' Series indices 0 through 5 of the first chart group must already exist; this
                ' code only clears and refills them.
                With C1Chart1.ChartGroups(0).ChartData.SeriesList
                    Dim ser As ChartDataSeries

                    ' Revenue Graph
                    'collect data
                    ser = .Item(0)
                    ' Both coordinate arrays are cleared before reloading so no points from the
                    ' previous refresh remain.
                    ser.X.Clear()
                    ser.Y.Clear()
                    With C1Chart1.ChartArea.AxisX
                        ' X axis text comes from the ValueLabels added per point below rather than
                        ' numeric annotation; clearing them first stops labels from earlier
                        ' refreshes from piling up.
                        .AnnoMethod = AnnotationMethodEnum.ValueLabels
                        .Text = ""
                        .ValueLabels.Clear()
                    End With
                    With C1Chart1.ChartArea.AxisY
                        .AnnoFormat = FormatEnum.NumericGeneral
                        ' The Y axis shows whole amounts after the home currency symbol and a
                        ' space, with thousands separators, for example 12345 shown as the symbol
                        ' followed by 12,345.
                        .AnnoFormatString = PL_HomeCurrencySymbol + " #,##0"
                        .Text = ""
                        .ValueLabels.Clear()
                    End With
                    Dim dteCurrentDate As Date
                    Dim i As Integer = 0

                    'First load set number of points array length
                    Using dr As SqlDataReader = cmdChart1.ExecuteReader
                        ' First pass only counts rows. The reader is disposed before the second
                        ' ExecuteReader because, without MARS, a connection allows only one open
                        ' reader at a time.
                        While dr.Read
                            i += 1
                        End While
                    End Using
                    ' Sizing PointData to the row count gives the X and Y arrays exactly one slot
                    ' per month before they are written by index.
                    ser.PointData.Length = i

                    'then load
                    i = 0

                    ' Second pass reruns the same query and writes each row into slot i in the
                    ' query's year-then-month order.
                    Using dr As SqlDataReader = cmdChart1.ExecuteReader
                        With dr
                            While .Read
                                ' Year and month columns become the first day of that month, e.g.
                                ' 2023 and 3 give 1 March 2023, labelled "Mar". The label has no
                                ' year, so the same month in different years shows the same text.
                                dteCurrentDate = New Date(CInt(dr(0)), CInt(dr(1)), 1)
                                ser.X(i) = dteCurrentDate
                                ser.Y(i) = CDec(dr(2))
                                ' Labels go onto the single shared X axis, and every series below
                                ' adds its own month dates to it as well.
                                C1Chart1.ChartArea.AxisX.ValueLabels.Add(dteCurrentDate, Format(dteCurrentDate, "MMM"))
                                i += 1
                            End While
                            .Close()
                        End With
                    End Using
                    ' The legend shows this label; header and footer stay hidden. The same three
                    ' settings are repeated after each later series with the same effect.
                    ser.Label = "Revenue"
                    C1Chart1.Legend.Visible = True
                    C1Chart1.Header.Visible = False
                    C1Chart1.Footer.Visible = False

                    'Cost of Sales Graph
                    Dim cmdChart2 As New SqlCommand("SELECT DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEnt.decAmount),0) AS Expense FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE (intAccType = 5) AND (intAccClass = @SQintAccClass)) GROUP BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)", cn)
                    ' Cost of sales: the same monthly sum, limited to intAccType 5 accounts whose
                    ' class equals the cost-of-sales value, which is passed as a parameter.
                    cmdChart2.Parameters.AddWithValue("@SQintAccClass", PL_AccountClass.Cost_of_Sales)
                    ' Second series of the same chart. The X axis labels from the revenue pass are
                    ' kept, not cleared.
                    ser = .Item(1)
                    ser.X.Clear()
                    ser.Y.Clear()
                    ' i is reset because it still holds the revenue series' point count.
                    i = 0

                    'First load set number of points array length
                    Using dr As SqlDataReader = cmdChart2.ExecuteReader
                        While dr.Read
                            i += 1
                        End While
                    End Using
                    ser.PointData.Length = i

                    'Then load
                    i = 0

                    Using dr As SqlDataReader = cmdChart2.ExecuteReader
                        With dr
                            While .Read
                                dteCurrentDate = New Date(CInt(dr(0)), CInt(dr(1)), 1)
                                ser.X(i) = dteCurrentDate
                                ser.Y(i) = CDec(dr(2))
                                C1Chart1.ChartArea.AxisX.ValueLabels.Add(dteCurrentDate, Format(dteCurrentDate, "MMM"))
                                i += 1
                            End While
                            .Close()
                        End With
                    End Using
                    ser.Label = "Cost Of Sales"
                    C1Chart1.Legend.Visible = True
                    C1Chart1.Header.Visible = False
                    C1Chart1.Footer.Visible = False

                    'Expenses Graph
                    Dim cmdChart3 As New SqlCommand("SELECT DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEnt.decAmount),0) AS Expense FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE (intAccType = 5) AND (intAccClass <> @SQintAccClassCOS) AND  (intAccClass <> @SQintAccClassINT) AND (intAccClass <> @SQintAccClassTAX)) GROUP BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)", cn)
                    ' Expense series: intAccType 5 accounts excluding the cost-of-sales, interest
                    ' and tax classes, so those three classes are plotted only in their own
                    ' series.
                    cmdChart3.Parameters.AddWithValue("@SQintAccClassCOS", PL_AccountClass.Cost_of_Sales)
                    cmdChart3.Parameters.AddWithValue("@SQintAccClassINT", PL_AccountClass.Interest)
                    cmdChart3.Parameters.AddWithValue("@SQintAccClassTAX", PL_AccountClass.Tax)
                    ser = .Item(2)
                    ser.X.Clear()
                    ser.Y.Clear()
                    i = 0

                    'First load set number of points array length
                    Using dr As SqlDataReader = cmdChart3.ExecuteReader
                        While dr.Read
                            i += 1
                        End While
                    End Using
                    ser.PointData.Length = i

                    'Then load
                    i = 0

                    Using dr As SqlDataReader = cmdChart3.ExecuteReader
                        With dr
                            While .Read
                                dteCurrentDate = New Date(CInt(dr(0)), CInt(dr(1)), 1)
                                ser.X(i) = dteCurrentDate
                                ser.Y(i) = CDec(dr(2))
                                C1Chart1.ChartArea.AxisX.ValueLabels.Add(dteCurrentDate, Format(dteCurrentDate, "MMM"))
                                i += 1
                            End While
                            .Close()
                        End With
                    End Using
                    ser.Label = "Expense"
                    C1Chart1.Legend.Visible = True
                    C1Chart1.Header.Visible = False
                    C1Chart1.Footer.Visible = False


                    'Interest Graph
                    Dim cmdChart4 As New SqlCommand("SELECT DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEnt.decAmount),0) AS Expense FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE (intAccType = 5) AND (intAccClass = @SQintAccClass)) GROUP BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)", cn)
                    ' Interest series: only intAccType 5 accounts of the interest class.
                    cmdChart4.Parameters.AddWithValue("@SQintAccClass", PL_AccountClass.Interest)
                    ser = .Item(3)
                    ser.X.Clear()
                    ser.Y.Clear()
                    i = 0

                    'First load set number of points array length
                    Using dr As SqlDataReader = cmdChart4.ExecuteReader
                        While dr.Read
                            i += 1
                        End While
                    End Using
                    ser.PointData.Length = i

                    'Then load
                    i = 0

                    Using dr As SqlDataReader = cmdChart4.ExecuteReader
                        With dr
                            While .Read
                                dteCurrentDate = New Date(CInt(dr(0)), CInt(dr(1)), 1)
                                ser.X(i) = dteCurrentDate
                                ser.Y(i) = CDec(dr(2))
                                C1Chart1.ChartArea.AxisX.ValueLabels.Add(dteCurrentDate, Format(dteCurrentDate, "MMM"))
                                i += 1
                            End While
                            .Close()
                        End With
                    End Using
                    ser.Label = "Interest"
                    C1Chart1.Legend.Visible = True
                    C1Chart1.Header.Visible = False
                    C1Chart1.Footer.Visible = False

                    'Tax Graph
                    Dim cmdChart5 As New SqlCommand("SELECT DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEnt.decAmount),0) AS Expense FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE (intAccType = 5) AND (intAccClass = @SQintAccClass)) GROUP BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)", cn)
                    ' Tax series: only intAccType 5 accounts of the tax class.
                    cmdChart5.Parameters.AddWithValue("@SQintAccClass", PL_AccountClass.Tax)
                    ser = .Item(4)
                    ser.X.Clear()
                    ser.Y.Clear()
                    i = 0

                    'First load set number of points array length
                    Using dr As SqlDataReader = cmdChart5.ExecuteReader
                        While dr.Read
                            i += 1
                        End While
                    End Using
                    ser.PointData.Length = i

                    'Then load
                    i = 0

                    Using dr As SqlDataReader = cmdChart5.ExecuteReader
                        With dr
                            While .Read
                                dteCurrentDate = New Date(CInt(dr(0)), CInt(dr(1)), 1)
                                ser.X(i) = dteCurrentDate
                                ser.Y(i) = CDec(dr(2))
                                C1Chart1.ChartArea.AxisX.ValueLabels.Add(dteCurrentDate, Format(dteCurrentDate, "MMM"))
                                i += 1
                            End While
                            .Close()
                        End With
                    End Using
                    ser.Label = "Tax"
                    C1Chart1.Legend.Visible = True
                    C1Chart1.Header.Visible = False
                    C1Chart1.Footer.Visible = False


                    'Profit Graph
                    Dim cmdChart6 As New SqlCommand("SELECT DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEnt.decCredits),0) - ISNULL(SUM(tblJournalEnt.decDebits),0) AS Profit FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE ((intAccType = 4) OR (intAccType = 5))) GROUP BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)", cn)
                    ' Profit per month is credits minus debits over all accounts of intAccType 4
                    ' or 5, e.g. 5000 of credits and 3000 of debits give 2000. Unlike the other
                    ' series, it reads decCredits and decDebits rather than decAmount.
                    ser = .Item(5)
                    ser.X.Clear()
                    ser.Y.Clear()
                    i = 0

                    'First load set number of points array length
                    Using dr As SqlDataReader = cmdChart6.ExecuteReader
                        While dr.Read
                            i += 1
                        End While
                    End Using
                    ser.PointData.Length = i

                    'Then load
                    i = 0

                    Using dr As SqlDataReader = cmdChart6.ExecuteReader
                        With dr
                            While .Read
                                dteCurrentDate = New Date(CInt(dr(0)), CInt(dr(1)), 1)
                                ser.X(i) = dteCurrentDate
                                ser.Y(i) = CDec(dr(2))
                                C1Chart1.ChartArea.AxisX.ValueLabels.Add(dteCurrentDate, Format(dteCurrentDate, "MMM"))
                                i += 1
                            End While
                            .Close()
                        End With
                    End Using
                    ser.Label = "Profit"
                    C1Chart1.Legend.Visible = True
                    C1Chart1.Header.Visible = False
                    C1Chart1.Footer.Visible = False

                End With

                'Total Payables Graph
                RefreshGraphAP()
                'Total Receivables Graph
                RefreshGraphAR()
            Else
                ' Hiding the charts leaves their existing series data in place; nothing is cleared
                ' on this branch.
                C1Chart1.Visible = False
                C1Chart2.Visible = False
                C1Chart3.Visible = False
            End If
            ''Dashboard ends here
        Catch ex As Exception
            ' On any failure inside the Try, the top-items list is emptied and the error is shown
            ' to the user; the method does not rethrow.
            lvwTopItems.Items.Clear()
            ErrorDialog.Show(ex, Me)
        Finally
            ' EndUpdate runs on every exit from the Try, whether it succeeded or failed.
            lvwTopItems.EndUpdate()
            Try
                ' Errors while closing are swallowed so that Finally never throws over an earlier
                ' exception.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch exp As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Uses cn without opening or closing it, so cn must already be open. RefreshForm calls this
    ''' inside its open-connection block.
    ''' </summary>
    Public Sub RefreshGraphAP()
        'Total Payables Graph
        Try
            ' A settings object is built on each call; its MainDisplayCriteriaAP value chooses a
            ' running balance or per-month figures below.
            Dim oGS As New clGlobalSet(clGlobalSet.PalladiumApplication.Monitor)

            ' Returns, per month, the summed amount on accounts linked as payables or prepayments.
            ' A fourth column holds the total opening balance of those accounts; that scalar
            ' subquery gives the same value on every row.
            Dim cmdChart1 As New SqlCommand("SELECT DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEnt.decAmount),0) AS Payables, ISNULL((SELECT SUM(ISNULL(decOpenBalance,0)) FROM tblAccounts WHERE (bitLinkAP = 1 OR bitLinkPrePay = 1)),0) AS OpeningBalance FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE (bitLinkAP = 1 OR bitLinkPrePay = 1)) GROUP BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)", cn)
            With C1Chart2.ChartGroups(0).ChartData.SeriesList
                Dim ser As ChartDataSeries
                ' Payables Graph
                'collect data
                ser = .Item(0)
                ser.X.Clear()
                ser.Y.Clear()
                With C1Chart2.ChartArea.AxisX
                    .AnnoMethod = AnnotationMethodEnum.ValueLabels
                    .Text = ""
                    .ValueLabels.Clear()
                End With
                With C1Chart2.ChartArea.AxisY
                    .AnnoFormat = FormatEnum.NumericGeneral
                    ' Unlike the revenue chart, this axis format has no currency symbol.
                    .AnnoFormatString = "#,##0"
                    .Text = ""
                    .ValueLabels.Clear()
                End With


                'First load set number of points array length
                Dim dteCurrentDate As Date
                Dim i As Integer = 0
                Using dr As SqlDataReader = cmdChart1.ExecuteReader
                    While dr.Read
                        i += 1
                    End While
                End Using
                ' Same count-then-fill sequence as the dashboard series: the array length is fixed
                ' here before the second read.
                ser.PointData.Length = i

                'then load
                i = 0
                ' blnOpen and Total restart at False and 0 on each call, so in balance mode the
                ' running total always starts from the opening balance, which is added once only.
                Dim blnOpen As Boolean = False
                Dim Total As Decimal = 0

                Using dr As SqlDataReader = cmdChart1.ExecuteReader
                    While dr.Read
                        ' Case 0 plots a running balance: an opening balance of 1000 and monthly
                        ' amounts of 200 and -50 give points 1200 and 1150. Case 1 plots each
                        ' month's own amount: 200 and -50. Any other setting leaves Total at 0, so
                        ' every point is 0.
                        Select Case oGS.MainDisplayCriteriaAP
                            Case 0
                                'Balance Total
                                If blnOpen = False Then
                                    'First row 
                                    Total += CDec(dr(3))
                                    blnOpen = True
                                End If
                                Total += CDec(dr(2))
                            Case 1
                                'Period Total
                                Total = CDec(dr(2))
                        End Select

                        ' The month key and X label are built the same way as in RefreshForm.
                        dteCurrentDate = New Date(CInt(dr(0)), CInt(dr(1)), 1)
                        ser.X(i) = dteCurrentDate
                        ser.Y(i) = Total
                        C1Chart2.ChartArea.AxisX.ValueLabels.Add(dteCurrentDate, Format(dteCurrentDate, "MMM"))
                        i += 1
                    End While
                    dr.Close()
                End Using
                ser.Label = "Payables Account"
                C1Chart2.Legend.Visible = True
                C1Chart2.Header.Visible = False
                C1Chart2.Footer.Visible = False
            End With
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Receivables counterpart of RefreshGraphAP for the third chart. It likewise needs cn already
    ''' open and takes its mode from MainDisplayCriteriaAR.
    ''' </summary>
    Public Sub RefreshGraphAR()
        'Total Receivables Graph
        Try
            Dim oGS As New clGlobalSet(clGlobalSet.PalladiumApplication.Monitor)

            ' Same shape as the payables query, but over accounts linked as receivables or
            ' deposits, with their summed opening balance as the fourth column.
            Dim cmdChart2 As New SqlCommand("SELECT DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEnt.decAmount),0) AS Receivables, ISNULL((SELECT SUM(ISNULL(decOpenBalance,0)) FROM tblAccounts WHERE (bitLinkAR = 1 OR bitLinkDeposit = 1)),0) AS OpeningBalance FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE (bitLinkAR = 1 or bitLinkDeposit = 1)) GROUP BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)", cn)

            With C1Chart3.ChartGroups(0).ChartData.SeriesList
                Dim ser As ChartDataSeries
                ' Receivables Graph
                'collect data
                ser = .Item(0)
                ser.X.Clear()
                ser.Y.Clear()
                With C1Chart3.ChartArea.AxisX
                    .AnnoMethod = AnnotationMethodEnum.ValueLabels
                    .Text = ""
                    .ValueLabels.Clear()
                End With
                With C1Chart3.ChartArea.AxisY
                    .AnnoFormat = FormatEnum.NumericGeneral
                    .AnnoFormatString = "#,##0"
                    .Text = ""
                    .ValueLabels.Clear()
                End With

                'First load set number of points array length
                Dim dteCurrentDate As Date
                Dim i As Integer = 0
                Using dr As SqlDataReader = cmdChart2.ExecuteReader
                    While dr.Read
                        i += 1
                    End While
                End Using
                ser.PointData.Length = i

                'then load
                i = 0
                ' Reset per call, as in RefreshGraphAP, so the opening balance is added only on
                ' the first row.
                Dim blnOpen As Boolean = False
                Dim Total As Decimal = 0

                Using dr As SqlDataReader = cmdChart2.ExecuteReader
                    While dr.Read
                        ' Same cases as payables: 0 gives a running balance from the opening
                        ' balance, 1 gives the month's own amount, and any other value plots 0.
                        Select Case oGS.MainDisplayCriteriaAR
                            Case 0
                                'Balance Total
                                If blnOpen = False Then
                                    'First row 
                                    Total += CDec(dr(3))
                                    blnOpen = True
                                End If
                                Total += CDec(dr(2))
                            Case 1
                                'Period Total
                                Total = CDec(dr(2))
                        End Select

                        dteCurrentDate = New Date(CInt(dr(0)), CInt(dr(1)), 1)
                        ser.X(i) = dteCurrentDate
                        ser.Y(i) = Total
                        C1Chart3.ChartArea.AxisX.ValueLabels.Add(dteCurrentDate, Format(dteCurrentDate, "MMM"))
                        i += 1
                    End While
                    dr.Close()
                End Using
                ser.Label = "Receivables Account"
                C1Chart3.Legend.Visible = True
                C1Chart3.Header.Visible = False
                C1Chart3.Footer.Visible = False
            End With
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' blnNewCompany is set before the dialog opens, so it stays True even when the user cancels or
    ''' leaves the name empty.
    ''' </summary>
    Private Sub SetupNewCompany(FromSplashScreen As Boolean, Optional DBConnStr As String = "")
        blnNewCompany = True
        Dim frmCompanyNew As New frmCompanyNew
        frmCompanyNew.Text = "New Company..."
        ' Nothing further happens unless the dialog returns OK and a name was typed; the empty
        ' Then branches are the exit paths.
        If frmCompanyNew.ShowDialog(Me) <> DialogResult.OK Then
        Else
            If Len(frmCompanyNew.txtName.Text) = 0 Then
            Else
                'Run createDB

                Dim fp As New frmProgressDialog
                ' The worker sets this event when it finishes, but the UI thread detects
                ' completion by polling IsAlive below.
                Dim createDBMRE As New ManualResetEvent(False)

                Try
                    Dim objException As Exception = Nothing
                    ' The progress form is shown modeless, and DoEvents lets it paint before the
                    ' long-running script starts.
                    fp.Text = Application.ProductName
                    fp.lblStatus.Text = "Creating New Company..."
                    fp.Show()
                    Application.DoEvents()
                    ' The worker thread uses this same cn, so it is opened here on the UI thread
                    ' before the thread starts.
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If

                    ' Start on a worker thread!
                    Dim CreateDBThread As New System.Threading.Thread(
                        Sub()
                            Dim oCASSBAS As CASSBAS = Nothing
                            Try
                                ' The worker runs the "CreateDB" script through CASSBAS on cn. Any
                                ' exception is stored in objException, because an exception left
                                ' unhandled on a worker thread would not reach this method's
                                ' Catch.
                                oCASSBAS = New CASSBAS(cn, "CreateDB")
                                oCASSBAS.RunScript()
                            Catch ex As Exception
                                objException = ex
                            Finally
                                createDBMRE.Set()
                            End Try
                        End Sub)

                    ' The apartment state must be set before Start, because it cannot be changed
                    ' once the thread is running.
                    CreateDBThread.SetApartmentState(System.Threading.ApartmentState.STA) 'needed if activex controls are used.
                    CreateDBThread.Start()

                    ' Message loop, since the worker thread may use COM, etc.
                    While CreateDBThread.IsAlive
                        'it's alive.... so process any messages.
                        Application.DoEvents()
                    End While

                    ' Rethrowing here routes a worker failure through the outer Catch, which
                    ' closes the progress form and shows the error.
                    If IsNothing(objException) = False Then
                        'throw on the main thread to re-throw the exception from worker thread.
                        Throw objException
                    End If
                Catch ex As Exception
                    fp.Close()
                    ErrorDialog.Show(ex, Me)
                Finally
                    ' Runs on both success and failure, closing the progress form and then the
                    ' connection; any error from closing the connection is swallowed.
                    fp.Close()
                    Try
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch exp As Exception
                    End Try
                End Try
            End If
        End If


    End Sub

    ''' <summary>
    ''' Returns True only when the "InstallCompany" script finishes without an exception. Any
    ''' failure is shown to the user and gives False.
    ''' </summary>
    Private Function SetupSampleDB(Optional DBConnstr As String = "") As Boolean

        Dim blnOK As Boolean = False
        Dim fp As New frmProgressDialog
        Dim createDBMRE As New ManualResetEvent(False)

        Try
            Dim objException As Exception = Nothing
            fp.Text = Application.ProductName
            fp.lblStatus.Text = "Installing / Restoring Sample Company..."
            fp.Show()
            Application.DoEvents()
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Start on a worker thread!
            Dim CreateDBThread As New System.Threading.Thread(
                Sub()
                    Dim oCASSBAS As CASSBAS = Nothing
                    Try
                        ' Same worker pattern as SetupNewCompany, but running the "InstallCompany"
                        ' script instead of "CreateDB".
                        oCASSBAS = New CASSBAS(cn, "InstallCompany")
                        oCASSBAS.RunScript()
                    Catch ex As Exception
                        objException = ex
                    Finally
                        createDBMRE.Set()
                    End Try
                End Sub)

            ' Must be set before Start, as in SetupNewCompany.
            CreateDBThread.SetApartmentState(System.Threading.ApartmentState.STA) 'needed if activex controls are used.
            CreateDBThread.Start()

            ' Message loop, since the worker thread may use COM, etc.
            While CreateDBThread.IsAlive
                'it's alive.... so process any messages.
                Application.DoEvents()
            End While

            If IsNothing(objException) = False Then
                'throw on the main thread to re-throw the exception from worker thread.
                Throw objException
            End If
            ' Reached only when no exception was stored or thrown, so blnOK stays False on every
            ' failure path.
            blnOK = True
        Catch ex As Exception
            fp.Close()
            ErrorDialog.Show(ex, Me)
        Finally
            fp.Close()
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch exp As Exception
            End Try
        End Try

        Return blnOK
    End Function

    ''' <summary>
    ''' When called from another thread, the method re-enters itself through Invoke. That second
    ''' call runs on the label's thread, where InvokeRequired is False, so the text is set directly.
    ''' Invoke blocks the calling thread until this is done.
    ''' </summary>
    Private Sub SetText(ByVal [text] As String, ByVal tb As System.Windows.Forms.Label)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If tb.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText)
            Me.Invoke(d, New Object() {[text], tb})
        Else
            tb.Text = [text]
        End If
    End Sub

    ''' <summary>
    ''' Strips hyphens from PL_InstallKey and compares the result, ignoring case, with a fixed key
    ''' constant. Returns True only on an exact match.
    ''' </summary>
    Private Function EltaraUser() As Boolean
        'Check to see if its a eltara user - override cause its simpler this way
        Const EltaraInstallKey As String = "4022207746435744291681718"
        If StrComp(Replace(PL_InstallKey, "-", ""), EltaraInstallKey, CompareMethod.Text) = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Hides frmWPFLandingPage only when the sender is a WPF MenuItem, identified by its full type
    ''' name string. Any other sender, or an unset landing page, leaves it as it is.
    ''' </summary>
    Private Sub HideWPFLandingPage(ByVal sender As Object)
        If sender.GetType.FullName = "System.Windows.Controls.MenuItem" Then
            If IsNothing(frmWPFLandingPage) = False Then
                frmWPFLandingPage.Hide()
            End If
        End If

    End Sub

#End Region

#Region "Original Form 11 Code"


#End Region

End Class
End Namespace
