' Fixed-assets hub form: on load it trims the menu and report lists to what the current user may
' use, adds this module's custom reports from tblCustRpt, and opens the chosen screen or report on
' double-click. Load runs LoadTheForm first and then may rescale fonts. Both double-click handlers
' recheck the same PL_oCurrentUser flags that LoadTheForm prunes by and dispatch on each item's
' Tag string, so a tag literal must match in FindItemByTag calls, the Select Case branches and the
' designer items. Exceptions are shown through ErrorDialog rather than thrown.
Imports NorreLio.Palladium.Common.Settings.mEnums

Namespace NorreLio.PalladiumEnterprise
Public Class frmMain_Assets

#Region "Form Events"
    Private Sub frmMain_FixedAssets_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        LoadTheForm()

        Dim dpiX As Integer
        Dim dpiY As Integer
        Using graphics As System.Drawing.Graphics = Me.CreateGraphics
            dpiX = graphics.DpiX
            dpiY = graphics.DpiY
        End Using

        ' Only a horizontal DPI from 101 to 124 triggers the resize, e.g. 120 qualifies while 96
        ' and 144 do not; the list passed holds no control names.
        If dpiX > 100 And dpiX < 125 Then
            Dim controlsToChange As New List(Of String)

            Dim fr As New FontResize
            FontResize.ChangeFontSize(Me, controlsToChange)
        End If
    End Sub
    Private Sub C1DockingTab1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1DockingTab1.SelectedIndexChanged
        txtFocus.Focus()
    End Sub
#End Region

