' Serves as the SMS module hub. On load it trims its menu and report lists to what the current
' user may use, adds custom reports read from the database, and opens the matching screen when an
' item is double-clicked. The load handler calls LoadTheForm first, which relies on the shared
' connection cn and the current user's permission flags; FindItemByTag locates items by their Tag
' text. Both double-click handlers dispatch on the selected item's Tag, so the tags set in
' LoadTheForm and on the list items must match the Case strings. Errors are reported through
' ErrorDialog rather than rethrown.
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Public Class frmMain_SMS
    Private Sub frmMain_SMS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LoadTheForm()
        Dim dpi As Integer
        Using graphics As Graphics = Me.CreateGraphics
            dpi = CInt(graphics.DpiX)
            Dim dpiY As Integer = CInt(graphics.DpiY)
        End Using
        ' Only a DPI strictly between 100 and 125 resizes fonts; for example 120 qualifies, while
        ' 96 and 125 do not. An empty label list is passed to ChangeFontSize.
        If 100 < dpi And 125 > dpi Then
            Dim LabelList As New List(Of String)

            Dim FR As New FontResize
            FR.ChangeFontSize(Me, LabelList)
        End If
    End Sub
    Private Sub lvwMenu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMenu.DoubleClick

        If Me.lvwMenu.SelectedItems.Count = 0 Then Exit Sub

        Try

            ' A terminated user is stopped here before any screen is created.
            If Global.Palladium.ViewModels.HelperClasses.CommonFunction.UserIsTerminated() Then Exit Sub

            Me.txtFocus.Focus()

            Select Case Me.lvwMenu.SelectedItems(0).Tag
                Case "Messages"
                    Dim SMSMessages As New Global.Palladium.Views.SMS.SMSMessages
                    SMSMessages.Show()

                Case "Reminders"
                    Dim frmSMSReminders As New frmSMSReminders
                    frmSMSReminders.Show()

                Case "Marketing"
                    Dim SMSMarketing As New Global.Palladium.Views.SMS.SMSMarketing
                    SMSMarketing.Show()

                Case "DebtCollection"
                    Dim frmSMSCollection As New frmSMSCollection
                    frmSMSCollection.Show()

                Case "SendBulk"
                    Dim frmSMSBulk As New frmSMSBulk
                    frmSMSBulk.Show()

                Case "Credits"
                    Dim frmSMSCreditsCheck As New frmSMSCreditsCheck
                    ' Credits opens modally with this form as owner, while the other screens open
                    ' modeless and can stay open side by side.
                    frmSMSCreditsCheck.ShowDialog(Me)

            End Select


        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
    Private Sub lvwReports_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwReports.DoubleClick
        If Me.lvwReports.SelectedItems.Count = 0 Then Exit Sub
        ' The report permission is checked again here, on top of the tab being removed in
        ' LoadTheForm.
        If (PL_oCurrentUser.SMSR = False) Then Exit Sub

        Try
            If Global.Palladium.ViewModels.HelperClasses.CommonFunction.UserIsTerminated() Then Exit Sub

            Select Case CType(Me.lvwReports.SelectedItems(0).Tag, String)
                Case "SL"
                    Dim frmRptSMSLog As New frmRptSMSLog
                    frmRptSMSLog.Show()

                Case "Custom"
                    ' Only items with ImageIndex 1 are acted on, and LoadTheForm gives that index
                    ' to the custom reports it adds.
                    If Me.lvwReports.SelectedItems(0).ImageIndex <> 1 Then Exit Sub
                    ' SubItems(2) holds column 3 of tblCustRpt. A value containing ".xls" is
                    ' opened through its shell file association, and anything else goes to
                    ' MainForm.LoadCustomReport.
                    If Not Me.lvwReports.SelectedItems(0).SubItems(2).Text.Contains(".xls") Then
                        MainForm.LoadCustomReport(CType(Me.lvwReports.SelectedItems(0).SubItems(2).Text, String))
                    Else
                        Try
                            System.Diagnostics.Process.Start(CType(Me.lvwReports.SelectedItems(0).SubItems(2).Text, String))
                        Catch ex As Exception
                            ErrorDialog.Show(ex, Me, False)
                        End Try
                    End If
            End Select

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Compares tags case-insensitively and returns the first match, or Nothing when no item has
    ''' that tag.
    ''' </summary>
    Private Function FindItemByTag(ByVal TagString As String, ByVal List As ListView) As ListViewItem
        Dim i As ListViewItem
        For Each i In List.Items
            If StrComp(CType(i.Tag, String), TagString, CompareMethod.Text) = 0 Then
                Return i
            End If
        Next
    End Function
    Private Sub LoadTheForm()

        Try
            ' Opens the connection only if needed; the Finally block closes it again whatever
            ' happens.
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Set Menu Items
            If Not PL_oCurrentUser.HasAnySMS Then
                ' With no SMS rights at all, the whole menu tab is removed instead of its
                ' individual items.
                Me.C1DockingTab1.TabPages.Remove(tpgMenu)
            Else
                If Not PL_oCurrentUser.SMSMessages Then Me.lvwMenu.Items.Remove(FindItemByTag("Messages", Me.lvwMenu))
                If Not PL_oCurrentUser.SMSReminders Then Me.lvwMenu.Items.Remove(FindItemByTag("Reminders", Me.lvwMenu))

                If Not PL_oCurrentUser.SMSMarketing Then Me.lvwMenu.Items.Remove(FindItemByTag("Marketing", Me.lvwMenu))
                If Not PL_oCurrentUser.SMSCollection Then Me.lvwMenu.Items.Remove(FindItemByTag("DebtCollection", Me.lvwMenu))
                If Not PL_oCurrentUser.SMSBulk Then Me.lvwMenu.Items.Remove(FindItemByTag("SendBulk", Me.lvwMenu))
                If Not PL_oCurrentUser.SMSCredits Then Me.lvwMenu.Items.Remove(FindItemByTag("Credits", Me.lvwMenu))
            End If

            'Set Reports
            If (PL_oCurrentUser.SMSR = False) Then
                Me.C1DockingTab1.TabPages.Remove(tpgSMSReports)
            Else
                If Not PL_oCurrentUser.SMSRLog Then Me.lvwReports.Items.Remove(FindItemByTag("SL", Me.lvwReports))
                ' Remove all the custom reports from the listview
                For i As Integer = Me.lvwReports.Items.Count - 1 To 0 Step -1
                    Dim Item As ListViewItem = CType(Me.lvwReports.Items(i), ListViewItem)
                    If Item.ImageIndex = 1 Then Me.lvwReports.Items.Remove(Item)
                Next

                ' Now read all the custom reports and add them to the listview
                Dim CMD As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT * FROM tblCustRpt WHERE intModule = @SQModule", cn)
                ' The module filter is sent as TinyInt so that only SMS custom reports are
                ' returned.
                CMD.Parameters.AddWithValue("@SQModule", PL_CustomReportModules.SMS).SqlDbType = SqlDbType.TinyInt
                Using DR As SqlClient.SqlDataReader = CMD.ExecuteReader
                    Do While DR.Read
                        ' Column 0 becomes the item text, column 1 the first subitem and column 3
                        ' the second subitem, which the reports handler reads as the report
                        ' target.
                        Dim LVI As ListViewItem = Me.lvwReports.Items.Add(CType(DR(0), String))
                        ' Add the rest of the columns as subitems
                        LVI.SubItems.Add(CType(DR(1), String))
                        LVI.SubItems.Add(CType(DR(3), String))
                        LVI.Group = Me.lvwReports.Groups("lvgCustom")
                        LVI.ImageIndex = 1
                        ' The "Custom" tag and ImageIndex 1 are the two markers
                        ' lvwReports_DoubleClick checks before opening a report.
                        LVI.Tag = "Custom"
                    Loop
                    DR.Close()
                End Using
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Errors while closing are swallowed so that they neither mask an earlier error
                ' nor escape the load.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try

    End Sub
End Class
End Namespace
