' The start makes the application-data folders the program writes its settings into (Palladium,
' Palladium/XML, Obberen), so on a user account that never ran the program the pickers open. Mono
' takes the user's application data from XDG_CONFIG_HOME.
Imports System.IO
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Forms
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Start

    ''' <summary>
    ''' The test changes state that the whole process shares: an environment variable and the set of
    ''' open forms.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class AppDataFoldersTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub PickersOpenOnAnAccountThatNeverRanTheProgram()
            ' The old value is saved so that the Finally block can put it back for later tests in
            ' this process.
            Dim strSaved As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
            ' A new, unique folder has none of the program's folders in it, just like an account
            ' that never ran the program.
            Dim strAppData As String = Path.Combine(Path.GetTempPath(), "appdata-" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(strAppData)
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", strAppData)
            Try
                ' This check confirms that ApplicationData now follows XDG_CONFIG_HOME. Otherwise
                ' the file checks below would look in the wrong folder.
                Assert.Equal(strAppData, Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData))
                Dim lstPickers As New List(Of String)
                ' It returns False for any window other than the two pickers. A picker is recorded
                ' and cancelled the first time it is seen. Seen again with Cancel already set, it
                ' is only acknowledged, so it is never recorded twice.
                Dim pickerSeen As Func(Of Form, Boolean) = Function(dlg)
                                                               If Not (TypeOf dlg Is frmVendorPickerNew OrElse TypeOf dlg Is frmCustomerPickerNew) Then Return False
                                                               If dlg.DialogResult = DialogResult.Cancel Then Return True ' answered, still closing
                                                               lstPickers.Add(dlg.GetType().Name)
                                                               dlg.DialogResult = DialogResult.Cancel ' the browser then closes
                                                               Return True
                                                           End Function
                Using main As frmMain = StartSession.Start(server, AccountsTests.CreateSampleCompany(server))
                    DialogPlay.Play(Sub() StartSession.DoubleClick(StartSession.OpenPanel(main, "frmMain_AP"), "Browser"), pickerSeen)
                    DialogPlay.Play(Sub() StartSession.DoubleClick(StartSession.OpenPanel(main, "frmMain_AR"), "Browser"), pickerSeen)
                    ' ToArray copies the open forms first, because disposing a browser changes
                    ' Application.OpenForms while it is being walked.
                    For Each frmBrowser As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) TypeOf f Is frmBrowserAP OrElse TypeOf f Is frmBrowserAR).ToArray()
                        frmBrowser.Dispose()
                    Next
                End Using
                ' Each picker is seen exactly once, vendor first, in the order the two panels were
                ' played.
                Assert.Equal({"frmVendorPickerNew", "frmCustomerPickerNew"}, lstPickers)
                ' Each settings file can only exist if the start made its folder: Palladium for
                ' the vendor picker, Obberen for the customer picker.
                Assert.True(File.Exists(Path.Combine(strAppData, "Palladium", "EntVendorPickerSet.xml")))
                Assert.True(File.Exists(Path.Combine(strAppData, "Obberen", "EntCustomerPickerSet.xml")))
            Finally
                ' This runs even when an assertion fails. Delete with True removes the folder
                ' along with the files written into it.
                Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", strSaved)
                Directory.Delete(strAppData, True)
            End Try
        End Sub

    End Class

End Namespace
