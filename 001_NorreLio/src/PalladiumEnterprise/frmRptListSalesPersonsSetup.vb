' Lets the user choose sales persons and produces a sales-person list report for them. The user
' can take all of them, pick from a list, or filter the list by name. RefreshForm fills the list
' view from tblSalesPersons, leaving out workshop technicians and, unless the inactive box is
' ticked, inactive people; every option, checkbox and search-text change runs it again.
' btnOK_Click reads the chosen rows into a typed dataset and builds two reports from it: a preview
' shown modally, and an export copy that LoadReportToExport runs with RemovePageHeader attached.
' Both queries open the connection cn only if it is not already open and close it in their Finally
' blocks.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptListSalesPersonsSetup

    ''' <summary>
    ''' Counts PageStart events of the export report. LoadReportToExport resets it to zero, so page
    ''' numbering starts again on each export run.
    ''' </summary>
    Dim reportPageCount As Integer = 0

    ''' <summary>
    ''' Export copy of the report, rebuilt and run by LoadReportToExport. Its wrapping and headers
    ''' are changed, so it differs from the preview.
    ''' </summary>
    Public aReportExport As arListSalesPersons

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click

        DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click

        Dim frmPreview As New frmRptListSalesPersons
        Dim areport As New arListSalesPersons()

        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim ds As New dsListSalesPersons()
            Dim cmd As New SqlCommand()
            cmd.CommandTimeout = PL_ReportTimeout
            cmd.Connection = cn

            Dim strList As String = ""

            ' Each name becomes its own parameter named after its list index, so names are never
            ' spliced into the SQL. For example, selecting items 0 and 2 gives strList
            ' "@SP0,@SP2". In All mode every item is added whether or not it is selected.
            For i = 0 To lvSalesPersons.Items.Count - 1

                If optAll.Checked = False Then

                    If lvSalesPersons.Items(i).Selected = True Then

                        If strList <> "" Then strList = strList & ","

                        strList = strList & "@SP" & i.ToString("0")
                        cmd.Parameters.AddWithValue("@SP" & i.ToString("0"), lvSalesPersons.Items(i).Text)

                    End If

                Else

                    If strList <> "" Then strList = strList & ","
                    strList = strList & "@SP" & i.ToString("0")
                    cmd.Parameters.AddWithValue("@SP" & i.ToString("0"), lvSalesPersons.Items(i).Text)

                End If

            Next

            ' An empty list (nothing selected, or an empty list view) queries every non-technician
            ' row, inactive people included.
            If strList.Length = 0 Then
                cmd.CommandText = "SELECT * FROM tblSalesPersons WHERE bitIsWorkshopTechnician = 0 "

            Else
                cmd.CommandText = "SELECT * FROM tblSalesPersons WHERE strSalesName IN (" & strList & ") AND bitIsWorkshopTechnician = 0"

            End If

            ' Columns are read by position 0 to 14, so SELECT * must return them in exactly this
            ' order. A NULL in any column makes the conversion throw, and the Catch below handles
            ' it.
            Using dr As SqlDataReader = cmd.ExecuteReader

                While dr.Read

                    Dim r As System.Data.DataRow = ds.Tables("tblSalesPersons").NewRow

                    r.Item("strSalesName") = CStr(dr.Item(0))
                    r.Item("strStreet1") = CStr(dr.Item(1))
                    r.Item("strStreet2") = CStr(dr.Item(2))
                    r.Item("strCity") = CStr(dr.Item(3))
                    r.Item("strProvince") = CStr(dr.Item(4))
                    r.Item("strPostal") = CStr(dr.Item(5))
                    r.Item("strPhone") = CStr(dr.Item(6))
                    r.Item("strCellPhone") = CStr(dr.Item(7))
                    r.Item("strFax") = CStr(dr.Item(8))
                    r.Item("strEmail") = CStr(dr.Item(9))
                    r.Item("decYTDSales") = CDec(dr.Item(10))
                    r.Item("bitInactive") = CBool(dr.Item(11))
                    r.Item("dteUpdated") = CDate(dr.Item(12))
                    r.Item("dteSince") = CDate(dr.Item(13))
                    r.Item("strNotes") = CStr(dr.Item(14))

                    ds.Tables("tblSalesPersons").Rows.Add(r)

                End While

                dr.Close()
            End Using

            ' An empty result is turned into an exception. The handler below then closes the setup
            ' form instead of showing a blank preview.
            If ds.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            frmPreview.Text = Me.Text

            ' Runs a separate export report from the same dataset before the preview report is
            ' loaded.
            LoadReportToExport(ds)
            areport.DsListSalesPersons1.Merge(ds)
            areport.CoName.Value = PL_CurrentCompanyName
            areport.ReportFooter.Value = PL_ReportFooter

            frmPreview.objUserControl = Me

            frmPreview.Viewer1.LoadDocument(areport)

        Catch ex As Exception

            ' Every failure, including no data, shows the error, closes this form with OK and
            ' disposes the preview. It then exits before ShowDialog is reached.
            ErrorDialog.Show(ex, Me, False)

            DialogResult = System.Windows.Forms.DialogResult.OK

            Me.Close()

            frmPreview.Dispose()

            Exit Sub

        Finally
            ' The connection is closed before the preview opens. Errors from closing it are
            ' ignored.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try

        End Try

        ' Both outcomes release the report and the viewer. Only a result other than OK also closes
        ' this setup form, so OK from the preview leaves the setup form open for another run.
        If frmPreview.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

            Try
                If areport Is Nothing = False Then areport = Nothing
                frmPreview.Viewer1.Dispose()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try

        Else
            Try
                If areport Is Nothing = False Then areport = Nothing
                frmPreview.Viewer1.Dispose()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try

            DialogResult = System.Windows.Forms.DialogResult.OK

            Me.Close()

        End If

        frmPreview.Dispose()

    End Sub

    Private Sub frmRptListSalesPersons_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        Call RefreshForm()

        Dim dpi As Integer

        Using g As Graphics = Me.CreateGraphics()
            dpi = CInt(g.DpiX)
            Dim y As Integer
            y = CInt(g.DpiY)
        End Using

        ' Fonts are resized only when the horizontal DPI is strictly between 100 and 125. For
        ' example, 120 qualifies, but 96 and 144 do not.
        If 100 < dpi And 125 > dpi Then
            Dim q As New List(Of String)
            Dim c As New FontResize
            c.ChangeFontSize(Me, q)
        End If

    End Sub

    Private Sub RefreshForm()

        Try

            ' Paired with EndUpdate in Finally, so the list repaints even when the query fails.
            lvSalesPersons.BeginUpdate()
            lvSalesPersons.Items.Clear()

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim cmd As New SqlCommand()
            cmd.CommandTimeout = PL_ReportTimeout
            cmd.Connection = cn

            ' Search mode filters only after more than two characters are typed. Shorter text
            ' lists everyone, as if search were off.
            If optSearch.Checked = True Then

                If Len(txtSearch.Text) > 2 Then

                    If chkInactive.Checked Then
                        cmd.CommandText = "SELECT strSalesName FROM tblSalesPersons WHERE (strSalesName LIKE @SQSearchBy) AND bitIsWorkshopTechnician = 0 " & _
                                          "ORDER BY strSalesName"
                    Else
                        cmd.CommandText = "SELECT strSalesName FROM tblSalesPersons WHERE (strSalesName LIKE @SQSearchBy) AND (bitInactive = 0) AND bitIsWorkshopTechnician = 0 " & _
                                          "ORDER BY strSalesName"
                    End If

                    ' The pattern wraps the text in wildcards for a contains match. For example,
                    ' "ann" becomes "%ann%".
                    cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")

                Else

                    If chkInactive.Checked = True Then
                        cmd.CommandText = "SELECT strSalesName FROM tblSalesPersons WHERE bitIsWorkshopTechnician = 0 " & _
                                         "ORDER BY strSalesName"
                    Else
                        cmd.CommandText = "SELECT strSalesName FROM tblSalesPersons WHERE (bitInactive = 0) AND bitIsWorkshopTechnician = 0 " & _
                                        "ORDER BY strSalesName"
                    End If

                End If

            Else

                If chkInactive.Checked = True Then
                    cmd.CommandText = "SELECT strSalesName FROM tblSalesPersons WHERE bitIsWorkshopTechnician = 0 " & _
                                     "ORDER BY strSalesName"
                Else
                    cmd.CommandText = "SELECT strSalesName FROM tblSalesPersons WHERE (bitInactive = 0) AND bitIsWorkshopTechnician = 0 " & _
                                    "ORDER BY strSalesName"
                End If


            End If

            Using dr As SqlDataReader = cmd.ExecuteReader

                While dr.Read

                    Dim lv As New ListViewItem(CStr(dr.Item(0)))

                    lvSalesPersons.Items.Add(lv)

                End While

                dr.Close()

            End Using

        Catch ex As Exception
            ' On error the list stays empty, because it was already cleared above.
            ErrorDialog.Show(ex, Me, False)

            Exit Sub

        Finally

            lvSalesPersons.EndUpdate()

            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try

        End Try

    End Sub

    ''' <summary>
    ''' All disables the list, since btnOK then includes every item regardless of selection.
    ''' </summary>
    Private Sub optAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked = True Then
            lvSalesPersons.Enabled = False
            RefreshForm()
        Else
            lvSalesPersons.Enabled = True
        End If

    End Sub

    Private Sub optSelected_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked = True Then
            RefreshForm()
        End If
    End Sub

    Private Sub optSearch_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optSearch.CheckedChanged
        ' Enabling the text box follows the option, but TextChanged still refreshes the list
        ' whenever the text changes.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked = True Then
            RefreshForm()
        End If

    End Sub

    ''' <summary>
    ''' Each keystroke queries the database again.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSearch.TextChanged
        Call RefreshForm()
    End Sub

    Private Sub chkInactive_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkInactive.CheckedChanged
        Call RefreshForm()
    End Sub

    ''' <summary>
    ''' Merges the dataset into a new report and turns off wrapping on its text boxes and labels. It
    ''' then attaches the page handler and runs the report at once. reportPageCount must be zero
    ''' before Run, or RemovePageHeader would hide the first page's header.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)

        reportPageCount = 0

        aReportExport = New arListSalesPersons

        aReportExport.DsListSalesPersons1.Merge(dataSet)
        aReportExport.CoName.Value = PL_CurrentCompanyName
        aReportExport.ReportFooter.Value = PL_ReportFooter

        Dim lTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim lLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

        For i As Integer = 0 To aReportExport.Sections.Count - 1

            For ii As Integer = 0 To aReportExport.Sections(i).Controls.Count - 1

                ' Matching uses the exact runtime type name, so subclasses or other control types
                ' keep their wrapping.
                If aReportExport.Sections(i).Controls(ii).GetType.Name = "TextBox" Then

                    CType(aReportExport.Sections(i).Controls(ii), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap

                End If

                If aReportExport.Sections(i).Controls(ii).GetType.Name = "Label" Then

                    CType(aReportExport.Sections(i).Controls(ii), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap

                End If

            Next

        Next

        ' The handler is added to the newly created instance, so earlier export reports are not
        ' affected.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader

        aReportExport.Run()

    End Sub

    ''' <summary>
    ''' Every page hides Section5 and the ReportInfo1 control in Section2. From the second page on,
    ''' Section2 is hidden entirely. For example, page 1 keeps Section2 without ReportInfo1, and
    ''' page 2 has neither.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)

        reportPageCount += 1

        If reportPageCount > 1 Then
            TryCast(sender, arListSalesPersons).Sections("Section2").Visible = False
        End If

        TryCast(sender, arListSalesPersons).Sections("Section5").Visible = False

        TryCast(sender, arListSalesPersons).Sections("Section2").Controls("ReportInfo1").Visible = False


    End Sub

    ''' <summary>
    ''' A double-click acts like OK, but only while the OK button is enabled.
    ''' </summary>
    Private Sub Grid_Doubleclick(sender As Object, e As EventArgs) Handles lvSalesPersons.DoubleClick
        If btnOK.Enabled Then
            btnOK_Click(sender, e)
        End If
    End Sub
End Class
End Namespace
