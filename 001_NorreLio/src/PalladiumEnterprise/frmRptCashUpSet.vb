' Shows a dialog for picking a date range, a date option and a set of tender types before a
' cash-up report. Tender types are read from the shared connection `cn`: only active, non-account
' types, in display order, and every one starts ticked. Ticking or unticking any item re-runs the
' check that enables OK. OK is refused while the start date is after the finish date.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCashUpSet

    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim LogPixelsX As Integer
        Dim LogPixelsY As Integer

        ' Setup runs only while the list is empty, so a form shown again keeps the dates, option
        ' and ticks chosen earlier.
        If lvwTenderTypes.Items.Count = 0 Then
            dtpStart.Value = Date.Today
            dtpFinish.Value = Date.Today
            optEntDate.Checked = True

            Call RefreshTenderTypes()
        End If

        Using g As Graphics = Me.CreateGraphics
            LogPixelsX = CInt(g.DpiX)
            LogPixelsY = CInt(g.DpiY)
        End Using

        ' Fonts are resized only for a DPI strictly between 100 and 125, such as 120. At 96 or 144
        ' this is skipped.
        If 100 < LogPixelsX And 125 > LogPixelsX Then
            Dim ignoreNames As New List(Of String)
            Dim changeFont As New FontResize
            changeFont.ChangeFontSize(Me, ignoreNames)
        End If

    End Sub
    Private Sub RefreshTenderTypes()
        Dim cm As SqlCommand

        Try
            lvwTenderTypes.Items.Clear()

            ' The connection is opened only if needed, and the Finally block closes it whatever
            ' happens, swallowing any error from Close.
            If cn.State <> ConnectionState.Open Then cn.Open()
            cm = New SqlCommand("SELECT strName, strDescription, intGLNumber, bitInActive, bitAccount, intDisplayOrder FROM tblTenderTypes WHERE bitInActive = 0 AND bitAccount = 0 ORDER BY intDisplayOrder", cn)
            lvwTenderTypes.Items.Clear()
            Using dr As SqlDataReader = cm.ExecuteReader
                Do While dr.Read
                    With lvwTenderTypes.Items.Add(CStr(dr.Item(0)))
                        .SubItems.Add(dr.Item(1))
                        ' Tag holds the type's display order, not its name.
                        .Tag = CInt(dr.Item(5))
                        .Checked = True
                    End With
                Loop
                dr.Close()
            End Using
        Catch ex As Exception
            ' Any failure is shown and leaves the list empty, so OK is disabled as with nothing
            ' ticked.
            lvwTenderTypes.Items.Clear()
            Me.OK_Button.Enabled = False
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Only the date order is checked here, and the selections stay on the controls.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub GoodToGo()
        Dim i As Integer

        ' The first ticked item enables OK and ends the loop, so OK ends disabled only when
        ' nothing is ticked. An empty list skips the loop and leaves the button as it was.
        For i = 0 To lvwTenderTypes.Items.Count - 1
            If lvwTenderTypes.Items.Item(i).Checked = True Then
                Me.OK_Button.Enabled = True
                Exit For
            Else
                Me.OK_Button.Enabled = False
            End If
        Next i
    End Sub

    Private Sub lvwTenderTypes_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwTenderTypes.ItemChecked
        Call GoodToGo()
    End Sub
End Class
End Namespace
