' Loads a list of accountants from a web service into a FlexGrid when the form opens, after the
' user confirms an internet connection. Fields 2 and 3 of each data row fill grid columns 0 and 1,
' fields 0 and 1 fill columns 2 and 3, and fields 4 to 10 keep their positions. Any failure shows
' the error dialog and closes the form.
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmAccountantFind

    Private Sub frmAccountantFind_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmAccountantFind_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = Settings.mSysVariables.PL_CurrentCompanyName

        ' Row 0 is the header row; column 1 takes its caption from the system variables.
        flxAccountant(0, 1) = mSystemVariables.PL_NameStateProv

        LoadForm()

        Dim dpiX As Integer
        Dim dpiY As Integer
        Using g As Graphics = Me.CreateGraphics()
            dpiX = g.DpiX
            dpiY = g.DpiY
        End Using
        ' The bounds are exclusive, so 96 and 125 DPI skip resizing, while 120 DPI is resized.
        If 100 < dpiX And 125 > dpiX Then

            Dim lstExceptions As New List(Of String)

            Dim oFontResize As New FontResize
            oFontResize.ChangeFontSize(Me, lstExceptions)

            oFontResize = Nothing

        End If
    End Sub
    Private Sub LoadForm()

        ' Cancel closes the form without fetching anything, but the Load handler still goes on to
        ' the DPI check.
        If MessageBox.Show("Please ensure you are connected to the internet and press OK.", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then
            Me.Close()
            Return
        End If

        Dim frmProgress As New frmProgressDialog
        Try
            frmProgress.lblStatus.Text = "Connecting to Server...."
            frmProgress.Show()
            Application.DoEvents()

            Dim pw As New Settings.clPalladiumWeb
            Dim dsAccountants As DataSet = pw.uGetAccountants

            ' Painting is suspended during the bulk add and restored in Finally, so it resumes
            ' even after an error.
            flxAccountant.Redraw = False

            Dim drAccountant As DataRow
            Dim objRow As Row
            For Each drAccountant In dsAccountants.Tables(0).Rows
                objRow = flxAccountant.Rows.Add
                objRow.Item(0) = drAccountant.Item(2)
                objRow.Item(1) = drAccountant.Item(3)
                objRow.Item(2) = drAccountant.Item(0)
                objRow.Item(3) = drAccountant.Item(1)
                objRow.Item(4) = drAccountant.Item(4)
                objRow.Item(5) = drAccountant.Item(5)
                objRow.Item(6) = drAccountant.Item(6)
                objRow.Item(7) = drAccountant.Item(7)
                objRow.Item(8) = drAccountant.Item(8)
                objRow.Item(9) = drAccountant.Item(9)
                objRow.Item(10) = drAccountant.Item(10)
            Next

        Catch ex As Exception
            frmProgress.Close()
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.Close()
        Finally
            frmProgress.Close()
            ' Errors from autosizing or re-enabling redraw are ignored.
            Try
                flxAccountant.AutoSizeCols()
                flxAccountant.Redraw = True
            Catch
            End Try
        End Try

    End Sub
End Class
End Namespace
