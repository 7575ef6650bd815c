' Builds and shows a list-of-centers report from either the current or the last-year centers
' table, depending on which option the user has checked. On OK, the chosen rows are copied into a
' typed dataset, which is merged into the report along with the company name and footer. The
' report is then loaded into a viewer form, which is shown only if every step succeeds. The cn
' object is opened just for the query and closed again in Finally. On load, fonts are resized for
' one band of screen DPI.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptListCenters

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Dim ViewerReport As New frmCrystalViewer
        Dim myReport As New arListCenters
        Try
            ' It is opened only if not already open, and the Finally block closes it whichever way
            ' the Try ends.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim myDS As New dsListCenters
            Dim cmd As New SqlClient.SqlCommand
            cmd.CommandTimeout = PL_ReportTimeout
            cmd.Connection = cn

            ' Both queries are the same except for the table, so the report layout fits either
            ' one.
            If optCurrent.Checked Then
                cmd.CommandText = "SELECT strLvl1, ISNULL(strLvl2,''), ISNULL(strLvl3,''), " & _
                                    "ISNULL(strLvl4,''), ISNULL(strLvl5,''), " & _
                                    "bitBudgetR, bitBudgetE, bitInactive " & _
                                    "FROM tblCenters " & _
                                    "ORDER BY strLvl1, strLvl2, strLvl3, strLvl4, strLvl5"
            Else
                cmd.CommandText = "SELECT strLvl1, ISNULL(strLvl2,''), ISNULL(strLvl3,''), " & _
                                    "ISNULL(strLvl4,''), ISNULL(strLvl5,''), " & _
                                    "bitBudgetR, bitBudgetE, bitInactive " & _
                                    "FROM tblCentersLY " & _
                                    "ORDER BY strLvl1, strLvl2, strLvl3, strLvl4, strLvl5"
            End If

            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader()
                While dr.Read
                    ' Columns are copied by position. ISNULL turns null levels 2 to 5 into empty
                    ' strings, so CStr gets a string for them.
                    With myDS.tblCenters.Rows.Add()
                        .Item(0) = CStr(dr(0))
                        .Item(1) = CStr(dr(1))
                        .Item(2) = CStr(dr(2))
                        .Item(3) = CStr(dr(3))
                        .Item(4) = CStr(dr(4))
                        .Item(5) = CBool(dr(5))
                        .Item(6) = CBool(dr(6))
                        .Item(7) = CBool(dr(7))
                    End With
                End While
                dr.Close()
            End Using
            ' An empty result goes to the Catch below, which shows the error and closes the form
            ' without opening the viewer.
            If myDS.Tables(0).Rows.Count = 0 Then _
                Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            myReport.DsListCenters1.Merge(myDS)

            myReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            myReport.Footer.Value = PL_ReportFooter
            ViewerReport.Viewer1.LoadDocument(myReport)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' The error path returns OK rather than Cancel. Exit Sub skips showing the viewer, but
            ' Finally still runs.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch f As Exception
            End Try
        End Try
        ViewerReport.Show()
        Me.Close()
    End Sub

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.CenterToScreen()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub frmRptListCenters_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' font resizing depending on the screen resolution
        Dim DPIX As Integer
        Using gfx As Graphics = Me.CreateGraphics()
            DPIX = gfx.DpiX
            Dim DPIY As Integer = gfx.DpiY
        End Using

        ' The range is exclusive. For example, 120 DPI triggers resizing, while 96 or 125 leaves
        ' fonts unchanged.
        If 100 < DPIX And DPIX < 125 Then
            Dim c As New List(Of String)
            Dim fR As New FontResize
            ' An empty list is passed along with the form.
            FontResize.ChangeFontSize(Me, c)
        End If

    End Sub
End Class
End Namespace
