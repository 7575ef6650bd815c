' Fills an about dialog when it loads: product name, version strings, registered company name and
' install key go into labels, then eight companion files beside the executable each report their
' version and last-write date into a fixed row of lvwLib. Row order in lvwLib must match the order
' of the file checks, since each file writes to a hard-coded item index. After that, the screen's
' horizontal DPI decides whether fonts are resized. Three link labels hand their own text to the
' shell, two of them as mailto addresses.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSplashAbout
    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = "About " + Application.ProductName
        lblName.Text = Application.ProductName
        lblVersion.Text = mSystemVariables.PL_ProductVersion

        lblDataVersion.Text = CStr(1436)
        lblCompanyName.Text = mSysVariables.PL_RegisteredCompanyName
        ' Labels treat a single ampersand as a mnemonic prefix, so doubling it makes a name such
        ' as "A & B" show its ampersand instead of underlining the next letter.
        lblCompanyName.Text = lblCompanyName.Text.Replace("&", "&&")
        ' Len returns 0 for Nothing as well as for an empty string, so a missing key also shows
        ' the evaluation text.
        If Len(mSysVariables.PL_InstallKey) > 0 Then
            lblProductID.Text = mSysVariables.PL_InstallKey
        Else
            lblProductID.Text = "Evaluation Version"
        End If
        ' One handler covers all eight rows, so an exception on any row, such as lvwLib holding
        ' fewer items, leaves that row and the ones after it as they were, while earlier rows keep
        ' their filled text.
        Try
            Dim oFI As New IO.FileInfo(Application.StartupPath & "\PallComLibTx.dll")
            Dim oFVI As FileVersionInfo
            Dim oLI As ListViewItem = lvwLib.Items(0)
            Dim sDate As String

            ' A missing file is skipped, so its row keeps whatever text the designer gave it.
            If oFI.Exists Then
                oFVI = FileVersionInfo.GetVersionInfo(Application.StartupPath & "\PallComLibTx.dll")
                oLI.SubItems(1).Text = oFVI.FileMajorPart & "." & oFVI.FileMinorPart & "." & oFVI.FileBuildPart
                ' The date shown is the file's last write time on disk, not a date taken from its
                ' version resource.
                sDate = Format(oFI.LastWriteTime, "SHORT DATE")
                oLI.SubItems(2).Text = sDate
            End If

            oFI = New IO.FileInfo(Application.StartupPath & "\PallComLibDB.dll")
            oLI = lvwLib.Items(1)
            If oFI.Exists Then
                oFVI = FileVersionInfo.GetVersionInfo(Application.StartupPath & "\PallComLibDB.dll")
                oLI.SubItems(1).Text = oFVI.FileMajorPart & "." & oFVI.FileMinorPart & "." & oFVI.FileBuildPart
                sDate = Format(oFI.LastWriteTime, "SHORT DATE")
                oLI.SubItems(2).Text = sDate
            End If

            oFI = New IO.FileInfo(Application.StartupPath & "\PallComLibSt.dll")
            oLI = lvwLib.Items(2)
            If oFI.Exists Then
                oFVI = FileVersionInfo.GetVersionInfo(Application.StartupPath & "\PallComLibSt.dll")
                oLI.SubItems(1).Text = oFVI.FileMajorPart & "." & oFVI.FileMinorPart & "." & oFVI.FileBuildPart
                sDate = Format(oFI.LastWriteTime, "SHORT DATE")
                oLI.SubItems(2).Text = sDate
            End If

            oFI = New IO.FileInfo(Application.StartupPath & "\PalladiumUpdaterPremium.exe")
            oLI = lvwLib.Items(3)
            If oFI.Exists Then
                oFVI = FileVersionInfo.GetVersionInfo(Application.StartupPath & "\PalladiumUpdaterPremium.exe")
                oLI.SubItems(1).Text = oFVI.FileMajorPart & "." & oFVI.FileMinorPart & "." & oFVI.FileBuildPart
                sDate = Format(oFI.LastWriteTime, "SHORT DATE")
                oLI.SubItems(2).Text = sDate
            End If

            oFI = New IO.FileInfo(Application.StartupPath & "\PalladiumControls.dll")
            oLI = lvwLib.Items(4)
            If oFI.Exists Then
                oFVI = FileVersionInfo.GetVersionInfo(Application.StartupPath & "\PalladiumControls.dll")
                oLI.SubItems(1).Text = oFVI.FileMajorPart & "." & oFVI.FileMinorPart & "." & oFVI.FileBuildPart
                sDate = Format(oFI.LastWriteTime, "SHORT DATE")
                oLI.SubItems(2).Text = sDate
            End If

            oFI = New IO.FileInfo(Application.StartupPath & "\Palladium.Controls.exe")
            oLI = lvwLib.Items(5)
            If oFI.Exists Then
                oFVI = FileVersionInfo.GetVersionInfo(Application.StartupPath & "\Palladium.Controls.exe")
                oLI.SubItems(1).Text = oFVI.FileMajorPart & "." & oFVI.FileMinorPart & "." & oFVI.FileBuildPart
                sDate = Format(oFI.LastWriteTime, "SHORT DATE")
                oLI.SubItems(2).Text = sDate
            End If

            oFI = New IO.FileInfo(Application.StartupPath & "\Palladium.DAL.dll")
            oLI = lvwLib.Items(6)
            If oFI.Exists Then
                oFVI = FileVersionInfo.GetVersionInfo(Application.StartupPath & "\Palladium.DAL.dll")
                oLI.SubItems(1).Text = oFVI.FileMajorPart & "." & oFVI.FileMinorPart & "." & oFVI.FileBuildPart
                sDate = Format(oFI.LastWriteTime, "SHORT DATE")
                oLI.SubItems(2).Text = sDate
            End If

            oFI = New IO.FileInfo(Application.StartupPath & "\PalladiumDataImporter.exe")
            oLI = lvwLib.Items(7)
            If oFI.Exists Then
                oFVI = FileVersionInfo.GetVersionInfo(Application.StartupPath & "\PalladiumDataImporter.exe")
                oLI.SubItems(1).Text = oFVI.FileMajorPart & "." & oFVI.FileMinorPart & "." & oFVI.FileBuildPart
                sDate = Format(oFI.LastWriteTime, "SHORT DATE")
                oLI.SubItems(2).Text = sDate
            End If

        Catch
        End Try

        Dim iDPI As Integer = 0
        ' DpiX is a Single and is rounded into the Integer.
        Using g As Graphics = Me.CreateGraphics
            iDPI = g.DpiX
            Dim iDPIY As Integer = g.DpiY
        End Using
        ' Both bounds are strict, so 120 DPI (125% scaling) triggers the resize while 96 DPI
        ' (100%) and 144 DPI (150%) do not.
        If 100 < iDPI And 125 > iDPI Then
            ' The exclusion list is passed to ChangeFontSize empty.
            Dim lstExcludedControls As New List(Of String)
            Dim frs As New FontResize()
            FontResize.ChangeFontSize(Me, lstExcludedControls)
        End If
    End Sub

    Private Sub lnkWeb_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWeb.LinkClicked
        Try
            ' The label's text is handed to the shell, which opens it with its default handler;
            ' any failure, such as no handler being registered, is swallowed so the dialog stays
            ' open.
            System.Diagnostics.Process.Start(lnkWeb.Text)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub lnkSales_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSales.LinkClicked
        Try
            ' The mailto prefix makes the shell open the default mail client with a new message
            ' addressed to the label's text.
            System.Diagnostics.Process.Start("mailto:" & lnkSales.Text)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lnkSupport_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSupport.LinkClicked
        Try
            System.Diagnostics.Process.Start("mailto:" & lnkSupport.Text)
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace
