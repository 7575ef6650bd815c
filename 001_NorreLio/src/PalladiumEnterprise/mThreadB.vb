Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The program's second start thread: it loads the Crystal report engine in the background while
''' the user logs in, so the first report opens at once. frmMain will not close before it is done.
''' </summary>
Friend Module mThreadB
    Friend ThreadBCrystalLoaded As Boolean = False

    Friend Sub StartThreadB()
        Dim t As New System.Threading.Thread(AddressOf LoadCrystal)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub LoadCrystal()
        Try
            Using rpEngine As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            End Using
        Catch
            ' A report that fails to load later shows its own error.
        Finally
            ThreadBCrystalLoaded = True
        End Try
    End Sub
End Module
End Namespace