#Region "Menu Click"
    Private Sub lvwMenu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMenu.DoubleClick

        ' With nothing selected, Item(0) below would throw, so the handler returns quietly.
        If lvwMenu.SelectedItems.Count = 0 Then Exit Sub

        Try
            ' A terminated user gets no screen even if the item is still listed.
            If Global.Palladium.ViewModels.HelperClasses.CommonFunction.UserIsTerminated Then Exit Sub

            txtFocus.Focus()

            ' Each branch rechecks its permission flag and, when it is missing, leaves the Select
            ' without opening anything or showing a message.
            Select Case lvwMenu.SelectedItems.Item(0).Tag
                Case "Depreciate"
                    If Not PL_oCurrentUser.FADepreciateAsset Then Exit Select
                    ' Screens are shown modeless, so each double-click opens a new instance
                    ' alongside any already open.
                    Dim view As New Global.Palladium.Views.FixedAssets.RunDepreciation(New Global.Palladium.ViewModels.FixedAssets.RunDepreciationViewModel)
                    view.Show()

                Case "AssetsDisposal"
                    If Not PL_oCurrentUser.FAAssetDisposal Then Exit Select
                    Dim view As New Global.Palladium.Views.FixedAssets.AssetDisposal(New Global.Palladium.ViewModels.FixedAssets.AssetDisposalViewModel)
                    view.Show()

                Case "Assets"
                    If Not PL_oCurrentUser.FAAssets Then Exit Select
                    Dim fa As New frmAssets
                    fa.Show()

                Case "AssetTypes"
                    If Not PL_oCurrentUser.FAAssetTypes Then Exit Select
                    Dim at As New frmAssetTypes
                    at.Show()

                Case "DepreMethod"
                    If Not PL_oCurrentUser.FADepreciationMethods Then Exit Select
                    Dim view As New Global.Palladium.Views.FixedAssets.DepreciationMethods(New Global.Palladium.ViewModels.FixedAssets.DepreciationMethodViewModel)
                    view.Show()

                Case "CostTypes"
                    If Not PL_oCurrentUser.FACostTypes Then Exit Select
                    Dim view As New Global.Palladium.Views.FixedAssets.ExpenseTypes()
                    view.Show()

                Case "DisposalMethods"
                    If Not PL_oCurrentUser.FADisposalMethods Then Exit Select
                    Dim view As New Global.Palladium.Views.FixedAssets.DisposalReasons()
                    view.Show()

                Case "AssetsBuilding"
                    If Not PL_oCurrentUser.FAAssetsBuilding Then Exit Select
                    Dim view As New Global.Palladium.Views.FixedAssets.BuildingLocations()
                    view.Show()

            End Select

        Catch ex As Exception
            ' A failure while building or showing a screen is reported here and the form stays
            ' open.
            With ErrorDialog
                .Show(ex, Me, False)
            End With
        Finally

        End Try

    End Sub

    Private Sub lvwReports_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwReports.DoubleClick
        If lvwReports.SelectedItems.Count = 0 Then Exit Sub

        ' FAR gates every report, custom ones included, and is checked before the error handler.
        If Not PL_oCurrentUser.FAR Then Exit Sub

        Try
            If Global.Palladium.ViewModels.HelperClasses.CommonFunction.UserIsTerminated Then Exit Sub

            Select Case CStr(lvwReports.SelectedItems.Item(0).Tag)
                Case "Summary" : Dim rpt As New frmRptAssets : rpt.Show()
                Case "AssetListing" : Dim rpt As New frmRptAssetListing : rpt.Show()
                Case "Disposals" : Dim rpt As New frmRptAssetDisposals : rpt.Show()
                Case "DepreciationListing" : Dim rpt As New frmRptAssetDepreciation : rpt.Show()
                Case "Purchases" : Dim rpt As New frmRptAssetPurchases : rpt.Show()
                Case "Efficiency" : Dim rpt As New frmRptAssetEfficiency : rpt.Show()
                Case "Class" : Dim rpt As New frmRptAssetClass : rpt.Show()
                Case "Register" : Dim rpt As New frmRptAssetRegister : rpt.Show()
                ' Custom items are the rows LoadTheForm added with Tag "Custom" and ImageIndex 1;
                ' SubItems(2) holds column 3 of the tblCustRpt row.
                Case "Custom"

                    If Not lvwReports.SelectedItems.Item(0).ImageIndex = 1 Then Exit Sub

                    ' The match is case-sensitive and also accepts ".xlsx", so "Stock.xlsx" is
                    ' opened through its file association while "Stock.XLS" falls through to
                    ' LoadCustomReport.
                    If lvwReports.SelectedItems.Item(0).SubItems(2).Text.Contains(".xls") Then
                        Try
                            System.Diagnostics.Process.Start(lvwReports.SelectedItems.Item(0).SubItems(2).Text)
                            Exit Select
                        Catch ex As Exception
                            With ErrorDialog
                                .Show(ex, Me, False)
                            End With
                            ' Leaving the Sub here keeps a file that failed to launch from also
                            ' being passed to LoadCustomReport.
                            Exit Sub
                        End Try
                    End If
                    MainForm.LoadCustomReport(lvwReports.SelectedItems.Item(0).SubItems(2).Text)
            End Select
        Catch ex As Exception
            With ErrorDialog
                .Show(ex, Me, False)
            End With
        Finally

        End Try
    End Sub
#End Region

