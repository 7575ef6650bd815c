' Shows a dialog that lists closed POS drawer sessions (status 3) whose session date falls in a
' chosen date range, so the user can pick one and confirm. On first load with an empty list, it
' sets the range relative to the current session date and runs a search straight away. RefreshForm
' opens the shared connection, refills the list and then closes the connection again. The OK
' button stays disabled until a row is selected, and activating a row acts like pressing OK.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPOSClosingSetup
    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If lvwNames.Items.Count = 0 Then
            ' The default range runs from three days before the session date up to the session
            ' date itself, so a session date of the 10th gives the 7th through the 10th.
            dtpStart.Value = DateAdd(DateInterval.Day, -3, mSysVariables.dteSessionDate)
            dtpFinish.Value = mSysVariables.dteSessionDate
            cmdSearch.PerformClick()
        End If

        Dim pixelsPerInchX As Int32
        Dim pixelsPerInchY As Int32

        Using g As Graphics = Me.CreateGraphics()
            pixelsPerInchX = CInt(g.DpiX)
            pixelsPerInchY = CInt(g.DpiY)
        End Using

        ' Fonts are resized only when horizontal DPI is strictly between 100 and 125, so 120
        ' qualifies but 96 or 144 does not.
        If pixelsPerInchX > 100 And pixelsPerInchX < 125 Then
            Dim l As New List(Of String)
            Dim fr As New FontResize

            fr.ChangeFontSize(Me, l)
        End If
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        RefreshForm()
    End Sub

    Private Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' EndUpdate in the Finally block pairs with this call, so the list redraws even if the
            ' query throws.
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            Dim cmdSelect As New SqlClient.SqlCommand("SELECT dteSessionDate, strDrawerName, strAssignedUser, strTerminal, dteClosed, uidSessionID " & _
                                                      "FROM tblPOSDrs " & _
                                                      "WHERE (intStatus = 3) AND (dteSessionDate BETWEEN @SQStart AND @SQEnd) " & _
                                                      "ORDER BY dteSessionDate DESC, strDrawerName, strAssignedUser, dteClosed DESC", _
                                                      cn)

            cmdSelect.Parameters.AddWithValue("@SQStart", dtpStart.Value)
            cmdSelect.Parameters.AddWithValue("@SQEnd", dtpFinish.Value)

            Using rdr As SqlClient.SqlDataReader = cmdSelect.ExecuteReader
                Dim lvi As ListViewItem
                Dim k As Integer
                Dim uid As Object

                While rdr.Read
                    ' Column 0 holds the short session date, and the sub-items that follow are
                    ' drawer, assigned user, terminal, closed time and session id.
                    lvi = lvwNames.Items.Add(Format(CDate(rdr.Item(0)), "SHORT DATE"))

                    For k = 1 To 3
                        lvi.SubItems.Add(rdr.Item(k))
                    Next

                    ' A NULL closed time adds an empty sub-item, which keeps the session id in its
                    ' own column.
                    If Not rdr.Item(4) Is Nothing And Not IsDBNull(rdr.Item(4)) Then
                        lvi.SubItems.Add(Format(CDate(rdr.Item(4)), "General Date"))
                    Else
                        lvi.SubItems.Add("")
                    End If

                    uid = rdr.Item(5)
                    lvi.SubItems.Add(uid.ToString)
                End While

                rdr.Close()
            End Using

            ' The refilled list has no selection yet, so this disables OK until the user picks a
            ' row.
            GoodToGo()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            Try
                ' Errors raised while closing are ignored, so they cannot hide an earlier error or
                ' undo a successful load.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Equal start and finish dates are allowed; only a start after the finish is rejected.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If


        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lvwNames_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.ItemActivate
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        If lvwNames.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub
End Class
End Namespace
