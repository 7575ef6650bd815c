' Builds a business dashboard whose only handled widget, a collapsible group box, lists active
' projects with per-part quantity and value totals and two profitability columns. On load the
' group box is built disabled, a BackgroundWorker fetches and aggregates the project data off the
' UI thread, and the saved flow-layout XML is restored in the meantime. When the worker completes,
' a freshly generated grid is appended to the group box's stack panel and the box is enabled. The
' settings toggles, the refresh, remove and export buttons, and the widget list box all act on the
' same fields. lstWidgetsTagsCollection keeps the list box selection in step with what the layout
' shows, and the layout is written back to settings whenever the layout control unloads.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings.clGlobalSet
Imports System.IO
Imports System.Xml
Imports System.ComponentModel
Imports System.Threading
Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf.LayoutControl
Imports DevExpress.Xpf.Bars
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Editors.Settings
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise

    Public Class ucDash_Business

        Private intChartIndex As Integer = 0
        Private flowLayoutWidth As Decimal
        Private flowLayoutHeight As Decimal
        ''' <summary>
        ''' Tags of the widgets currently placed in flcDashboard; SetSelectedItemsInWidgetListBox
        ''' selects list box items whose Tag is in this list, so every add or remove of a group box
        ''' has to update it as well.
        ''' </summary>
        Private lstWidgetsTagsCollection As New List(Of String)
        ''' <summary>
        ''' Created in UserControl_Loaded and then used from BackgroundWorker threads;
        ''' GetActiveProjectsData wraps each call in SyncLock on this object so overlapping reloads
        ''' do not use it at the same time.
        ''' </summary>
        Private projectsDal As DAL

        'Define Widget GroupBox Names
        'Active Projects
        Private gbActiveProjects As DevExpress.Xpf.LayoutControl.GroupBox = Nothing
        ''' <summary>
        ''' One string serves as the registered name, the Name and the Tag of the group box, and is
        ''' compared with the Tag of toggles, template buttons and list box items to decide which
        ''' widget an event belongs to.
        ''' </summary>
        Private Const ActiveProjects_GroupBoxName_Tag As String = "gbActiveProjects"
        'To modify the data grid view settings for the Active Projects widget data grid
        Private tgbEditSettings As New Primitives.ToggleButton
        Private btnRefresh As New Windows.Controls.Button
        Private btnRemove As New Windows.Controls.Button
        Private svActiveProjects As New ScrollViewer
        ''' <summary>
        ''' Holds the settings strip at index 0 and the data grid at index 1;
        ''' SaveActiveProjectsSettings removes index 1 before a reload, so nothing else may be
        ''' inserted ahead of the data grid.
        ''' </summary>
        Private spActiveProjects As New StackPanel()
        ''' <summary>
        ''' Settings strip shown above the data grid while the settings toggle is checked, collapsed
        ''' otherwise.
        ''' </summary>
        Private gridActiveProjectsFilter As New Grid
        'Active Projects DataGridView
        Private tableActiveProjectsView As New TableView
        ''' <summary>
        ''' Replaced by a new GridControl on every completed load.
        ''' </summary>
        Private gcActiveProjects As New GridControl
        ''' <summary>
        ''' Latest aggregated table from the worker; the next generated grid binds to its
        ''' DefaultView.
        ''' </summary>
        Private dtActiveProjects As New DataTable

        ''' <summary>
        ''' Runs on every Loaded event, but the group-box check means the widget and its first data
        ''' load are built only once per control instance, even if the control is unloaded and
        ''' loaded again.
        ''' </summary>
        Private Sub UserControl_Loaded(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles Me.Loaded
            projectsDal = New DAL(mSysVariables.PL_CurrentConnectionString)
            'Get size for layout controls on the dashboard
            flowLayoutWidth = flcDashboard.ActualWidth
            flowLayoutHeight = flcDashboard.ActualHeight
            'Load All Dashboard Controls on the Form
            If IsNothing(gbActiveProjects) Then
                RefreshForm()
            End If
        End Sub

        ''' <summary>
        ''' Order matters: the group box must exist before LoadLayout places it, and the worker is
        ''' started first so the data loads while the layout is being restored.
        ''' </summary>
        Public Sub RefreshForm()

            'Load Active Projects Widget UI For Settings (before the data load)
            LoadActiveProjectsUIBeforeLoadData()

            'Load Active Projects Widget (DataGridView) - Data in Background Thread
            Dim _bgActiveProjects As New BackgroundWorker
            AddHandler _bgActiveProjects.DoWork, AddressOf bgActiveProject_DoWork
            ' BackgroundWorker raises RunWorkerCompleted on the UI thread that started it, so the
            ' completion handler can update controls directly.
            AddHandler _bgActiveProjects.RunWorkerCompleted, AddressOf bgActiveProject_RunWorkerCompleted
            ' A new worker is created per load and nothing cancels an earlier one, so two loads
            ' can overlap.
            _bgActiveProjects.RunWorkerAsync()

            'Load the flow layout of the dashboard
            LoadLayout()

        End Sub

        Private Sub bgActiveProject_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
            ' Runs on a worker thread and must not touch UI elements; the DataTable it returns
            ' arrives as e.Result in the completion handler.
            e.Result = GetActiveProjectsData()
        End Sub

        Private Sub bgActiveProject_RunWorkerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs)

            Dim dt As New DataTable

            If e.Result IsNot Nothing Then

                dt = DirectCast(e.Result, DataTable)

            Else
                dt = Nothing
            End If

            ' Replaces the previous table so the grid generated next binds to the fresh data.
            dtActiveProjects = dt

            'GENERATE THE ACTIVE PROJECTS CONTROL
            LoadActiveProjectsUIAfterLoadData()

        End Sub

        ''' <summary>
        ''' Builds the parts of the widget that need no data: the group box, its template and the
        ''' settings strip. The box is created and name-registered only once, because registering
        ''' the same name twice in flcDashboard's name scope throws; its properties are reset on
        ''' every call.
        ''' </summary>
        Private Sub LoadActiveProjectsUIBeforeLoadData()

            'Create groupbox
            If IsNothing(gbActiveProjects) Then

                gbActiveProjects = New DevExpress.Xpf.LayoutControl.GroupBox

                Me.flcDashboard.RegisterName(ActiveProjects_GroupBoxName_Tag, gbActiveProjects)

            End If

            'This will be the group box name in order to manipulate this groupbox from other classes
            gbActiveProjects.IsEnabled = False

            gbActiveProjects.Header = String.Format("Active Projects")
            ' Same width rule as flcDashboard_SizeChanged, 50 less than the layout control, e.g. a
            ' 1200-wide layout gives a 1150-wide box.
            gbActiveProjects.Width = flcDashboard.ActualWidth - 50
            ' Visual Basic converts the string to a Double on assignment, so the box is 250 units
            ' high.
            gbActiveProjects.Height = "250"
            gbActiveProjects.Name = ActiveProjects_GroupBoxName_Tag

            'Assign the tag for group box
            gbActiveProjects.Tag = ActiveProjects_GroupBoxName_Tag

            'Show the group box minimize element
            gbActiveProjects.MinimizeElementVisibility = Windows.Visibility.Visible

            Dim template As New ControlTemplate
            ' FindResource throws if the key is missing from the control's resources; the template
            ' found replaces the group box's default look.
            template = Me.FindResource("gbGridSettingsControlTemplate")

            gbActiveProjects.Template = template

            'Group box content
            svActiveProjects.VerticalScrollBarVisibility = ScrollBarVisibility.Auto

            spActiveProjects.HorizontalAlignment = Windows.HorizontalAlignment.Left
            spActiveProjects.VerticalAlignment = Windows.VerticalAlignment.Top

            'Data grid edit settings
            gridActiveProjectsFilter.Visibility = Windows.Visibility.Collapsed
            ' Fixed 35-unit height for the settings strip; it takes no space while collapsed.
            gridActiveProjectsFilter.Height = 35

            Dim txt As New TextBlock

            ' The text and the export button both go to row 0, column 0, so they share one cell
            ' and sit over each other; while the button is collapsed only the text shows.
            Grid.SetRow(txt, 0)
            Grid.SetColumn(txt, 0)
            txt.Text = "No Settings"
            txt.HorizontalAlignment = Windows.HorizontalAlignment.Left
            txt.VerticalAlignment = Windows.VerticalAlignment.Top
            txt.Margin = New Thickness(5, 0, 0, 0)

            gridActiveProjectsFilter.Children.Add(txt)

            Dim btnActiveProjectsExport As New Windows.Controls.Button

            Grid.SetRow(btnActiveProjectsExport, 0)
            Grid.SetColumn(btnActiveProjectsExport, 0)
            btnActiveProjectsExport.Name = "btnActiveProjectsExport"
            btnActiveProjectsExport.Margin = New Thickness(5, 0, 0, 0)
            btnActiveProjectsExport.HorizontalAlignment = Windows.HorizontalAlignment.Left
            btnActiveProjectsExport.VerticalAlignment = Windows.VerticalAlignment.Top
            btnActiveProjectsExport.Content = "Export List"
            btnActiveProjectsExport.Visibility = Windows.Visibility.Collapsed

            ' The handler exports through tableActiveProjectsView, so it always exports whichever
            ' grid is current when clicked.
            AddHandler btnActiveProjectsExport.Click, AddressOf btnActiveProjectsExport_Click

            gridActiveProjectsFilter.Children.Add(btnActiveProjectsExport)


            ' Becomes child 0 of the stack panel; the data grid added after the load goes after it
            ' at index 1.
            spActiveProjects.Children.Add(gridActiveProjectsFilter)

        End Sub

        ''' <summary>
        ''' Runs on the UI thread after each load. On a reload the old grid was already removed by
        ''' SaveActiveProjectsSettings, so the new one lands at index 1; Content is set each time
        ''' but always to the same scroll viewer and stack panel.
        ''' </summary>
        Private Sub LoadActiveProjectsUIAfterLoadData()

            'Generate the grid, add it to the stack panel
            gcActiveProjects = GenerateFilteredActiveProjectsGridControl()

            spActiveProjects.Children.Add(gcActiveProjects)

            'Add the stack panel to scroll viewer
            svActiveProjects.Content = spActiveProjects
            gbActiveProjects.Content = svActiveProjects

            ' Re-enabled only here, so the widget stays disabled for the whole time a load is in
            ' flight.
            gbActiveProjects.IsEnabled = True

        End Sub

        'System Functions

        Private Sub flcDashboard_SizeChanged(ByVal sender As Object, ByVal e As SizeChangedEventArgs) Handles flcDashboard.SizeChanged
            ' Keeps every group box in the layout 50 units narrower than the layout control,
            ' matching the width given at creation; Width is set late-bound on the untyped child.
            For Each child In flcDashboard.Children
                If TypeOf child Is DevExpress.Xpf.LayoutControl.GroupBox Then
                    child.Width = flcDashboard.ActualWidth - 50
                End If
            Next
        End Sub

        Private Sub flcDashboard_Unloaded(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles flcDashboard.Unloaded
            ' Persists the current arrangement each time the layout control unloads, so LoadLayout
            ' can restore it next time.
            SaveLayout()
        End Sub

        Private Sub btnRefreshAllWidgets_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
            ' Reloads the Active Projects data; any exception is swallowed, including the one
            ' RemoveAt raises when a reload still in flight has already removed the data grid.
            Try
                SaveActiveProjectsSettings()
            Catch ex As Exception

            End Try

        End Sub

        Private Sub btnActiveProjectsExport_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)

            Dim xls As New Microsoft.Win32.SaveFileDialog
            Dim saveToFile As String

            xls.FileName = "Active Projects"
            xls.Filter = "Excel (*.xls)|*.xls;"

            If xls.ShowDialog = True Then

                saveToFile = xls.FileName

                ' Len returns 0 for an empty name, which Visual Basic treats as False, so only a
                ' non-empty path is exported.
                If Len(saveToFile) Then

                    ' Uses the default XLS options, unlike btnExport_Click, which passes text
                    ' export options.
                    tableActiveProjectsView.ExportToXls(saveToFile)

                End If

            End If

        End Sub

        'System Buttons

        'To toggle the edit settings button for the widgets that are in the dashboard form
        Private Sub EditElement_Checked(ByVal sender As Object, ByVal e As RoutedEventArgs)

            ' The sender is kept as the current settings toggle; its Tag, compared
            ' case-insensitively, tells which widget to open settings for.
            tgbEditSettings = sender
            'Show the filter
            If StrComp(tgbEditSettings.Tag.ToString, ActiveProjects_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                'If the grid filter control is visible then we do nothing
                If gridActiveProjectsFilter.Visibility = Windows.Visibility.Collapsed Then
                    ' Showing the strip also triggers a full data reload through
                    ' SaveActiveProjectsSettings; the visibility check prevents a second reload
                    ' when the strip is already open.
                    gridActiveProjectsFilter.Visibility = Windows.Visibility.Visible
                    SaveActiveProjectsSettings()
                End If

            End If

            ' Caption and tooltip change for any tag, including one that matched no widget.
            tgbEditSettings.Content = "Close Settings"
            tgbEditSettings.ToolTip = "Close Widget Settings"

        End Sub

        Private Sub EditElement_Unchecked(ByVal sender As Object, ByVal e As RoutedEventArgs)

            tgbEditSettings = sender
            'Hide the filter
            If StrComp(tgbEditSettings.Tag.ToString, ActiveProjects_GroupBoxName_Tag, CompareMethod.Text) = 0 Then
                'If the grid filter control is collapsed then we do nothing
                If gridActiveProjectsFilter.Visibility = Windows.Visibility.Visible Then
                    ' Mirrors EditElement_Checked: collapsing the strip also reloads the data, and
                    ' only when the strip was visible.
                    gridActiveProjectsFilter.Visibility = Windows.Visibility.Collapsed
                    SaveActiveProjectsSettings()
                End If

            End If

            tgbEditSettings.Content = "Settings"
            tgbEditSettings.ToolTip = "Edit Widget Settings"

        End Sub

        Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)

            ' Template buttons carry a ButtonInfo as DataContext whose Tag names the widget; a
            ' DataContext of Nothing leaves the handler doing nothing, while one of another type
            ' makes CType throw.
            Dim senderInfo As ButtonInfo = CType(DirectCast(sender, Windows.Controls.Button).DataContext, ButtonInfo)

            If senderInfo IsNot Nothing Then

                ' StrComp returns 0 on a case-insensitive match, so Case 0 means the Active
                ' Projects widget.
                Select Case StrComp(senderInfo.Tag.ToString, ActiveProjects_GroupBoxName_Tag, CompareMethod.Text)
                    Case 0
                        SaveActiveProjectsSettings()
                End Select
            End If
        End Sub


        Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)

            Dim senderInfo As ButtonInfo = CType(DirectCast(sender, Windows.Controls.Button).DataContext, ButtonInfo)

            ' The list box is cleared and reselected for any tag, so it always ends up mirroring
            ' lstWidgetsTagsCollection.
            If senderInfo IsNot Nothing Then
                'Remove the Active Projects widget from the dashboard flow layout control
                If StrComp(senderInfo.Tag.ToString, ActiveProjects_GroupBoxName_Tag, CompareMethod.Text) = 0 Then

                    ' The group box is only detached; gbActiveProjects still holds it, so
                    ' btnSaveWidgets_Click can add it back later.
                    Me.flcDashboard.Children.Remove(gbActiveProjects)

                    'remove the name tag from the list
                    lstWidgetsTagsCollection.Remove(ActiveProjects_GroupBoxName_Tag)

                End If

                'Listbox items get cleared
                lstBoxAddWidgets.SelectedItems.Clear()

                'Listbox items get reselected from the lstWidgetsTagsCollection
                SetSelectedItemsInWidgetListBox()
            End If
        End Sub

        ''' <summary>
        ''' Rebuilds the dashboard from the list box selection; clearing the layout first matters
        ''' because an element can have only one parent, and adding the group box while it is still
        ''' in the layout would throw. Selected items whose tag has no case here are ignored.
        ''' </summary>
        Private Sub btnSaveWidgets_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)

            Me.flcDashboard.Children.Clear()
            lstWidgetsTagsCollection.Clear()

            For Each item As ListBoxEditItem In lstBoxAddWidgets.SelectedItems

                Dim widgetTag = item.Tag.ToString

                Select Case widgetTag
                    Case ActiveProjects_GroupBoxName_Tag
                        Me.flcDashboard.Children.Add(gbActiveProjects)
                        lstWidgetsTagsCollection.Add(ActiveProjects_GroupBoxName_Tag)
                End Select
            Next
            'Collapse the Add Widgets Expander
            expAddWidgets.IsExpanded = False
        End Sub

        ''' <summary>
        ''' Discards unsaved list box changes by restoring the selection from
        ''' lstWidgetsTagsCollection, which still reflects the layout on screen.
        ''' </summary>
        Private Sub btnCancelWidgets_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
            lstBoxAddWidgets.SelectedItems.Clear()
            SetSelectedItemsInWidgetListBox()
            expAddWidgets.IsExpanded = False
        End Sub

        ''' <summary>
        ''' Export for the template's export button; TextExportMode.Text writes cells as their
        ''' formatted text rather than as typed values.
        ''' </summary>
        Private Sub btnExport_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)

            Dim senderInfo As ButtonInfo = CType(DirectCast(sender, Windows.Controls.Button).DataContext, ButtonInfo)

            If senderInfo IsNot Nothing Then

                Dim sender_Tag As String = senderInfo.Tag.ToString

                Dim xls As New Microsoft.Win32.SaveFileDialog
                Dim saveToFile As String

                xls.Filter = "Excel (*.xls)|*.xls;"

                Select Case StrComp(sender_Tag, ActiveProjects_GroupBoxName_Tag, CompareMethod.Text)

                    Case 0
                        xls.FileName = "Active Projects"

                        If xls.ShowDialog = True Then

                            saveToFile = xls.FileName

                            If Len(saveToFile) Then

                                tableActiveProjectsView.ExportToXls(saveToFile, New DevExpress.XtraPrinting.XlsExportOptions(DevExpress.XtraPrinting.TextExportMode.Text))

                            End If

                        End If

                End Select

            End If

        End Sub

        'Save and load layout settings

        Public Sub SaveLayout()
            ' Serialises flcDashboard through an XmlWriter into memory and hands the stream to the
            ' settings store under the key "Business", the same key LoadLayout reads.
            Dim pStream As New MemoryStream
            Dim layoutWriter As XmlWriter = XmlWriter.Create(pStream)

            flcDashboard.WriteToXML(layoutWriter)

            ' Closing the writer flushes its buffered XML into the stream; without it the saved
            ' layout could be incomplete.
            layoutWriter.Close()

            Dim Settings As New clGlobalSet(8)

            Settings.SaveDashbordLayout("Business", pStream)


        End Sub

        ''' <summary>
        ''' Restores the saved arrangement: a stored layout holding at least one Element node is
        ''' read back into flcDashboard and the restored group boxes' tags are collected, while an
        ''' empty stream or one without an Element node gets the default dashboard instead.
        ''' </summary>
        Public Sub LoadLayout()

            ' Any exception is reported, and the default dashboard is drawn if the widget was not
            ' placed.
            Try
                Dim Settings As New clGlobalSet(8)
                Dim pStream As MemoryStream = Settings.LoadDashboardLayout("Business")
                ' Created before the Length check, so every path reaches the Close at the end with
                ' a reader.
                Dim layoutReader As XmlReader = XmlReader.Create(pStream)

                ' Length is a Long; any non-zero value counts as True.
                If pStream.Length Then

                    Dim isEmptyLayout As Boolean = False

                    ' Stops at the first node named Element; isEmptyLayout ends True when such a
                    ' node exists, that is, when the saved layout does hold elements.
                    While layoutReader.Read()
                        If layoutReader.Name = "Element" Then
                            isEmptyLayout = True
                            'to avoid reading the complete xml file
                            Exit While
                        End If
                    End While
                    If Not isEmptyLayout Then
                        DrawNewDashboard()
                    Else
                        ' A second stream is fetched because layoutReader has already read forward
                        ' through the first one.
                        Dim reader As XmlReader = XmlReader.Create(Settings.LoadDashboardLayout("Business"))
                        flcDashboard.ReadFromXML(reader)

                        ' Rebuilds lstWidgetsTagsCollection from the group boxes now in the
                        ' layout, so the list box selection matches what was restored.
                        For i As Integer = 0 To Me.flcDashboard.Children.Count - 1
                            Dim grp As DevExpress.Xpf.LayoutControl.GroupBox = TryCast(Me.flcDashboard.Children(i), DevExpress.Xpf.LayoutControl.GroupBox)
                            If grp IsNot Nothing Then
                                ' Only group boxes count, and their Tag is what gets matched
                                ' against list box item tags.
                                lstWidgetsTagsCollection.Add(grp.Tag)
                            End If
                        Next

                        SetSelectedItemsInWidgetListBox()

                    End If

                Else
                    DrawNewDashboard()
                End If

                layoutReader.Close()
            Catch ex As Exception
                ' The Contains check keeps the group box from being inserted a second time when
                ' the failure came after it had already been placed.
                MessageBox.Show(ex.Message)
                If Not Me.flcDashboard.Children.Contains(gbActiveProjects) Then
                    DrawNewDashboard()
                End If
            End Try

        End Sub

        ''' <summary>
        ''' Default layout: the Active Projects box goes first in the layout, its tag is recorded
        ''' and the list box selection is brought in line.
        ''' </summary>
        Private Sub DrawNewDashboard()

            Me.flcDashboard.Children.Insert(0, gbActiveProjects)
            lstWidgetsTagsCollection.Add(ActiveProjects_GroupBoxName_Tag)

            SetSelectedItemsInWidgetListBox()

        End Sub

        'LoadLayout Helper Functions

        Private Sub SetSelectedItemsInWidgetListBox()

            ' Only adds selections and never removes any, so callers that need an exact match
            ' clear SelectedItems first, as btnRemove_Click and btnCancelWidgets_Click do.
            For Each item As ListBoxEditItem In lstBoxAddWidgets.Items
                If (lstWidgetsTagsCollection.Contains(item.Tag.ToString)) Then
                    lstBoxAddWidgets.SelectedItems.Add(item)
                End If
            Next

        End Sub

        'SAVE settings (To modify the widget data grid) in the group box

        Private Sub SaveActiveProjectsSettings()

            'Active Projects Widget
            gbActiveProjects.IsEnabled = False
            ' Reload step: disables the widget and removes the data grid at index 1, leaving the
            ' settings strip at index 0; the new worker's completion appends a freshly generated
            ' grid and re-enables the box. The grid must be present, so a second call before the
            ' first reload finishes throws here.
            spActiveProjects.Children.RemoveAt(1)

            Dim _bgActiveProjects As New BackgroundWorker
            AddHandler _bgActiveProjects.DoWork, AddressOf bgActiveProject_DoWork
            AddHandler _bgActiveProjects.RunWorkerCompleted, AddressOf bgActiveProject_RunWorkerCompleted
            _bgActiveProjects.RunWorkerAsync()

        End Sub

        'Get Datatable Data FOR THE WIDGET DATASOURCE
        Private Function GetActiveProjectsData() As DataTable

            'ActiveProjects DataSource
            Dim dt As New DataTable
            ' Runs on the worker thread; the DAL is locked around each call separately, so
            ' concurrent workers can interleave between projects but never inside one DAL call.
            SyncLock projectsDal
                dt = projectsDal.GetActiveProjectsDataMain()
            End SyncLock
            ' A new typed dataset per call, so a reload starts from empty totals instead of adding
            ' to the previous ones.
            Dim dsMatrix As New dsProjCombMatrix

            ' One detail query per project row; each main row must supply ProjNo and ProjName.
            For Each r As DataRow In dt.Rows

                Dim dtSub As New DataTable

                'Retrieve Matrix data only in the Home curr.
                SyncLock projectsDal
                    dtSub = projectsDal.GetActiveProjectsDataSub(r("ProjNo"), 1, 0)
                End SyncLock

                'MATRIX DETAILS
                Dim mGroup As String = ""
                ' mGroup and mRow restart for each project, so parts never merge across projects.
                Dim mRow As DataRow = Nothing

                'dsMatrix
                For Each rowsubRows As DataRow In dtSub.Rows

                    ' StrComp is non-zero when column 1 differs case-insensitively from the
                    ' previous detail row, which Visual Basic reads as True and opens a new matrix
                    ' row. Only consecutive rows merge, so details must come sorted by column 1:
                    ' keys A, A, B, A give three matrix rows, not two.
                    If StrComp(mGroup, rowsubRows(1), CompareMethod.Text) Then

                        mGroup = rowsubRows(1)
                        ' Rows.Add() with no arguments appends an empty row and returns it;
                        ' indexes 4 to 13 are zeroed so the additions below start from 0.
                        mRow = dsMatrix.tblMatrix.Rows.Add()

                        'Default embedded data into the new grid datasource
                        mRow(0) = r("ProjNo")
                        mRow(1) = r("ProjName")

                        'Row for that Part
                        mRow(2) = CStr(rowsubRows(1))
                        mRow(3) = CStr(rowsubRows(2))

                        mRow(4) = 0D
                        mRow(5) = 0D

                        mRow(6) = 0D
                        mRow(7) = 0D

                        mRow(8) = 0D
                        mRow(9) = 0D
                        mRow(10) = 0D
                        mRow(11) = 0D

                        mRow(12) = 0D
                        mRow(13) = 0D
                    End If

                    ' Column 0 picks which pair receives columns 3 and 4: code 1 goes to 4/5, code
                    ' 3 to 6/7, code 2 to 8/9, and codes 4 through 8 to 10/11; any other code adds
                    ' nothing but may still have opened a row. Example: two code-1 rows with
                    ' column 4 values 100 and 50 leave mRow(5) at 150.
                    Select Case CInt(rowsubRows(0))
                        Case 1
                            mRow(4) += CDec(rowsubRows(3))
                            mRow(5) += CDec(rowsubRows(4))
                        Case 3
                            mRow(6) += CDec(rowsubRows(3))
                            mRow(7) += CDec(rowsubRows(4))
                        Case 2
                            mRow(8) += CDec(rowsubRows(3))
                            mRow(9) += CDec(rowsubRows(4))
                        Case 4, 5, 6, 7, 8
                            mRow(10) += CDec(rowsubRows(3))
                            mRow(11) += CDec(rowsubRows(4))
                    End Select

                Next
            Next

            ' Second pass after all projects: index 12 is index 5 minus index 7, and index 13 is
            ' index 9 minus index 11. Example: 1000 and 600 give 400; 800 and 900 give -100.
            For Each rowMatrix As DataRow In dsMatrix.tblMatrix.Rows
                Dim profitQU As Decimal = CDec(rowMatrix(5)) - CDec(rowMatrix(7))
                rowMatrix(12) = profitQU
                Dim profitInv As Decimal = CDec(rowMatrix(9)) - CDec(rowMatrix(11))
                rowMatrix(13) = profitInv

            Next

            ' The grid binds by field name, so the FieldName values in
            ' GenerateFilteredActiveProjectsGridControl must match this table's column names.
            Return dsMatrix.tblMatrix

        End Function

        'GENERATE and Style WIDGET DATAGRID CONTROLS

        'GENERATE DATAGRID CONTROLS
        Private Function GenerateFilteredActiveProjectsGridControl() As GridControl

            'New Grid control for ActiveProjects
            Dim newGridControl As New GridControl
            ' A 190-high grid plus its 5 top margin and the 35-high settings strip comes to 230,
            ' which fits inside the 250-high group box.
            newGridControl.Margin = New Thickness(0, 5, 0, 0)
            newGridControl.Height = 190

            'table view
            tableActiveProjectsView.ShowTotalSummary = True
            ' AutoWidth is set twice, and the later True is the value that takes effect, so
            ' columns share the available width.
            tableActiveProjectsView.AutoWidth = False
            tableActiveProjectsView.ShowGroupPanel = False
            tableActiveProjectsView.NavigationStyle = GridViewNavigationStyle.Row
            tableActiveProjectsView.ShowIndicator = False
            tableActiveProjectsView.AutoWidth = True

            ' The same TableView instance is assigned on every load, so tableActiveProjectsView
            ' always belongs to the newest grid.
            newGridControl.View = tableActiveProjectsView

            'Project Number
            Dim colProjectNumber As New GridColumn
            newGridControl.Columns.Add(colProjectNumber)

            ' A FieldName that matches no column of the bound table leaves that grid column empty.
            colProjectNumber.FieldName = "ProjectNumber"
            colProjectNumber.AllowEditing = DevExpress.Utils.DefaultBoolean.False
            colProjectNumber.Header = "Project Number"

            'Project Name
            Dim colProjectName As New GridColumn
            newGridControl.Columns.Add(colProjectName)

            colProjectName.FieldName = "ProjectName"
            colProjectName.AllowEditing = DevExpress.Utils.DefaultBoolean.False
            colProjectName.Header = "Project Name"

            'Part Number
            Dim colPartNumber As New GridColumn
            newGridControl.Columns.Add(colPartNumber)

            colPartNumber.FieldName = "PartNumber"
            colPartNumber.AllowEditing = DevExpress.Utils.DefaultBoolean.False
            colPartNumber.Header = "Part Number"

            'Part Desc.
            Dim colPartDescription As New GridColumn
            newGridControl.Columns.Add(colPartDescription)

            colPartDescription.FieldName = "PartDescription"
            colPartDescription.AllowEditing = DevExpress.Utils.DefaultBoolean.False
            colPartDescription.Header = "Part Desc"

            'Quote QTY
            Dim colQuoteQty As New GridColumn
            newGridControl.Columns.Add(colQuoteQty)

            colQuoteQty.FieldName = "QuoteQty"
            colQuoteQty.AllowEditing = DevExpress.Utils.DefaultBoolean.False
            colQuoteQty.Header = "Tender/Change Orders (QU) Qty"
            colQuoteQty.HorizontalHeaderContentAlignment = Windows.HorizontalAlignment.Right

            ' Numeric N2 mask used for display only: two decimals with group separators, so 1234.5
            ' shows as 1,234.50. The value and profit columns get the same mask, but their text is
            ' then replaced by gcActiveProjects_CustomColumnDisplayText.
            Dim TextEditQuoteQty As New TextEditSettings()
            TextEditQuoteQty.MaskUseAsDisplayFormat = True
            TextEditQuoteQty.Mask = "N2"
            TextEditQuoteQty.MaskType = MaskType.Numeric
            colQuoteQty.EditSettings = TextEditQuoteQty


            'Quote VALUE
            Dim colQuoteValue As New GridColumn
            newGridControl.Columns.Add(colQuoteValue)

            colQuoteValue.FieldName = "QuoteValue"
            colQuoteValue.AllowEditing = DevExpress.Utils.DefaultBoolean.False
            colQuoteValue.Header = "Tender/Change Orders (QU) Value"
            colQuoteValue.HorizontalHeaderContentAlignment = Windows.HorizontalAlignment.Right

            Dim TextEditQuoteValue As New TextEditSettings()
            TextEditQuoteValue.MaskUseAsDisplayFormat = True
            TextEditQuoteValue.Mask = "N2"
            TextEditQuoteValue.MaskType = MaskType.Numeric
            colQuoteValue.EditSettings = TextEditQuoteValue

            'Requisition QTY
            Dim colRqQty As New GridColumn
            newGridControl.Columns.Add(colRqQty)

            colRqQty.FieldName = "RqQty"
            colRqQty.AllowEditing = DevExpress.Utils.DefaultBoolean.False
            colRqQty.Header = "Budgeted (Requisitions) Qty"
            colRqQty.HorizontalHeaderContentAlignment = Windows.HorizontalAlignment.Right

            Dim TextEditRqQty As New TextEditSettings()
            TextEditRqQty.MaskUseAsDisplayFormat = True
            TextEditRqQty.Mask = "N2"
            TextEditRqQty.MaskType = MaskType.Numeric
            colRqQty.EditSettings = TextEditRqQty

            'Requisition VALUE
            Dim colRqValue As New GridColumn
            newGridControl.Columns.Add(colRqValue)

            colRqValue.FieldName = "RqValue"
            colRqValue.AllowEditing = DevExpress.Utils.DefaultBoolean.False
            colRqValue.Header = "Budgeted (Requisitions) Value"
            colRqValue.HorizontalHeaderContentAlignment = Windows.HorizontalAlignment.Right

            Dim TextEditRqValue As New TextEditSettings()
            TextEditRqValue.MaskUseAsDisplayFormat = True
            TextEditRqValue.Mask = "N2"
            TextEditRqValue.MaskType = MaskType.Numeric
            colRqValue.EditSettings = TextEditRqValue

            'Invoice QTY
            Dim colInvQty As New GridColumn
            newGridControl.Columns.Add(colInvQty)

            colInvQty.FieldName = "InvQty"
            colInvQty.AllowEditing = DevExpress.Utils.DefaultBoolean.False
            colInvQty.Header = "Claimed (Invoiced) Qty"
            colInvQty.HorizontalHeaderContentAlignment = Windows.HorizontalAlignment.Right

            Dim TextEditInvQty As New TextEditSettings()
            TextEditInvQty.MaskUseAsDisplayFormat = True
            TextEditInvQty.Mask = "N2"
            TextEditInvQty.MaskType = MaskType.Numeric
            colInvQty.EditSettings = TextEditInvQty

            'Invoice VALUE
            Dim colInvValue As New GridColumn
            newGridControl.Columns.Add(colInvValue)

            colInvValue.FieldName = "InvValue"
            colInvValue.AllowEditing = DevExpress.Utils.DefaultBoolean.False
            colInvValue.Header = "Claimed (Invoiced) Value"
            colInvValue.HorizontalHeaderContentAlignment = Windows.HorizontalAlignment.Right

            Dim TextEditInvValue As New TextEditSettings()
            TextEditInvValue.MaskUseAsDisplayFormat = True
            TextEditInvValue.Mask = "N2"
            TextEditInvValue.MaskType = MaskType.Numeric
            colInvValue.EditSettings = TextEditInvValue

            'PIValue QTY
            Dim colPiQty As New GridColumn
            newGridControl.Columns.Add(colPiQty)

            colPiQty.FieldName = "PIQty"
            colPiQty.AllowEditing = DevExpress.Utils.DefaultBoolean.False
            colPiQty.Header = "Costed (Invoiced) Qty"
            colPiQty.HorizontalHeaderContentAlignment = Windows.HorizontalAlignment.Right

            Dim TextEditPiQty As New TextEditSettings()
            TextEditPiQty.MaskUseAsDisplayFormat = True
            TextEditPiQty.Mask = "N2"
            TextEditPiQty.MaskType = MaskType.Numeric
            colPiQty.EditSettings = TextEditPiQty

            'PIValue VALUE
            Dim colPIValue As New GridColumn
            newGridControl.Columns.Add(colPIValue)

            colPIValue.FieldName = "PIValue"
            colPIValue.AllowEditing = DevExpress.Utils.DefaultBoolean.False
            colPIValue.Header = "Costed (Invoiced) Value"
            colPIValue.HorizontalHeaderContentAlignment = Windows.HorizontalAlignment.Right

            Dim TextEditPIValue As New TextEditSettings()
            TextEditPIValue.MaskUseAsDisplayFormat = True
            TextEditPIValue.Mask = "N2"
            TextEditPIValue.MaskType = MaskType.Numeric
            colPIValue.EditSettings = TextEditPIValue

            'colProfit VALUE
            Dim colProfitQU As New GridColumn
            newGridControl.Columns.Add(colProfitQU)

            colProfitQU.FieldName = "QuProfit"
            colProfitQU.AllowEditing = DevExpress.Utils.DefaultBoolean.False
            colProfitQU.Header = "Profitability (Values) Estimated"
            colProfitQU.HorizontalHeaderContentAlignment = Windows.HorizontalAlignment.Right

            Dim txtProfitQU As New TextEditSettings()
            txtProfitQU.MaskUseAsDisplayFormat = True
            txtProfitQU.Mask = "N2"
            txtProfitQU.MaskType = MaskType.Numeric
            colProfitQU.EditSettings = txtProfitQU

            'colProfit VALUE
            Dim colProfitInv As New GridColumn
            newGridControl.Columns.Add(colProfitInv)

            colProfitInv.FieldName = "InvProfit"
            colProfitInv.AllowEditing = DevExpress.Utils.DefaultBoolean.False
            colProfitInv.Header = "Profitability (Values) Actual"
            colProfitInv.HorizontalHeaderContentAlignment = Windows.HorizontalAlignment.Right

            Dim txtProfitInv As New TextEditSettings()
            txtProfitInv.MaskUseAsDisplayFormat = True
            txtProfitInv.Mask = "N2"
            txtProfitInv.MaskType = MaskType.Numeric
            colProfitInv.EditSettings = txtProfitInv

            'Event handler
            AddHandler newGridControl.CustomColumnDisplayText, New CustomColumnDisplayTextEventHandler(AddressOf gcActiveProjects_CustomColumnDisplayText)

            'CREATE THE DATASOURCE
            Dim ds As DataView = dtActiveProjects.DefaultView

            ' Binds to the DefaultView of the latest table, which
            ' bgActiveProject_RunWorkerCompleted stores in dtActiveProjects before calling this.
            newGridControl.ItemsSource = ds

            ' Footer sums: quantity totals use the n2 format, while value and profit totals prefix
            ' the home currency symbol, e.g. 12345.6 with a symbol of $ shows as "$ 12,345.60".
            newGridControl.TotalSummary.Add(New GridSummaryItem() With {.FieldName = "QuoteQty", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = "n2"})
            newGridControl.TotalSummary.Add(New GridSummaryItem() With {.FieldName = "QuoteValue", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = mSystemVariables.PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})

            newGridControl.TotalSummary.Add(New GridSummaryItem() With {.FieldName = "RqQty", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = "n2"})
            newGridControl.TotalSummary.Add(New GridSummaryItem() With {.FieldName = "RqValue", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = mSystemVariables.PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})

            newGridControl.TotalSummary.Add(New GridSummaryItem() With {.FieldName = "InvQty", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = "n2"})
            newGridControl.TotalSummary.Add(New GridSummaryItem() With {.FieldName = "InvValue", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = mSystemVariables.PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})

            newGridControl.TotalSummary.Add(New GridSummaryItem() With {.FieldName = "PIQty", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = "n2"})
            newGridControl.TotalSummary.Add(New GridSummaryItem() With {.FieldName = "PIValue", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = mSystemVariables.PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})

            newGridControl.TotalSummary.Add(New GridSummaryItem() With {.FieldName = "QuProfit", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = mSystemVariables.PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})
            newGridControl.TotalSummary.Add(New GridSummaryItem() With {.FieldName = "InvProfit", .SummaryType = DevExpress.Data.SummaryItemType.Sum, .DisplayFormat = mSystemVariables.PL_HomeCurrencySymbol & " " & "{0:#,##0.00}"})

            Return newGridControl

        End Function

        ''' <summary>
        ''' Runs for each cell being displayed; only the text changes, so the underlying values and
        ''' the footer sums stay numeric.
        ''' </summary>
        Private Sub gcActiveProjects_CustomColumnDisplayText(ByVal sender As Object, ByVal e As CustomColumnDisplayTextEventArgs)

            ' Only the six value and profit columns get currency text; the quantity columns keep
            ' their N2 mask.
            If e.Column.FieldName.Equals("QuoteValue") Or e.Column.FieldName.Equals("RqValue") Or e.Column.FieldName.Equals("InvValue") Or e.Column.FieldName.Equals("PIValue") Or e.Column.FieldName.Equals("QuProfit") Or e.Column.FieldName.Equals("InvProfit") Then

                ' e.Value 1234.5 with a home symbol of $ displays as "$ 1,234.50"; a Nothing value
                ' formats as empty text, leaving just the symbol and a space.
                e.DisplayText = mSystemVariables.PL_HomeCurrencySymbol & " " & String.Format("{0:#,##0.00}", e.Value)

            End If

        End Sub

    End Class

End Namespace
