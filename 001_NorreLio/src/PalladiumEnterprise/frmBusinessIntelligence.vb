' Lets a user browse saved pivot layouts ("cubes") for one database view, fill a C1 OLAP panel
' with that view's rows, and show the result in a grid and a chart that both read from the panel.
' LoadCubes reads the cubes for the view from tblCubes, with per-user overrides from
' tblUsersCubeViews, into two ribbon menus and picks one. viewMenuItemClicked fetches that cube's
' XML definition and hands it to SetOLAPDataSource. SetOLAPDataSource calls Refresh to query and
' bind the data, then replays the field formats, styles, filters, layout, chart options and date
' filter from the XML. Save, Save As and Delete wrap the engine XML in an <OlapPage> element
' carrying chart and date settings, write it in a transaction logged by AmendCudeTracking, and
' then reload. The fields at the top carry the selected view and cube between these calls, so
' LoadCubes has to run before any refresh.
Imports C1.Win.Olap
Imports C1.Olap
Imports C1.C1Excel
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.ModuleSettings
Imports System.Drawing.Imaging
Imports C1.Win.C1Ribbon
Imports C1.Win.C1Command
Imports System.Xml
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports Palladium.Controls

Namespace NorreLio.PalladiumEnterprise
Public Class frmBusinessIntelligence

    ''' <summary>
    ''' Database object name of the current view; it is pasted straight into the SELECT text built
    ''' by Refresh and GetMaxDateFromView, and it is also the key of the shared cache entry.
    ''' </summary>
    Private selectedView As String = String.Empty
    ''' <summary>
    ''' Display name of the view; it goes into the form caption, matches tblCubes.strViewName when
    ''' listing and inserting cubes, and names exported files and emails.
    ''' </summary>
    Private selectedViewName As String = String.Empty
    ''' <summary>
    ''' XML definition of the selected cube; empty until a menu item is clicked, and overwritten
    ''' with the panel's live layout on each data-only refresh.
    ''' </summary>
    Private selectedCube As String = String.Empty
    Private selectedCubeName As String = String.Empty
    ''' <summary>
    ''' Custom-cube flag taken from the clicked row; rbtxtCubeName_TextChanged uses it so Save is
    ''' offered only for custom cubes outside BP tools mode.
    ''' </summary>
    Private isCustomCube As Boolean = False
    ''' <summary>
    ''' Names of the view's date and smalldatetime columns, in name order; LoadCubes resets it to
    ''' empty so the next SetOLAPDataSource rebuilds it and the date-column combo.
    ''' </summary>
    Private dateColumns As List(Of String)
    ''' <summary>
    ''' Schema-only clone of the last full load; data-only refreshes add back any of its columns
    ''' that the narrower query left out.
    ''' </summary>
    Private lastDataSource As New DataTable
    ''' <summary>
    ''' Panel layout captured by Refresh(True); SetOLAPDataSource replays it after a data-only
    ''' refresh so the user's current arrangement survives the re-bind.
    ''' </summary>
    Private strViewDefinition As String = ""

    ''' <summary>
    ''' Reloads the menus and selects the cube whose menu text equals savedViewName; Save As uses
    ''' this to show a newly created cube.
    ''' </summary>
    Private Sub LoadSavedCube(ByVal savedViewName As String)
        Me.LoadCubes(selectedView, selectedViewName, False, savedViewName)
    End Sub

    ''' <summary>
    ''' Rebuilds both cube menus for a view and selects a cube. The selection is, in order of
    ''' preference: the savedViewName item, else the standard cube named like the view, else the
    ''' first standard cube. If the view has no cubes at all, the raw view data is loaded instead.
    ''' blnRefreshDataOnly is not read in this body.
    ''' </summary>
    Public Sub LoadCubes(ByVal view As String, ByVal viewName As String, Optional ByVal blnRefreshDataOnly As Boolean = True, Optional ByVal savedViewName As String = "")
        Try
            ' Menus of chart types, palettes and totals are rebuilt on every load, so their
            ' default pressed states return with each view.
            Me.LoadTheForm()

            ' An empty list makes the next SetOLAPDataSource call rebuild the date-column combo,
            ' because the rebuild runs only while this count is below the number of date columns
            ' found.
            dateColumns = New List(Of String)()
            rbSaveAs.Enabled = True

            selectedView = view
            selectedViewName = viewName
            selectedCube = String.Empty
            selectedCubeName = String.Empty
            isCustomCube = False
            rbtxtCubeName.Text = String.Empty

            Text = "Business Intelligence - " & selectedViewName

            ' Item order is relied on elsewhere: indexes 0 to 6 are All, Today, Current Week,
            ' Current Month, Financial Year, Calendar Year and Custom in
            ' rbcboFilterCriteria_SelectedIndexChanged and in SetOLAPDataSource.
            rbcboFilterCriteria.Items.Clear()
            rbcboFilterCriteria.Items.Add("All")
            rbcboFilterCriteria.Items.Add("Today")
            rbcboFilterCriteria.Items.Add("Current Week")
            rbcboFilterCriteria.Items.Add("Current Month")
            rbcboFilterCriteria.Items.Add("Financial Year")
            rbcboFilterCriteria.Items.Add("Calendar Year")
            rbcboFilterCriteria.Items.Add("Custom")
            ' Setting index 1 raises SelectedIndexChanged, which sets both date pickers to the
            ' base date (today, or the session date if that is later) and disables them.
            rbcboFilterCriteria.SelectedIndex = 1

            rbmCubesStandard.Items.Clear()
            rbmCubesCustom.Items.Clear()

            ' cn is opened here and closed in the Finally block, so every exit from this method
            ' leaves it closed.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdText As String
            Dim dt As New DataTable()
            Dim sqlCmd As SqlCommand
            ' In BP tools mode, or for the user named Administrator with the admin flag, every
            ' cube of the view is listed as available. Other users get a left join to their own
            ' row in tblUsersCubeViews. Their own definition wins over the master one, and a cube
            ' with no user row counts as unavailable (0) and is left off the menus.
            If (mSystemVariables.MainForm.blnBPToolsMode Or (mSystemVariables.PL_oCurrentUser.UserName = "Administrator" And mSystemVariables.PL_oCurrentUser.IsAdmin)) Then

                sqlCmd = New SqlCommand("SELECT T1.strCubeName, T1.strViewName, T1.bitCustomCube, T1.strViewDefinition, 1 as blnIsAvailable FROM tblCubes T1 WHERE T1.strViewName = @SQstrViewName", cn)
            Else
                sqlCmd = New SqlCommand("SELECT T1.strCubeName, T1.strViewName, T1.bitCustomCube, Coalesce(T2.strViewDefinition, T1.strViewDefinition) strViewDefinition, isnull(T2.blnIsAvailable, 0) as blnIsAvailable FROM tblCubes T1 left outer join tblUsersCubeViews T2 on T1.strCubeName = T2.strCubeName and T2.strUserName = @SQstrUserName WHERE T1.strViewName = @SQstrViewName", cn)
                sqlCmd.Parameters.AddWithValue("@SQstrUserName", mSystemVariables.PL_oCurrentUser.UserName)
            End If
            sqlCmd.Parameters.AddWithValue("@SQstrViewName", viewName)

            Dim da As New SqlDataAdapter
            da.SelectCommand = sqlCmd

            da.Fill(dt)
            da.Dispose()

            cmdText = ""

            Dim currency As String = mSystemVariables.oCurrencyFormat.CurrencySymbol(mSystemVariables.PL_HomeCurrencyCode)
            For Each dr As DataRow In dt.Rows
                ' Column indexes follow the SELECT list: 0 cube name, 2 custom flag, 3 definition,
                ' 4 availability.
                If (CBool(dr(4))) Then
                    Dim rbmItem As New RibbonButton()
                    ' The #CURRENCY# token in a stored cube name is shown as the home currency
                    ' symbol; the raw name stays in the Tag row, and viewMenuItemClicked copies it
                    ' to rbtxtCubeName.Tag for saving.
                    rbmItem.Text = CStr(dr(0)).Replace("#CURRENCY#", currency)
                    ' The whole row rides on the button, so viewMenuItemClicked can read the name,
                    ' flag and fallback definition without another lookup.
                    rbmItem.Tag = dr
                    AddHandler rbmItem.Click, AddressOf viewMenuItemClicked
                    If (CBool(dr(2)) = False) Then
                        rbmCubesStandard.Items.Add(rbmItem)
                    Else
                        rbmCubesCustom.Items.Add(rbmItem)
                    End If
                End If
            Next

            ' A menu with no items is disabled rather than hidden.
            rbmCubesStandard.Enabled = (rbmCubesStandard.Items.Count > 0)
            rbmCubesCustom.Enabled = (rbmCubesCustom.Items.Count > 0)

            If Len(savedViewName) = 0 Then
                ' Picks a standard cube whose text equals the view name, falling back to the first
                ' one. Trace with items Sales then Stock and view name Stock: Sales fails the test
                ' and is reset to item 0; Stock then matches and the loop exits with Stock. With
                ' no match, the last reset leaves item 0 selected.
                If (rbmCubesStandard.Items.Count > 0) Then
                    Dim rbmItem As RibbonButton = Nothing
                    For Each rbmItemItem As RibbonItem In rbmCubesStandard.Items
                        rbmItem = DirectCast(rbmItemItem, RibbonButton)
                        If rbmItem.Text = selectedViewName Then Exit For
                        rbmItem = DirectCast(rbmCubesStandard.Items(0), RibbonButton)
                    Next
                    viewMenuItemClicked(rbmItem, EventArgs.Empty)
                End If
            Else
                ' Standard cubes are searched before custom ones, and a match exits the method,
                ' which also skips the no-cubes check below; if neither menu holds the name,
                ' nothing is selected.
                For Each item As RibbonButton In rbmCubesStandard.Items
                    If item.Text = savedViewName Then
                        viewMenuItemClicked(item, EventArgs.Empty)
                        Exit Sub
                    End If
                Next

                For Each item As RibbonButton In rbmCubesCustom.Items
                    If item.Text = savedViewName Then
                        viewMenuItemClicked(item, EventArgs.Empty)
                        Exit Sub
                    End If
                Next
            End If

            ' A view with no visible cubes still shows its data: selectedCube is empty, so
            ' SetOLAPDataSource binds the rows and replays only the panel's own layout.
            If (rbmCubesStandard.Items.Count = 0 And rbmCubesCustom.Items.Count = 0) Then
                SetOLAPDataSource(True)
            End If
        Catch ex As Exception
            ' Errors go to the shared error dialog and are not rethrown, so callers carry on after
            ' a failed load.
            Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub frmBusinessIntelligence_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Both pickers show dates in the current culture's short date pattern.
        dtpFrom.Format = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
        dtpTo.Format = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
    End Sub

    ''' <summary>
    ''' Fills the chart-type, palette and totals menus from the names of the matching library enums.
    ''' Each menu is one toggle group, so pressing an item releases the others in that group.
    ''' </summary>
    Private Sub LoadTheForm()
        Try
            rbmChartType.Items.Clear()
            rbmChartPalette.Items.Clear()
            mnuRowTotals.Items.Clear()
            mnuColumnTotals.Items.Clear()

            'chart menus
            For Each strChartType As String In [Enum].GetNames(GetType(C1.Win.Olap.ChartType))
                Dim rbtbItem As New RibbonToggleButton
                rbtbItem.Text = strChartType
                ' Pressed is set before the handler is attached, so the default (Column) does not
                ' push a value into the chart here.
                rbtbItem.Pressed = (strChartType = "Column")
                rbtbItem.ToggleGroupName = "ChartType"
                AddHandler rbtbItem.PressedChanged, AddressOf chartTypeMenuItemPressed
                rbmChartType.Items.Add(rbtbItem)
            Next

            For Each strPaletteType As String In [Enum].GetNames(GetType(C1.Win.C1Chart.ColorGeneration))
                Dim rbtbItem As New RibbonToggleButton
                rbtbItem.Text = strPaletteType
                rbtbItem.Pressed = (strPaletteType = "Office")
                rbtbItem.ToggleGroupName = "ChartPalette"
                AddHandler rbtbItem.PressedChanged, AddressOf chartPaletteMenuItemPressed
                ' The item and its handler are still created for CopyCurrentToCustom and Custom,
                ' but those two names are kept out of the palette menu.
                If ((strPaletteType <> "CopyCurrentToCustom") And (strPaletteType <> "Custom")) Then
                    rbmChartPalette.Items.Add(rbtbItem)
                End If
            Next

            'totals menus
            For Each strTotalRowsType As String In [Enum].GetNames(GetType(C1.Olap.ShowTotals))
                Dim rbtbItem As New RibbonToggleButton
                rbtbItem.Text = strTotalRowsType
                ' Rows default to Subtotals and columns (below) to None in the menus; the panel
                ' itself is not changed until a toggle fires its handler.
                rbtbItem.Pressed = (strTotalRowsType = "Subtotals")
                rbtbItem.ToggleGroupName = "RowTotals"
                AddHandler rbtbItem.PressedChanged, AddressOf totalRowsMenuItemPressed
                Me.mnuRowTotals.Items.Add(rbtbItem)
            Next

            For Each strTotalColumnsType As String In [Enum].GetNames(GetType(C1.Olap.ShowTotals))
                Dim rbtbItem As New RibbonToggleButton
                rbtbItem.Text = strTotalColumnsType
                rbtbItem.Pressed = (strTotalColumnsType = "None")
                rbtbItem.ToggleGroupName = "ColumnTotals"
                AddHandler rbtbItem.PressedChanged, AddressOf totalColumnsMenuItemPressed
                Me.mnuColumnTotals.Items.Add(rbtbItem)
            Next

            ' Each load starts on the grid tab.
            Me.tcOLAP.SelectedTab = Me.tcpOLAPGrid
        Catch ex As Exception
            Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Reapplies the current cube, or on a data-only refresh the panel's live layout, using the
    ''' fields set by LoadCubes and viewMenuItemClicked.
    ''' </summary>
    Private Sub SetOLAPDataSource(ByVal blnRefreshDataOnly As Boolean)
        SetOLAPDataSource(Me.selectedCube, blnRefreshDataOnly)
    End Sub

    ''' <summary>
    ''' Loads data for the current view and then restores a layout from XML. First it captures
    ''' active filters and refreshes the date-column list. Refresh then binds data so the engine has
    ''' fields to look up by name. Next it replays per-field settings, the row, column, value and
    ''' filter field lists, the captured filters and, for &lt;OlapPage&gt; definitions, the chart
    ''' and date settings. A different date filter is applied by re-querying and replaying the lists
    ''' a second time.
    ''' </summary>
    Private Sub SetOLAPDataSource(ByVal cubeDefinition As String, ByVal blnRefreshDataOnly As Boolean)
        Try
            ' The warning is only shown; loading carries on with the reversed range.
            If (dtpFrom.Value > dtpTo.Value) Then
                MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            'get filters
            Dim dictFieldFilters As New Dictionary(Of String, Object())

            ' Lists the datetime and smalldatetime columns of selectedView by name, ordered
            ' alphabetically, through the SQL Server catalog views.
            Dim sqlCmd As New SqlCommand("select name from sys.all_columns where object_id = (select object_id from sys.objects where name = @strViewName) and type_name(user_type_id) in ('smalldatetime', 'datetime') order by name", cn)
            sqlCmd.Parameters.AddWithValue("@strViewName", selectedView)
            Dim dt As New DataTable
            Dim da As New SqlDataAdapter(sqlCmd)
            da.Fill(dt)
            da.Dispose()

            Dim field As C1OlapField
            ' Filters the user has active now are remembered before the data is rebound, and are
            ' written back over the restored layout further down.
            For Each field In olapPanel.OlapEngine.Fields
                If field.Filter.IsActive Then
                    dictFieldFilters.Add(field.Name, field.Filter.ShowValues)
                End If
            Next

            ' The combo is rebuilt only when fewer names are known than the view has date columns;
            ' LoadCubes empties the list, so the first call after a view change always rebuilds
            ' it.
            If dateColumns.Count < dt.Rows.Count Then
                Dim strCurrentDateColumn As String = rbcboDateFilterColumn.Text

                dateColumns.Clear()

                rbcboDateFilterColumn.Items.Clear()
                rbcboDateFilterColumn.Items.Add("No Date Column Selected")

                For Each dr As DataRow In dt.Rows
                    dateColumns.Add(CStr(dr(0)))
                    rbcboDateFilterColumn.Items.Add(CStr(dr(0)))
                Next

                ' "Transaction Date" is preferred only when the combo was empty before the
                ' rebuild. Otherwise "Date Last Sold" is used if present, else the placeholder. So
                ' a view holding only "Transaction Date", refreshed with a column already chosen,
                ' ends on the placeholder.
                If dateColumns.Contains("Transaction Date") And strCurrentDateColumn.Length = 0 Then
                    rbcboDateFilterColumn.Text = "Transaction Date"
                ElseIf dateColumns.Contains("Date Last Sold") Then
                    rbcboDateFilterColumn.Text = "Date Last Sold"
                Else
                    rbcboDateFilterColumn.Text = "No Date Column Selected"
                End If
            End If

            ' Data must be bound before the XML is parsed, because every field below is looked up
            ' by name in the engine's Fields collection.
            Me.Refresh(blnRefreshDataOnly)

            'Replace definition with saved one. 
            If blnRefreshDataOnly Then cubeDefinition = Me.strViewDefinition

            ' With no definition, the freshly bound data is left with whatever layout the panel
            ' has.
            If cubeDefinition.Length = 0 Then Exit Sub

            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(cubeDefinition)

            Dim olapEngineNode As XmlNode

            ' The root is chosen from the text prefix: wrappers saved by this form start with
            ' <OlapPage, while a layout taken straight from the panel has a <C1OlapEngine root.
            If cubeDefinition.StartsWith("<OlapPage") Then
                olapEngineNode = xmlDoc.SelectSingleNode("OlapPage")
            Else
                olapEngineNode = xmlDoc.SelectSingleNode("C1OlapEngine")
            End If

            If IsNothing(olapEngineNode) = False Then
                Dim fieldsDoc As New XmlDocument
                fieldsDoc.LoadXml(olapEngineNode.OuterXml)

                Dim olapEngineInfo As XmlNode
                If cubeDefinition.StartsWith("<OlapPage") Then
                    olapEngineInfo = xmlDoc.SelectSingleNode("OlapPage")
                Else
                    olapEngineInfo = xmlDoc.SelectSingleNode("C1OlapEngine")
                End If
                Dim fieldsNode As XmlNode = olapEngineInfo.SelectSingleNode("Fields")
                Dim rowsNode As XmlNode = olapEngineInfo.SelectSingleNode("RowFields")
                Dim columnsNode As XmlNode = olapEngineInfo.SelectSingleNode("ColumnFields")
                Dim valuesNode As XmlNode = olapEngineInfo.SelectSingleNode("ValueFields")
                Dim filtersNode As XmlNode = olapEngineInfo.SelectSingleNode("FilterFields")
                ' Changes are batched between BeginUpdate and EndUpdate; the field collections are
                ' opened for additions before the saved lists are replayed into them.
                olapPanel.OlapEngine.BeginUpdate()
                olapPanel.OlapEngine.FilterFields.AllowEdit = True
                olapPanel.OlapEngine.RowFields.AllowNew = True
                olapPanel.OlapEngine.ColumnFields.AllowNew = True
                olapPanel.OlapEngine.ValueFields.AllowNew = True
                olapPanel.OlapEngine.Fields.AllowEdit = True

                If IsNothing(fieldsNode) = False Then
                    Dim node As XmlNode
                    For Each node In fieldsNode.ChildNodes
                        ' //Skip the incoming nodes which doesn't have attributes
                        If Not IsNothing(node.Attributes("name")) Then
                            Try
                                Dim fld As C1OlapField = olapPanel.OlapEngine.Fields.Item(node.Attributes("name").Value)
                                If Not IsNothing(node.Attributes("subtotal")) Then
                                    ' Enum.Parse matches the member name case-sensitively; an
                                    ' unknown value throws and the rest of that field is skipped.
                                    fld.Subtotal = CType([Enum].Parse(GetType(C1.Olap.Subtotal), node.Attributes("subtotal").Value), C1.Olap.Subtotal)
                                End If
                                If Not IsNothing(node.Attributes("format")) Then
                                    fld.Format = node.Attributes("format").Value
                                End If

                                ' For date columns the saved format is overridden with the
                                ' culture's short date pattern, because this check runs after the
                                ' saved format is applied.
                                If dateColumns.Contains(fld.Name) Then
                                    fld.Format = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
                                End If
                                If node.HasChildNodes Then
                                    ' StyleLow and StyleHigh carry conditional formatting; any
                                    ' attribute missing from them leaves that property as it is.
                                    Dim childNode As XmlNode = node.SelectSingleNode("StyleLow")
                                    ' //check the StyleLow node is not null, it might not be there.
                                    If Not IsNothing(childNode) Then
                                        If Not IsNothing(childNode.Attributes("back")) Then
                                            ' Colour strings are parsed by ColorConverter, so
                                            ' named colours and the forms it accepts are allowed.
                                            fld.StyleLow.BackColor = New ColorConverter().ConvertFromString(childNode.Attributes("back").Value)
                                        End If
                                        If Not IsNothing(childNode.Attributes("fore")) Then
                                            fld.StyleLow.ForeColor = New ColorConverter().ConvertFromString(childNode.Attributes("fore").Value)
                                        End If
                                        If Not IsNothing(childNode.Attributes("bold")) Then
                                            fld.StyleLow.FontBold = Convert.ToBoolean(childNode.Attributes("bold").Value)
                                        End If
                                        If Not IsNothing(childNode.Attributes("type")) Then
                                            fld.StyleLow.ConditionType = CType([Enum].Parse(GetType(C1.Olap.ConditionType), childNode.Attributes("type").Value), C1.Olap.ConditionType)
                                        End If
                                        If Not IsNothing(childNode.Attributes("value")) Then
                                            fld.StyleLow.Value = Convert.ToDouble(childNode.Attributes("value").Value)
                                        End If
                                    End If

                                    ' //Apply the StyleHigh
                                    childNode = node.SelectSingleNode("StyleHigh")
                                    ' //check the StyleHigh node is not null, it might not be there.
                                    If Not IsNothing(childNode) Then
                                        If Not IsNothing(childNode.Attributes("back")) Then
                                            fld.StyleHigh.BackColor = New ColorConverter().ConvertFromString(childNode.Attributes("back").Value)
                                        End If
                                        If Not IsNothing(childNode.Attributes("fore")) Then
                                            fld.StyleHigh.ForeColor = New ColorConverter().ConvertFromString(childNode.Attributes("fore").Value)
                                        End If
                                        If Not IsNothing(childNode.Attributes("bold")) Then
                                            fld.StyleHigh.FontBold = Convert.ToBoolean(childNode.Attributes("bold").Value)
                                        End If
                                        If Not IsNothing(childNode.Attributes("type")) Then
                                            fld.StyleHigh.ConditionType = CType([Enum].Parse(GetType(C1.Olap.ConditionType), childNode.Attributes("type").Value), C1.Olap.ConditionType)
                                        End If
                                        If Not IsNothing(childNode.Attributes("value")) Then
                                            fld.StyleHigh.Value = Convert.ToDouble(childNode.Attributes("value").Value)
                                        End If
                                    End If

                                    Dim filterNode As XmlNode = node.SelectSingleNode("Filter")
                                    ' A field with child elements is expected to have a Filter
                                    ' element; without one this lookup fails inside the Try and
                                    ' the field's filter is left alone.
                                    If filterNode.HasChildNodes Then
                                        Dim showValueNode As XmlNode = filterNode.SelectSingleNode("ShowValues")
                                        Dim allValues As String = ""
                                        Dim filter As C1OlapFilter = fld.Filter

                                        If showValueNode.HasChildNodes Then
                                            ' Rebuilds the list of shown values. Trace with
                                            ' ShowValue elements North and South: allValues
                                            ' becomes "North,South,", the trailing comma is
                                            ' removed, and the split gives North and South.
                                            For Each singleValueNode As XmlNode In showValueNode.SelectNodes("ShowValue")
                                                allValues = allValues & singleValueNode.Attributes("value").Value & ","
                                            Next
                                            filter.Clear()
                                            filter.ShowValues = allValues.Remove(allValues.Length - 1, 1).Split(",")
                                        Else
                                            ' An empty ShowValues element splits "" into an array
                                            ' holding one empty string, which becomes the field's
                                            ' ShowValues.
                                            filter.ShowValues = allValues.Split(",")
                                        End If
                                    End If
                                End If
                            Catch ex As Exception
                                'skip field definitions if this fails. The field may no longer exist
                            End Try

                        End If
                    Next
                End If

                ' Saved row fields are added in document order, so their nesting order is kept;
                ' names that no longer resolve are skipped.
                If Not IsNothing(rowsNode) Then
                    For Each node As XmlNode In rowsNode.ChildNodes
                        ' //Skip the incoming nodes which doesn't have attributes
                        If Not IsNothing(node.Attributes("name")) Then
                            Try
                                Dim fldR As C1OlapField = olapPanel.OlapEngine.Fields.Item(node.Attributes("name").Value)
                                olapPanel.OlapEngine.RowFields.Add(New String() {fldR.Name})
                            Catch ex As Exception
                                'skip field definitions if this fails. The field may no longer exist
                            End Try
                        End If
                    Next
                End If

                If Not IsNothing(columnsNode) Then
                    For Each node As XmlNode In columnsNode.ChildNodes
                        ' //Skip the incoming nodes which doesn't have attributes
                        If Not IsNothing(node.Attributes("name")) Then
                            Try
                                Dim fldC As C1OlapField = olapPanel.OlapEngine.Fields.Item(node.Attributes("name").Value)
                                olapPanel.OlapEngine.ColumnFields.Add(New String() {fldC.Name})
                            Catch ex As Exception
                                'skip field definitions if this fails. The field may no longer exist
                            End Try
                        End If
                    Next
                End If

                If Not IsNothing(valuesNode) Then
                    For Each node As XmlNode In valuesNode.ChildNodes
                        ' //Skip the incoming nodes which doesn't have attributes
                        If Not IsNothing(node.Attributes("name")) Then
                            Try
                                Dim fldV As C1OlapField = olapPanel.OlapEngine.Fields.Item(node.Attributes("name").Value)
                                olapPanel.OlapEngine.ValueFields.Add(New String() {fldV.Name})
                            Catch ex As Exception
                                'skip field definitions if this fails. The field may no longer exist
                            End Try
                        End If
                    Next
                End If

                ' Filter fields are placed in the filter area; their selected values came from the
                ' Filter elements handled above.
                If Not IsNothing(filtersNode) Then
                    For Each node As XmlNode In filtersNode.ChildNodes
                        If Not IsNothing(node.Attributes("name")) Then
                            Try
                                Dim fldF As C1OlapField = olapPanel.OlapEngine.Fields.Item(node.Attributes("name").Value)
                                olapPanel.OlapEngine.FilterFields.Add(New String() {fldF.Name})
                            Catch ex As Exception
                                'skip field definitions if this fails. The field may no longer exist
                            End Try
                        End If
                    Next
                End If

                ' Filters that were active before this load win over the ones in the XML; a
                ' captured name missing from the new field set throws to the outer handler.
                If dictFieldFilters.Count > 0 Then
                    Dim fieldName As String
                    For Each fieldName In dictFieldFilters.Keys
                        Dim fld As C1OlapField = olapPanel.OlapEngine.Fields.Item(fieldName)
                        Dim lstValues As Object() = Nothing
                        If dictFieldFilters.TryGetValue(fieldName, lstValues) Then
                            fld.Filter.ShowValues = lstValues
                        End If
                    Next
                End If

                ' Closes the first batch of updates.
                olapPanel.OlapEngine.EndUpdate()

                ' A bare <C1OlapEngine> definition has no chart or date attributes, so processing
                ' stops after the field layout.
                If cubeDefinition.StartsWith("<C1OlapEngine") Then
                    Exit Sub
                End If

                'set up chart type and palette
                For Each rbtbItem As RibbonToggleButton In rbmChartType.Items
                    If rbtbItem.Text = olapEngineInfo.Attributes("ChartType").Value Then
                        rbtbItem.Pressed = True
                        Exit For
                    End If
                Next

                For Each rbtbItem As RibbonToggleButton In rbmChartPalette.Items
                    If rbtbItem.Text = olapEngineInfo.Attributes("ColorGeneration").Value Then
                        rbtbItem.Pressed = True
                        Exit For
                    End If
                Next

                ' ChartType, ColorGeneration, ShowTitle, ShowLegend, ShowGridLines, Stacked and
                ' ChartTotals are read without a presence check. Definitions written by Save and
                ' Save As always carry them; a wrapper lacking one throws here, and the rest is
                ' skipped.
                olapChart.ChartType = System.Enum.Parse(GetType(C1.Win.Olap.ChartType), olapEngineInfo.Attributes("ChartType").Value)
                olapChart.ColorGeneration = System.Enum.Parse(GetType(C1.Win.C1Chart.ColorGeneration), olapEngineInfo.Attributes("ColorGeneration").Value)
                ' The attribute holds "True" or "False", as written by String.Format on a Boolean,
                ' and is converted implicitly to the toggle's Boolean value; the change then fires
                ' ChangeChartSettings.
                rbtbChartShowTitle.Pressed = olapEngineInfo.Attributes("ShowTitle").Value
                olapChart.ShowLegend = System.Enum.Parse(GetType(ShowLegend), olapEngineInfo.Attributes("ShowLegend").Value)
                rbtbChartShowGridLines.Pressed = olapEngineInfo.Attributes("ShowGridLines").Value
                rbtbChartStacked.Pressed = olapEngineInfo.Attributes("Stacked").Value
                rbtbChartTotalsOnly.Pressed = olapEngineInfo.Attributes("ChartTotals").Value
                Dim columnAttribute As XmlAttribute = olapEngineInfo.Attributes("DateFilterColumn")
                ' The saved date column is used only when the view still has it, or when it is the
                ' placeholder text.
                If IsNothing(columnAttribute) = False AndAlso (dateColumns.Contains(olapEngineInfo.Attributes("DateFilterColumn").Value) Or olapEngineInfo.Attributes("DateFilterColumn").Value = "No Date Column Selected") Then rbcboDateFilterColumn.Text = olapEngineInfo.Attributes("DateFilterColumn").Value

                If IsNothing(olapEngineInfo.Attributes("ShowZeros")) = False Then
                    rbtbShowZeros.Pressed = olapEngineInfo.Attributes("ShowZeros").Value
                End If

                ' Setting the index fires rbcboFilterCriteria_SelectedIndexChanged, which
                ' recomputes the preset dates. Wrappers without DateFilterIndex fall back to 1
                ' (Today).
                If IsNothing(olapEngineInfo.Attributes("DateFilterIndex")) = False Then
                    rbcboFilterCriteria.SelectedIndex = olapEngineInfo.Attributes("DateFilterIndex").Value
                Else
                    rbcboFilterCriteria.SelectedIndex = 1
                End If

                ' The data is queried again only when the saved filter differs from what was just
                ' loaded. All drops the date column, and presets 1 to 5 re-query unless the column
                ' is Transaction Date. Custom (6) restores the saved From and To first; any value
                ' that fails to convert is ignored and the preset dates stay.
                If rbcboFilterCriteria.SelectedIndex = 0 Then
                    rbcboDateFilterColumn.Text = "No Date Column Selected"
                    Me.Refresh(True)
                ElseIf rbcboFilterCriteria.SelectedIndex > 0 And rbcboFilterCriteria.SelectedIndex < 6 Then
                    If rbcboDateFilterColumn.Text <> "Transaction Date" Then
                        Me.Refresh(True)
                    End If
                ElseIf rbcboFilterCriteria.SelectedIndex = 6 Then
                    If IsNothing(olapEngineInfo.Attributes("DateFrom")) = False Then
                        Try
                            ' The string saved in "yyyy-MM-dd hh:mm:ss tt" form is converted
                            ' implicitly to a Date.
                            dtpFrom.Value = olapEngineInfo.Attributes("DateFrom").Value
                        Catch ex As Exception

                        End Try
                    End If
                    If IsNothing(olapEngineInfo.Attributes("DateTo")) = False Then
                        Try
                            dtpTo.Value = olapEngineInfo.Attributes("DateTo").Value
                        Catch ex As Exception

                        End Try
                    End If
                    Me.Refresh(True)
                ElseIf Not IsNothing(columnAttribute) AndAlso columnAttribute.Value <> "Transaction Date" Then
                    rbcboDateFilterColumn.Text = columnAttribute.Value
                    Me.Refresh(True)
                End If

                ' Because the branches above may have rebound the panel through Refresh(True), the
                ' saved field lists and the captured filters are replayed a second time from the
                ' same XML.
                olapPanel.OlapEngine.BeginUpdate()
                If Not IsNothing(rowsNode) Then
                    For Each node As XmlNode In rowsNode.ChildNodes
                        If Not IsNothing(node.Attributes("name")) Then
                            Try
                                Dim fldR As C1OlapField = olapPanel.OlapEngine.Fields.Item(node.Attributes("name").Value)
                                olapPanel.OlapEngine.RowFields.Add(New String() {fldR.Name})
                            Catch ex As Exception
                                'skip field definitions if this fails. The field may no longer exist
                            End Try
                        End If
                    Next
                End If

                If Not IsNothing(columnsNode) Then
                    For Each node As XmlNode In columnsNode.ChildNodes
                        ' //Skip the incoming nodes which doesn't have attributes
                        If Not IsNothing(node.Attributes("name")) Then
                            Try
                                Dim fldC As C1OlapField = olapPanel.OlapEngine.Fields.Item(node.Attributes("name").Value)
                                olapPanel.OlapEngine.ColumnFields.Add(New String() {fldC.Name})
                            Catch ex As Exception
                                'skip field definitions if this fails. The field may no longer exist
                            End Try
                        End If
                    Next
                End If

                If Not IsNothing(valuesNode) Then
                    For Each node As XmlNode In valuesNode.ChildNodes
                        ' //Skip the incoming nodes which doesn't have attributes
                        If Not IsNothing(node.Attributes("name")) Then
                            Try
                                Dim fldV As C1OlapField = olapPanel.OlapEngine.Fields.Item(node.Attributes("name").Value)
                                olapPanel.OlapEngine.ValueFields.Add(New String() {fldV.Name})
                            Catch ex As Exception
                                'skip field definitions if this fails. The field may no longer exist
                            End Try
                        End If
                    Next
                End If

                If Not IsNothing(filtersNode) Then
                    For Each node As XmlNode In filtersNode.ChildNodes
                        If Not IsNothing(node.Attributes("name")) Then
                            Try
                                Dim fldF As C1OlapField = olapPanel.OlapEngine.Fields.Item(node.Attributes("name").Value)
                                olapPanel.OlapEngine.FilterFields.Add(New String() {fldF.Name})
                            Catch ex As Exception
                                'skip field definitions if this fails. The field may no longer exist
                            End Try
                        End If
                    Next
                End If

                If dictFieldFilters.Count > 0 Then
                    Dim lstValues As Object()
                    For Each fieldName As String In dictFieldFilters.Keys
                        Dim fld As C1OlapField = olapPanel.OlapEngine.Fields.Item(fieldName)

                        lstValues = Nothing
                        If dictFieldFilters.TryGetValue(fieldName, lstValues) Then
                            fld.Filter.ShowValues = lstValues
                        End If
                    Next
                End If

                ' Pressing the matching totals toggle fires totalRowsMenuItemPressed or
                ' totalColumnsMenuItemPressed, which set the panel's totals; wrappers without
                ' these attributes keep the current choice.
                If Not IsNothing(olapEngineInfo.Attributes("TotalRows")) Then
                    For Each rbtbItem As RibbonToggleButton In mnuRowTotals.Items
                        If rbtbItem.Text = olapEngineInfo.Attributes("TotalRows").Value Then
                            rbtbItem.Pressed = True
                            Exit For
                        End If
                    Next
                End If

                If Not IsNothing(olapEngineInfo.Attributes("TotalColumns")) Then
                    For Each rbtbItem As RibbonToggleButton In mnuColumnTotals.Items
                        If rbtbItem.Text = olapEngineInfo.Attributes("TotalColumns").Value Then
                            rbtbItem.Pressed = True
                            Exit For
                        End If
                    Next
                End If

                olapPanel.OlapEngine.EndUpdate()
            End If
        Catch ex As Exception
            Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Builds and runs the SELECT for the current view and date filter, then binds the result to
    ''' the panel, grid and chart. With blnRefreshDataOnly False it loads every column and records
    ''' the schema. With True it selects only the active fields, stores the result in the shared
    ''' cache, adds back recorded columns that are missing, and captures the panel layout for
    ''' SetOLAPDataSource.
    ''' </summary>
    Private Sub Refresh(ByVal blnRefreshDataOnly As Boolean)
        olapPanel.Refresh()

        Dim sqlCmd As New SqlCommand()
        Dim blnLoadFromCache As Boolean = False

        Dim commandText As String
        Dim selectColumns As New List(Of String)
        Dim dataSource As DataTable

        Dim col As C1OlapField
        ' Active fields are bracket-quoted by caption with any ] doubled; a caption Qty]Sold
        ' becomes [Qty]]Sold].
        For Each col In Me.olapPanel.OlapEngine.Fields
            If col.IsActive Then
                selectColumns.Add("[" & col.Caption.Replace("]", "]]") & "]")
            End If
        Next

        If Not blnRefreshDataOnly Then
            ' No date filter is applied when no column is chosen, the placeholder is chosen, or
            ' the criteria is All.
            If (Len(rbcboDateFilterColumn.Text) <= 0) Or (rbcboDateFilterColumn.Text = "No Date Column Selected") Or (rbcboFilterCriteria.Text = "All") Then
                commandText = String.Format("select * from {0}", selectedView)
            Else
                ' The range runs from 00:00:00 on the From day to 23:59:59 on the To day, written
                ' as literal strings in yyyy-MM-dd form; the column name has any ] doubled.
                commandText = String.Format("select * from {0} where [{1}] between '{2}' and '{3}'", selectedView, rbcboDateFilterColumn.Text.Replace("]", "]]"), dtpFrom.Value.ToString("yyyy-MM-dd 00:00:00"), dtpTo.Value.ToString("yyyy-MM-dd 23:59:59"))
            End If

            sqlCmd.CommandText = commandText
        Else
            If (Len(rbcboDateFilterColumn.Text) <= 0) Or (rbcboDateFilterColumn.Text = "No Date Column Selected") Or (rbcboFilterCriteria.Text = "All") Then
                ' With no active fields yet, such as on a first load, a data-only refresh falls
                ' back to every column.
                If selectColumns.Count = 0 Then
                    commandText = String.Format("select * from {0}", selectedView)
                Else
                    commandText = String.Format("select " & String.Join(",", selectColumns.ToArray) & " from {0}", selectedView)
                End If
            Else
                If selectColumns.Count = 0 Then
                    commandText = String.Format("select * from {0} where [{1}] between '{2}' and '{3}'", selectedView, rbcboDateFilterColumn.Text.Replace("]", "]]"), dtpFrom.Value.ToString("yyyy-MM-dd 00:00:00"), dtpTo.Value.ToString("yyyy-MM-dd 23:59:59"))
                Else
                    commandText = String.Format("select " & String.Join(",", selectColumns.ToArray) & " from {0} where [{1}] between '{2}' and '{3}'", selectedView, rbcboDateFilterColumn.Text.Replace("]", "]]"), dtpFrom.Value.ToString("yyyy-MM-dd 00:00:00"), dtpTo.Value.ToString("yyyy-MM-dd 23:59:59"))
                End If

            End If

            sqlCmd.CommandText = commandText

            blnLoadFromCache = LoadFromCacheValues(commandText)
        End If

        ' Long-running views get up to 900 seconds before the command times out.
        sqlCmd.CommandTimeout = 900
        sqlCmd.Connection = cn

        dataSource = New DataTable()

        If blnRefreshDataOnly Then blnLoadFromCache = False

        If Not blnLoadFromCache Then
            Dim da As New SqlDataAdapter(sqlCmd)

            da.Fill(dataSource)
            da.Dispose()

            ' A data-only load replaces the shared cache entry for this view with the query text,
            ' the latest date from GetMaxDateFromView and a copy of the rows.
            If blnRefreshDataOnly Then
                If InteropHelper.dicBICached.ContainsKey(selectedView) Then InteropHelper.dicBICached.Remove(selectedView)
                Dim sCached As New BICachedSettings()
                sCached.commandText = sqlCmd.CommandText
                sCached.MaxDate = GetMaxDateFromView()
                sCached.ViewName = selectedView
                sCached.dtCached = dataSource.Copy
                InteropHelper.dicBICached.Add(selectedView, sCached)
            End If
        Else
            dataSource = InteropHelper.dicBICached(selectedView).dtCached.Copy
        End If

        ' When a cube is selected, its definition is replaced by the panel's current layout, so
        ' later calls that reapply selectedCube use the user's present arrangement.
        If blnRefreshDataOnly And Len(selectedCube) > 0 Then selectedCube = olapPanel.ViewDefinition

        If Not blnRefreshDataOnly Then
            ' Clone copies only the columns, which is all the later merge needs.
            lastDataSource = dataSource.Clone
        Else
            'add missing columns, this happen when user change select columns or change filters/values
            For Each row As DataColumn In lastDataSource.Columns
                ' Columns from the last full load that the narrower query left out are added back
                ' empty, so the engine still knows those fields. Trace: a full load gave A, B and
                ' C; a refresh selecting [A],[B] gets C added back with no values.
                If Not dataSource.Columns.Contains(row.ColumnName) Then
                    Dim c As New DataColumn(row.ColumnName, row.DataType)
                    dataSource.Columns.Add(c)
                End If
            Next
        End If

        'saved current view xml
        If blnRefreshDataOnly Then
            ' Captured before DataSource is reassigned, so the layout replayed afterwards is the
            ' one the user had.
            strViewDefinition = olapPanel.ViewDefinition
        End If


        olapPanel.DataSource = dataSource
        olapPanel.OlapEngine.ValueFields.MaxItems = -1

        ' Grid and chart both read from the panel, so one rebind updates both.
        olapGrid.DataSource = olapPanel

        olapChart.DataSource = olapPanel

    End Sub

    ''' <summary>
    ''' Returns True only when this view has a cache entry, its stored query text equals cmdText
    ''' ignoring case, and the view's current latest date is valid and equal to the one stored. Any
    ''' exception counts as False.
    ''' </summary>
    Private Function LoadFromCacheValues(ByVal cmdText As String) As Boolean
        Try
            If InteropHelper.dicBICached.ContainsKey(selectedView) Then
                Dim obj As BICachedSettings = InteropHelper.dicBICached(selectedView)

                If (StrComp(obj.commandText, cmdText, CompareMethod.Text) <> 0) Then Return False

                Dim dateMax = GetMaxDateFromView()
                ' DateTime.MinValue is GetMaxDateFromView's signal for "no date found or query
                ' failed", so it never matches.
                If (dateMax = DateTime.MinValue) Then Return False

                If (dateMax = obj.MaxDate) Then
                    Return True
                Else
                    Return False
                End If
            End If
            Return False
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the latest value across all known date columns of the view, under the same date
    ''' filter as Refresh. With columns A and B the query is SELECT MAX(MAXDATE) FROM ( select
    ''' MAX([A]) AS [MAXDATE] from view UNION ALL select MAX([B]) ... ) t. With no date columns the
    ''' text has an empty subquery, the command fails, and MinValue comes back.
    ''' </summary>
    Private Function GetMaxDateFromView() As DateTime
        Dim cmd As String

        ' The date filter test matches Refresh, so both queries cover the same rows.
        If (Len(rbcboDateFilterColumn.Text) <= 0) Or (rbcboDateFilterColumn.Text = "No Date Column Selected") Or (rbcboFilterCriteria.Text = "All") Then
            cmd = String.Format("select #MAXDATECOLUMN# from {0}", selectedView)
        Else
            cmd = String.Format("select #MAXDATECOLUMN# from {0} where [{1}] between '{2}' and '{3}'", selectedView, rbcboDateFilterColumn.Text.Replace("]", "]]"), dtpFrom.Value.ToString("yyyy-MM-dd 00:00:00"), dtpTo.Value.ToString("yyyy-MM-dd 23:59:59"))
        End If

        Dim strDateColumn As String
        Dim strFinalCmd As String = "SELECT MAX(MAXDATE) FROM ( "

        For col As Integer = 0 To dateColumns.Count - 1
            strDateColumn = dateColumns(col).Replace("]", "]]")

            If col = 0 Then
                strFinalCmd = strFinalCmd & cmd.Replace("#MAXDATECOLUMN#", " MAX([" & strDateColumn & "]) AS [MAXDATE] ")
            Else
                strFinalCmd = strFinalCmd & " UNION ALL " & cmd.Replace("#MAXDATECOLUMN#", " MAX([" & strDateColumn & "]) AS [MAXDATE] ")
            End If
        Next

        strFinalCmd = strFinalCmd & ") t"

        Try
            Dim sqlCmd As New SqlCommand
            sqlCmd.CommandText = strFinalCmd
            sqlCmd.Connection = cn
            Dim dt As New DataTable
            Dim da As New SqlDataAdapter(sqlCmd)
            da.Fill(dt)
            da.Dispose()

            If dt.Rows.Count > 0 Then
                ' A NULL maximum, which an empty result produces, is turned into
                ' DateTime.MinValue.
                Return IIf(IsDBNull(dt.Rows(0)(0)), DateTime.MinValue, Convert.ToDateTime(dt.Rows(0)(0)))
            Else
                Return DateTime.MinValue
            End If
        Catch
            Return DateTime.MinValue
        End Try
    End Function

    ''' <summary>
    ''' All five toggles are copied across on any change, so the chart and panel always match every
    ''' toggle after any one is pressed.
    ''' </summary>
    Private Sub ChangeChartSettings(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtbChartShowTitle.PressedChanged, rbtbChartShowGridLines.PressedChanged, rbtbChartStacked.PressedChanged, rbtbChartTotalsOnly.PressedChanged, rbtbShowZeros.PressedChanged
        olapChart.ShowTitle = rbtbChartShowTitle.Pressed
        olapChart.ShowGridLines = rbtbChartShowGridLines.Pressed
        olapChart.Stacked = rbtbChartStacked.Pressed
        olapChart.ChartTotals = rbtbChartTotalsOnly.Pressed
        olapPanel.ShowZeros = rbtbShowZeros.Pressed
    End Sub

    ''' <summary>
    ''' Loads the cube held in the clicked button's Tag row. A stored user definition replaces the
    ''' row's fallback: for admins or BP tools mode, the first override found for any user; for
    ''' others, only their own. A non-empty definition then becomes the selected cube and is loaded
    ''' with a full query.
    ''' </summary>
    Private Sub viewMenuItemClicked(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim rbmItem As RibbonButton = DirectCast(sender, RibbonButton)
            Dim dr As DataRow = DirectCast(rbmItem.Tag, DataRow)

            ' Buttons without a row in Tag do nothing.
            If IsNothing(dr) Then Exit Sub

            Dim strCubeViewDefinition As String
            strCubeViewDefinition = CStr(dr(3))
            isCustomCube = CBool(dr(2))

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim sqlCmd As New SqlCommand()
            If (mSystemVariables.MainForm.blnBPToolsMode Or (mSystemVariables.PL_oCurrentUser.UserName = "Administrator" And mSystemVariables.PL_oCurrentUser.IsAdmin)) Then
                sqlCmd = New SqlCommand("SELECT TOP 1 Coalesce(T2.strViewDefinition,T1.strViewDefinition) strViewDefinition FROM tblCubes T1 LEFT OUTER JOIN tblUsersCubeViews T2 on T1.strCubeName = T2.strCubeName where  T1.strCubeName = @SQstrCubeName", cn)
                sqlCmd.Parameters.AddWithValue("@SQstrCubeName", CStr(dr(0)))
            Else
                sqlCmd = New SqlCommand("SELECT Coalesce(T2.strViewDefinition,T1.strViewDefinition) strViewDefinition FROM tblCubes T1 LEFT OUTER JOIN tblUsersCubeViews T2 on T1.strCubeName = T2.strCubeName where  T1.strCubeName = @SQstrCubeName and T2.strUserName = @SQstrUserName ", cn)
                sqlCmd.Parameters.AddWithValue("@SQstrCubeName", CStr(dr(0)))
                sqlCmd.Parameters.AddWithValue("@SQstrUserName", mSystemVariables.PL_oCurrentUser.strUserName)
            End If

            ' ExecuteScalar returns Nothing when no row matches, and then the definition read from
            ' the menu row is kept.
            Dim result As Object = sqlCmd.ExecuteScalar
            If Not IsNothing(result) Then
                strCubeViewDefinition = CStr(result)
            End If

            If strCubeViewDefinition.Length > 0 Then
                selectedCubeName = rbmItem.Text
                selectedCube = strCubeViewDefinition

                rbtxtCubeName.Text = selectedCubeName
                ' The Tag holds the cube name as stored, before #CURRENCY# was replaced, and Save
                ' uses it as the key of the row to update.
                rbtxtCubeName.Tag = CStr(dr(0)) 'get the original name from database

                ' False makes Refresh load every column before the cube's XML is applied.
                Me.SetOLAPDataSource(strCubeViewDefinition, False)

                rbDelete.Enabled = mSystemVariables.PL_oCurrentUser.BIViewDelete
            End If
        Catch ex As Exception
            Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Only the newly pressed toggle acts; the release of the previous one in the group also raises
    ''' this event but is ignored.
    ''' </summary>
    Private Sub chartTypeMenuItemPressed(ByVal sender As Object, ByVal e As EventArgs)
        Dim rbtbItem As RibbonToggleButton = DirectCast(sender, RibbonToggleButton)
        If rbtbItem.Pressed Then
            ' The toggle text is an enum name taken from the same enum in LoadTheForm, so the
            ' parse matches.
            olapChart.ChartType = System.Enum.Parse(GetType(C1.Win.Olap.ChartType), rbtbItem.Text)
        End If
    End Sub

    Private Sub chartPaletteMenuItemPressed(ByVal sender As Object, ByVal e As EventArgs)
        Dim rbtbItem As RibbonToggleButton = DirectCast(sender, RibbonToggleButton)
        If rbtbItem.Pressed Then
            olapChart.ColorGeneration = System.Enum.Parse(GetType(C1.Win.C1Chart.ColorGeneration), rbtbItem.Text)
        End If
    End Sub

    Private Sub totalRowsMenuItemPressed(ByVal sender As Object, ByVal e As EventArgs)
        Dim rbtbItem As RibbonToggleButton = DirectCast(sender, RibbonToggleButton)
        If rbtbItem.Pressed Then
            olapPanel.ShowTotalsRows = System.Enum.Parse(GetType(C1.Olap.ShowTotals), rbtbItem.Text)
        End If
    End Sub

    Private Sub totalColumnsMenuItemPressed(ByVal sender As Object, ByVal e As EventArgs)
        Dim rbtbItem As RibbonToggleButton = DirectCast(sender, RibbonToggleButton)
        If rbtbItem.Pressed Then
            olapPanel.ShowTotalsColumns = System.Enum.Parse(GetType(C1.Olap.ShowTotals), rbtbItem.Text)
        End If
    End Sub

    ''' <summary>
    ''' The grid panel's left edge follows the info panel's width plus a 5-pixel gap, or moves back
    ''' to the main panel's left when the info panel is hidden.
    ''' </summary>
    Private Sub rbtbShowOLAPPanel_PressedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbtbShowOLAPPanel.PressedChanged
        If rbtbShowOLAPPanel.Pressed Then
            pnlOLAPInfo.Visible = True
            pnlOLAPGrid.Left = pnlOLAPInfo.Width + 5
        Else
            pnlOLAPInfo.Visible = False
            pnlOLAPGrid.Left = pnlOLAPMain.Left
        End If
    End Sub

    Private Sub rbbReportCreate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles rbbReportCreate.Click
        ' The preview opens over the form, at the same bounds.
        Using dlg As New C1OlapPrintPreviewDialog
            dlg.Document = olapPrintDocument
            dlg.StartPosition = FormStartPosition.CenterScreen
            dlg.Bounds = Me.Bounds
            dlg.ShowDialog(Me)
        End Using
    End Sub

    Private Sub rbEmailAsPDF_Click(sender As Object, e As System.EventArgs) Handles rbEmailAsPDF.Click
        ' Columns are auto-sized before each export. The email handlers pass True and the export
        ' handlers pass False as the last argument to clExportReports.
        olapGrid.AutoSizeCols()
        clExportReports.ExportOLAPToPDF(Me.selectedViewName, olapPrintDocument, True)
    End Sub

    Private Sub rbEmailAsExcel_Click(sender As Object, e As System.EventArgs) Handles rbEmailAsExcel.Click
        olapGrid.AutoSizeCols()
        clExportReports.ExportOLAPToExcel(Me.selectedViewName, olapGrid, True)
    End Sub

    Private Sub rbEmailAsWord_Click(sender As Object, e As System.EventArgs) Handles rbEmailAsWord.Click
        olapGrid.AutoSizeCols()
        clExportReports.ExportOLAPToWord(Me.selectedViewName, olapPrintDocument, True)
    End Sub

    Private Sub rbExportToPDF_Click(sender As Object, e As System.EventArgs) Handles rbExportToPDF.Click
        olapGrid.AutoSizeCols()
        clExportReports.ExportOLAPToPDF(Me.selectedViewName, olapPrintDocument, False)
    End Sub

    Private Sub rbExportToExcel_Click(sender As Object, e As System.EventArgs) Handles rbExportToExcel.Click
        olapGrid.AutoSizeCols()
        clExportReports.ExportOLAPToExcel(Me.selectedViewName, olapGrid, False)
    End Sub

    Private Sub rbExportToWord_Click(sender As Object, e As System.EventArgs) Handles rbExportToWord.Click
        olapGrid.AutoSizeCols()
        clExportReports.ExportOLAPToWord(Me.selectedViewName, olapPrintDocument, False)
    End Sub

    Private Sub rbRefresh_Click(sender As Object, e As EventArgs) Handles rbRefresh.Click
        SetOLAPDataSource(True)
    End Sub

    ''' <summary>
    ''' The rate is in minutes: a value of 5 gives an interval of 5 × 60 × 1000 = 300000 ms.
    ''' </summary>
    Private Sub rbchbAutoRefresh_CheckedChanged(sender As Object, e As EventArgs) Handles rbchbAutoRefresh.CheckedChanged
        rbNumRefreshRate.Enabled = rbchbAutoRefresh.Checked
        tmrRefresh.Interval = Convert.ToInt32((rbNumRefreshRate.Value * 60) * 1000)
        tmrRefresh.Enabled = rbchbAutoRefresh.Checked
    End Sub

    ''' <summary>
    ''' Each tick performs the same data-only reload as the Refresh button.
    ''' </summary>
    Private Sub tmrRefresh_Tick(sender As Object, e As EventArgs) Handles tmrRefresh.Tick
        SetOLAPDataSource(True)
    End Sub

    ''' <summary>
    ''' Reporting, emailing and exporting are enabled only while at least one row, column or value
    ''' field is placed.
    ''' </summary>
    Private Sub olapPanel_ViewDefinitionChanged(sender As Object, e As System.EventArgs) Handles olapPanel.ViewDefinitionChanged
        Dim boolHasValues As Boolean = (olapPanel.OlapEngine.ColumnFields.Count > 0 Or olapPanel.OlapEngine.RowFields.Count > 0 Or olapPanel.OlapEngine.ValueFields.Count > 0)
        rbbReportCreate.Enabled = boolHasValues
        rbmEmailAs.Enabled = boolHasValues
        rbmExportTo.Enabled = boolHasValues
    End Sub

#Region "Save, Save As, Delete"
    ''' <summary>
    ''' Outside BP tools mode, Save needs a custom cube, an unchanged name and the user's edit
    ''' right; Save As and Delete follow the add and delete rights. In BP tools mode, Save needs
    ''' only an unchanged name. An empty name disables all three.
    ''' </summary>
    Private Sub rbtxtCubeName_TextChanged(sender As Object, e As EventArgs) Handles rbtxtCubeName.TextChanged
        If (rbtxtCubeName.Text.Length > 0) Then
            If Not (mSystemVariables.MainForm.blnBPToolsMode) Then
                rbSave.Enabled = ((isCustomCube) And (rbtxtCubeName.Text = selectedCubeName) And (mSystemVariables.PL_oCurrentUser.BIViewEdit))
                rbSaveAs.Enabled = mSystemVariables.PL_oCurrentUser.BIViewAdd
                rbDelete.Enabled = mSystemVariables.PL_oCurrentUser.BIViewDelete
            Else
                rbSave.Enabled = rbtxtCubeName.Text = selectedCubeName
                rbSaveAs.Enabled = True
                rbDelete.Enabled = True
            End If
        Else
            rbSave.Enabled = False
            rbSaveAs.Enabled = False
            rbDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Writes the current layout over the selected cube inside one transaction. For admins or BP
    ''' tools mode, the master row in tblCubes is updated and may be renamed; the current user's own
    ''' row in tblUsersCubeViews is always updated, and the change is logged. Both updates use the
    ''' stored name from rbtxtCubeName.Tag as the key.
    ''' </summary>
    Private Sub rbSave_Click(sender As Object, e As EventArgs) Handles rbSave.Click
        Dim trans As SqlTransaction = Nothing
        Dim cubeRowsEffected As Integer
        Dim trackingRowsEffected As Integer

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim xmlDoc As New XmlDocument()
            ' The panel's ViewDefinition is read as a <C1OlapEngine> document, and its inner XML
            ' becomes the body of the saved wrapper.
            xmlDoc.LoadXml(olapPanel.ViewDefinition)
            Dim olapEngineNode As XmlNode = xmlDoc.SelectSingleNode("C1OlapEngine")

            trans = cn.BeginTransaction()

            ' The {0} slot is a double quote (character 34) around each attribute value. Booleans
            ' format as True/False and enums by name, which SetOLAPDataSource parses back. Dates
            ' use a 12-hour format with an AM/PM marker.
            Dim strViewDefinition As String = String.Format("<OlapPage DateFilterIndex={0}{11}{0} DateFrom={0}{12}{0} DateTo={0}{13}{0} TotalRows={0}{14}{0} TotalColumns={0}{15}{0} DateFilterColumn={0}{9}{0} ShowZeros={0}{10}{0} ChartType={0}{1}{0} ColorGeneration={0}{2}{0} ShowTitle={0}{3}{0} ShowLegend={0}{4}{0} ShowGridLines={0}{5}{0} Stacked={0}{6}{0} ChartTotals={0}{7}{0}>{8}</OlapPage>",
             Convert.ToChar(34), olapChart.ChartType.ToString, olapChart.ColorGeneration.ToString, olapChart.ShowTitle, olapChart.ShowLegend.ToString, olapChart.ShowGridLines, olapChart.Stacked, olapChart.ChartTotals, olapEngineNode.InnerXml, rbcboDateFilterColumn.Text, olapPanel.ShowZeros, rbcboFilterCriteria.SelectedIndex, Format(dtpFrom.Value, "yyyy-MM-dd hh:mm:ss tt"), Format(dtpTo.Value, "yyyy-MM-dd hh:mm:ss tt"), olapPanel.ShowTotalsRows.ToString, olapPanel.ShowTotalsColumns.ToString)

            If (mSystemVariables.MainForm.blnBPToolsMode Or (mSystemVariables.PL_oCurrentUser.UserName = "Administrator" And mSystemVariables.PL_oCurrentUser.IsAdmin)) Then
                Dim cmd As New SqlCommand("UPDATE tblCubes SET strCubeName = @SQstrCubeName, strViewDefinition = @SQstrViewDefinition WHERE strCubeName = @SQstrCubeNameOld", cn)
                cmd.Parameters.AddWithValue("@SQstrCubeName", rbtxtCubeName.Text())
                cmd.Parameters.AddWithValue("@SQstrViewDefinition", strViewDefinition)
                cmd.Parameters.AddWithValue("@SQstrCubeNameOld", CStr(rbtxtCubeName.Tag))
                cmd.Transaction = trans
                trackingRowsEffected = cmd.ExecuteNonQuery()
            End If

            ' Only the current user's row is changed; other users' copies keep their own
            ' definitions.
            Dim cmdInsert As New SqlCommand("UPDATE tblUsersCubeViews SET strViewDefinition = @SQstrViewDefinition WHERE strCubeName = @SQstrCubeNameOld and strUserName = @SQstrUserName", cn)
            cmdInsert.Parameters.AddWithValue("@SQstrCubeName", rbtxtCubeName.Text())
            cmdInsert.Parameters.AddWithValue("@SQstrViewDefinition", strViewDefinition)
            cmdInsert.Parameters.AddWithValue("@SQstrUserName", mSystemVariables.PL_oCurrentUser.UserName)
            cmdInsert.Parameters.AddWithValue("@SQstrCubeNameOld", CStr(rbtxtCubeName.Tag))
            cmdInsert.Transaction = trans
            cubeRowsEffected = cmdInsert.ExecuteNonQuery

            ' Logged on the same transaction, so the log entry commits or rolls back with the
            ' updates.
            AmendCudeTracking(trans, rbtxtCubeName.Text(), mEnums.PL_CubeType.Updated)

            trans.Commit()
        Catch ex As Exception
            Try
                ' Rollback errors are swallowed so the original error is the one shown.
                If Not (trans Is Nothing) Then trans.Rollback()
            Catch

            End Try

            Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

            ' The cube is reselected through the existing menus whenever either update reported
            ' affected rows. The menus are not rebuilt, so after a rename no item matches the new
            ' name.
            If (cubeRowsEffected > 0 Or trackingRowsEffected > 0) Then
                For Each rbmItemItem As Object In rbmCubesStandard.Items
                    Dim rbmItem As RibbonButton = DirectCast(rbmItemItem, RibbonButton)
                    If rbmItem.Text = rbtxtCubeName.Text() Then
                        viewMenuItemClicked(rbmItem, EventArgs.Empty)
                    End If
                Next

                For Each item As RibbonButton In rbmCubesCustom.Items
                    If item.Text = rbtxtCubeName.Text() Then
                        viewMenuItemClicked(item, EventArgs.Empty)
                    End If
                Next
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new cube from the current layout. It asks for a name and whether the cube is for
    ''' all users, inserts the tblCubes row and one tblUsersCubeViews row per user in one
    ''' transaction, logs the creation, and then reloads the menus with the new cube selected.
    ''' </summary>
    Private Sub rbSaveAs_Click(sender As Object, e As EventArgs) Handles rbSaveAs.Click
        Dim frm As New frmCubeNewName
        Dim trans As SqlTransaction = Nothing
        Dim result As DialogResult

        Try
            result = frm.ShowDialog(Me)
            If (result <> Windows.Forms.DialogResult.OK) Then Exit Sub

            Dim sql As New SqlCommand("SELECT strUserName FROM tblUsers", cn)
            Dim usersDataTable As New DataTable
            Dim da As New SqlDataAdapter(sql)
            da.Fill(usersDataTable)
            da.Dispose()

            Dim isAvailableToAllReply As DialogResult
            ' In BP tools mode the cube is made available to all users without asking. With no
            ' users at all, Ignore means no per-user rows are written.
            If usersDataTable.Rows.Count > 0 Then
                If mSystemVariables.MainForm.blnBPToolsMode Then
                    isAvailableToAllReply = Windows.Forms.DialogResult.Yes
                Else
                    isAvailableToAllReply = MsgBox("Would You Like This View To Be Available To All Users?" & vbNewLine & vbNewLine & "This Can Be Changed In The User Maintenance By The Administrator.", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Apply To All")
                End If
            Else
                isAvailableToAllReply = Windows.Forms.DialogResult.Ignore
            End If

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim xmlDoc As New XmlDocument()
            xmlDoc.LoadXml(olapPanel.ViewDefinition)
            Dim olapEngineNode As XmlNode = xmlDoc.SelectSingleNode("C1OlapEngine")

            Dim strViewDefinition As String = String.Format("<OlapPage DateFilterIndex={0}{11}{0} DateFrom={0}{12}{0} DateTo={0}{13}{0} TotalRows={0}{14}{0} TotalColumns={0}{15}{0} DateFilterColumn={0}{9}{0} ShowZeros={0}{10}{0} ChartType={0}{1}{0} ColorGeneration={0}{2}{0} ShowTitle={0}{3}{0} ShowLegend={0}{4}{0} ShowGridLines={0}{5}{0} Stacked={0}{6}{0} ChartTotals={0}{7}{0}>{8}</OlapPage>",
             Convert.ToChar(34), olapChart.ChartType.ToString, olapChart.ColorGeneration.ToString, olapChart.ShowTitle, olapChart.ShowLegend.ToString, olapChart.ShowGridLines, olapChart.Stacked, olapChart.ChartTotals, olapEngineNode.InnerXml, rbcboDateFilterColumn.Text, olapPanel.ShowZeros, rbcboFilterCriteria.SelectedIndex, Format(dtpFrom.Value, "yyyy-MM-dd hh:mm:ss tt"), Format(dtpTo.Value, "yyyy-MM-dd hh:mm:ss tt"), olapPanel.ShowTotalsRows.ToString, olapPanel.ShowTotalsColumns.ToString)

            ' The cube name is stored in proper case, and LoadSavedCube below searches for the
            ' same proper-cased text.
            Dim cubeName As String = StrConv(frm.txtCubeName.Text, VbStrConv.ProperCase)

            Dim cmdInsert As New SqlCommand("INSERT INTO tblCubes (strCubeName, strViewName, bitCustomCube, strViewDefinition) VALUES (@SQstrCubeName, @SQstrViewName, @SQbitCustomCube, @SQstrViewDefinition)", cn)
            cmdInsert.Parameters.AddWithValue("@SQstrCubeName", cubeName)
            cmdInsert.Parameters.AddWithValue("@SQstrViewName", selectedViewName)
            cmdInsert.Parameters.AddWithValue("@SQbitCustomCube", frm.rdbCustomView.Checked)
            cmdInsert.Parameters.AddWithValue("@SQstrViewDefinition", strViewDefinition)
            trans = cn.BeginTransaction()
            cmdInsert.Transaction = trans
            cmdInsert.ExecuteNonQuery()

            If (isAvailableToAllReply <> Windows.Forms.DialogResult.Ignore) Then
                For Each item As DataRow In usersDataTable.Rows
                    ' Values go in positionally, so their order has to match the table's column
                    ' order.
                    Dim cmdInsert2 As New SqlCommand("INSERT INTO tblUsersCubeViews VALUES (@SQstrUserName, @SQstrCubeName, @SQstrViewName, @SQblnIsActive, @SQstrViewDefinition)", cn, trans)
                    cmdInsert2.Parameters.AddWithValue("@SQstrUserName", CStr(item(0)))
                    cmdInsert2.Parameters.AddWithValue("@SQstrCubeName", frm.txtCubeName.Text())
                    cmdInsert2.Parameters.AddWithValue("@SQstrViewName", selectedViewName)
                    ' Yes makes the cube available to every user. No makes it available only to
                    ' the user who saved it, while every other user still gets an inactive row.
                    If (isAvailableToAllReply = Windows.Forms.DialogResult.Yes) Then
                        cmdInsert2.Parameters.AddWithValue("@SQblnIsActive", 1)
                    Else
                        cmdInsert2.Parameters.AddWithValue("@SQblnIsActive", (CStr(item(0)) = mSystemVariables.PL_oCurrentUser.UserName))
                    End If
                    cmdInsert2.Parameters.AddWithValue("@SQstrViewDefinition", strViewDefinition)
                    cmdInsert2.ExecuteNonQuery()
                Next
            End If

            ' Logged before commit on the same transaction.
            AmendCudeTracking(trans, cubeName, mEnums.PL_CubeType.Created)

            trans.Commit()
        Catch ex As Exception
            Try
                If Not (trans Is Nothing) Then trans.Rollback()
            Catch

            End Try

            Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

            ' Runs for any OK result, including a failed save; the reload then selects nothing if
            ' no cube with that name exists.
            If (result = Windows.Forms.DialogResult.OK) Then LoadSavedCube(StrConv(frm.txtCubeName.Text, VbStrConv.ProperCase))
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the tblCubes row whose name matches the cube-name box, after confirmation, logs the
    ''' deletion in the same transaction, and always reloads the view's menus afterwards.
    ''' </summary>
    Private Sub rbDelete_Click(sender As Object, e As EventArgs) Handles rbDelete.Click
        Select Case MsgBox("Are You Sure You Want To Delete The Selected View?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, String.Format("{0} {1}", "Delete", rbtxtCubeName.Text))
            ' Only an explicit No cancels.
            Case MsgBoxResult.No
                Exit Sub
        End Select

        Dim trans As SqlTransaction = Nothing

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd As New SqlCommand("DELETE FROM tblCubes WHERE strCubeName = @SQstrCubeName", cn)
            cmd.Parameters.AddWithValue("@SQstrCubeName", rbtxtCubeName.Text())

            trans = cn.BeginTransaction()
            cmd.Transaction = trans
            cmd.ExecuteNonQuery()

            AmendCudeTracking(trans, rbtxtCubeName.Text(), mEnums.PL_CubeType.Deleted)

            trans.Commit()
        Catch ex As Exception
            Try
                If Not (trans Is Nothing) Then trans.Rollback()
            Catch

            End Try

            Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

            ' Reloads even after a failed delete, so the menus reflect what the database now
            ' holds.
            LoadCubes(selectedView, selectedViewName)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a row to tblCubeTracking on the caller's transaction, recording the cube name, current
    ''' time, user and change type, with the view name left NULL. Nothing is written in BP tools
    ''' mode. Errors are shown but not rethrown, so the caller still goes on to commit.
    ''' </summary>
    Private Sub AmendCudeTracking(ByRef trans As SqlTransaction, ByVal name As String, ByVal type As mEnums.PL_CubeType)
        Try
            If (mSystemVariables.MainForm.blnBPToolsMode) Then
                Exit Sub
            End If

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdInsert3 As New SqlCommand("INSERT INTO tblCubeTracking (strViewName, strCubeName, dteSystemDate, strUserName, intType) VALUES (@strViewName, @strCubeName, @dteSystemDate, @strUserName, @intType)", cn, trans)
            cmdInsert3.Parameters.AddWithValue("@strViewName", System.DBNull.Value)
            cmdInsert3.Parameters.AddWithValue("@strCubeName", name)
            cmdInsert3.Parameters.AddWithValue("@dteSystemDate", Now)
            cmdInsert3.Parameters.AddWithValue("@strUserName", mSystemVariables.PL_oCurrentUser.UserName)
            cmdInsert3.Parameters.AddWithValue("@intType", type)
            cmdInsert3.ExecuteNonQuery()
        Catch ex As Exception
            Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

#End Region

    Private Sub dtpFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpFrom.ValueChanged
        ' Only the From picker pushes the other forward; moving To before From is left to the
        ' warning in SetOLAPDataSource.
        If dtpFrom.Value > dtpTo.Value Then dtpTo.Value = dtpFrom.Value
    End Sub

    ''' <summary>
    ''' Sets the date pickers for the chosen preset and enables them only for Custom. The base date
    ''' is today, or the session date if that is later. Current Week spans the base date minus 7
    ''' days through the base date. Current Month starts on the 1st, so a base date on the 10th
    ''' gives the 1st to the 10th. All keeps the old values but disables the pickers.
    ''' </summary>
    Private Sub rbcboFilterCriteria_SelectedIndexChanged(sender As Object, e As EventArgs) Handles rbcboFilterCriteria.SelectedIndexChanged
        dtpFrom.Enabled = False
        dtpTo.Enabled = False

        Dim dteTemp As DateTime
        If Date.Today < mSysVariables.dteSessionDate Then
            dteTemp = mSysVariables.dteSessionDate
        Else
            dteTemp = Date.Today
        End If

        If rbcboFilterCriteria.SelectedIndex = 1 Then
            ' From is set before To; if the new From is past the old To, dtpFrom_ValueChanged
            ' moves To first, and the next line sets it anyway.
            dtpFrom.Value = dteTemp
            dtpTo.Value = dteTemp
        End If

        If rbcboFilterCriteria.SelectedIndex = 2 Then
            dtpFrom.Value = dteTemp.AddDays(-7)
            dtpTo.Value = dteTemp
        End If

        If rbcboFilterCriteria.SelectedIndex = 3 Then
            dtpFrom.Value = New Date(dteTemp.Year, dteTemp.Month, 1)
            dtpTo.Value = dteTemp
        End If

        If rbcboFilterCriteria.SelectedIndex = 4 Then
            ' The financial year start comes from the session settings, not from the base date.
            dtpFrom.Value = mSysVariables.dteCurrentYearBegan
            dtpTo.Value = dteTemp
        End If

        If rbcboFilterCriteria.SelectedIndex = 5 Then
            ' The calendar year is taken from the machine clock's year, not from the base date.
            dtpFrom.Value = New Date(DateTime.Now.Year, 1, 1)
            dtpTo.Value = dteTemp
        End If

        If rbcboFilterCriteria.SelectedIndex = 6 Then
            dtpFrom.Enabled = True
            dtpTo.Enabled = True
        End If
    End Sub
End Class
End Namespace
