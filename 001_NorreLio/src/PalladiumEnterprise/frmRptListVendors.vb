' Lets the user list active, inactive or all vendors, reads them from tblVendors over the shared
' connection, and shows them as an arListVendors report in a modal viewer. The OK handler builds
' the SQL, fills a dsListVendors set, and then builds two report instances from the same data. The
' first is built and run in LoadReportToExport and kept in aReportExport, with word wrap on and
' some sections hidden. The second is loaded into the viewer. RemovePageHeader relies on
' reportPageCount being reset before each run of aReportExport.
Option Explicit On
Imports System.Data.SqlClient
Imports GrapeCity.ActiveReports
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptListVendors
    Public aReportExport As arListVendors
    ''' <summary>
    ''' Counts PageStart events during a run of aReportExport, so RemovePageHeader can tell the
    ''' first page from later ones.
    ''' </summary>
    Private reportPageCount As Integer = 0

    Private Sub frmRptListVendors_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Text = mSystemVariables.PL_NameVendors & "s List"

        Dim dpiX As Integer

        Using dpi As Graphics = Me.CreateGraphics

            dpiX = CInt(dpi.DpiX)
            Dim dpiY As Integer = CInt(dpi.DpiY)

        End Using

        ' Fonts are resized only when horizontal DPI is strictly between 100 and 125: 120
        ' qualifies, while 96 and 144 do not. The tag list is empty, so no label is skipped.
        If dpiX > 100 And dpiX < 125 Then
            'Scegli tag da skippare nel ridimensionamento del font delle label
            Dim tagToIgnore As New List(Of String)

            'ridimensiona il testo
            Dim objF As New FontResize
            Call FontResize.ChangeFontSize(Me, tagToIgnore)

        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        ' *****************************************************
        ' Unload the form.
        ' *****************************************************

        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim vForm As New frmCrystalViewer
        Dim rpt As New arListVendors

        Try
            ' The connection is opened only if it is not already open; the Finally block closes it
            ' in every outcome and ignores any error raised by the close.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim thisData As New dsListVendors
            Dim thisCommand As SqlCommand = New SqlCommand
            thisCommand.CommandTimeout = mSystemVariables.PL_ReportTimeout
            thisCommand.Connection = mSystemVariables.cn

            ' If neither option is checked, the query has no WHERE clause and returns every
            ' vendor.
            If optActive.Checked = True Then
                thisCommand.CommandText = "SELECT * FROM tblVendors WHERE bitInactive = 0"
            ElseIf optInactive.Checked = True Then
                thisCommand.CommandText = "SELECT * FROM tblVendors WHERE bitInactive = 1"
            Else
                thisCommand.CommandText = "SELECT * FROM tblVendors"
            End If
            ' Outside BPTools mode, a vendor is kept only if its category has no rows in
            ' tblVendorCatSec, or has such rows and one of them names the current user. IIf picks
            ' AND when the active or inactive filter already added WHERE, and WHERE otherwise. The
            ' user name is passed as a parameter, not joined into the text.
            If mSystemVariables.MainForm.blnBPToolsMode = False Then
                With thisCommand
                    .CommandText &= IIf(thisCommand.CommandText.Contains(" WHERE "), " AND", " WHERE") & " strVendCategory IN " & _
                        "(SELECT tblVendorCat.strVendCategory FROM tblVendorCat LEFT JOIN tblVendorCatSec ON tblVendorCat.strVendCategory = tblVendorCatSec.strVendCategory " & _
                         "WHERE ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec WHERE tblVendorCatSec.strVendCategory = tblVendorCat.strVendCategory), 0) = 0 " & _
                         "OR (ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec WHERE tblVendorCatSec.strVendCategory = tblVendorCat.strVendCategory), 0) > 0 AND tblVendorCatSec.strUserName = @SQUserName))"
                    thisCommand.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End With
            End If
            ' Appended last so the ordering follows every WHERE condition added above.
            thisCommand.CommandText &= " ORDER BY strVendName"

            Dim thisAdapter As New SqlDataAdapter(thisCommand)
            thisAdapter.Fill(thisData, "tblVendors")

            ' An empty result raises NoDataFoundException, which the Catch below reports, so the
            ' viewer never opens.
            If thisData.Tables(0).Rows.Count = 0 Then
                Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            LoadReportToExport(thisData)
            rpt.DsListVendors1.Merge(thisData)
            rpt.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
            rpt.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
            rpt.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            vForm.strReportFilterName = "Vendors List"
            vForm.objUserControl = Me
            vForm.Text = Me.Text
            vForm.Viewer1.LoadDocument(rpt)

        Catch Ex As Exception
            ' On any failure the viewer is disposed and the method exits without setting
            ' DialogResult, so this form stays open.
            mSystemVariables.ErrorDialog.Show(Ex, Me, False)
            vForm.Dispose()
            Exit Sub
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch thisException As System.Exception

            End Try
        End Try

        ' Only after the modal viewer closes does this form close with OK.
        vForm.ShowDialog(Me)
        vForm.Dispose()

        Try
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch

        End Try

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Resets the page counter, builds a fresh report from the data set, and sets the same header
    ''' and footer values as the viewer copy. It then turns on word wrap and runs the report
    ''' synchronously, with RemovePageHeader attached.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        reportPageCount = 0
        'Here you can either create a new instance or use the existing on defined in the designer
        aReportExport = New arListVendors
        aReportExport.DsListVendors1.Merge(dataSet)
        aReportExport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
        aReportExport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
        aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
        Dim txtControl As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim lblControl As New GrapeCity.ActiveReports.SectionReportModel.Label
        For i As Integer = 0 To aReportExport.Sections.Count - 1
            For j As Integer = 0 To aReportExport.Sections(i).Controls.Count - 1
                ' Matches on the exact runtime type name, so subclasses of TextBox or Label are
                ' left unchanged.
                If aReportExport.Sections(i).Controls(j).GetType().Name = "TextBox" Then
                    CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = Document.Section.WrapMode.WordWrap
                End If
                If aReportExport.Sections(i).Controls(j).GetType().Name = "Label" Then
                    CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = Document.Section.WrapMode.WordWrap
                End If
            Next
        Next
        ' Starts report runs the report pages you can prevent this with setting the Visible property to false in the events
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub

    ''' <summary>
    ''' On a three-page run the counter reaches 1, 2 and 3: Section2 stays on page 1 and is hidden
    ''' on pages 2 and 3. Section5 and ReportInfo1 are hidden on every page.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As System.EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arListVendors).Sections("Section2").Visible = False
        End If
        TryCast(sender, arListVendors).Sections("Section5").Visible = False
        TryCast(sender, arListVendors).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub
End Class
End Namespace
