' Builds and drives the manufacturing launcher window, where two list views open manufacturing
' screens and reports. On load, LoadTheForm trims both lists to the current user's permission
' flags and appends custom reports read from tblCustRpt. It uses FindItemByTag to find built-in
' items by their Tag string. Double-clicking an item checks that the user is not terminated, then
' opens a new instance of the matching form. LoadTheForm opens the shared connection
' mSystemVariables.cn and closes it again in its Finally block, whatever state it was in before.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmMain_Manufacture

    Private Sub frmMain_Manufacture_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The lists are pruned and filled before the font check, so any font change is applied to
        ' the form as the user will see it. An empty ignore list is passed to ChangeFontSize.
        Call LoadTheForm()

        'increase font size if datawindows in large
        Dim iDpi As Integer
        ' The Graphics object is created from this form and disposed by the Using block. Only the
        ' horizontal DPI decides the font change.
        Using oGraph As Graphics = Me.CreateGraphics
            iDpi = oGraph.DpiX
            Dim iDpiV As Integer = oGraph.DpiY
        End Using
        ' The bounds are exclusive: a DPI of 120 triggers the resize, while 96 or 144 leave the
        ' fonts as they are.
        If 100 < iDpi And iDpi < 125 Then
            Dim IgnoreFonts As New List(Of String)
            Call New FontResize().ChangeFontSize(Me, IgnoreFonts)
        End If
    End Sub

    Private Sub C1DockingTab1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles C1DockingTab1.SelectedIndexChanged
        txtFocus.Focus()
    End Sub

    Private Sub lvwMenu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMenu.DoubleClick
        ' With no selection the double-click does nothing.
        If lvwMenu.SelectedItems.Count = 0 Then Exit Sub
        Try
            ' The terminated-user check runs before any form is opened; an exception from it is
            ' shown by the Catch below.
            If Global.Palladium.ViewModels.HelperClasses.CommonFunction.UserIsTerminated() Then Exit Sub
            txtFocus.Focus()
            ' Each flag is checked again here, even though LoadTheForm already removed items the
            ' user may not use. A new form instance is created on every double-click, so two
            ' double-clicks open two windows. A tag with no matching Case does nothing.
            Select Case lvwMenu.SelectedItems(0).Tag
                Case "Jobs"
                    If mSystemVariables.PL_oCurrentUser.MFJobs Then
                        Dim frmJobs As New frmManufactureJobs : frmJobs.Show()
                    Else : Exit Sub
                    End If
                Case "CloseJobs"
                    If mSystemVariables.PL_oCurrentUser.MFCloseJobs Then
                        Dim frmCloseJobs As New frmManufactureJobClose : frmCloseJobs.Show()
                    Else : Exit Sub
                    End If
                Case "TransferJobs"
                    If mSystemVariables.PL_oCurrentUser.MFTransferJobs Then
                        Dim frmTransferJobs As New frmManufactureTransferJobs : frmTransferJobs.Show()
                    Else : Exit Sub
                    End If
                Case "PostWIP"
                    If mSystemVariables.PL_oCurrentUser.MFPostWIP Then
                        Dim frmPostWIP As New frmManufacturePostWIP : frmPostWIP.Show()
                    Else : Exit Sub
                    End If
                Case "WorkOrders"
                    If mSystemVariables.PL_oCurrentUser.MFWorkOrders Then
                        Dim frmWorkOrders As New frmManufactureWorkOrders : frmWorkOrders.Show()
                    Else : Exit Sub
                    End If
                Case "ProductionSchedule"
                    If mSystemVariables.PL_oCurrentUser.MFProductionSchedule Then
                        Dim frmProductionSchedule As New frmManufactureProductionSchedule : frmProductionSchedule.Show()
                    Else : Exit Sub
                    End If
                Case "BillOfMaterial"
                    If mSystemVariables.PL_oCurrentUser.MFBillOfMaterial Then
                        Dim frmBOM As New frmManufactureBOM : frmBOM.Show()
                    Else : Exit Sub
                    End If
                Case "WorkCentres"
                    If mSystemVariables.PL_oCurrentUser.MFWorkCentres Then
                        Dim frmWorkCentres As New frmManufactureWorkCentres : frmWorkCentres.Show()
                    Else : Exit Sub
                    End If
                Case "Labour"
                    If mSystemVariables.PL_oCurrentUser.MFLabour Then
                        Dim frmLabours As New frmManufactureLabours : frmLabours.Show()
                    Else : Exit Sub
                    End If
                Case "Machinery"
                    If mSystemVariables.PL_oCurrentUser.MFMachinery Then
                        Dim frmMachines As New frmManufactureMachines : frmMachines.Show()
                    Else : Exit Sub
                    End If
            End Select
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub lvwReports_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwReports.DoubleClick
        If lvwReports.SelectedItems.Count = 0 Then Exit Sub
        ' MFR gates every report, custom ones included. The per-report flags are not checked again
        ' here; only the removal of items at load time applies them.
        If mSystemVariables.PL_oCurrentUser.MFR = False Then Exit Sub

        Try
            If Global.Palladium.ViewModels.HelperClasses.CommonFunction.UserIsTerminated() Then Exit Sub
            Select Case CStr(lvwReports.SelectedItems(0).Tag)
                Case "MANWIP"
                    Dim frmRpt As New frmRptManWIP : frmRpt.Show()
                Case "MANPRODVAR"
                    Dim frmRpt As New frmRptManProdVariance : frmRpt.Show()
                Case "MANVAR"
                    Dim frmRpt As New frmRptManVariance : frmRpt.Show()
                Case "MANWCTFR"
                    Dim frmRpt As New frmRptManWCTransfer : frmRpt.Show()
                Case "MANJS"
                    Dim frmRpt As New frmRptManJobStatus : frmRpt.Show()
                Case "MANMRP"
                    Dim frmRpt As New frmRptManMRP : frmRpt.Show()
                Case "MANBOM"
                    Dim frmRpt As New frmRptManBOM : frmRpt.Show()
                Case "MANRES"
                    Dim frmRpt As New frmRptManResources : frmRpt.Show()
                Case "MANIWU"
                    Dim frmRpt As New frmRptManItemWhereUsed : frmRpt.Show()
                Case "MANSLS"
                    Dim frmRpt As New frmRptManSerialLotOutOfSeq : frmRpt.Show()
                Case "Custom"
                    ' ImageIndex 1 marks rows that LoadTheForm added from tblCustRpt. SubItems(2)
                    ' holds the fourth column of that row.
                    If lvwReports.SelectedItems(0).ImageIndex = 1 Then
                        ' The text test also matches names such as ".xlsx". Process.Start hands
                        ' the path to the shell's associated program, and the inner Catch reports
                        ' a launch failure there.
                        If lvwReports.SelectedItems(0).SubItems(2).Text.Contains(".xls") Then
                            Try
                                System.Diagnostics.Process.Start(lvwReports.SelectedItems(0).SubItems(2).Text)
                            Catch ex As Exception
                                ErrorDialog.Show(ex, Me, False)
                            End Try
                        Else
                            ' Any other custom entry goes to the main form's LoadCustomReport by
                            ' its stored text.
                            mSystemVariables.MainForm.LoadCustomReport(lvwReports.SelectedItems(0).SubItems(2).Text)
                        End If
                    End If
            End Select
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' The match ignores case because StrComp uses CompareMethod.Text. The first match is returned,
    ''' and Nothing if no item matches. An item without a Tag converts to an empty string in the
    ''' comparison.
    ''' </summary>
    Private Function FindItemByTag(ByVal TagString As String, ByVal List As ListView) As ListViewItem
        Dim li As ListViewItem

        For Each li In List.Items
            If StrComp(CStr(li.Tag), TagString, CompareMethod.Text) = 0 Then
                FindItemByTag = li
                Exit Function
            End If
        Next

        FindItemByTag = Nothing

    End Function

    Private Sub LoadTheForm()
        Try
            ' The connection is opened only if it is not already open, but the Finally block
            ' closes it in every case.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            '-------------------------------------------------------------------------------------
            'Menu

            If mSystemVariables.PL_oCurrentUser.HasAnyManufacturing = False Then
                ' A user with no manufacturing rights loses the whole Menu tab rather than getting
                ' an empty list.
                C1DockingTab1.TabPages.Remove(tpgMenu)
            Else
                ' This item is removed for every user, whatever the MFWorkOrders flag says.
                lvwMenu.Items.Remove(FindItemByTag("WorkOrders", lvwMenu)) 'permnot used
                If mSystemVariables.PL_oCurrentUser.MFJobs = False Then
                    lvwMenu.Items.Remove(FindItemByTag("Jobs", lvwMenu))
                End If
                If mSystemVariables.PL_oCurrentUser.MFCloseJobs = False Then
                    lvwMenu.Items.Remove(FindItemByTag("CloseJobs", lvwMenu))
                End If
                If mSystemVariables.PL_oCurrentUser.MFTransferJobs = False Then
                    lvwMenu.Items.Remove(FindItemByTag("TransferJobs", lvwMenu))
                End If
                If mSystemVariables.PL_oCurrentUser.MFProductionSchedule = False Then
                    lvwMenu.Items.Remove(FindItemByTag("ProductionSchedule", lvwMenu))
                End If
                If mSystemVariables.PL_oCurrentUser.MFPostWIP = False Then
                    lvwMenu.Items.Remove(FindItemByTag("PostWIP", lvwMenu))
                End If
                If mSystemVariables.PL_oCurrentUser.MFBillOfMaterial = False Then
                    lvwMenu.Items.Remove(FindItemByTag("BillOfMaterial", lvwMenu))
                End If
                If mSystemVariables.PL_oCurrentUser.MFWorkCentres = False Then
                    lvwMenu.Items.Remove(FindItemByTag("WorkCentres", lvwMenu))
                End If
                If mSystemVariables.PL_oCurrentUser.MFLabour = False Then
                    lvwMenu.Items.Remove(FindItemByTag("Labour", lvwMenu))
                End If
                If mSystemVariables.PL_oCurrentUser.MFMachinery = False Then
                    lvwMenu.Items.Remove(FindItemByTag("Machinery", lvwMenu))
                End If
            End If

            '-------------------------------------------------------------------------------------
            'Reports

            If mSystemVariables.PL_oCurrentUser.MFR = False Then
                ' Without MFR the Reports tab is dropped, and no custom reports are queried.
                C1DockingTab1.TabPages.Remove(tpgReports)
            Else
                If mSystemVariables.PL_oCurrentUser.MFRWorkInProgress = False Then lvwReports.Items.Remove(FindItemByTag("MANWIP", lvwReports))
                If mSystemVariables.PL_oCurrentUser.MFRProdVariance = False Then lvwReports.Items.Remove(FindItemByTag("MANPRODVAR", lvwReports))
                If mSystemVariables.PL_oCurrentUser.MFRManVariance = False Then lvwReports.Items.Remove(FindItemByTag("MANVAR", lvwReports))
                If mSystemVariables.PL_oCurrentUser.MFRWCTransfer = False Then lvwReports.Items.Remove(FindItemByTag("MANWCTFR", lvwReports))
                If mSystemVariables.PL_oCurrentUser.MFRJobStatus = False Then lvwReports.Items.Remove(FindItemByTag("MANJS", lvwReports))
                If mSystemVariables.PL_oCurrentUser.MFRMRP = False Then lvwReports.Items.Remove(FindItemByTag("MANMRP", lvwReports))
                If mSystemVariables.PL_oCurrentUser.MFRBillOfMaterial = False Then lvwReports.Items.Remove(FindItemByTag("MANBOM", lvwReports))
                If mSystemVariables.PL_oCurrentUser.MFRResource = False Then lvwReports.Items.Remove(FindItemByTag("MANRES", lvwReports))
                If mSystemVariables.PL_oCurrentUser.MFRItemWhereUsed = False Then lvwReports.Items.Remove(FindItemByTag("MANIWU", lvwReports))
                If mSystemVariables.PL_oCurrentUser.MFRSerialLotOutOfSeq = False Then lvwReports.Items.Remove(FindItemByTag("MANSLS", lvwReports))

                'remove user defined reports
                For i As Integer = lvwReports.Items.Count - 1 To 0 Step -1
                    Dim sListItem = lvwReports.Items.Item(i)
                    If sListItem.ImageIndex = 1 Then
                        lvwReports.Items.Remove(sListItem)
                    End If
                Next

                'Add any custom reports
                Dim oCMD As New SqlClient.SqlCommand("SELECT * FROM tblCustRpt WHERE intModule = @SQModule", mSystemVariables.cn)
                With oCMD.Parameters
                    .AddWithValue("@SQModule", Settings.mEnums.PL_CustomReportModules.Manufacturing).SqlDbType = SqlDbType.TinyInt
                End With
                Using dr As SqlDataReader = oCMD.ExecuteReader
                    Do While dr.Read
                        ' Column 0 becomes the item text, column 1 the first sub-item, and column
                        ' 3 SubItems(2), which the double-click handler reads; column 2 is not
                        ' used. A DBNull in any of these makes CStr throw, which stops the loop at
                        ' that row and goes to the outer Catch.
                        Dim nLI As ListViewItem = lvwReports.Items.Add(CStr(dr(0)))
                        nLI.SubItems.Add(CStr(dr(1))) : nLI.SubItems.Add(CStr(dr(3)))
                        ' Custom rows are placed in the group keyed "lvgCustom".
                        nLI.Group = lvwReports.Groups.Item("lvgCustom")
                        nLI.ImageIndex = 1 'set custom image
                        ' The "Custom" tag sends a double-click to the custom branch of
                        ' lvwReports_DoubleClick.
                        nLI.Tag = "Custom"
                    Loop
                    dr.Close()
                End Using
            End If
        Catch ex As Exception
            ' After an error the lists can be left partly pruned or partly filled, since the
            ' earlier removals are not undone.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Errors raised while closing are swallowed, so they never hide the ErrorDialog
                ' already shown or stop the form from loading.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub
End Class
End Namespace