#Region "Functions"
    ''' <summary>
    ''' Returns the first item whose Tag matches case-insensitively, or Nothing when no item
    ''' matches.
    ''' </summary>
    Private Function FindItemByTag(ByVal TagString As String, ByVal List As ListView) As ListViewItem
        For Each lvi As ListViewItem In List.Items
            If StrComp(lvi.Tag, TagString, CompareMethod.Text) = 0 Then Return lvi
        Next
        Return Nothing
    End Function

    Private Sub LoadTheForm()
        Try
            ' The shared connection is opened only if needed and is closed again in Finally,
            ' whether or not loading succeeded.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Without any fixed-asset rights the whole menu tab goes, so the per-item pruning is
            ' skipped.
            If Not PL_oCurrentUser.HasAnyFixedAssets Then
                C1DockingTab1.TabPages.Remove(tpgMenu)
            Else

                'Remove those not unauthorised for
                If Not PL_oCurrentUser.FADepreciateAsset Then lvwMenu.Items.Remove(FindItemByTag("Depreciate", lvwMenu))
                If Not PL_oCurrentUser.FAAssetDisposal Then lvwMenu.Items.Remove(FindItemByTag("AssetsDisposal", lvwMenu))
                If Not PL_oCurrentUser.FAAssets Then lvwMenu.Items.Remove(FindItemByTag("Assets", lvwMenu))
                If Not PL_oCurrentUser.FAAssetTypes Then lvwMenu.Items.Remove(FindItemByTag("AssetTypes", lvwMenu))
                If Not PL_oCurrentUser.FADepreciationMethods Then lvwMenu.Items.Remove(FindItemByTag("DepreMethod", lvwMenu))
                If Not PL_oCurrentUser.FACostTypes Then lvwMenu.Items.Remove(FindItemByTag("CostTypes", lvwMenu))
                If Not PL_oCurrentUser.FADisposalMethods Then lvwMenu.Items.Remove(FindItemByTag("DisposalMethods", lvwMenu))
                If Not PL_oCurrentUser.FAAssetsBuilding Then lvwMenu.Items.Remove(FindItemByTag("AssetsBuilding", lvwMenu))

            End If

            ' Removing the reports tab also skips the custom-report query.
            If Not PL_oCurrentUser.FAR Then
                C1DockingTab1.TabPages.Remove(tpgFAReports)
            Else

                'Company or user is unauthorised for GR Reports
                If Not PL_oCurrentUser.FARSummary Then lvwReports.Items.Remove(FindItemByTag("Summary", lvwReports))
                If Not PL_oCurrentUser.FARAssetListing Then lvwReports.Items.Remove(FindItemByTag("AssetListing", lvwReports))
                If Not PL_oCurrentUser.FARDisposals Then lvwReports.Items.Remove(FindItemByTag("Disposals", lvwReports))
                If Not PL_oCurrentUser.FARDepreciationListing Then lvwReports.Items.Remove(FindItemByTag("DepreciationListing", lvwReports))
                If Not PL_oCurrentUser.FARAssetPurchases Then lvwReports.Items.Remove(FindItemByTag("Purchases", lvwReports))
                If Not PL_oCurrentUser.FARAssetEfficiency Then lvwReports.Items.Remove(FindItemByTag("Efficiency", lvwReports))
                If Not PL_oCurrentUser.FARAssetRegister Then lvwReports.Items.Remove(FindItemByTag("Register", lvwReports))

                ' Walking backwards keeps indices valid while removing; clearing every ImageIndex
                ' 1 item first means only the rows read below appear in the custom group.
                For i As Integer = (Me.lvwReports.Items.Count - 1) To 0 Step -1
                    Dim LI As ListViewItem = lvwReports.Items(i)
                    If LI.ImageIndex = 1 Then lvwReports.Items.Remove(LI)
                Next

                Dim cmd As New SqlClient.SqlCommand("SELECT * FROM tblCustRpt WHERE intModule = @SQModule", cn)
                ' The module value is sent as a TinyInt so only fixed-asset custom reports are
                ' returned.
                cmd.Parameters.AddWithValue("@SQModule", PL_CustomReportModules.FixedAsset).SqlDbType = SqlDbType.TinyInt

                Using myReader As SqlClient.SqlDataReader = cmd.ExecuteReader
                    While myReader.Read
                        ' Columns are read by position: 0 becomes the item text, 1 the first
                        ' sub-item, and 3 the path used when the item is opened.
                        Dim LI As ListViewItem = lvwReports.Items.Add(CStr(myReader.Item(0)))
                        LI.SubItems.Add(CStr(myReader.Item(1)))
                        LI.SubItems.Add(CStr(myReader.Item(3)))
                        LI.Group = lvwReports.Groups.Item("lvgCustom")
                        LI.ImageIndex = 1
                        ' Tag "Custom" together with ImageIndex 1 is exactly what
                        ' lvwReports_DoubleClick tests before opening the path.
                        LI.Tag = "Custom"
                    End While
                    myReader.Close()
                End Using
            End If
        Catch ex As Exception
            With ErrorDialog
                .Show(ex, Me, False)
            End With
        Finally
            Try
                ' State is used as a Boolean, so any state other than Closed (0) triggers Close;
                ' an error while closing is ignored.
                If cn.State Then cn.Close()
            Catch ex2 As Exception

            End Try
        End Try
    End Sub

#End Region
End Class
End Namespace
