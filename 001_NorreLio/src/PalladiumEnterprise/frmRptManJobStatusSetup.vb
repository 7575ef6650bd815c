' Setup dialog for a job status report. On load it defaults the dates and scales fonts on some
' displays. OK turns the checked list items into status codes in the public lstModule, checks the
' input, then closes with an OK result. Checking "All" copies its state to every item.
Imports Palladium.Common


Namespace NorreLio.PalladiumEnterprise
Public Class frmRptManJobStatusSetup

    Public lstModule As New List(Of Integer)    'The List holding the Modules that can be printed
    Public blnAllChecked As Boolean = False     'Flag to see if "All" has been selected

    Private Sub frmRptIncomeSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Defaults apply only when neither option is already set, so choices made before Load are
        ' kept.
        If optDocDate.Checked = False And optEntDate.Checked = False Then
            optEntDate.Checked = True
            dtpStart.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
        End If

        'Size the font if needed
        Dim pixelHorizontal As Integer
        Dim pixelVertical As Integer
        Using g As Graphics = Me.CreateGraphics()
            pixelHorizontal = CInt(g.DpiX)
            pixelVertical = CInt(g.DpiY)
        End Using
        ' Scaling happens only strictly between 100 and 125 DPI, so 120 DPI resizes while 96 and
        ' 144 do not.
        If pixelHorizontal > 100 And pixelHorizontal < 125 Then
            Dim lstControls As New List(Of String)
            Dim clsFontRes As New FontResize
            FontResize.ChangeFontSize(Me, lstControls)

        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim intX As Integer

        ' The list is cleared on each click so a retry after a failed check does not duplicate
        ' codes.
        lstModule.Clear()

        ' Codes do not follow display order: Open 0, Closed 1, Part Closed 2, Work In Progress 3,
        ' Removed 4, Reversed 5. Matching is exact, and "All" or any other text adds nothing.
        For intX = 0 To lvwDocumentType.CheckedItems.Count - 1
            If lvwDocumentType.CheckedItems(intX).Text = "Open" Then
                lstModule.Add(0)
            ElseIf lvwDocumentType.CheckedItems(intX).Text = "Work In Progress" Then
                lstModule.Add(3)
            ElseIf lvwDocumentType.CheckedItems(intX).Text = "Part Closed" Then
                lstModule.Add(2)
            ElseIf lvwDocumentType.CheckedItems(intX).Text = "Closed" Then
                lstModule.Add(1)
            ElseIf lvwDocumentType.CheckedItems(intX).Text = "Removed" Then
                lstModule.Add(4)
            ElseIf lvwDocumentType.CheckedItems(intX).Text = "Reversed" Then
                lstModule.Add(5)
            End If
        Next

        ' Leaving early keeps the dialog open with no DialogResult set.
        If lstModule.Count = 0 Then
            MessageBox.Show("A Job Type hasn't been Selected.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lvwDocumentType_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwDocumentType.ItemChecked
        Try
            ' Setting Checked raises this handler again for each item, but only the "All" item
            ' propagates, so it does not loop.
            If e.Item.Text = "All" Then
                For Each lst As ListViewItem In lvwDocumentType.Items
                    lst.Checked = e.Item.Checked
                Next
            End If
        Catch
        Finally
            Try
                ' Any failure while closing the shared connection is ignored.
                If Not (mSystemVariables.cn.State = ConnectionState.Closed) Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

End Class
End Namespace
