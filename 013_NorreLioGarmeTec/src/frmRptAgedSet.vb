''' <summary>
''' Dialog for choosing an as-at date that is limited to a range taken from clMultiDates, with OK
''' and Cancel outcomes. Loading sets the picker's range and default value. If that fails, OK is
''' disabled, a warning is shown and the dialog closes as cancelled. On displays between 100 and 125
''' DPI, control fonts are resized.
''' </summary>
Public Class frmRptAgedSet

    Private Sub frmRptCustAgedSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'A'1 Load the multi dates into control

        Try
            Dim myMultDates As New clMultiDates
            ' Any exception from these assignments, including a Value outside the MinDate–MaxDate
            ' range, goes to the Catch below.
            dtpAsAt.MinDate = myMultDates.LYStarted
            dtpAsAt.MaxDate = myMultDates.CurrentYearEnds
            dtpAsAt.Value = myMultDates.CurrentYearEnds
        Catch ex As Exception
            OK_Button.Enabled = False
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Reusing the Cancel handler sets DialogResult to Cancel, so the caller sees a
            ' cancelled dialog.
            Cancel_Button_Click(Cancel_Button, EventArgs.Empty)
        End Try

        'Actual Resolution
        Dim DPI As Integer
        Dim DPY As Integer
        Using g1 As Graphics = CreateGraphics()
            ' Only the horizontal DPI is tested below.
            DPI = CInt(g1.DpiX)
            DPY = CInt(g1.DpiY)
        End Using

        'Management of the Resolution
        If 100 < DPI And 125 > DPI Then
            'List of object haven't to be modified automatically
            Dim NoFSControls As New List(Of String)
            ' Reached only for a DPI strictly between 100 and 125, such as 120 at 125% scaling; 96
            ' and 144 skip it.
            Dim FontSizeChange As New FontResize
            FontResize.ChangeFontSize(Me, NoFSControls)
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Setting DialogResult before closing gives the caller of ShowDialog the value OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

End Class
