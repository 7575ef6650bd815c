' Lets the user pick current or last-year accounts, loads all account rows whose class is not 999
' from the matching table into a typed dataset, and shows them as a report. The OK handler opens
' the shared connection, fills the dataset, merges it into the report object, sets the company
' name and footer, and loads the report into a viewer. The connection is closed in Finally, before
' the viewer is shown modally. An empty result is thrown as an exception so it takes the same path
' as any error, which disposes the viewer and report and closes the form.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptListAccounts

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim frmReportViewer As New frmCrystalViewer
        Dim ultraList As New arListAccounts
        Dim dsReport As New dsListAccounts
        Dim SQL As String
        Dim SQLLY As String

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            SQL = "SELECT * FROM tblAccounts WHERE intAccClass <> 999"
            SQLLY = "SELECT * FROM tblAccountsLY WHERE intAccClass <> 999"
            Dim da As SqlDataAdapter
            If optCurrent.Checked = True Then
                da = New SqlDataAdapter(SQL, cn)
            Else
                da = New SqlDataAdapter(SQLLY, cn)
            End If

            ' Both queries fill a table named "tblAccounts", so last-year rows land in the same
            ' dataset table the report reads.
            da.Fill(dsReport, "tblAccounts")
            If dsReport.Tables(0).Rows.Count = 0 Then Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

            ultraList.DsListAccounts1.Merge(dsReport)

            ultraList.CoName.Value = mSysVariables.PL_CurrentCompanyName
            ultraList.Footer.Value = PL_ReportFooter

            frmReportViewer.Text = Me.Text
            frmReportViewer.Viewer1.LoadDocument(ultraList)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            frmReportViewer.Dispose()
            ultraList.Dispose()
            ' The error path also returns OK, so only the Cancel button gives a Cancel result.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
            Exit Sub
        Finally
            Try
                ' Close errors are swallowed so they neither replace the exception being handled
                ' nor stop the viewer from showing.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' This is reached only when no exception occurred, because the Catch exits early.
        frmReportViewer.ShowDialog(Me)
        frmReportViewer.Dispose()
        ultraList.Dispose()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponents() call

        CenterToScreen()

    End Sub

#End Region

    Private Sub frmRptListAccounts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dpiX As Integer
        Using fontScale = Me.CreateGraphics()
            dpiX = CInt((fontScale.DpiX))
            Dim dpiy = CInt((fontScale.DpiY))
        End Using

        ' Both bounds are exclusive: a DpiX of 120 triggers the font change, but 100 or 125 does
        ' not.
        If dpiX > 100 And dpiX < 125 Then
            Dim exclusionList = New List(Of String)()
            Dim resize As New FontResize()
            'Add to the exclusion list to keep the font size of some controls
            FontResize.ChangeFontSize(Me, exclusionList)  'Try to change font size of controls within the form
        End If
    End Sub
End Class
End Namespace
