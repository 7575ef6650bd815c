''' <summary>
''' Checks that every company ticked in the main form's company list shares the same fiscal
''' calendar, using the shared connection cn and switching its database per company. The first
''' company's current-year and last-year dates become the reference. A later company with different
''' current-year dates stops construction with an exception, while a different last-year range only
''' clears the two availability flags. The historical journal date range is widened across
''' companies, and after the loop the account legends of all companies are compared in one query.
''' Any failure clears both flags and rethrows, and the connection is closed in every case.
''' </summary>
Friend Class clMultiDates
    Friend CurrentYearBegan As Date
    Friend CurrentYearEnds As Date
    Friend LYStarted As Date
    Friend LYEnded As Date
    ''' <summary>
    ''' Set only while HistoricalExists is still True; if no company reaches the journal query,
    ''' these keep the default Date value.
    ''' </summary>
    Friend MinJourDateHist As Date
    Friend MaxJourDateHist As Date

    ''' <summary>
    ''' Both flags start True, and the constructor only ever turns them False.
    ''' </summary>
    Friend LastYearExists As Boolean = True
    Friend HistoricalExists As Boolean = True


    Friend Sub New()

        Try
            ' Opened only if needed, yet the Finally block closes it unconditionally, so a
            ' connection that was already open is closed when construction ends.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim boolFirst As Boolean = True
            Dim boolFirstHist As Boolean = True

            Dim SqlAccoutLegends As String = ""
            Dim strSelectCompany As String = ""
            For Each objItem As ListViewItem In MCRMain.lvwCompanies.CheckedItems
                ' Makes the unqualified table names in the queries below resolve to this company's
                ' database.
                cn.ChangeDatabase("paldb" & objItem.Text)

                ' Bracket-quoted with any ] doubled so the name can sit inside the UNION query
                ' text.
                Dim strDatabase As String = "[paldb" & objItem.Text.Replace("]", "]]") & "]"

                ' The first company starts the query and is remembered for the legend error; later
                ' ones use UNION ALL, and duplicates are removed by the outer DISTINCT.
                If SqlAccoutLegends = "" Then
                    SqlAccoutLegends = "SELECT intGLNumberFrom FROM " & strDatabase & ".dbo.tblAccountsLegend"
                    strSelectCompany = objItem.Text
                Else
                    SqlAccoutLegends &= " UNION ALL SELECT intGLNumberFrom FROM " & strDatabase & ".dbo.tblAccountsLegend"
                End If


                Dim cmdLastYear As New SqlClient.SqlCommand("SELECT ISNULL(COUNT(intGLNumber),0) FROM tblAccountsLY", cn)
                Dim cmdHistoric As New SqlClient.SqlCommand("SELECT ISNULL(COUNT(intGLNumber),0) FROM tblAccountsHist", cn)

                ' A single company with no rows in either table clears that flag for the whole
                ' selection.
                If CLng(cmdLastYear.ExecuteScalar) = 0 Then LastYearExists = False
                If CLng(cmdHistoric.ExecuteScalar) = 0 Then HistoricalExists = False

                Dim cmd As New SqlClient.SqlCommand("SELECT dteYearEnds,dteYearStarts,dteLYStarted,dteLYEnded FROM tblCompany", cn)

                Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                    If dr.HasRows Then
                        ' Only the first tblCompany row is used.
                        dr.Read()

                        If boolFirst Then
                            CurrentYearEnds = CDate(dr(0))
                            CurrentYearBegan = CDate(dr(1))

                            LYStarted = CDate(dr(2))
                            LYEnded = CDate(dr(3))
                            boolFirst = False
                        Else
                            ' A current-year mismatch is fatal, whereas the last-year mismatches
                            ' below only disable the last-year and historical data.
                            If CurrentYearEnds <> CDate(dr(0)) Then
                                LastYearExists = False
                                HistoricalExists = False
                                Throw New Exception("Company: " & objItem.Text & " current year end is different from other companies.")
                            End If

                            If CurrentYearBegan <> CDate(dr(1)) Then
                                LastYearExists = False
                                HistoricalExists = False
                                Throw New Exception("Company: " & objItem.Text & " current year start is different from other companies.")
                            End If

                            If LYStarted <> CDate(dr(2)) Then
                                LastYearExists = False
                                HistoricalExists = False
                            End If

                            If LYEnded <> CDate(dr(3)) Then
                                LastYearExists = False
                                HistoricalExists = False
                            End If
                        End If

                        dr.Close()
                    Else
                        dr.Close()
                        ' A company database without a tblCompany row cannot take part.
                        Throw New Exception("Company: " & objItem.Text & " is not setup in Palladium and can't be used")
                    End If
                End Using

                ' The range is widened per company, so it spans every company read while
                ' the flag was still True. With no journal rows, both ends fall back to the
                ' server's current date.
                If HistoricalExists = True Then
                    Dim cmdHist As New SqlClient.SqlCommand("SELECT ISNULL(MIN(dteJournalDate), GetDate()), ISNULL(MAX(dteJournalDate), GetDate()) FROM tblJournalHist", cn)

                    Using dr As SqlClient.SqlDataReader = cmdHist.ExecuteReader
                        If dr.HasRows Then
                            dr.Read()

                            ' boolFirstHist lets the first company seed both ends. Example: A has
                            ' journals from January to June and B from March to September, giving
                            ' January to September.
                            If boolFirstHist OrElse CDate(dr(0)) < MinJourDateHist Then MinJourDateHist = CDate(dr(0))
                            If boolFirstHist OrElse CDate(dr(1)) > MaxJourDateHist Then MaxJourDateHist = CDate(dr(1))
                            boolFirstHist = False
                        End If

                        dr.Close()
                    End Using
                End If


            Next

            If SqlAccoutLegends <> "" Then
                ' Wraps all the legend selects in one distinct count.
                SqlAccoutLegends = "SELECT COUNT(DISTINCT Z.intGLNumberFrom) FROM (" & SqlAccoutLegends & ") Z"

                Dim cmdLegend As New SqlClient.SqlCommand(SqlAccoutLegends, cn)
                Dim intRecords As Integer = CInt(cmdLegend.ExecuteScalar)

                ' Passes only when all legend tables together hold exactly five distinct
                ' intGLNumberFrom values; a value that one company adds or changes shifts the
                ' count. The message names the first selected company.
                If intRecords <> 5 Then Throw New Exception("Company: " & strSelectCompany & " Account Legend is different from other companies.")
            End If


        Catch ex As Exception
            ' Both flags are cleared before the exception is passed on; Throw ex restarts the
            ' stack trace here.
            LastYearExists = False
            HistoricalExists = False
            Throw ex
        Finally
            ' Errors while closing are swallowed so they cannot replace an exception already in
            ' flight.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub
End Class
