' Handles the Edit button of the user manager by loading the user selected in lvwUsers into a new
' frmUserEditAdmin, showing it modally, and writing the edited values back. Loading runs in three
' guarded stages that share the form-level connection cn, each opening it when needed and closing
' it in its Finally. The first stage builds the BI view and cube tree. The second fills the lookup
' lists, GL security ticks, login history and month statistics. The third fetches the cUser record
' through clUsers and copies its fields into the dialog. After OK, the same cUser is filled from
' the dialog and saved, then the user's BI and GL security rows are replaced inside one
' SqlTransaction; a failed save shows the error and reopens the same dialog.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmUserMgr
    Inherits System.Windows.Forms.Form

#Region "User Mgr Form"

    ''' <summary>
    ''' Every query and the final save key on the text of the first selected lvwUsers item, taken as
    ''' the user name. The dialog frmUE is created once and kept for the whole method, including any
    ''' retries after a failed save, so its controls carry edits from one attempt to the next.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        ' With no selection there is no user name to look up, so the handler returns before
        ' creating anything or touching the connection.
        If lvwUsers.SelectedItems.Count = 0 Then Exit Sub

        Dim frmUE As New frmUserEditAdmin

        'LOAD BI CUBES -----------------------------------------------------------------------------------------------------'
        Try

            ' cn is a shared form-level connection that may already be open. Each stage opens it
            ' only if needed and closes it in its own Finally, where close errors are swallowed so
            ' they cannot hide the error that ended the stage.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' blnBusyLoading is True only while lvwBI is being filled and is reset in the Finally,
            ' so it is False again whether the load succeeds or fails.
            frmUE.blnBusyLoading = True

            ' BeginUpdate suspends repainting while rows are added; the matching EndUpdate sits in
            ' the Finally so the list is released even after an error.
            frmUE.lvwBI.BeginUpdate()
            frmUE.lvwBI.Items.Clear()

            ' One row per cube view, ordered by name. The LEFT JOIN keeps views the user has no
            ' tblUsersCubes row for, and ISNULL turns their missing flag into 0, so such views
            ' load unchecked rather than being dropped. The join matches tblUsersCubes.strCubeName
            ' against the view name, and the save writes top-level rows back the same way.
            Dim cmd As New SqlCommand("SELECT tblCubeViews.strViewName, tblCubeViews.strDesc, tblCubeViews.bitCustomView, ISNULL(tblUsersCubes.blnIsAvailable, 0) [blnIsAvailable] FROM tblCubeViews LEFT JOIN tblUsersCubes ON tblUsersCubes.strCubeName = tblCubeViews.strViewName AND tblUsersCubes.strUserName = @SQstrUserName ORDER BY tblCubeViews.strViewName", cn)

            cmd.Parameters.AddWithValue("@SQstrUserName", lvwUsers.SelectedItems(0).Text)

            ' The views are buffered into a DataTable and the adapter released before the loop. As
            ' a result, no reader is open on cn while each per-view cube query opens its own
            ' SqlDataReader on the same connection.
            Dim dt As New DataTable
            Dim adp As New SqlDataAdapter(cmd)
            adp.Fill(dt)
            adp.Dispose()

            For Each row As DataRow In dt.Rows

                ' Each view becomes a top-level item: the name in the first column, the
                ' description as a sub-item, and the check mark from the joined availability flag.
                Dim lvw As New ListViewItem
                lvw.Text = row.Item(0).ToString
                lvw.SubItems.Add(row.Item(1).ToString)
                lvw.Checked = Convert.ToBoolean(row.Item(3))

                ' bitCustomView picks the group: False goes to group 0 and True to group 1. lvwBI
                ' must already define at least two groups, or Groups.Item throws and the catch
                ' empties the list.
                If Convert.ToBoolean(row.Item(2)) = False Then
                    lvw.Group = frmUE.lvwBI.Groups.Item(0)
                Else
                    lvw.Group = frmUE.lvwBI.Groups.Item(1)
                End If
                frmUE.lvwBI.Items.Add(lvw)

                ' Lists the cubes of the current view with the user's availability from
                ' tblUsersCubeViews. A missing user row again defaults to 0 through the LEFT JOIN
                ' and ISNULL, so every cube of the view appears.
                Dim cmd2 As New SqlCommand("SELECT tblCubes.strCubeName, tblCubes.bitCustomCube, ISNULL(tblUsersCubeViews.blnIsAvailable, 0) [blnIsAvailable] FROM tblCubes LEFT JOIN tblUsersCubeViews ON tblUsersCubeViews.strCubeName = tblCubes.strCubeName AND tblUsersCubeViews.strUserName = @SQstrUserName WHERE tblCubes.strViewName = @SQstrViewName ORDER BY tblCubes.strViewName", cn)

                cmd2.Parameters.AddWithValue("@SQstrUserName", lvwUsers.SelectedItems(0).Text)
                ' @SQstrViewName restricts tblCubes to the view in the current DataTable row, so
                ' each cube is added directly under its parent view.
                cmd2.Parameters.AddWithValue("@SQstrViewName", row.Item(0).ToString)

                ' The Using block disposes the reader even if an item add throws, which frees cn
                ' for the next view's query.
                Using dtrUserBi As SqlDataReader = cmd2.ExecuteReader
                    Do While dtrUserBi.Read
                        Dim lvwCub As New ListViewItem
                        ' A #CURRENCY# placeholder in a cube name is shown as the home currency
                        ' symbol followed by a space, and the save reverses this. With symbol "$",
                        ' "Sales #CURRENCY#" is shown as "Sales $ ".
                        lvwCub.Text = dtrUserBi.Item(0).ToString.Replace("#CURRENCY#", PL_HomeCurrencySymbol & " ")
                        lvwCub.Checked = Convert.ToBoolean(dtrUserBi.Item(2))
                        ' Tag keeps the parent view name. The save reads it back as strViewName
                        ' for tblUsersCubeViews rows, so it must stay the raw view text.
                        lvwCub.Tag = row.Item(0).ToString

                        ' A cube takes its group from its parent view's custom flag rather than
                        ' from its own bitCustomCube column, so it always sits in the same group
                        ' as the view above it.
                        If Convert.ToBoolean(row.Item(2)) = False Then
                            lvwCub.Group = frmUE.lvwBI.Groups.Item(0)
                        Else
                            lvwCub.Group = frmUE.lvwBI.Groups.Item(1)
                        End If
                        ' IndentCount 1 marks a cube row. The save decides the target table from
                        ' IndentCount alone: 0 goes to tblUsersCubes and 1 goes to
                        ' tblUsersCubeViews.
                        lvwCub.IndentCount = 1
                        frmUE.lvwBI.Items.Add(lvwCub)
                    Loop
                    dtrUserBi.Close()
                End Using
            Next
        Catch ex As Exception
            ' Any error during the BI load shows the message and empties lvwBI, so the dialog
            ' never shows a half-built tree. The method then goes on to the next stage.
            ErrorDialog.Show(ex, Me, False)
            frmUE.lvwBI.Items.Clear()
        Finally
            frmUE.lvwBI.EndUpdate()
            frmUE.blnBusyLoading = False
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        'LOAD USER CONTROL PANEL OPTIONS ------------------------------------------------------------------------------------'
        FillSegments(frmUE)

        ' These three company-wide options start False and stay False if tblCoOpts returns no row.
        ' Here they only decide which tooltips the dialog gets.
        Dim bitIsDefSP, bitIsDefDeptAR, bitIsDefDeptAP As Boolean
        bitIsDefSP = False
        bitIsDefDeptAR = False
        bitIsDefDeptAP = False

        Try
            'GET DEFAULT ASSIGNMENT OPTIONS-------------------------------------------------------------------------------------'

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' tblCoOpts is read without a filter; if it holds more than one row, the values of the
            ' last row read win.
            Dim cmd As New SqlCommand("SELECT bitARDefSP, bitARDefDept, bitAPDefDept FROM tblCoOpts", cn)

            Using dtr As SqlDataReader = cmd.ExecuteReader
                While dtr.Read
                    ' The reader's Object values are converted implicitly to Boolean; a NULL
                    ' column throws here and sends control to this stage's catch.
                    bitIsDefSP = dtr(0)
                    bitIsDefDeptAR = dtr(1)
                    bitIsDefDeptAP = dtr(2)
                End While
                dtr.Close()
            End Using

            'LOAD DEFAULT INVENTORY LOCATIONS SECTION---------------------------------------------------------------------------'
            Dim cmdInvLoc As New SqlCommand("SELECT tblInvLoc.strLocName, tblInvLoc.bitDefault, ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), ISNULL(tblInvLocSec.strUserName,'') " & _
                                            "FROM tblInvLoc LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName WHERE tblInvLoc.intType = 0 ORDER BY tblInvLoc.strLocName", cn)

            ' For each type-0 location the query returns its name, default flag, total count of
            ' tblInvLocSec rows, and the user name from a join on PL_oCurrentUser, the account
            ' running this session. When that account has no row for the location, the join yields
            ' ''.
            cmdInvLoc.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)

            Using dtrInvLoc As SqlDataReader = cmdInvLoc.ExecuteReader
                Dim y As Integer
                Do While dtrInvLoc.Read

                    ' And binds tighter than Or, so a location is listed in three cases. It may
                    ' have no tblInvLocSec rows, it may have rows with one of them for the session
                    ' account, or MainForm.blnBPToolsMode may be on. A location with three
                    ' security rows, none for that account, is skipped outside BPTools mode.
                    If (CInt(dtrInvLoc(2)) = 0 Or CInt(dtrInvLoc(2)) > 0 And CStr(dtrInvLoc(3)) <> "") Or MainForm.blnBPToolsMode Then
                        y = frmUE.cboLocation.Items.Add(CStr(dtrInvLoc(0)))
                        ' A location flagged bitDefault becomes the selection, and with several
                        ' defaults the last one listed wins. The edited user's own default,
                        ' applied when the record is loaded, replaces this choice.
                        If CBool(dtrInvLoc(1)) = True Then frmUE.cboLocation.SelectedIndex = y
                    End If
                Loop
                dtrInvLoc.Close()
            End Using

            'LOAD SALES PERSONS [AR] --------------------------------------------------------------------------------------------'
            frmUE.cboSalesPerson.Items.Add("- None -")
            ' Only active sales persons who are not workshop technicians are listed, after the "-
            ' None -" entry at index 0. The save maps index 0 to an empty default.
            Dim cmd3 As New SqlCommand("SELECT strSalesName FROM tblSalesPersons WHERE bitInactive = 0 AND bitIsWorkshopTechnician = 0 ORDER BY strSalesName", cn)

            Using dtr3 As SqlDataReader = cmd3.ExecuteReader
                Do While dtr3.Read
                    Dim strSalesPerson As String
                    strSalesPerson = CStr(dtr3(0))
                    frmUE.cboSalesPerson.Items.Add(strSalesPerson)
                Loop
                dtr3.Close()
            End Using

            ' When the company option does not assign the default sales person per user, the group
            ' box gets a tooltip saying so. The list is still filled and editable.
            If bitIsDefSP = False Then
                frmUE.ToolTip1.SetToolTip(frmUE.gbxDefSP, "Default Sales Person is Set to Assign by " & PL_NameCustomer)
            End If

            'LOAD DEFAULT DEPARTMENTS [AR] --------------------------------------------------------------------------------------'
            frmUE.cboARDefDept.Items.Add("- None -")
            ' "- None -" is index 0 in both department lists and is selected first. A user whose
            ' stored department matches no listed item therefore shows "- None -".
            frmUE.cboAPDefDept.Items.Add("- None -")
            frmUE.cboARDefDept.SelectedIndex = 0
            frmUE.cboAPDefDept.SelectedIndex = 0

            ' Only active departments are loaded, in whatever order the server returns them, since
            ' the query has no ORDER BY.
            Dim cmd4 As New SqlCommand("SELECT intDept, strDesc FROM tblDepartments WHERE bitInactive = 0", cn)

            Using dtr4 As SqlDataReader = cmd4.ExecuteReader
                Do While dtr4.Read
                    ' Each item is formatted as "intDept strDesc". The load at 357 and the save at
                    ' 658 read the number back from the text up to the first space, so "1001 Sales"
                    ' gives 1001.
                    frmUE.cboARDefDept.Items.Add(CStr(dtr4(0)) & " " & CStr(dtr4(1)))
                    frmUE.cboAPDefDept.Items.Add(CStr(dtr4(0)) & " " & CStr(dtr4(1)))
                Loop
                dtr4.Close()
            End Using

            ' With departments switched off, both group boxes are hidden but still filled, and the
            ' save still reads their selection.
            If PL_DepartmentsEnabled = False Then
                frmUE.gbxARDefDept.Visible = False
                frmUE.gbxAPDefDept.Visible = False
            Else
                If bitIsDefDeptAR = False Then
                    frmUE.ToolTip1.SetToolTip(frmUE.gbxARDefDept, "Default Department is Set to Assign by " & PL_NameCustomer)
                End If
                If bitIsDefDeptAP = False Then
                    frmUE.ToolTip1.SetToolTip(frmUE.gbxAPDefDept, "Default Department is Set to Assign by " & PL_NameVendors)
                End If
            End If

            'LOAD GL SECURITY LIST FOR USER
            Dim cmd5 As New SqlCommand("SELECT intGLNumber FROM tblAccountsSec WHERE strUserName = @SQUserName", cn)
            ' Ticks the GL accounts recorded for the edited user. It only checks items already
            ' present in lvwGLSecurity: an account number with no matching item is ignored, and no
            ' items are added here.
            cmd5.Parameters.AddWithValue("@SQUserName", lvwUsers.SelectedItems(0).Text)
            Using dtr5 As SqlDataReader = cmd5.ExecuteReader
                Dim strGLNum As String
                Do While dtr5.Read
                    strGLNum = CStr(dtr5(0))
                    For Each lvw As ListViewItem In frmUE.lvwGLSecurity.Items
                        ' The text comparison ignores case. Each returned number is compared
                        ' against every list item, so the work grows with rows times items.
                        If StrComp(strGLNum, lvw.Text, CompareMethod.Text) = 0 Then
                            lvw.Checked = True
                        End If
                    Next
                Loop
                dtr5.Close()
            End Using

            'LOAD RECENT LOGIN HISTORY
            frmUE.lvwCoHist.BeginUpdate()
            ' The history list is cleared and refilled between BeginUpdate and the EndUpdate in
            ' this stage's Finally.
            frmUE.lvwCoHist.Items.Clear()

            ' Returns at most the 100 newest login records of the edited user, newest first by
            ' local time.
            Dim cmd7 As New SqlCommand("SELECT TOP 100 dteLocal,dteServer,dteSession,strMachineName FROM tblDBHist WHERE strUserName = @SQUserAcct ORDER BY dteLocal DESC", cn)
            cmd7.Parameters.AddWithValue("@SQUserAcct", lvwUsers.SelectedItems(0).Text)
            Using dtr7 As SqlDataReader = cmd7.ExecuteReader
                Do While dtr7.Read
                    Dim lvwCoHist As ListViewItem
                    ' Items.Add returns the new item so its sub-items can be appended. Local and
                    ' server times use "GENERAL DATE" (date and time), the session date uses
                    ' "SHORT DATE", and the machine name comes last. A NULL date makes CDate throw
                    ' into the stage's catch.
                    lvwCoHist = frmUE.lvwCoHist.Items.Add(Format(CDate(dtr7(0)), "GENERAL DATE"))
                    lvwCoHist.SubItems.Add(Format(CDate(dtr7(1)), "GENERAL DATE"))
                    lvwCoHist.SubItems.Add(Format(CDate(dtr7(2)), "SHORT DATE"))
                    lvwCoHist.SubItems.Add(CStr(dtr7(3)))
                Loop
                dtr7.Close()
            End Using

            'LOAD PERFORMANCE DATA FOR USER-------------------------------------------------------------------------------------'
            Dim dteStart As Date = New Date(Settings.mSysVariables.dteSessionDate.Year, Settings.mSysVariables.dteSessionDate.Month, 1)
            ' The statistics window is the whole month of the session date: dteStart is day 1 and
            ' dteEnd is the last day from DaysInMonth. A session date in a 30-day month gives day
            ' 1 to day 30, both at midnight, and BETWEEN includes both ends.
            Dim dteEnd As Date = New Date(Settings.mSysVariables.dteSessionDate.Year, Settings.mSysVariables.dteSessionDate.Month, Date.DaysInMonth(Settings.mSysVariables.dteSessionDate.Year, Settings.mSysVariables.dteSessionDate.Month))

            ' Twenty-six single-value SELECTs are joined by UNION ALL in pairs: first the edited
            ' user's count, then the count for all users, for the same table, filter and window.
            ' The display and percentage code below depend on this pairing, so adding or moving a
            ' SELECT shifts every later cell.
            Dim cmd8 As New SqlCommand("SELECT COUNT(strJEDocID) FROM tblJournalEntryDoc WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser UNION ALL " &
                                        "SELECT COUNT(strJEDocID) FROM tblJournalEntryDoc WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) UNION ALL " &
                                        "SELECT COUNT(strJEDocID) FROM tblJournalEntryDocCB WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser UNION ALL " &
                                        "SELECT COUNT(strJEDocID) FROM tblJournalEntryDocCB WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) UNION ALL " &
                                        "SELECT COUNT(strOrdDocID) FROM tblOrderDocQ WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser UNION ALL " &
                                        "SELECT COUNT(strOrdDocID) FROM tblOrderDocQ WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) UNION ALL " &
                                        "SELECT COUNT(strOrdDocID) FROM tblOrderDoc WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser AND intDocType = 2 UNION ALL " &
                                        "SELECT COUNT(strOrdDocID) FROM tblOrderDoc WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND intDocType = 2 UNION ALL " &
                                        "SELECT COUNT(strOrdDocID) FROM tblOrderDoc WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser AND intDocType = 1 UNION ALL " &
                                        "SELECT COUNT(strOrdDocID) FROM tblOrderDoc WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND intDocType = 1 UNION ALL " &
                                        "SELECT COUNT(strOrdDADocID) FROM tblOrderDocDA WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser UNION ALL " &
                                        "SELECT COUNT(strOrdDADocID) FROM tblOrderDocDA WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) UNION ALL " &
                                        "SELECT COUNT(strInvDocID) FROM tblInvoiceDoc WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser UNION ALL " &
                                        "SELECT COUNT(strInvDocID) FROM tblInvoiceDoc WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) UNION ALL " &
                                        "SELECT COUNT(lngCustPayID) FROM tblCustPay WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser UNION ALL " &
                                        "SELECT COUNT(lngCustPayID) FROM tblCustPay WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) UNION ALL " &
                                        "SELECT COUNT(strOrdPDocID) FROM tblOrderDocP WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser AND intDocType = 2 UNION ALL " &
                                        "SELECT COUNT(strOrdPDocID) FROM tblOrderDocP WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND intDocType = 2 UNION ALL " &
                                        "SELECT COUNT(strOrdPDocID) FROM tblOrderDocP WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser AND intDocType = 1 UNION ALL " &
                                        "SELECT COUNT(strOrdPDocID) FROM tblOrderDocP WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND intDocType = 1 UNION ALL " &
                                        "SELECT COUNT(strOrdPGDocID) FROM tblOrderDocPG WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser UNION ALL " &
                                        "SELECT COUNT(strOrdPGDocID) FROM tblOrderDocPG WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) UNION ALL " &
                                        "SELECT COUNT(strInvPDocID) FROM tblInvoiceDocP WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser UNION ALL " &
                                        "SELECT COUNT(strInvPDocID) FROM tblInvoiceDocP WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) UNION ALL " &
                                        "SELECT COUNT(lngVendPayID) FROM tblVendPay WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser UNION ALL " &
                                        "SELECT COUNT(lngVendPayID) FROM tblVendPay WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd)", cn)

            ' The bounds go in as typed date parameters, so they do not depend on locale date
            ' formatting. The same three parameters serve every SELECT in the batch.
            cmd8.Parameters.AddWithValue("@SQStart", dteStart)
            cmd8.Parameters.AddWithValue("@SQEnd", dteEnd)
            cmd8.Parameters.AddWithValue("@SQUser", lvwUsers.SelectedItems(0).Text)

            ' The declared upper bound of 26 gives 27 slots, one more than the 26 rows. Any slot
            ' not filled by a row stays 0.
            Dim lngStatCounts(26) As Integer
            Dim intcounter As Integer = 0
            Using dtr8 As SqlDataReader = cmd8.ExecuteReader
                Do While dtr8.Read
                    ' Rows are stored in arrival order, so even indexes hold the user's counts and
                    ' odd indexes the totals. CDec then CInt converts each COUNT value to an
                    ' Integer.
                    lngStatCounts(intcounter) = CInt(CDec(dtr8(0)))
                    intcounter = intcounter + 1
                Loop
                dtr8.Close()
            End Using

            'DISPLAY MY STAT COUNTS
            frmUE.lvwMyStats.Items.Item(0).SubItems(1).Text = lngStatCounts(0)
            ' Row n of lvwMyStats shows slot 2n in column 1 and slot 2n+1 in column 2. For
            ' example, row 3 takes slots 6 and 7, the tblOrderDoc intDocType 2 pair. The list must
            ' already hold 13 items with at least four columns.
            frmUE.lvwMyStats.Items.Item(0).SubItems(2).Text = lngStatCounts(1)
            frmUE.lvwMyStats.Items.Item(1).SubItems(1).Text = lngStatCounts(2)
            frmUE.lvwMyStats.Items.Item(1).SubItems(2).Text = lngStatCounts(3)
            frmUE.lvwMyStats.Items.Item(2).SubItems(1).Text = lngStatCounts(4)
            frmUE.lvwMyStats.Items.Item(2).SubItems(2).Text = lngStatCounts(5)
            frmUE.lvwMyStats.Items.Item(3).SubItems(1).Text = lngStatCounts(6)
            frmUE.lvwMyStats.Items.Item(3).SubItems(2).Text = lngStatCounts(7)
            frmUE.lvwMyStats.Items.Item(4).SubItems(1).Text = lngStatCounts(8)
            frmUE.lvwMyStats.Items.Item(4).SubItems(2).Text = lngStatCounts(9)
            frmUE.lvwMyStats.Items.Item(5).SubItems(1).Text = lngStatCounts(10)
            frmUE.lvwMyStats.Items.Item(5).SubItems(2).Text = lngStatCounts(11)
            frmUE.lvwMyStats.Items.Item(6).SubItems(1).Text = lngStatCounts(12)
            frmUE.lvwMyStats.Items.Item(6).SubItems(2).Text = lngStatCounts(13)
            frmUE.lvwMyStats.Items.Item(7).SubItems(1).Text = lngStatCounts(14)
            frmUE.lvwMyStats.Items.Item(7).SubItems(2).Text = lngStatCounts(15)
            frmUE.lvwMyStats.Items.Item(8).SubItems(1).Text = lngStatCounts(16)
            frmUE.lvwMyStats.Items.Item(8).SubItems(2).Text = lngStatCounts(17)
            frmUE.lvwMyStats.Items.Item(9).SubItems(1).Text = lngStatCounts(18)
            frmUE.lvwMyStats.Items.Item(9).SubItems(2).Text = lngStatCounts(19)
            frmUE.lvwMyStats.Items.Item(10).SubItems(1).Text = lngStatCounts(20)
            frmUE.lvwMyStats.Items.Item(10).SubItems(2).Text = lngStatCounts(21)
            frmUE.lvwMyStats.Items.Item(11).SubItems(1).Text = lngStatCounts(22)
            frmUE.lvwMyStats.Items.Item(11).SubItems(2).Text = lngStatCounts(23)
            frmUE.lvwMyStats.Items.Item(12).SubItems(1).Text = lngStatCounts(24)
            frmUE.lvwMyStats.Items.Item(12).SubItems(2).Text = lngStatCounts(25)

            'SO DO PERCENTAGES
            Try
                ' Column 3 is the user's share of the total. The total is tested first so no
                ' division by zero happens: 3 of 12 gives 0.25, which the "PERCENT" format shows
                ' as 25.00%, while a zero total shows the literal "0.00%".
                If lngStatCounts(1) > 0 Then frmUE.lvwMyStats.Items.Item(0).SubItems(3).Text = Format(lngStatCounts(0) / lngStatCounts(1), "PERCENT") Else frmUE.lvwMyStats.Items.Item(0).SubItems(3).Text = "0.00%"

                If lngStatCounts(3) > 0 Then frmUE.lvwMyStats.Items.Item(1).SubItems(3).Text = Format(lngStatCounts(2) / lngStatCounts(3), "PERCENT") Else frmUE.lvwMyStats.Items.Item(1).SubItems(3).Text = "0.00%"

                If lngStatCounts(5) > 0 Then frmUE.lvwMyStats.Items.Item(2).SubItems(3).Text = Format(lngStatCounts(4) / lngStatCounts(5), "PERCENT") Else frmUE.lvwMyStats.Items.Item(2).SubItems(3).Text = "0.00%"

                If lngStatCounts(7) > 0 Then frmUE.lvwMyStats.Items.Item(3).SubItems(3).Text = Format(lngStatCounts(6) / lngStatCounts(7), "PERCENT") Else frmUE.lvwMyStats.Items.Item(3).SubItems(3).Text = "0.00%"

                If lngStatCounts(9) > 0 Then frmUE.lvwMyStats.Items.Item(4).SubItems(3).Text = Format(lngStatCounts(8) / lngStatCounts(9), "PERCENT") Else frmUE.lvwMyStats.Items.Item(4).SubItems(3).Text = "0.00%"

                If lngStatCounts(11) > 0 Then frmUE.lvwMyStats.Items.Item(5).SubItems(3).Text = Format(lngStatCounts(10) / lngStatCounts(11), "PERCENT") Else frmUE.lvwMyStats.Items.Item(5).SubItems(3).Text = "0.00%"

                If lngStatCounts(13) > 0 Then frmUE.lvwMyStats.Items.Item(6).SubItems(3).Text = Format(lngStatCounts(12) / lngStatCounts(13), "PERCENT") Else frmUE.lvwMyStats.Items.Item(6).SubItems(3).Text = "0.00%"

                If lngStatCounts(15) > 0 Then frmUE.lvwMyStats.Items.Item(7).SubItems(3).Text = Format(lngStatCounts(14) / lngStatCounts(15), "PERCENT") Else frmUE.lvwMyStats.Items.Item(7).SubItems(3).Text = "0.00%"

                If lngStatCounts(17) > 0 Then frmUE.lvwMyStats.Items.Item(8).SubItems(3).Text = Format(lngStatCounts(16) / lngStatCounts(17), "PERCENT") Else frmUE.lvwMyStats.Items.Item(8).SubItems(3).Text = "0.00%"

                If lngStatCounts(19) > 0 Then frmUE.lvwMyStats.Items.Item(9).SubItems(3).Text = Format(lngStatCounts(18) / lngStatCounts(19), "PERCENT") Else frmUE.lvwMyStats.Items.Item(9).SubItems(3).Text = "0.00%"

                If lngStatCounts(21) > 0 Then frmUE.lvwMyStats.Items.Item(10).SubItems(3).Text = Format(lngStatCounts(20) / lngStatCounts(21), "PERCENT") Else frmUE.lvwMyStats.Items.Item(10).SubItems(3).Text = "0.00%"

                If lngStatCounts(23) > 0 Then frmUE.lvwMyStats.Items.Item(11).SubItems(3).Text = Format(lngStatCounts(22) / lngStatCounts(23), "PERCENT") Else frmUE.lvwMyStats.Items.Item(11).SubItems(3).Text = "0.00%"

                If lngStatCounts(25) > 0 Then frmUE.lvwMyStats.Items.Item(12).SubItems(3).Text = Format(lngStatCounts(24) / lngStatCounts(25), "PERCENT") Else frmUE.lvwMyStats.Items.Item(12).SubItems(3).Text = "0.00%"
            Catch
            End Try

            ' "MMMM yyyy" writes the full month name and the year of the session date, the same
            ' month that bounds the counts.
            frmUE.lblStatsHeader.Text = "Statistics for: " & Format(Settings.mSysVariables.dteSessionDate, "MMMM yyyy") & ". Actual Entry Date Versus Document Date."

        Catch ex As Exception
            ' A failure anywhere in this stage shows the error and empties lvwGLSecurity. Controls
            ' filled before the failure keep their contents, and the method goes on to load the
            ' user record.
            ErrorDialog.Show(ex, Me, False)
            frmUE.lvwGLSecurity.Items.Clear()
        Finally
            ' Only lvwCoHist is released here, because lvwBI was already released in the first
            ' stage's Finally.
            frmUE.lvwCoHist.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        'SET AND FILL THE FORM HERE----------------------------------------------------------------------------------------'
        Try
            ' cls is kept for the save as well. cuser is the record looked up by the selected
            ' name, and every later copy to and from the dialog goes through this one object.
            Dim cls As New clUsers
            Dim cuser As cUser = cls.Item(lvwUsers.SelectedItems(0).Text)

            With frmUE
                .txtUserName.Text = cuser.UserName
                ' The name is read-only because the cube and GL security saves key on this text
                ' box. It must stay equal to the name the record was loaded under.
                .txtUserName.ReadOnly = True
                .txtName.Text = cuser.Name
                .txtCell.Text = cuser.CellNumber
                .txtEmailAddress.Text = cuser.Email
                ' Both password boxes hold the stored hash, not a password. The save compares the
                ' box with the hash and only sets a new plain-text password when the text differs,
                ' so untouched boxes keep the current password.
                .txtPassword.Text = cuser.ReadHashedPassword
                .txtPassAgain.Text = cuser.ReadHashedPassword
                .chkIsAdministrator.Checked = cuser.IsAdmin
                .chkAccountLocked.Checked = cuser.IsLockedOut
                .chkMustChange.Checked = cuser.IsMustChange

                ' FindStringExact returns -1 when the user's default location is not in the list.
                ' That clears the selection made from bitDefault during loading.
                .cboLocation.SelectedIndex = .cboLocation.FindStringExact(cuser.DefaultInvLocation)

                ' An empty stored default selects "- None -". Otherwise an exact name match is
                ' selected; a name not in the list, such as an inactive sales person, gives index
                ' -1 and no selection.
                If cuser.ARDefaultSalesPerson.Length = 0 Then
                    .cboSalesPerson.SelectedIndex = 0
                Else
                    .cboSalesPerson.SelectedIndex = .cboSalesPerson.FindStringExact(cuser.ARDefaultSalesPerson)
                End If

                If cuser.ARDefaultDepartment.Length = 0 Then
                    .cboARDefDept.SelectedIndex = 0
                Else
                    ' The scan starts at 1 to skip "- None -" and compares numerically after CInt
                    ' on both sides. It does not stop at the first match, and it leaves index 0
                    ' selected if nothing matches. Stored text that is not a number makes CInt
                    ' throw into the outer catch.
                    For lngcounter As Integer = 1 To .cboARDefDept.Items.Count - 1
                        If CInt(Split(CStr(.cboARDefDept.Items.Item(lngcounter)), " ")(0)) = CInt(cuser.ARDefaultDepartment) Then .cboARDefDept.SelectedIndex = lngcounter
                    Next
                End If

                If cuser.APDefaultDepartment.Length = 0 Then
                    .cboAPDefDept.SelectedIndex = 0
                Else
                    ' The AP default department is looked up against the AP list by the same rule.
                    For lngcounter As Integer = 1 To .cboAPDefDept.Items.Count - 1
                        If CInt(Split(CStr(.cboAPDefDept.Items.Item(lngcounter)), " ")(0)) = CInt(cuser.APDefaultDepartment) Then .cboAPDefDept.SelectedIndex = lngcounter
                    Next
                End If

                ' When the user must already change the password, the box is disabled. A disabled
                ' box keeps Checked True, so the save writes the flag back unchanged.
                If cuser.IsMustChange = True Then .chkMustChange.Enabled = False

                ' SetorGetUserAccessRights is called with False here while the dialog is filled,
                ' and with True after OK when the dialog is read back, on the same cuser and
                ' frmUE.
                SetorGetUserAccessRights(False, cuser, frmUE)

                ' For non-admins the BI list is enabled only when BITab is set; for admins its
                ' Enabled state is left as the dialog has it.
                If cuser.IsAdmin = False Then .lvwBI.Enabled = cuser.BITab

                ' lvwReports is addressed purely by position. Item k here must be the same report
                ' as item k in the save block and inside the group-flag ranges, so inserting a
                ' report means renumbering every later index in all those places.
                .lvwReports.Items(0).Checked = cuser.GLLR
                .lvwReports.Items(1).Checked = cuser.GLLRFin
                .lvwReports.Items(2).Checked = cuser.GLLRFinBalSheetStd
                .lvwReports.Items(3).Checked = cuser.GLLRFinBalSheetComp
                .lvwReports.Items(4).Checked = cuser.GLLRFinIncomeStd
                .lvwReports.Items(5).Checked = cuser.GLLRFinIncomeComp
                .lvwReports.Items(6).Checked = cuser.GLLRFinIncomeMulti
                .lvwReports.Items(7).Checked = cuser.GLLRFinIncomeGP
                .lvwReports.Items(8).Checked = cuser.GLLRFinIncomeMini
                .lvwReports.Items(9).Checked = cuser.GLLRFinTrialBal
                .lvwReports.Items(10).Checked = cuser.GLLRFinPerMovement
                .lvwReports.Items(11).Checked = cuser.GLLRFinMultiCompany
                .lvwReports.Items(12).Checked = cuser.GLLRTran
                .lvwReports.Items(13).Checked = cuser.GLLRTranLedger
                .lvwReports.Items(14).Checked = cuser.GLLRTranEntryType
                .lvwReports.Items(15).Checked = cuser.GLLRTranCashBook
                .lvwReports.Items(16).Checked = cuser.GLLRTranTax
                .lvwReports.Items(17).Checked = cuser.GLLRTranDocTran
                .lvwReports.Items(18).Checked = cuser.GLLRBudgets
                .lvwReports.Items(19).Checked = cuser.GLLRBudgetsAmounts
                .lvwReports.Items(20).Checked = cuser.GLLRBudgetsCompIncome
                .lvwReports.Items(21).Checked = cuser.GLLRBudgetsCompIncomeF
                .lvwReports.Items(22).Checked = cuser.GLLRBudgetsCompBalSheet
                .lvwReports.Items(23).Checked = cuser.GLLRDept
                .lvwReports.Items(24).Checked = cuser.GLLRDeptBalSheetStd
                .lvwReports.Items(25).Checked = cuser.GLLRDeptIncomeStd
                .lvwReports.Items(26).Checked = cuser.GLLRDeptIncomeComp
                .lvwReports.Items(27).Checked = cuser.GLLRDeptTrialBal
                .lvwReports.Items(28).Checked = cuser.GLLRDeptLedger
                .lvwReports.Items(29).Checked = cuser.GLLRDeptBudgetAmounts
                .lvwReports.Items(30).Checked = cuser.GLLRDeptCompIncome
                .lvwReports.Items(31).Checked = cuser.GLLRContracts
                .lvwReports.Items(32).Checked = cuser.GLLRContractsMonthly
                .lvwReports.Items(33).Checked = cuser.GLLRContractsIncomeStatement
                .lvwReports.Items(34).Checked = cuser.GLLRLists
                .lvwReports.Items(35).Checked = cuser.GLLRListsAccounts
                .lvwReports.Items(36).Checked = cuser.GLLRListsAccountSets
                .lvwReports.Items(37).Checked = cuser.GLLRListsJournalCodes

                .lvwReports.Items(38).Checked = cuser.GLCR
                .lvwReports.Items(39).Checked = cuser.GLCRFin
                .lvwReports.Items(40).Checked = cuser.GLCRFinIncome
                .lvwReports.Items(41).Checked = cuser.GLCRFinIncomeMulti
                .lvwReports.Items(42).Checked = cuser.GLCRTran
                .lvwReports.Items(43).Checked = cuser.GLCRTranAlloc
                .lvwReports.Items(44).Checked = cuser.GLCRTranAllocMissing
                .lvwReports.Items(45).Checked = cuser.GLCRBudget
                .lvwReports.Items(46).Checked = cuser.GLCRBudgetCompBudget
                .lvwReports.Items(47).Checked = cuser.GLCRLists
                .lvwReports.Items(48).Checked = cuser.GLCRListsProfitCenters

                'JOURNAL REPORTS
                .lvwReports.Items(49).Checked = cuser.GLJournalReports
                'TRANSACTION REPORTS
                .lvwReports.Items(50).Checked = cuser.GLTransactionReports

                .lvwReports.Items(51).Checked = cuser.APPRFin
                .lvwReports.Items(52).Checked = cuser.APPRFinVendorAged
                .lvwReports.Items(53).Checked = cuser.APPRTran
                .lvwReports.Items(54).Checked = cuser.APPRTranVendorPurchases
                .lvwReports.Items(55).Checked = cuser.APPRTranInvoiceDocs
                .lvwReports.Items(56).Checked = cuser.APPRTranPendingPurchaseOrders
                .lvwReports.Items(57).Checked = cuser.APPRTranPendingPurchaseReq
                .lvwReports.Items(58).Checked = cuser.APPRTranVendorTran

                ' Item 188 is filled out of sequence among the AP items, so the list must contain
                ' at least 189 items or this assignment throws into the outer catch.
                .lvwReports.Items(188).Checked = cuser.APETIMSPurchasesTrans

                .lvwReports.Items(59).Checked = cuser.APPRPendingPayments
                .lvwReports.Items(60).Checked = cuser.APPRTranVendAccrual
                .lvwReports.Items(61).Checked = cuser.APPRTranBulkRFQ
                .lvwReports.Items(62).Checked = cuser.APPRTranPurchaseTargets
                .lvwReports.Items(63).Checked = cuser.APBudgetAnalysis
                .lvwReports.Items(64).Checked = cuser.APPRLists
                .lvwReports.Items(65).Checked = cuser.APPRListsVendors
                .lvwReports.Items(66).Checked = cuser.APPRListsContacts
                .lvwReports.Items(67).Checked = cuser.APTransactionsReports
                .lvwReports.Items(68).Checked = cuser.APPaymentsReports

                .lvwReports.Items(69).Checked = cuser.ARRRFin
                .lvwReports.Items(70).Checked = cuser.ARRRFinCustAged
                .lvwReports.Items(71).Checked = cuser.ARRRFinCallSheet
                .lvwReports.Items(72).Checked = cuser.ARRRFinCustStatements
                .lvwReports.Items(73).Checked = cuser.ARRRFinSalesStatements
                .lvwReports.Items(74).Checked = cuser.ARRRFinOrderStatement
                .lvwReports.Items(75).Checked = cuser.ARRRFinInvoiceGP
                .lvwReports.Items(76).Checked = cuser.ARRRFinCustProfiability
                .lvwReports.Items(77).Checked = cuser.ARRRFinCustSalesTargets
                .lvwReports.Items(78).Checked = cuser.ARRRFinCustSalesTrends
                .lvwReports.Items(79).Checked = cuser.ARRRFinSPPerf
                .lvwReports.Items(80).Checked = cuser.ARRRFinSPTargets
                .lvwReports.Items(81).Checked = cuser.ARRRTran
                .lvwReports.Items(82).Checked = cuser.ARRRTranCustSales
                .lvwReports.Items(83).Checked = cuser.ARRRTranSalesSummary
                .lvwReports.Items(84).Checked = cuser.ARRRTranSPSales
                .lvwReports.Items(85).Checked = cuser.ARRRTranSPMissing
                .lvwReports.Items(86).Checked = cuser.ARRRTranInvoiceDocs
                .lvwReports.Items(87).Checked = cuser.ARRRTranCashUp
                .lvwReports.Items(88).Checked = cuser.ARRRTranPendingSalesOrders
                .lvwReports.Items(89).Checked = cuser.ARRRTranCancelSalesDocs
                .lvwReports.Items(90).Checked = cuser.ARRRTranClosedSalesOrders
                .lvwReports.Items(91).Checked = cuser.ARRRTranCredits
                .lvwReports.Items(92).Checked = cuser.ARRRTranCustTran
                .lvwReports.Items(93).Checked = cuser.ARRRTranOpenQuotes
                .lvwReports.Items(94).Checked = cuser.ARRRTranMatrixTypeChangeLog
                .lvwReports.Items(95).Checked = cuser.ARRRTranCustAccrual
                .lvwReports.Items(96).Checked = cuser.ARRRTranRecurringInvoice
                .lvwReports.Items(97).Checked = cuser.ARRRTranContractExpiry
                .lvwReports.Items(98).Checked = cuser.ARRRTranContractReconciliation
                .lvwReports.Items(99).Checked = cuser.ARRRLists
                .lvwReports.Items(100).Checked = cuser.ARRRListsPricelist
                .lvwReports.Items(101).Checked = cuser.ARRRListsCustomers
                .lvwReports.Items(102).Checked = cuser.ARRRListsSalesPersons
                .lvwReports.Items(103).Checked = cuser.ARRRListsContactsList
                .lvwReports.Items(104).Checked = cuser.ARTransactionsReports
                .lvwReports.Items(105).Checked = cuser.ARReceiptsReports

                .lvwReports.Items(106).Checked = cuser.IRFin
                .lvwReports.Items(107).Checked = cuser.IRFinInvAged
                .lvwReports.Items(108).Checked = cuser.IRFinInvValuation
                .lvwReports.Items(109).Checked = cuser.IRFinLocSum
                .lvwReports.Items(110).Checked = cuser.IRFinInvLoc
                .lvwReports.Items(111).Checked = cuser.IRFinInvBin
                .lvwReports.Items(112).Checked = cuser.IRFinQuantity
                .lvwReports.Items(113).Checked = cuser.IRFinQuantityLoc
                .lvwReports.Items(114).Checked = cuser.IRFinInvSalesTargets
                .lvwReports.Items(115).Checked = cuser.IRFinInvCostAnalysis
                .lvwReports.Items(116).Checked = cuser.IRTran
                .lvwReports.Items(117).Checked = cuser.IRTranInvSales
                .lvwReports.Items(118).Checked = cuser.IRTranInvTran
                .lvwReports.Items(119).Checked = cuser.IRTranInvLedger
                .lvwReports.Items(120).Checked = cuser.IRTranInvLedgerLoc
                .lvwReports.Items(121).Checked = cuser.IRTranInvEfficiency
                .lvwReports.Items(122).Checked = cuser.IRTranNegInvCorrections
                .lvwReports.Items(123).Checked = cuser.IRTranPricelistChangeLog
                .lvwReports.Items(124).Checked = cuser.IRTranSegInvMovement
                .lvwReports.Items(125).Checked = cuser.IRTranSegInvSales
                .lvwReports.Items(126).Checked = cuser.IRTranSerializedItemTracking
                .lvwReports.Items(127).Checked = cuser.IRTranLotNumMovement
                .lvwReports.Items(128).Checked = cuser.IRListsAdjustments
                .lvwReports.Items(129).Checked = cuser.IRListsInvIntReq
                .lvwReports.Items(130).Checked = cuser.IRTranBillOfMaterials
                .lvwReports.Items(131).Checked = cuser.IRRepackaging
                .lvwReports.Items(132).Checked = cuser.IRLists
                .lvwReports.Items(133).Checked = cuser.IRListsPricing
                .lvwReports.Items(134).Checked = cuser.IRListsInventory
                .lvwReports.Items(135).Checked = cuser.IRListsStockCountSheets
                .lvwReports.Items(136).Checked = cuser.IRListsItemWhereUsed
                .lvwReports.Items(137).Checked = cuser.IRListsProductionSchedule
                .lvwReports.Items(138).Checked = cuser.ITransactionsReports
                .lvwReports.Items(139).Checked = cuser.ISalesReports

                .lvwReports.Items(140).Checked = cuser.WROrders
                .lvwReports.Items(141).Checked = cuser.WROrdersPendingPurchaseOrders
                .lvwReports.Items(142).Checked = cuser.WROrdersPendingSalesOrders

                .lvwReports.Items(143).Checked = cuser.POSRFin
                .lvwReports.Items(144).Checked = cuser.POSRFinDrawerClosing
                .lvwReports.Items(145).Checked = cuser.POSRFinCashierVariance
                .lvwReports.Items(146).Checked = cuser.POSRLists
                .lvwReports.Items(147).Checked = cuser.POSRListsCashDrawers

                .lvwReports.Items(148).Checked = cuser.BRProj
                .lvwReports.Items(149).Checked = cuser.BRProjTender
                .lvwReports.Items(150).Checked = cuser.BRProjAlloc
                .lvwReports.Items(151).Checked = cuser.BRProjMissingAllow
                .lvwReports.Items(152).Checked = cuser.BRProjSalesMatrix
                .lvwReports.Items(153).Checked = cuser.BRProjPurchMatrix
                .lvwReports.Items(154).Checked = cuser.BRProjCombinedMatrix
                .lvwReports.Items(155).Checked = cuser.BRProjActvsBudget
                .lvwReports.Items(156).Checked = cuser.BRProjClaimStmnt
                .lvwReports.Items(157).Checked = cuser.BRProjResources
                .lvwReports.Items(158).Checked = cuser.BRProjFinInfo
                .lvwReports.Items(159).Checked = cuser.BRProjChecklist
                .lvwReports.Items(160).Checked = cuser.BRProjCashFlow
                .lvwReports.Items(161).Checked = cuser.BRAdmin
                .lvwReports.Items(162).Checked = cuser.BRAdminHistory
                .lvwReports.Items(163).Checked = cuser.SMSR
                .lvwReports.Items(164).Checked = cuser.SMSRLog
                .lvwReports.Items(165).Checked = cuser.FAR
                .lvwReports.Items(166).Checked = cuser.FARTran
                .lvwReports.Items(167).Checked = cuser.FARSummary
                .lvwReports.Items(168).Checked = cuser.FARDisposals
                .lvwReports.Items(169).Checked = cuser.FARAssetPurchases
                .lvwReports.Items(170).Checked = cuser.FARAssetEfficiency
                .lvwReports.Items(171).Checked = cuser.FARAssetRegister
                .lvwReports.Items(172).Checked = cuser.FARDepreciationListing
                .lvwReports.Items(173).Checked = cuser.FARLists
                .lvwReports.Items(174).Checked = cuser.FARAssetListing
                .lvwReports.Items(175).Checked = cuser.MFR
                .lvwReports.Items(176).Checked = cuser.MFRTran
                .lvwReports.Items(177).Checked = cuser.MFRWorkInProgress
                .lvwReports.Items(178).Checked = cuser.MFRProdVariance
                .lvwReports.Items(179).Checked = cuser.MFRManVariance
                .lvwReports.Items(180).Checked = cuser.MFRWCTransfer
                .lvwReports.Items(181).Checked = cuser.MFRJobStatus
                .lvwReports.Items(182).Checked = cuser.MFRMRP
                .lvwReports.Items(183).Checked = cuser.MFRLists
                .lvwReports.Items(184).Checked = cuser.MFRBillOfMaterial
                .lvwReports.Items(185).Checked = cuser.MFRResource
                .lvwReports.Items(186).Checked = cuser.MFRItemWhereUsed
                .lvwReports.Items(187).Checked = cuser.MFRSerialLotOutOfSeq

                ' Dashboards and mobile rights use the same positional mapping, six and twelve
                ' items long, mirrored in the save block.
                .lvwDashboards.Items(0).Checked = cuser.DashMain
                .lvwDashboards.Items(1).Checked = cuser.DashAR
                .lvwDashboards.Items(2).Checked = cuser.DashAccountsPayable
                .lvwDashboards.Items(3).Checked = cuser.DashInventory
                .lvwDashboards.Items(4).Checked = cuser.DashWarehouse
                .lvwDashboards.Items(5).Checked = cuser.DashBusiness

                .lvwmobiles.Items(0).Checked = cuser.blnMobSaOrdProcess
                .lvwmobiles.Items(1).Checked = cuser.blnMobSaGeoTrack
                .lvwmobiles.Items(2).Checked = cuser.blnMobPhDash
                .lvwmobiles.Items(3).Checked = cuser.blnMobPhDashBankBal
                .lvwmobiles.Items(4).Checked = cuser.blnMobPhDashSalesItemComp
                .lvwmobiles.Items(5).Checked = cuser.blnMobPhDashSalesCustCat
                .lvwmobiles.Items(6).Checked = cuser.blnMobPhDashOutCustCat
                .lvwmobiles.Items(7).Checked = cuser.blnMobPhDashCustVendBal
                .lvwmobiles.Items(8).Checked = cuser.blnMobPhDashInvQty
                .lvwmobiles.Items(9).Checked = cuser.blnMobPhDashSalesPerf
                .lvwmobiles.Items(10).Checked = cuser.blnMobPhPOApproval
                .lvwmobiles.Items(11).Checked = cuser.blnMobPhDashTimesheet

                'TAB 9 SEQ SECTION
                .txtIN.Text = cuser.InvNumber
                ' Each document-number text box maps to one cUser property and is written back in
                ' the same order after OK.
                .txtSO.Text = cuser.SONumber
                .txtQU.Text = cuser.QuoteNumber
                .txtPI.Text = cuser.PINumber
                .txtPO.Text = cuser.PONumber
                .txtRC.Text = cuser.RCNumber
                .txtDP.Text = cuser.DPNumber
                .txtJE.Text = cuser.JENumber
                .txtCN.Text = cuser.CNNumber
                .txtDN.Text = cuser.DNNumber
                .txtRQ.Text = cuser.RQNumber
                .txtQS.Text = cuser.QuSysNumber
                .txtGRV.Text = cuser.GRVNumber
                .txtTK.Text = cuser.TKNumber
                .txtSH.Text = cuser.SHNumber
                .txtMS.Text = cuser.MSNumber
                .txtCR.Text = cuser.CRNumber
                .txtRFQ.Text = cuser.RFQNumber
                .txtDA.Text = cuser.DANumber
                .txtPS.Text = cuser.PSNumber
                .txtWO.Text = cuser.WONumber
                .txtJB.Text = cuser.JBNumber
                .txtWP.Text = cuser.WPNumber
                .txtIWO.Text = cuser.IWONumber
                .txtPY.Text = cuser.PYNumber
                .txtCB.Text = cuser.CBNumber
                .txtPRO.Text = cuser.PRONumber
                .txtBM.Text = cuser.BMNumber
            End With

            ' An admin account cannot be locked from here: the lock box is cleared and disabled,
            ' so the save writes IsLockedOut False for it.
            If frmUE.chkIsAdministrator.Checked = True Then
                'DISABLE EDIT ITEMS
                frmUE.chkAccountLocked.Enabled = False
                frmUE.chkAccountLocked.Checked = False

                'ENABLE OR DISABLE THE IS ADMIN CHECKBOX
                If StrComp(frmUE.txtUserName.Text, PL_oCurrentUser.UserName, CompareMethod.Text) = 0 Or intAdminCnt = 1 Then
                    ' The admin box is frozen when the edited account is the session's own (names
                    ' compared case-insensitively) or when intAdminCnt is 1. A disabled checked
                    ' box saves IsAdmin True, so the admin right cannot be removed in those cases.
                    frmUE.chkIsAdministrator.Enabled = False
                Else
                    frmUE.chkIsAdministrator.Enabled = True
                End If
            End If

' This label is the target of the GoTo in the save's catch. After a failed save, the same dialog
' is shown again with the edits still in its controls, and OK re-runs the whole copy and save.
Showeditform:
            'SHOW EDIT FORM and  update settings.

            If frmUE.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                ' Cancel, or any result other than OK, ends the method without copying the dialog
                ' into cuser.
                Exit Sub
            End If

            With frmUE
                ' Values are copied into the same cuser that filled the dialog, and nothing is
                ' persisted until cls.Save.
                cuser.Name = .txtName.Text
                cuser.CellNumber = .txtCell.Text
                cuser.Email = .txtEmailAddress.Text
                ' The binary comparison is exact and case-sensitive, so any change to the text,
                ' even of case, counts as a new password. The new text is passed as plain text to
                ' SetPasswordPlainText.
                If StrComp(frmUE.txtPassword.Text, cuser.ReadHashedPassword, CompareMethod.Binary) <> 0 Then cuser.SetPasswordPlainText = .txtPassword.Text
                cuser.IsAdmin = .chkIsAdministrator.Checked
                cuser.IsLockedOut = .chkAccountLocked.Checked
                cuser.IsMustChange = .chkMustChange.Checked
                cuser.DefaultInvLocation = .cboLocation.Text
                ' Index 0, "- None -", maps to an empty string; any other index stores the
                ' displayed sales person name.
                If .cboSalesPerson.SelectedIndex = 0 Then cuser.ARDefaultSalesPerson = "" Else cuser.ARDefaultSalesPerson = .cboSalesPerson.Text
                ' Index 0 is "- None -" and is stored as an empty string. Any other entry is
                ' stored as the number taken from its text up to the first space (see 161).
                If .cboARDefDept.SelectedIndex = 0 Then cuser.ARDefaultDepartment = "" Else cuser.ARDefaultDepartment = CInt(Split(.cboARDefDept.Text, " ")(0))
                ' The AP department follows the same index-0 rule as the AR department just above
                ' it.
                If .cboAPDefDept.SelectedIndex = 0 Then cuser.APDefaultDepartment = "" Else cuser.APDefaultDepartment = CInt(Split(.cboAPDefDept.Text, " ")(0))

                ' Runs after the basic fields and before the report flags, on the same objects
                ' used when the dialog was filled.
                SetorGetUserAccessRights(True, cuser, frmUE)

                cuser.GLLR = .lvwReports.Items(0).Checked
                cuser.GLLRFin = .lvwReports.Items(1).Checked
                cuser.GLLRFinBalSheetStd = .lvwReports.Items(2).Checked
                cuser.GLLRFinBalSheetComp = .lvwReports.Items(3).Checked
                cuser.GLLRFinIncomeStd = .lvwReports.Items(4).Checked
                cuser.GLLRFinIncomeComp = .lvwReports.Items(5).Checked
                cuser.GLLRFinIncomeMulti = .lvwReports.Items(6).Checked
                cuser.GLLRFinIncomeGP = .lvwReports.Items(7).Checked
                cuser.GLLRFinIncomeMini = .lvwReports.Items(8).Checked
                cuser.GLLRFinTrialBal = .lvwReports.Items(9).Checked
                cuser.GLLRFinPerMovement = .lvwReports.Items(10).Checked
                cuser.GLLRFinMultiCompany = .lvwReports.Items(11).Checked
                cuser.GLLRTran = .lvwReports.Items(12).Checked
                cuser.GLLRTranLedger = .lvwReports.Items(13).Checked
                cuser.GLLRTranEntryType = .lvwReports.Items(14).Checked
                cuser.GLLRTranCashBook = .lvwReports.Items(15).Checked
                cuser.GLLRTranTax = .lvwReports.Items(16).Checked
                cuser.GLLRTranDocTran = .lvwReports.Items(17).Checked
                cuser.GLLRBudgets = .lvwReports.Items(18).Checked
                cuser.GLLRBudgetsAmounts = .lvwReports.Items(19).Checked
                cuser.GLLRBudgetsCompIncome = .lvwReports.Items(20).Checked
                cuser.GLLRBudgetsCompIncomeF = .lvwReports.Items(21).Checked
                cuser.GLLRBudgetsCompBalSheet = .lvwReports.Items(22).Checked
                cuser.GLLRDept = .lvwReports.Items(23).Checked
                cuser.GLLRDeptBalSheetStd = .lvwReports.Items(24).Checked
                cuser.GLLRDeptIncomeStd = .lvwReports.Items(25).Checked
                cuser.GLLRDeptIncomeComp = .lvwReports.Items(26).Checked
                cuser.GLLRDeptTrialBal = .lvwReports.Items(27).Checked
                cuser.GLLRDeptLedger = .lvwReports.Items(28).Checked
                cuser.GLLRDeptBudgetAmounts = .lvwReports.Items(29).Checked
                cuser.GLLRDeptCompIncome = .lvwReports.Items(30).Checked
                cuser.GLLRContracts = .lvwReports.Items(31).Checked
                cuser.GLLRContractsMonthly = .lvwReports.Items(32).Checked
                cuser.GLLRContractsIncomeStatement = .lvwReports.Items(33).Checked
                cuser.GLLRLists = .lvwReports.Items(34).Checked
                cuser.GLLRListsAccounts = .lvwReports.Items(35).Checked
                cuser.GLLRListsAccountSets = .lvwReports.Items(36).Checked
                cuser.GLLRListsJournalCodes = .lvwReports.Items(37).Checked

                cuser.GLCR = .lvwReports.Items(38).Checked
                cuser.GLCRFin = .lvwReports.Items(39).Checked
                cuser.GLCRFinIncome = .lvwReports.Items(40).Checked
                cuser.GLCRFinIncomeMulti = .lvwReports.Items(41).Checked
                cuser.GLCRTran = .lvwReports.Items(42).Checked
                cuser.GLCRTranAlloc = .lvwReports.Items(43).Checked
                cuser.GLCRTranAllocMissing = .lvwReports.Items(44).Checked
                cuser.GLCRBudget = .lvwReports.Items(45).Checked
                cuser.GLCRBudgetCompBudget = .lvwReports.Items(46).Checked
                cuser.GLCRLists = .lvwReports.Items(47).Checked
                cuser.GLCRListsProfitCenters = .lvwReports.Items(48).Checked

                'JOURNAL REPORTS
                cuser.GLJournalReports = .lvwReports.Items(49).Checked
                'TRANSACTION REPORTS
                cuser.GLTransactionReports = .lvwReports.Items(50).Checked

                ' blnActive decides the AP reports group flag. APPR becomes True when any item
                ' from 51 through 64 is checked, for example only item 60. Items 65 to 68 are
                ' outside this scan.
                Dim blnActive As Boolean = False
                For intcounter As Integer = 51 To 64
                    If .lvwReports.Items(intcounter).Checked = True Then
                        blnActive = True
                    End If
                Next
                cuser.APPR = blnActive

                cuser.APPRFin = .lvwReports.Items(51).Checked
                cuser.APPRFinVendorAged = .lvwReports.Items(52).Checked
                cuser.APPRTran = .lvwReports.Items(53).Checked
                cuser.APPRTranVendorPurchases = .lvwReports.Items(54).Checked
                cuser.APPRTranInvoiceDocs = .lvwReports.Items(55).Checked
                cuser.APPRTranPendingPurchaseOrders = .lvwReports.Items(56).Checked
                cuser.APPRTranPendingPurchaseReq = .lvwReports.Items(57).Checked
                cuser.APPRTranVendorTran = .lvwReports.Items(58).Checked
                cuser.APPRPendingPayments = .lvwReports.Items(59).Checked
                cuser.APPRTranVendAccrual = .lvwReports.Items(60).Checked
                cuser.APPRTranBulkRFQ = .lvwReports.Items(61).Checked
                cuser.APPRTranPurchaseTargets = .lvwReports.Items(62).Checked
                cuser.APBudgetAnalysis = .lvwReports.Items(63).Checked
                cuser.APPRLists = .lvwReports.Items(64).Checked
                cuser.APPRListsVendors = .lvwReports.Items(65).Checked
                cuser.APPRListsContacts = .lvwReports.Items(66).Checked
                cuser.APTransactionsReports = .lvwReports.Items(67).Checked
                cuser.APPaymentsReports = .lvwReports.Items(68).Checked

                blnActive = False
                ' ARRR becomes True when any item from 69 through 103 is checked; items 104 and
                ' 105 are outside the scan.
                For intcounter As Integer = 69 To 103
                    If .lvwReports.Items(intcounter).Checked = True Then
                        blnActive = True
                    End If
                Next
                cuser.ARRR = blnActive

                cuser.ARRRFin = .lvwReports.Items(69).Checked
                cuser.ARRRFinCustAged = .lvwReports.Items(70).Checked
                cuser.ARRRFinCallSheet = .lvwReports.Items(71).Checked
                cuser.ARRRFinCustStatements = .lvwReports.Items(72).Checked
                cuser.ARRRFinSalesStatements = .lvwReports.Items(73).Checked
                cuser.ARRRFinOrderStatement = .lvwReports.Items(74).Checked
                cuser.ARRRFinInvoiceGP = .lvwReports.Items(75).Checked
                cuser.ARRRFinCustProfiability = .lvwReports.Items(76).Checked
                cuser.ARRRFinCustSalesTargets = .lvwReports.Items(77).Checked
                cuser.ARRRFinCustSalesTrends = .lvwReports.Items(78).Checked
                cuser.ARRRFinSPPerf = .lvwReports.Items(79).Checked
                cuser.ARRRFinSPTargets = .lvwReports.Items(80).Checked
                cuser.ARRRTran = .lvwReports.Items(81).Checked
                cuser.ARRRTranCustSales = .lvwReports.Items(82).Checked
                cuser.ARRRTranSalesSummary = .lvwReports.Items(83).Checked
                cuser.ARRRTranSPSales = .lvwReports.Items(84).Checked
                cuser.ARRRTranSPMissing = .lvwReports.Items(85).Checked
                cuser.ARRRTranInvoiceDocs = .lvwReports.Items(86).Checked
                cuser.ARRRTranCashUp = .lvwReports.Items(87).Checked
                cuser.ARRRTranPendingSalesOrders = .lvwReports.Items(88).Checked
                cuser.ARRRTranCancelSalesDocs = .lvwReports.Items(89).Checked
                cuser.ARRRTranClosedSalesOrders = .lvwReports.Items(90).Checked
                cuser.ARRRTranCredits = .lvwReports.Items(91).Checked
                cuser.ARRRTranCustTran = .lvwReports.Items(92).Checked
                cuser.ARRRTranOpenQuotes = .lvwReports.Items(93).Checked
                cuser.ARRRTranMatrixTypeChangeLog = .lvwReports.Items(94).Checked
                cuser.ARRRTranCustAccrual = .lvwReports.Items(95).Checked
                cuser.ARRRTranRecurringInvoice = .lvwReports.Items(96).Checked
                cuser.ARRRTranContractExpiry = .lvwReports.Items(97).Checked
                cuser.ARRRTranContractReconciliation = .lvwReports.Items(98).Checked
                cuser.ARRRLists = .lvwReports.Items(99).Checked
                cuser.ARRRListsPricelist = .lvwReports.Items(100).Checked
                cuser.ARRRListsCustomers = .lvwReports.Items(101).Checked
                cuser.ARRRListsSalesPersons = .lvwReports.Items(102).Checked
                cuser.ARRRListsContactsList = .lvwReports.Items(103).Checked
                cuser.ARTransactionsReports = .lvwReports.Items(104).Checked
                cuser.ARReceiptsReports = .lvwReports.Items(105).Checked

                blnActive = False
                ' IR becomes True when any item from 106 through 137 is checked; items 138 and 139
                ' are outside the scan.
                For intcounter As Integer = 106 To 137
                    If .lvwReports.Items(intcounter).Checked = True Then
                        blnActive = True
                    End If
                Next
                cuser.IR = blnActive

                cuser.IRFin = .lvwReports.Items(106).Checked
                cuser.IRFinInvAged = .lvwReports.Items(107).Checked
                cuser.IRFinInvValuation = .lvwReports.Items(108).Checked
                cuser.IRFinLocSum = .lvwReports.Items(109).Checked
                cuser.IRFinInvLoc = .lvwReports.Items(110).Checked
                cuser.IRFinInvBin = .lvwReports.Items(111).Checked
                cuser.IRFinQuantity = .lvwReports.Items(112).Checked
                cuser.IRFinQuantityLoc = .lvwReports.Items(113).Checked
                cuser.IRFinInvSalesTargets = .lvwReports.Items(114).Checked
                cuser.IRFinInvCostAnalysis = .lvwReports.Items(115).Checked
                cuser.IRTran = .lvwReports.Items(116).Checked
                cuser.IRTranInvSales = .lvwReports.Items(117).Checked
                cuser.IRTranInvTran = .lvwReports.Items(118).Checked
                cuser.IRTranInvLedger = .lvwReports.Items(119).Checked
                cuser.IRTranInvLedgerLoc = .lvwReports.Items(120).Checked
                cuser.IRTranInvEfficiency = .lvwReports.Items(121).Checked
                cuser.IRTranNegInvCorrections = .lvwReports.Items(122).Checked
                cuser.IRTranPricelistChangeLog = .lvwReports.Items(123).Checked
                cuser.IRTranSegInvMovement = .lvwReports.Items(124).Checked
                cuser.IRTranSegInvSales = .lvwReports.Items(125).Checked
                cuser.IRTranSerializedItemTracking = .lvwReports.Items(126).Checked
                cuser.IRTranLotNumMovement = .lvwReports.Items(127).Checked
                cuser.IRListsAdjustments = .lvwReports.Items(128).Checked
                cuser.IRListsInvIntReq = .lvwReports.Items(129).Checked
                cuser.IRTranBillOfMaterials = .lvwReports.Items(130).Checked
                cuser.IRRepackaging = .lvwReports.Items(131).Checked
                cuser.IRLists = .lvwReports.Items(132).Checked
                cuser.IRListsPricing = .lvwReports.Items(133).Checked
                cuser.IRListsInventory = .lvwReports.Items(134).Checked
                cuser.IRListsStockCountSheets = .lvwReports.Items(135).Checked
                cuser.IRListsItemWhereUsed = .lvwReports.Items(136).Checked
                cuser.IRListsProductionSchedule = .lvwReports.Items(137).Checked
                cuser.ITransactionsReports = .lvwReports.Items(138).Checked
                cuser.ISalesReports = .lvwReports.Items(139).Checked

                blnActive = False
                ' WR becomes True when any of the three items 140 to 142 is checked.
                For intcounter As Integer = 140 To 142
                    If .lvwReports.Items(intcounter).Checked = True Then
                        blnActive = True
                    End If
                Next
                cuser.WR = blnActive

                cuser.WROrders = .lvwReports.Items(140).Checked
                cuser.WROrdersPendingPurchaseOrders = .lvwReports.Items(141).Checked
                cuser.WROrdersPendingSalesOrders = .lvwReports.Items(142).Checked

                blnActive = False
                ' POSR becomes True when any item from 143 through 147 is checked.
                For intcounter As Integer = 143 To 147
                    If .lvwReports.Items(intcounter).Checked = True Then
                        blnActive = True
                    End If
                Next
                cuser.POSR = blnActive

                cuser.POSRFin = .lvwReports.Items(143).Checked
                cuser.POSRFinDrawerClosing = .lvwReports.Items(144).Checked
                cuser.POSRFinCashierVariance = .lvwReports.Items(145).Checked
                cuser.POSRLists = .lvwReports.Items(146).Checked
                cuser.POSRListsCashDrawers = .lvwReports.Items(147).Checked

                blnActive = False
                ' BR becomes True when any item from 148 through 158 is checked; items 159 to 162
                ' are outside the scan. The SMS, fixed-asset and manufacturing flags after it get
                ' no computed group flag and are copied item by item.
                For intcounter As Integer = 148 To 158
                    If .lvwReports.Items(intcounter).Checked = True Then
                        blnActive = True
                    End If
                Next
                cuser.BR = blnActive

                cuser.BRProj = .lvwReports.Items(148).Checked
                cuser.BRProjTender = .lvwReports.Items(149).Checked
                cuser.BRProjAlloc = .lvwReports.Items(150).Checked
                cuser.BRProjMissingAllow = .lvwReports.Items(151).Checked
                cuser.BRProjSalesMatrix = .lvwReports.Items(152).Checked
                cuser.BRProjPurchMatrix = .lvwReports.Items(153).Checked
                cuser.BRProjCombinedMatrix = .lvwReports.Items(154).Checked
                cuser.BRProjActvsBudget = .lvwReports.Items(155).Checked
                cuser.BRProjClaimStmnt = .lvwReports.Items(156).Checked
                cuser.BRProjResources = .lvwReports.Items(157).Checked
                cuser.BRProjFinInfo = .lvwReports.Items(158).Checked
                cuser.BRProjChecklist = .lvwReports.Items(159).Checked
                cuser.BRProjCashFlow = .lvwReports.Items(160).Checked
                cuser.BRAdmin = .lvwReports.Items(161).Checked
                cuser.BRAdminHistory = .lvwReports.Items(162).Checked
                cuser.SMSR = .lvwReports.Items(163).Checked
                cuser.SMSRLog = .lvwReports.Items(164).Checked
                cuser.FAR = .lvwReports.Items(165).Checked
                cuser.FARTran = .lvwReports.Items(166).Checked
                cuser.FARSummary = .lvwReports.Items(167).Checked
                cuser.FARDisposals = .lvwReports.Items(168).Checked
                cuser.FARAssetPurchases = .lvwReports.Items(169).Checked
                cuser.FARAssetEfficiency = .lvwReports.Items(170).Checked
                cuser.FARAssetRegister = .lvwReports.Items(171).Checked
                cuser.FARDepreciationListing = .lvwReports.Items(172).Checked
                cuser.FARLists = .lvwReports.Items(173).Checked
                cuser.FARAssetListing = .lvwReports.Items(174).Checked
                cuser.MFR = .lvwReports.Items(175).Checked
                cuser.MFRTran = .lvwReports.Items(176).Checked
                cuser.MFRWorkInProgress = .lvwReports.Items(177).Checked
                cuser.MFRProdVariance = .lvwReports.Items(178).Checked
                cuser.MFRManVariance = .lvwReports.Items(179).Checked
                cuser.MFRWCTransfer = .lvwReports.Items(180).Checked
                cuser.MFRJobStatus = .lvwReports.Items(181).Checked
                cuser.MFRMRP = .lvwReports.Items(182).Checked
                cuser.MFRLists = .lvwReports.Items(183).Checked
                cuser.MFRBillOfMaterial = .lvwReports.Items(184).Checked
                cuser.MFRResource = .lvwReports.Items(185).Checked
                cuser.MFRItemWhereUsed = .lvwReports.Items(186).Checked
                cuser.MFRSerialLotOutOfSeq = .lvwReports.Items(187).Checked

                ' Dashboard and mobile flags are read back from the same positions used when the
                ' dialog was filled.
                cuser.DashMain = .lvwDashboards.Items(0).Checked
                cuser.DashAR = .lvwDashboards.Items(1).Checked
                cuser.DashAccountsPayable = .lvwDashboards.Items(2).Checked
                cuser.DashInventory = .lvwDashboards.Items(3).Checked
                cuser.DashWarehouse = .lvwDashboards.Items(4).Checked
                cuser.DashBusiness = .lvwDashboards.Items(5).Checked

                cuser.blnMobSaOrdProcess = .lvwmobiles.Items(0).Checked
                cuser.blnMobSaGeoTrack = .lvwmobiles.Items(1).Checked
                cuser.blnMobPhDash = .lvwmobiles.Items(2).Checked
                cuser.blnMobPhDashBankBal = .lvwmobiles.Items(3).Checked
                cuser.blnMobPhDashSalesItemComp = .lvwmobiles.Items(4).Checked
                cuser.blnMobPhDashSalesCustCat = .lvwmobiles.Items(5).Checked
                cuser.blnMobPhDashOutCustCat = .lvwmobiles.Items(6).Checked
                cuser.blnMobPhDashCustVendBal = .lvwmobiles.Items(7).Checked
                cuser.blnMobPhDashInvQty = .lvwmobiles.Items(8).Checked
                cuser.blnMobPhDashSalesPerf = .lvwmobiles.Items(9).Checked
                cuser.blnMobPhPOApproval = .lvwmobiles.Items(10).Checked
                cuser.blnMobPhDashTimesheet = .lvwmobiles.Items(11).Checked

                'TAB 9 SEQ SECTION
                cuser.InvNumber = .txtIN.Text
                ' The document-number text boxes are copied back into their properties as typed,
                ' without any parsing here.
                cuser.SONumber = .txtSO.Text
                cuser.QuoteNumber = .txtQU.Text
                cuser.PINumber = .txtPI.Text
                cuser.PONumber = .txtPO.Text
                cuser.RCNumber = .txtRC.Text
                cuser.DPNumber = .txtDP.Text
                cuser.JENumber = .txtJE.Text
                cuser.CNNumber = .txtCN.Text
                cuser.DNNumber = .txtDN.Text
                cuser.RQNumber = .txtRQ.Text
                cuser.QuSysNumber = .txtQS.Text
                cuser.GRVNumber = .txtGRV.Text
                cuser.TKNumber = .txtTK.Text
                cuser.SHNumber = .txtSH.Text
                cuser.MSNumber = .txtMS.Text
                cuser.CRNumber = .txtCR.Text
                cuser.RFQNumber = .txtRFQ.Text
                cuser.DANumber = .txtDA.Text
                cuser.PSNumber = .txtPS.Text
                cuser.WONumber = .txtWO.Text
                cuser.JBNumber = .txtJB.Text
                cuser.WPNumber = .txtWP.Text
                cuser.IWONumber = .txtIWO.Text
                cuser.PYNumber = .txtPY.Text
                cuser.CBNumber = .txtCB.Text
                cuser.PRONumber = .txtPRO.Text
                cuser.BMNumber = .txtBM.Text
            End With

            ' objtran stays Nothing until BeginTransaction succeeds, and the catch tests for this
            ' before rolling back.
            Dim objtran As SqlTransaction = Nothing

            Try
                ' cls.Save runs before objtran begins, so the rollback in the catch covers only
                ' the cube and GL security statements issued on objtran. What Save wrote stands
                ' even if a later step fails.
                cls.Save(cuser)
                RefreshForm()

                '------------------------------------------------------------------------
                ' save CUBE Changes
                '------------------------------------------------------------------------
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                ' Once a transaction is open on cn, each SqlCommand on cn must carry it, so every
                ' command below is created with objtran.
                objtran = cn.BeginTransaction()

                ' Both BI tables are cleared for the user and rebuilt from every lvwBI row,
                ' checked or not, so the stored rows mirror the list exactly. An empty list leaves
                ' the user with no rows in either table.
                Dim cmdCube As New SqlCommand("DELETE FROM tblUsersCubes WHERE strUserName = @SQstrUserName", cn, objtran)
                cmdCube.Parameters.AddWithValue("@SQstrUserName", frmUE.txtUserName.Text)
                cmdCube.ExecuteNonQuery()

                Dim cmdCubeViews As New SqlCommand("DELETE FROM tblUsersCubeViews WHERE strUserName = @SQstrUserName", cn, objtran)
                cmdCubeViews.Parameters.AddWithValue("@SQstrUserName", frmUE.txtUserName.Text)
                cmdCubeViews.ExecuteNonQuery()

                For Each lvw As ListViewItem In frmUE.lvwBI.Items
                    Dim strsql As String
                    If lvw.IndentCount = 0 Then
                        ' This INSERT names no columns, so it depends on tblUsersCubes holding
                        ' user name, cube name and availability in that order.
                        strsql = "INSERT INTO tblUsersCubes VALUES (@SQstrUserName, @SQstrCubeName, @SQblnIsAvailable)"
                    Else
                        strsql = "INSERT INTO tblUsersCubeViews(strUserName, strCubeName, strViewName, blnIsAvailable) VALUES (@SQstrUserName, @SQstrCubeName, @SQstrName, @SQblnIsAvailable)"
                    End If
                    Dim cmdCubeInsert As New SqlCommand(strsql, cn, objtran)
                    cmdCubeInsert.Parameters.AddWithValue("@SQblnIsAvailable", lvw.Checked)
                    cmdCubeInsert.Parameters.AddWithValue("@SQstrUserName", frmUE.txtUserName.Text)
                    ' Reverses the display substitution by turning " $ " back into " #CURRENCY#",
                    ' so "Sales $ " is stored as "Sales #CURRENCY#". The match needs the space
                    ' that precedes the symbol.
                    cmdCubeInsert.Parameters.AddWithValue("@SQstrCubeName", lvw.Text.Replace(" " & PL_HomeCurrencySymbol & " ", " #CURRENCY#"))
                    ' @SQstrName is added only for cube rows, since only the tblUsersCubeViews
                    ' INSERT uses it.
                    If lvw.IndentCount = 1 Then cmdCubeInsert.Parameters.AddWithValue("@SQstrName", lvw.Tag.ToString)
                    cmdCubeInsert.ExecuteNonQuery()
                Next

                ' GL security is replaced the same way: all rows for the user are deleted, then
                ' one row is inserted per checked account, taken from the item text. With no
                ' checked items the user ends up with no rows.
                Dim cmdDelGLSec As New SqlCommand("DELETE FROM tblAccountsSec WHERE strUserName = @SQstrUserName", cn, objtran)
                cmdDelGLSec.Parameters.AddWithValue("@SQstrUserName", frmUE.txtUserName.Text)
                cmdDelGLSec.ExecuteNonQuery()

                For Each lvwItem As ListViewItem In frmUE.lvwGLSecurity.CheckedItems
                    ' Column order comes from the table definition: account number first, then
                    ' user name.
                    Dim cmdInsGLSec As New SqlCommand("INSERT INTO tblAccountsSec VALUES (@SQintGLNumber,@SQstrUserName)", cn, objtran)
                    cmdInsGLSec.Parameters.AddWithValue("@SQintGLNumber", lvwItem.Text)
                    cmdInsGLSec.Parameters.AddWithValue("@SQstrUserName", frmUE.txtUserName.Text)
                    cmdInsGLSec.ExecuteNonQuery()
                Next

                ' The commit makes the BI and GL security changes take effect together. An error
                ' before it rolls all of them back.
                objtran.Commit()

                ' After the commit the other open forms are refreshed, and in VPN mode this form
                ' is refreshed a second time.
                MainForm.RefreshAllForms()
                If Settings.mSysVariables.PL_VPNModeOn Then RefreshForm()
            Catch ex As Exception
                Try
                    ' Rollback errors are swallowed so the original exception is the one reported.
                    If Not objtran Is Nothing Then objtran.Rollback()
                Catch
                End Try
                ErrorDialog.Show(ex, Me, False)
                ' Jumps back to Showeditform. The retry loop ends only when a save succeeds or the
                ' user cancels the dialog.
                GoTo Showeditform
            End Try
        Catch ex As Exception
            ' Catches errors from loading the user record or filling the dialog. These end the
            ' method without showing it.
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

#End Region

End Class
End Namespace
