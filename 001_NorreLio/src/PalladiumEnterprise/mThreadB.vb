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

    ''' <summary>
    ''' Checks online for a newer release with the program's updater, PalladiumUpdaterPremium.exe
    ''' beside the program (the about box lists it). When the user asked (blnSilent False), a
    ''' missing updater is told in a message.
    ''' </summary>
    Friend Sub CheckForUpdates(ByVal blnSilent As Boolean)
        Dim strUpdater As String = IO.Path.Combine(Application.StartupPath, "PalladiumUpdaterPremium.exe")
        Try
            If Not IO.File.Exists(strUpdater) Then Throw New IO.FileNotFoundException("The software updater was not found in " & Application.StartupPath & ".", strUpdater)
            Process.Start(strUpdater)
        Catch ex As Exception
            If Not blnSilent Then MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
End Module
End Namespace
