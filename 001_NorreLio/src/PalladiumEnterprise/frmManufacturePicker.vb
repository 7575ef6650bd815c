' Shows a grid in which the user ticks work centres, labour or machinery, chosen by the kind
' passed to the constructor together with an optional list of work-centre codes. On load the title
' and columns are set for that kind, then RefreshForm fills the grid from the database through the
' connection cn, which it opens and then closes on each call. Typing in the search box hides rows
' whose code and description both lack the text. Ticking column 0 turns the OK button on or off.
' The New button runs the matching entry form's New action on a hidden instance, reloads the grid
' and puts back the earlier ticks by code.
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
''' <summary>This selector is only used by Manufacturing modules.</summary>
Friend Class frmManufacturePicker
    Inherits Form
    ' This form sole objective is to display a flexgrid with where the user can
    ' tick specific rows attribute to a caller. THIS IS NOT A COMPONENT, it is a form that needs
    ' to sit in the passerby's code.


    'This is a basic Setup for this Manufacturing form type


    Friend Enum TypeToFind
        ''' <summary>
        ''' The value chosen here decides the window title, which columns stay in the grid and which
        ''' query RefreshForm runs.
        ''' </summary>
        WorkCentre = 0
        Labour = 1
        Machinery = 2
    End Enum

    ''' <summary>
    ''' Set once in the constructor and read by Load, RefreshForm and btnNew_Click.
    ''' </summary>
    Private LabMachToFind As TypeToFind
    ''' <summary>
    ''' For WorkCentre these codes are left out of the list. For Labour and Machinery only resources
    ''' linked to these work centres are listed, and Nothing lists every active resource instead.
    ''' </summary>
    Private strWorkCentreList As List(Of String)

    ''' <summary>
    ''' InitializeComponent must run before the fields are set so the grid and buttons exist when
    ''' Load runs.
    ''' </summary>
    Sub New(ToFind As TypeToFind, Optional WCList As List(Of String) = Nothing)

        InitializeComponent()
        LabMachToFind = ToFind
        strWorkCentreList = WCList

    End Sub

    Private Sub frmManufacturePicker_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Set Titles
        Select Case LabMachToFind
            Case TypeToFind.WorkCentre
                Me.Text = "Please Select Work Centre..."
                ' Work centres only need code and description, so the three rate columns are
                ' dropped. Removing them from 5 down to 3 keeps each index valid, because removing
                ' column 3 first would shift the later columns left.
                flxPicker.Cols(1).Width = 180
                flxPicker.Cols(2).Width = 350
                flxPicker.Cols.Remove(5)
                flxPicker.Cols.Remove(4)
                flxPicker.Cols.Remove(3)
            Case TypeToFind.Labour
                Me.Text = "Please Select Labour..."
            Case TypeToFind.Machinery
                Me.Text = "Please Select Machinery..."
        End Select

        ' Runs after the columns are adjusted so the rows fill the layout that remains.
        RefreshForm()

    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearch.TextChanged
        ' Passing no argument makes DoSearch read the search box itself.
        DoSearch()
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try

            ' first save currently ticked elements
            Dim TickedArray As New List(Of String)
            ' Row 0 is the header, column 0 holds the tick and column 1 the code, which identifies
            ' the row once the grid is reloaded.
            For j As Integer = 1 To flxPicker.Rows.Count - 1
                If CBool(flxPicker(j, 0)) Then TickedArray.Add(flxPicker(j, 1))
            Next

            ' select the appropriate data entry form
            Select Case LabMachToFind
                Case TypeToFind.WorkCentre
                    ' The entry form is never shown. PerformClick starts its creation workflow,
                    ' and the grid is reloaded only if that returns without an exception; errors
                    ' are swallowed and Finally always closes the form.
                    Dim NewWorkCentreForm = New frmManufactureWorkCentres()
                    Try
                        NewWorkCentreForm.Hide()
                        NewWorkCentreForm.btnNew.PerformClick()
                        RefreshForm()
                    Catch
                        'do nothing on error
                    Finally
                        NewWorkCentreForm.Close()
                    End Try
                Case TypeToFind.Labour
                    Dim NewWorkCentreForm = New frmManufactureLabours()
                    Try
                        NewWorkCentreForm.Hide()
                        NewWorkCentreForm.btnNew.PerformClick()
                        RefreshForm()
                    Catch
                        'do nothing on error
                    Finally
                        NewWorkCentreForm.Close()
                    End Try
                Case TypeToFind.Machinery
                    Dim NewWorkCentreForm = New frmManufactureMachines()
                    Try
                        NewWorkCentreForm.Hide()
                        NewWorkCentreForm.btnNew.PerformClick()
                        RefreshForm()
                    Catch
                        'do nothing on error
                    Finally
                        NewWorkCentreForm.Close()
                    End Try
            End Select

            ' set back ticks
            For Each s As String In TickedArray
                ' Ticks are matched by code without regard to case and only the first matching row
                ' is ticked. Codes that no longer appear are dropped, and newly added rows start
                ' unticked.
                For j As Integer = 1 To flxPicker.Rows.Count - 1
                    If StrComp(s, flxPicker(j, 1), CompareMethod.Text) = 0 Then
                        flxPicker(j, 0) = True
                        Exit For
                    End If
                Next
            Next

        Catch ex As Exception
            ' Any failure in the tick handling reloads the grid, and every earlier tick is lost.
            RefreshForm()
        End Try
    End Sub

    Private Sub flxPicker_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxPicker.AfterEdit
        ' Only edits to the tick column can change whether OK is allowed.
        If e.Col = 0 Then GoodToGo()
    End Sub

    Public Sub RefreshForm()

        Try
            ' The connection is opened only if needed, and Finally closes it whatever happens.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Setting the count to 1 removes every data row and keeps the header. Redraw is off so
            ' the grid does not repaint for each added row.
            flxPicker.Rows.Count = 1
            flxPicker.Redraw = False

            Select Case LabMachToFind
                Case TypeToFind.WorkCentre

                    'get data
                    Dim sql As New SqlClient.SqlCommand("SELECT strWCCode, strDesc " _
                             & "FROM tblManWorkCentre " _
                             & "WHERE bitInactive = 0 " _
                             & "AND (strWCCode NOT IN (SELECT * FROM fnSplitStringAsTable(@SQstrWCSet,','))) ORDER BY strWCCode", cn)
                    ' The codes are joined with commas for the SQL split function, so a list of
                    ' "A" and "B" is sent as "A,B".
                    sql.Parameters.AddWithValue("@SQstrWCSet", String.Join(",", strWorkCentreList.ToArray))
                    Using dr As SqlClient.SqlDataReader = sql.ExecuteReader
                        Do While dr.Read
                            With flxPicker.Rows.Add
                                .Item(1) = CStr(dr(0))
                                .Item(2) = CStr(dr(1))
                            End With
                        Loop
                        dr.Close()
                    End Using
                Case TypeToFind.Labour
                    'get data
                    Dim sql As SqlClient.SqlCommand
                    sql = New SqlClient.SqlCommand
                    sql.Connection = cn
                    ' With no list each active labour row brings its own rates. With a list the
                    ' rates come from the work-centre link table, so a labour code linked to two
                    ' of the listed centres appears twice, ordered by work centre.
                    If (strWorkCentreList Is Nothing) Then
                        sql.CommandText = ("SELECT strLabCode, strDesc, decVariableHourly, decFixedSetup, decFixedBreakdown,tblCenters.strLvl1, tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5 " _
                             & "FROM tblManLabour " _
                             & "LEFT JOIN tblCenters ON tblManLabour.uidCenterID = tblCenters.uidCenterID " _
                             & "WHERE tblManLabour.bitInactive = 0 ORDER BY strLabCode")
                    Else
                        sql.CommandText = "SELECT WC.strLabCode, LAB.strDesc, WC.decVariableHourly, WC.decFixedSetup, WC.decFixedBreakdown,tblCenters.strLvl1, tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5 FROM tblManWorkCentreLab WC INNER JOIN tblManLabour LAB ON WC.strLabCode = LAB.strLabCode " _
                                       & "LEFT JOIN tblCenters ON LAB.uidCenterID = tblCenters.uidCenterID " _
                                       & "WHERE (LAB.bitInactive = 0) AND (WC.strWCCode IN (SELECT * FROM fnSplitStringAsTable(@SQstrWCSet,','))) ORDER BY WC.strWCCode"
                        sql.Parameters.AddWithValue("@SQstrWCSet", String.Join(",", strWorkCentreList.ToArray))
                    End If

                    Using dr As SqlClient.SqlDataReader = sql.ExecuteReader
                        Do While dr.Read
                            With flxPicker.Rows.Add
                                .Item(1) = CStr(dr(0))
                                .Item(2) = CStr(dr(1))
                                ' Columns 3 to 5 hold the hourly, setup and breakdown values as
                                ' Decimal.
                                .Item(3) = CDec(dr(2))
                                .Item(4) = CDec(dr(3))
                                .Item(5) = CDec(dr(4))

                                ' The centre levels form a backslash path and null levels are
                                ' skipped. Levels "North", "Plant", null, null, "Line2" give
                                ' "North\Plant\Line2", and a null first level with "Plant" gives
                                ' "\Plant".
                                Dim TempString As String = ""
                                If Not dr.IsDBNull(5) Then TempString = CStr(dr(5))
                                For i As Integer = 6 To 9
                                    If Not dr.IsDBNull(i) Then TempString = TempString & "\" & CStr(dr(i))
                                Next
                                .Item(6) = TempString

                            End With
                        Loop
                        dr.Close()
                    End Using

                ' Mirrors the labour branch and uses the machinery and work-centre machinery
                ' tables instead.
                Case TypeToFind.Machinery

                    Dim sql As SqlClient.SqlCommand
                    sql = New SqlClient.SqlCommand
                    sql.Connection = cn

                    If (strWorkCentreList Is Nothing) Then
                        sql.CommandText = ("SELECT strMachCode, strDesc, decVariableHourly, decFixedSetup, decFixedBreakdown ,tblCenters.strLvl1, tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5 " _
                             & "FROM tblManMachinery " _
                             & "LEFT JOIN tblCenters ON tblManMachinery.uidCenterID = tblCenters.uidCenterID " _
                             & "WHERE tblManMachinery.bitInactive = 0 ORDER BY strMachCode")
                    Else
                        sql.CommandText = "SELECT WC.strMachCode, MACH.strDesc, WC.decVariableHourly, WC.decFixedSetup, WC.decFixedBreakdown,tblCenters.strLvl1, tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5 FROM tblManWorkCentreMach WC " _
                        & "INNER JOIN tblManMachinery MACH ON WC.strMachCode = MACH.strMachCode LEFT JOIN tblCenters ON MACH.uidCenterID = tblCenters.uidCenterID " _
                        & "WHERE (MACH.bitInactive = 0) AND (WC.strWCCode IN (SELECT * FROM fnSplitStringAsTable(@SQstrWCSet,','))) ORDER BY WC.strWCCode"
                        sql.Parameters.AddWithValue("@SQstrWCSet", String.Join(",", strWorkCentreList.ToArray))
                    End If

                    Using dr As SqlClient.SqlDataReader = sql.ExecuteReader
                        Do While dr.Read
                            With flxPicker.Rows.Add
                                .Item(1) = CStr(dr(0))
                                .Item(2) = CStr(dr(1))
                                .Item(3) = CDec(dr(2))
                                .Item(4) = CDec(dr(3))
                                .Item(5) = CDec(dr(4))

                                Dim TempString As String = ""
                                If Not dr.IsDBNull(5) Then TempString = CStr(dr(5))
                                For i As Integer = 6 To 9
                                    If Not dr.IsDBNull(i) Then TempString = TempString & "\" & CStr(dr(i))
                                Next
                                .Item(6) = TempString

                            End With
                        Loop
                        dr.Close()
                    End Using
            End Select
        Catch ex As Exception
            ' A load failure is reported and the picker closes, because a partly filled grid is
            ' not offered for selection.
            ErrorDialog.Show(ex, Me, False)
            Me.Close()
        Finally
            ' Redraw is restored even after an error so the grid does not stay frozen, and errors
            ' while closing the connection are ignored.
            flxPicker.Redraw = True
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                ' nop
            End Try
        End Try

        ' Focus goes back to the search box so the user can type at once, including after the
        ' reload caused by New.
        txtSearch.TextBox.Select()

    End Sub

    Private Sub DoSearch(Optional SearchText As String = "")
        Try
            Dim m_searchText As String = ""

            ' An explicit argument wins over the text in the search box.
            If Len(SearchText) > 0 Then
                m_searchText = LCase(SearchText)
            Else
                m_searchText = LCase(txtSearch.Text)
            End If

            With flxPicker
                Dim ldDetail As Object
                Dim ldSummary As Object
                For lgCount As Integer = 1 To .Rows.Count - 1
                    ' Both sides are lowercased, so the search "lab" matches the code "LAB01". The
                    ' test looks at the code and description columns only.
                    ldDetail = LCase(.Item(lgCount, 1)).Contains(m_searchText) = True
                    ldSummary = LCase(.Item(lgCount, 2)).Contains(m_searchText)

                    ' An empty search makes every row visible again.
                    If ldDetail Or ldSummary = True Or m_searchText.Length = 0 Then
                        .Rows(lgCount).Visible = True
                    Else
                        .Rows(lgCount).Visible = False
                    End If

                Next lgCount
            End With

        Catch ex As Exception
            ' After an error the rows already processed keep their new visibility and the rest
            ' keep their old one.
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try
    End Sub

    Private Sub GoodToGo()

        Try

            ' TickCount is only a flag of 0 or 1, and the loop stops at the first ticked row.
            Dim TickCount As Integer = 0
            For j As Integer = 1 To flxPicker.Rows.Count - 1
                If CBool(flxPicker(j, 0)) Then
                    TickCount = 1
                    Exit For
                End If
            Next

            If TickCount = 0 Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If

        Catch
            ' If reading the ticks fails, OK stays off so nothing can be confirmed.
            OK_Button.Enabled = False
        End Try

    End Sub

End Class
End Namespace
