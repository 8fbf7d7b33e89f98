' Hosts an OLAP pivot grid and chart over a SQL Server view, letting the user open saved layouts
' stored as XML in tblCubes and limit rows to a date range on one date column. LoadCubes rebuilds
' the ribbon menus through LoadTheForm, reads the cube rows for the view, makes one button per row
' and opens a default or named one; each button's click handler re-reads its XML and hands it to
' SetOLAPDataSource. SetOLAPDataSource queries the view, binds the result to the panel, grid and
' chart, then replays the XML layout, chart settings and date filter, calling itself again when
' the restored filter needs fresh data. Refresh, the timer and LoadCubes with no cubes call it in
' data-only mode, which keeps the layout currently on screen. The shared connection cn is closed
' in the Finally block of each of the three methods that use it.
Imports C1.Win.C1Chart
Imports C1.Win.Olap
Imports C1.Win
Imports C1.Win.C1Ribbon
Imports System.Xml
Imports NorreLio.Obberen.Common.Settings
Imports C1.Olap
Imports System.Data.SqlClient
Public Class frmBusinessIntelligence
    ''' <summary>
    ''' Name of the database object that SetOLAPDataSource queries and whose date columns it lists.
    ''' </summary>
    Dim selectedView As String = String.Empty
    ''' <summary>
    ''' Name matched against tblCubes.strViewName, shown in the caption, and used to pick the
    ''' default cube button.
    ''' </summary>
    Dim selectedViewName As String = String.Empty
    ''' <summary>
    ''' XML layout of the open cube; it stays empty until a cube with a non-empty definition is
    ''' opened, and data-only refreshes read it.
    ''' </summary>
    Dim selectedCube As String = String.Empty
    ''' <summary>
    ''' Button text of the open cube, passed as the report name to every export and email handler.
    ''' </summary>
    Dim selectedCubeName As String = String.Empty
    Dim isCustomCube As Boolean = False

    ''' <summary>
    ''' Cache of the view's date column names; LoadCubes replaces it with an empty list, so the
    ''' first SetOLAPDataSource call for a view rebuilds the date column combo.
    ''' </summary>
    Private dateColumns As List(Of String)
    ''' <summary>
    ''' Reloads the current view and opens the cube whose button text equals savedViewName,
    ''' searching standard cubes before custom ones.
    ''' </summary>
    Private Sub LoadSavedCube(ByVal savedViewName As String)
        LoadCubes(Me.selectedView, Me.selectedViewName, False, savedViewName)
    End Sub

    ''' <summary>
    ''' Resets the form for a view and opens one of its cubes: the one named by savedViewName when
    ''' given, otherwise the standard button whose text equals viewName, otherwise the first
    ''' standard button.
    ''' </summary>
    Public Sub LoadCubes(ByVal view As String, ByVal viewName As String, Optional ByVal blnRefreshDataOnly As Boolean = True, Optional ByVal savedViewName As String = "")

        Try
            ' Menus are rebuilt first so the toggle defaults are in place before a cube's XML
            ' presses its own choices.
            Me.LoadTheForm()

            dateColumns = New List(Of String)
            selectedView = view
            selectedViewName = viewName
            selectedCube = String.Empty
            selectedCubeName = String.Empty
            isCustomCube = False
            rbtxtCubeName.Text = String.Empty
            Text = "Business Intelligence - " & Me.selectedViewName

            rbcboFilterCriteria.Items.Clear()
            rbcboFilterCriteria.Items.Add("All")
            rbcboFilterCriteria.Items.Add("Today")
            rbcboFilterCriteria.Items.Add("Current Week")
            rbcboFilterCriteria.Items.Add("Current Month")
            rbcboFilterCriteria.Items.Add("Financial Year")
            rbcboFilterCriteria.Items.Add("Calendar Year")
            rbcboFilterCriteria.Items.Add("Custom")

            ' Index 1 is "Today"; the SelectedIndexChanged handler sets both pickers to the anchor
            ' date, so a cube without a stored filter starts on today's data.
            Me.rbcboFilterCriteria.SelectedIndex = 1

            rbmCubesStandard.Items.Clear()
            rbmCubesCustom.Items.Clear()

            ' cn is shared with the rest of the form and is closed again in the Finally block
            ' below.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cubeDefinition As DataTable = New DataTable
            Dim cubeDefinitionCmd = New SqlCommand("SELECT T1.strCubeName, T1.strViewName, T1.bitCustomCube, T1.strViewDefinition, 1 as blnIsAvailable " &
                                                   "FROM tblCubes T1 " &
                                                   "WHERE T1.strViewName = @strViewName", cn)
            cubeDefinitionCmd.Parameters.AddWithValue("@strViewName", viewName)
            Dim sdaCubeDefinition As SqlDataAdapter = New SqlDataAdapter
            sdaCubeDefinition.SelectCommand = cubeDefinitionCmd
            sdaCubeDefinition.Fill(cubeDefinition)

            sdaCubeDefinition.Dispose()

            For Each cube As DataRow In cubeDefinition.Rows
                ' The query returns 1 in this column for every row, so each cube row gets a
                ' button.
                If cube(4) Then
                    Dim menuItem = New RibbonButton
                    ' The placeholder is replaced only in the caption; the Tag keeps the raw row,
                    ' and viewMenuItemClicked looks up the definition by the raw name.
                    menuItem.Text = CStr(cube(0)).Replace("#CURRENCY#", "R")
                    menuItem.Tag = cube
                    AddHandler menuItem.Click, AddressOf Me.viewMenuItemClicked
                    ' bitCustomCube decides the menu: False goes under standard cubes, True under
                    ' custom cubes.
                    If Not CBool(cube(2)) Then
                        rbmCubesStandard.Items.Add(menuItem)
                    Else
                        rbmCubesCustom.Items.Add(menuItem)
                    End If
                End If
            Next
            rbmCubesStandard.Enabled = rbmCubesStandard.Items.Count > 0
            rbmCubesCustom.Enabled = rbmCubesCustom.Items.Count > 0

            ' With no saved name only standard cubes are candidates, so a view with only custom
            ' cubes opens no cube here and falls through to the raw-data load below.
            If Len(savedViewName) = 0 Then
                If rbmCubesStandard.Items.Count > 0 Then
                    Dim defaultView As RibbonButton = Nothing
                    ' Every non-matching pass resets the choice to the first button, so the loop
                    ' ends with the first button whose text equals selectedViewName, or with the
                    ' first button when none matches.
                    For Each viewButton As RibbonButton In rbmCubesStandard.Items
                        If viewButton.Text = Me.selectedViewName Then
                            defaultView = viewButton
                            Exit For
                        End If
                        defaultView = rbmCubesStandard.Items(0)
                    Next

                    viewMenuItemClicked(defaultView, EventArgs.Empty)
                End If
            Else
                ' Standard cubes are searched before custom ones, so when both menus hold the same
                ' caption the standard one opens; with no match the code falls through to the
                ' check below.
                For Each viewButton As RibbonButton In rbmCubesStandard.Items
                    If viewButton.Text = savedViewName Then
                        viewMenuItemClicked(viewButton, EventArgs.Empty)
                        Return
                    End If
                Next
                For Each viewButton As RibbonButton In rbmCubesCustom.Items
                    If viewButton.Text = savedViewName Then
                        viewMenuItemClicked(viewButton, EventArgs.Empty)
                        Return
                    End If
                Next

            End If


            ' Without any cube the view is still shown: selectedCube is empty, so
            ' SetOLAPDataSource binds the raw rows and applies no layout.
            If rbmCubesStandard.Items.Count = 0 And rbmCubesCustom.Items.Count = 0 Then
                SetOLAPDataSource(True)
            End If

        Catch ex As Exception
            ' Errors are shown to the user instead of being raised to the caller.
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                ' An error while closing is ignored so it cannot mask an earlier error already
                ' shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try
    End Sub

    Private Sub frmBusinessIntelligence_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Sets the start picker to the session date when the form loads.
        dtpFrom.Value = mSysVariables.dteSessionDate
    End Sub

    ''' <summary>
    ''' Fills the chart type, palette and row/column totals menus from the names of the library
    ''' enums, so a button's Text can be parsed back to its enum value by the handlers. Pressed is
    ''' set before the handler is attached, so building the menus does not change the chart or
    ''' panel.
    ''' </summary>
    Private Sub LoadTheForm()
        Try
            rbmChartType.Items.Clear()
            rbmChartPalette.Items.Clear()
            ' Clearing first keeps repeated LoadCubes calls from adding a second set of buttons.
            Me.mnuRowTotals.Items.Clear()
            Me.mnuColumnTotals.Items.Clear()
            Dim arrayChartTypes() As String = System.Enum.GetNames(GetType(C1.Win.Olap.ChartType))
            For Each s As String In arrayChartTypes
                Dim ts As New RibbonToggleButton
                ts.Text = s
                ' Buttons in one ToggleGroupName act as a single choice; "Column" starts pressed.
                ts.Pressed = s = "Column"
                ts.ToggleGroupName = "ChartType"
                AddHandler ts.PressedChanged, AddressOf chartTypeMenuItemPressed
                rbmChartType.Items.Add(ts)
            Next s

            Dim arrayColorGenerationNames() As String = System.Enum.GetNames(GetType(C1.Win.C1Chart.ColorGeneration))
            For Each s As String In arrayColorGenerationNames
                Dim ts As New RibbonToggleButton
                ts.Text = s
                ts.Pressed = s = "Office"
                ts.ToggleGroupName = "ChartPalette"
                AddHandler ts.PressedChanged, AddressOf chartPaletteMenuItemPressed
                ' CopyCurrentToCustom and Custom get a button and handler but are never added to
                ' the palette menu.
                If Not s = "CopyCurrentToCustom" And Not s = "Custom" Then rbmChartPalette.Items.Add(ts)
            Next s

            ' The same ShowTotals names fill two separate groups: rows default to Subtotals,
            ' columns to None.
            Dim arrayShowTotals() As String = System.Enum.GetNames(GetType(C1.Olap.ShowTotals))

            For Each s As String In arrayShowTotals
                Dim ts As New RibbonToggleButton
                ts.Text = s
                ts.Pressed = s = "Subtotals"
                ts.ToggleGroupName = "RowTotals"
                AddHandler ts.PressedChanged, AddressOf totalRowsMenuItemPressed
                Me.mnuRowTotals.Items.Add(ts)
            Next s
            For Each s As String In arrayShowTotals
                Dim ts As New RibbonToggleButton
                ts.Text = s
                ts.Pressed = s = "None"
                ts.ToggleGroupName = "ColumnTotals"
                AddHandler ts.PressedChanged, AddressOf totalColumnsMenuItemPressed
                Me.mnuColumnTotals.Items.Add(ts)
            Next s
            ' Each load starts on the grid tab.
            Me.tcOLAP.SelectedTab = Me.tcpOLAPGrid
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Data-only refresh that reuses the open cube's XML, or no XML when none is open.
    ''' </summary>
    Private Sub SetOLAPDataSource(ByVal blnRefreshDataOnly As Boolean)
        SetOLAPDataSource(Me.selectedCube, blnRefreshDataOnly)
    End Sub

    ''' <summary>
    ''' Queries the view and binds the panel, then applies cubeDefinition as the layout. When
    ''' blnRefreshDataOnly is True and a cube is open, the layout on screen is reapplied instead of
    ''' the stored XML, so a refresh keeps the user's pivot changes.
    ''' </summary>
    Private Sub SetOLAPDataSource(ByVal cubeDefinition As String, ByVal blnRefreshDataOnly As Boolean)
        Dim shownFilterItems As New Dictionary(Of String, Object())

        Try

            ' Lists the smalldatetime and datetime columns of the object named like the view, in
            ' name order; these are the only columns offered for date filtering.
            Dim dateColumnsCmd = New SqlCommand("select name from sys.all_columns " &
                                                "where object_id = " &
                                                "(select object_id from sys.objects " &
                                                "where name = @strViewName) and type_name(user_type_id) " &
                                                "in ('smalldatetime', 'datetime') order by name", cn)
            dateColumnsCmd.Parameters.AddWithValue("@strViewName", Me.selectedView)

            Dim dateColumnsTable As New DataTable
            Dim dateColumsSqlDataAdapter = New SqlDataAdapter(dateColumnsCmd)
            dateColumsSqlDataAdapter.Fill(dateColumnsTable)

            dateColumsSqlDataAdapter.Dispose()

            ' Active filter selections are captured before the panel is rebound, so they can be
            ' restored on the new data once the layout is replayed.
            For Each field As C1OlapField In olapPanel.OlapEngine.Fields
                If field.Filter.IsActive Then
                    shownFilterItems.Add(field.Name, field.Filter.ShowValues)
                End If
            Next

            ' The date column list is rebuilt when nothing is cached or the view has more date
            ' columns than are cached. Otherwise the list and the user's current choice are kept.
            If dateColumns.Count = 0 Or dateColumns.Count < dateColumnsTable.Rows.Count Then
                Dim prevoiusSelection As String = Me.rbcboDateFilterColumn.Text
                dateColumns.Clear()
                Me.rbcboDateFilterColumn.Items.Clear()
                Me.rbcboDateFilterColumn.Items.Add("No Date Column Seleted")
                For Each columnName As DataRow In dateColumnsTable.Rows
                    dateColumns.Add(CStr(columnName(0)))
                    Me.rbcboDateFilterColumn.Items.Add(CStr(columnName(0)))
                Next
                ' A previous choice that is no longer a date column is cleared, while the
                ' placeholder entry is kept as chosen.
                If Not dateColumns.Contains(prevoiusSelection) And prevoiusSelection <> "No Date Column Seleted" Then rbcboDateFilterColumn.Text = String.Empty
                ' prevoiusSelection still holds the old text, so "Transaction Date" becomes the
                ' default only when nothing was chosen before; a cleared stale choice stays empty.
                If dateColumns.Contains("Transaction Date") And prevoiusSelection.Length = 0 Then rbcboDateFilterColumn.Text = "Transaction Date"
            End If

            Dim cmd As SqlCommand = New SqlCommand

            ' An empty column or the placeholder means no date filter, so every row of the view is
            ' read.
            If Len(Me.rbcboDateFilterColumn.Text) <= 0 Or Me.rbcboDateFilterColumn.Text = "No Date Column Seleted" Then
                cmd.CommandText = String.Format("select * from {0}", Me.selectedView)
            Else
                ' The column name is bracketed with any "]" doubled, and the range runs from
                ' 00:00:00 on the From day to 23:59:59 on the To day, so equal pickers return that
                ' whole day.
                cmd.CommandText = String.Format("select * from {0} where [{1}] between '{2}' and '{3}'", Me.selectedView, Me.rbcboDateFilterColumn.Text.Replace("]", "]]"), Me.dtpFrom.Value.ToString("yyyy/MM/dd 00:00:00"), Me.dtpTo.Value.ToString("yyyy/MM/dd 23:59:59"))
            End If
            cmd.Connection = cn

            Dim dt As DataTable = New DataTable

            Dim sdaDefaultTable As New SqlDataAdapter(cmd)
            sdaDefaultTable.Fill(dt)

            sdaDefaultTable.Dispose()

            ' Data-only refresh with an open cube swaps in the panel's current ViewDefinition, so
            ' the steps below replay what is on screen, not what is stored.
            If blnRefreshDataOnly AndAlso Len(cubeDefinition) > 0 Then
                cubeDefinition = olapPanel.ViewDefinition
            End If

            ' The grid and chart both bind to the panel, so they follow the same pivot.
            olapPanel.DataSource = dt
            olapGrid.DataSource = olapPanel
            olapChart.DataSource = olapPanel
            olapPanel.OlapEngine.ValueFields.MaxItems = -1

            ' Without XML only the raw data is bound and no layout is applied.
            If cubeDefinition.Length = 0 Then Exit Sub
            Dim doc As New XmlDocument
            ' No resolver is set, so no external DTDs or entities are fetched while loading the
            ' XML.
            doc.XmlResolver = Nothing
            Dim xmlRoot As XmlNode

            doc.LoadXml(cubeDefinition)

            ' Two root forms are read: an OlapPage root carries chart and filter attributes as
            ' well, while a C1OlapEngine root holds only the pivot layout and stops after the
            ' fields are applied.
            If cubeDefinition.StartsWith("<OlapPage") Then
                xmlRoot = doc.SelectSingleNode("OlapPage")
            Else
                xmlRoot = doc.SelectSingleNode("C1OlapEngine")
            End If

            If Not IsNothing(xmlRoot) Then
                Dim xmlRootDoc As New XmlDocument
                xmlRootDoc.XmlResolver = Nothing
                xmlRootDoc.LoadXml(xmlRoot.OuterXml)
                Dim xmlNodeRoot As XmlNode
                If cubeDefinition.StartsWith("<OlapPage") Then
                    xmlNodeRoot = doc.SelectSingleNode("OlapPage")
                Else
                    xmlNodeRoot = doc.SelectSingleNode("C1OlapEngine")
                End If
                ' Each section is optional; a missing one is skipped.
                Dim xmlNodeFields As XmlNode = xmlNodeRoot.SelectSingleNode("Fields")
                Dim xmlNodeRowFields As XmlNode = xmlNodeRoot.SelectSingleNode("RowFields")
                Dim xmlNodeColumnFields As XmlNode = xmlNodeRoot.SelectSingleNode("ColumnFields")
                Dim xmlNodeValueFields As XmlNode = xmlNodeRoot.SelectSingleNode("ValueFields")
                Dim xmlNodeFilterFields As XmlNode = xmlNodeRoot.SelectSingleNode("FilterFields")
                ' Fields are placed between BeginUpdate and EndUpdate so the engine recalculates
                ' once after all sections are applied.
                olapPanel.OlapEngine.BeginUpdate()
                olapPanel.OlapEngine.FilterFields.AllowEdit = True
                olapPanel.OlapEngine.RowFields.AllowNew = True
                olapPanel.OlapEngine.ColumnFields.AllowNew = True
                olapPanel.OlapEngine.ValueFields.AllowNew = True
                olapPanel.OlapEngine.Fields.AllowEdit = True
                ' Applies per-field subtotal, number format and the low/high conditional styles.
                ' An error on one field is swallowed, so settings applied before it stay and the
                ' rest of that field's settings are lost; for example a bad "back" colour on
                ' StyleLow keeps subtotal and format but drops the remaining style settings.
                If Not IsNothing(xmlNodeFields) Then
                    For Each xmlNodeField As XmlNode In xmlNodeFields.ChildNodes
                        If Not IsNothing(xmlNodeField.Attributes("name")) Then
                            Try
                                Dim item As C1.Olap.C1OlapField = olapPanel.OlapEngine.Fields(xmlNodeField.Attributes("name").Value)
                                If Not IsNothing(xmlNodeField.Attributes("subtotal")) Then
                                    item.Subtotal = DirectCast([Enum].Parse(GetType(Subtotal), xmlNodeField.Attributes("subtotal").Value), Subtotal)
                                End If
                                If Not IsNothing(xmlNodeField.Attributes("format")) Then
                                    item.Format = xmlNodeField.Attributes("format").Value
                                End If
                                If xmlNodeField.HasChildNodes Then
                                    Dim xmlNodeChildFormat As XmlNode = xmlNodeField.SelectSingleNode("StyleLow")
                                    If Not IsNothing(xmlNodeChildFormat) Then
                                        If Not IsNothing(xmlNodeChildFormat.Attributes("back")) Then
                                            item.StyleLow.BackColor = DirectCast(New System.Drawing.ColorConverter().ConvertFromString(xmlNodeChildFormat.Attributes("back").Value), System.Drawing.Color)
                                        End If
                                        If Not IsNothing(xmlNodeChildFormat.Attributes("fore")) Then
                                            item.StyleLow.ForeColor = DirectCast(New System.Drawing.ColorConverter().ConvertFromString(xmlNodeChildFormat.Attributes("fore").Value), System.Drawing.Color)
                                        End If
                                        If Not IsNothing(xmlNodeChildFormat.Attributes("bold")) Then
                                            item.StyleLow.FontBold = Convert.ToBoolean(xmlNodeChildFormat.Attributes("bold").Value)
                                        End If
                                        If Not IsNothing(xmlNodeChildFormat.Attributes("type")) Then
                                            item.StyleLow.ConditionType = DirectCast([Enum].Parse(GetType(ConditionType), xmlNodeChildFormat.Attributes("type").Value), ConditionType)
                                        End If
                                        If Not IsNothing(xmlNodeChildFormat.Attributes("value")) Then
                                            item.StyleLow.Value = Convert.ToDouble(xmlNodeChildFormat.Attributes("value").Value)
                                        End If
                                    End If
                                    xmlNodeChildFormat = xmlNodeField.SelectSingleNode("StyleHigh")
                                    If Not IsNothing(xmlNodeChildFormat) Then
                                        If Not IsNothing(xmlNodeChildFormat.Attributes("back")) Then
                                            item.StyleHigh.BackColor = DirectCast(New System.Drawing.ColorConverter().ConvertFromString(xmlNodeChildFormat.Attributes("back").Value), System.Drawing.Color)
                                        End If
                                        If Not IsNothing(xmlNodeChildFormat.Attributes("fore")) Then
                                            item.StyleHigh.ForeColor = DirectCast(New System.Drawing.ColorConverter().ConvertFromString(xmlNodeChildFormat.Attributes("fore").Value), System.Drawing.Color)
                                        End If
                                        If Not IsNothing(xmlNodeChildFormat.Attributes("bold")) Then
                                            item.StyleHigh.FontBold = Convert.ToBoolean(xmlNodeChildFormat.Attributes("bold").Value)
                                        End If
                                        If Not IsNothing(xmlNodeChildFormat.Attributes("type")) Then
                                            item.StyleHigh.ConditionType = DirectCast([Enum].Parse(GetType(ConditionType), xmlNodeChildFormat.Attributes("type").Value), ConditionType)
                                        End If
                                        If Not IsNothing(xmlNodeChildFormat.Attributes("value")) Then
                                            item.StyleHigh.Value = Convert.ToDouble(xmlNodeChildFormat.Attributes("value").Value)
                                        End If
                                    End If
                                End If
                            Catch exc As Exception

                            End Try
                        End If
                    Next
                End If
                ' Row, column, value and filter fields are added in XML order; an entry that
                ' raises an error is skipped and the rest still load.
                If Not IsNothing(xmlNodeRowFields) Then
                    For Each xmlNodeField As XmlNode In xmlNodeRowFields.ChildNodes
                        If Not IsNothing(xmlNodeField.Attributes("name")) Then
                            Try
                                Dim item As C1.Olap.C1OlapField = olapPanel.OlapEngine.Fields(xmlNodeField.Attributes("name").Value)
                                olapPanel.OlapEngine.RowFields.Add(item.Name)
                            Catch exc As Exception

                            End Try
                        End If
                    Next
                End If
                If Not IsNothing(xmlNodeColumnFields) Then
                    For Each xmlNodeField As XmlNode In xmlNodeColumnFields.ChildNodes
                        If Not IsNothing(xmlNodeField.Attributes("name")) Then
                            Try
                                Dim item As C1.Olap.C1OlapField = olapPanel.OlapEngine.Fields(xmlNodeField.Attributes("name").Value)
                                olapPanel.OlapEngine.ColumnFields.Add(item.Name)
                            Catch exc As Exception

                            End Try
                        End If
                    Next
                End If
                If Not IsNothing(xmlNodeValueFields) Then
                    For Each xmlNodeField As XmlNode In xmlNodeValueFields.ChildNodes
                        If Not IsNothing(xmlNodeField.Attributes("name")) Then
                            Try
                                Dim item As C1.Olap.C1OlapField = olapPanel.OlapEngine.Fields(xmlNodeField.Attributes("name").Value)
                                olapPanel.OlapEngine.ValueFields.Add(item.Name)
                            Catch exc As Exception

                            End Try
                        End If
                    Next
                End If
                If Not IsNothing(xmlNodeFilterFields) Then
                    For Each xmlNodeField As XmlNode In xmlNodeFilterFields.ChildNodes
                        If Not IsNothing(xmlNodeField.Attributes("name")) Then
                            Try
                                Dim item As C1.Olap.C1OlapField = olapPanel.OlapEngine.Fields(xmlNodeField.Attributes("name").Value)
                                olapPanel.OlapEngine.FilterFields.Add(item.Name)
                            Catch exc As Exception

                            End Try
                        End If
                    Next
                End If
                ' Filter values captured before rebinding are put back only on fields that still
                ' exist in the new data.
                If shownFilterItems.Count > 0 Then
                    For Each item As String In shownFilterItems.Keys
                        Dim field As C1OlapField = olapPanel.OlapEngine.Fields(item)
                        Dim values As Object() = Nothing
                        If Not IsNothing(field) AndAlso shownFilterItems.TryGetValue(item, values) Then
                            field.Filter.ShowValues = values
                        End If
                    Next item
                End If
                olapPanel.OlapEngine.EndUpdate()
                ' Columns are sized after EndUpdate, when the final layout is known.
                olapGrid.AutoSizeCols()

                ' Engine-only definitions end here, so chart options and the date filter keep
                ' their current values.
                If cubeDefinition.StartsWith("<C1OlapEngine") Then
                    Exit Sub
                End If

                ' Pressing a toggle fires its PressedChanged handler, which also updates the
                ' chart; the direct assignments below set the chart even when the button was
                ' already pressed.
                For Each tsType As C1.Win.C1Ribbon.RibbonToggleButton In rbmChartType.Items
                    If tsType.Text = xmlRoot.Attributes("ChartType").Value Then
                        tsType.Pressed = True
                        Exit For
                    End If
                Next
                For Each tsPalette As C1.Win.C1Ribbon.RibbonToggleButton In rbmChartPalette.Items
                    If tsPalette.Text = xmlRoot.Attributes("ColorGeneration").Value Then
                        tsPalette.Pressed = True
                        Exit For
                    End If
                Next
                ' These attributes are read without a null check, so an OlapPage lacking any of
                ' them ends the method through the outer Catch with an error dialog, after the
                ' fields above were applied.
                Me.olapChart.ChartType = DirectCast([Enum].Parse(GetType(C1.Win.Olap.ChartType), xmlRoot.Attributes("ChartType").Value), C1.Win.Olap.ChartType)
                Me.olapChart.ColorGeneration = DirectCast([Enum].Parse(GetType(C1.Win.C1Chart.ColorGeneration), xmlRoot.Attributes("ColorGeneration").Value), C1.Win.C1Chart.ColorGeneration)
                ' Setting these toggles raises ChangeChartSettings when a value changes, which
                ' copies them onto the chart and panel.
                Me.rbtbChartShowTitle.Pressed = CBool(xmlRoot.Attributes("ShowTitle").Value)
                Me.olapChart.ShowLegend = DirectCast([Enum].Parse(GetType(C1.Win.Olap.ShowLegend), xmlRoot.Attributes("ShowLegend").Value), C1.Win.Olap.ShowLegend)
                Me.rbtbChartShowGridLines.Pressed = CBool(xmlRoot.Attributes("ShowGridLines").Value)
                Me.rbtbChartStacked.Pressed = CBool(xmlRoot.Attributes("Stacked").Value)
                Me.rbtbChartTotalsOnly.Pressed = CBool(xmlRoot.Attributes("ChartTotals").Value)

                Dim dateFilterColumn As XmlAttribute = xmlRoot.Attributes("DateFilterColumn")
                ' The stored date column is applied only when the view still has it or when it is
                ' the placeholder; otherwise the current choice stays.
                If Not IsNothing(dateFilterColumn) AndAlso (dateColumns.Contains(xmlRoot.Attributes("DateFilterColumn").Value) _
                    Or xmlRoot.Attributes("DateFilterColumn").Value = "No Date Column Seleted") Then Me.rbcboDateFilterColumn.Text = xmlRoot.Attributes("DateFilterColumn").Value

                If Not IsNothing(xmlRoot.Attributes("ShowZeros")) Then Me.rbtbShowZeros.Pressed = CBool(xmlRoot.Attributes("ShowZeros").Value)

                If Not IsNothing(xmlRoot.Attributes("DateFilterIndex")) Then
                    ' Setting the index runs the SelectedIndexChanged handler, which moves the
                    ' pickers to that preset; a missing attribute falls back to Today.
                    rbcboFilterCriteria.SelectedIndex = CInt(xmlRoot.Attributes("DateFilterIndex").Value)
                Else
                    rbcboFilterCriteria.SelectedIndex = 1
                End If

                If Not IsNothing(xmlRoot.Attributes("TotalRows")) Then
                    For Each menuObject As C1.Win.C1Ribbon.RibbonToggleButton In mnuRowTotals.Items
                        If menuObject.Text = xmlRoot.Attributes("TotalRows").Value Then
                            menuObject.Pressed = True
                            Exit For
                        End If
                    Next
                End If

                If Not IsNothing(xmlRoot.Attributes("TotalColumns")) Then
                    For Each menuObject As C1.Win.C1Ribbon.RibbonToggleButton In mnuColumnTotals.Items
                        If menuObject.Text = xmlRoot.Attributes("TotalColumns").Value Then
                            menuObject.Pressed = True
                            Exit For
                        End If
                    Next
                End If

                ' The data above was queried with the filter in place before the XML was read, so
                ' it is re-queried for the restored filter. "All" (0) switches to the placeholder,
                ' so the nested call reads every row.
                If rbcboFilterCriteria.SelectedIndex = 0 Then
                    Me.rbcboDateFilterColumn.Text = "No Date Column Seleted"
                    SetOLAPDataSource(True)
                ElseIf rbcboFilterCriteria.SelectedIndex > 0 And rbcboFilterCriteria.SelectedIndex < 6 Then
                    If rbcboDateFilterColumn.Text <> "Transaction Date" Or rbcboFilterCriteria.SelectedIndex > 1 Then
                        SetOLAPDataSource(True)
                    End If
                ElseIf rbcboFilterCriteria.SelectedIndex = 6 Then
                    If Not IsNothing(xmlRoot.Attributes("DateFrom")) Then Me.dtpFrom.Value = CDate(xmlRoot.Attributes("DateFrom").Value)
                    If Not IsNothing(xmlRoot.Attributes("DateTo")) Then Me.dtpTo.Value = CDate(xmlRoot.Attributes("DateTo").Value)
                    SetOLAPDataSource(True)
                ElseIf Not IsNothing(dateFilterColumn) Then
                    If dateFilterColumn.Value <> "Transaction Date" Then
                        Me.rbcboDateFilterColumn.Text = dateFilterColumn.Value
                        SetOLAPDataSource(True)
                    End If
                End If

            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Any of the five toggles copies all five states, so chart and panel always match the ribbon
    ''' after a change.
    ''' </summary>
    Private Sub ChangeChartSettings(sender As Object, e As EventArgs) Handles rbtbChartTotalsOnly.PressedChanged, rbtbChartStacked.PressedChanged, rbtbChartShowGridLines.PressedChanged, rbtbChartShowTitle.PressedChanged, rbtbShowZeros.PressedChanged
        Me.olapChart.ShowTitle = Me.rbtbChartShowTitle.Pressed
        Me.olapChart.ShowGridLines = Me.rbtbChartShowGridLines.Pressed
        Me.olapChart.Stacked = Me.rbtbChartStacked.Pressed
        Me.olapChart.ChartTotals = Me.rbtbChartTotalsOnly.Pressed
        Me.olapPanel.ShowZeros = Me.rbtbShowZeros.Pressed

    End Sub


    ''' <summary>
    ''' Opens the cube behind a menu button. The definition is re-read from tblCubes by the raw cube
    ''' name, so a layout saved after the menu was built is used; if no row is found, the definition
    ''' kept with the button is used.
    ''' </summary>
    Private Sub viewMenuItemClicked(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim mnuItem As RibbonButton = DirectCast(sender, RibbonButton)
            Dim cube As DataRow = DirectCast(mnuItem.Tag, DataRow)

            If IsNothing(cube) Then Exit Sub

            Dim cubeDefinition As String = CStr(cube(3))
            ' Only the custom-cube flag is taken from the button's row.
            Me.isCustomCube = CBool(cube(2))

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cubeDefinitionCmd = New SqlCommand("SELECT strViewDefinition FROM tblCubes WHERE strCubeName = @strCubeName", cn)
            cubeDefinitionCmd.Parameters.AddWithValue("@strCubeName", CStr(cube(0)))
            Dim cubeDefinitionData As Object = cubeDefinitionCmd.ExecuteScalar()
            If Not IsNothing(cubeDefinitionData) Then
                cubeDefinition = CStr(cubeDefinitionData)
            End If

            ' A cube with empty XML leaves the current cube, caption and data unchanged.
            If cubeDefinition.Length > 0 Then
                Me.selectedCubeName = mnuItem.Text
                ' selectedCube must be set before SetOLAPDataSource, because the date-filter steps
                ' there call the data-only overload, which reads it.
                Me.selectedCube = cubeDefinition
                Me.rbtxtCubeName.Text = Me.selectedCubeName
                ' False makes SetOLAPDataSource apply this XML rather than the layout on screen.
                Me.SetOLAPDataSource(cubeDefinition, False)
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Pressing one button in a toggle group unpresses another and both fire this event; the
    ''' unpressed one returns early, so only the new choice is parsed from its Text.
    ''' </summary>
    Private Sub chartTypeMenuItemPressed(ByVal sender As Object, ByVal e As EventArgs)
        Dim mnuItem As C1.Win.C1Ribbon.RibbonToggleButton = DirectCast(sender, C1.Win.C1Ribbon.RibbonToggleButton)
        If Not mnuItem.Pressed Then Exit Sub
        Me.olapChart.ChartType = DirectCast([Enum].Parse(GetType(C1.Win.Olap.ChartType), mnuItem.Text), C1.Win.Olap.ChartType)
    End Sub

    Private Sub chartPaletteMenuItemPressed(ByVal sender As Object, ByVal e As EventArgs)
        Dim mnuItem As C1.Win.C1Ribbon.RibbonToggleButton = DirectCast(sender, C1.Win.C1Ribbon.RibbonToggleButton)
        If Not mnuItem.Pressed Then Exit Sub
        Me.olapChart.ColorGeneration = DirectCast([Enum].Parse(GetType(C1.Win.C1Chart.ColorGeneration), mnuItem.Text), C1.Win.C1Chart.ColorGeneration)
    End Sub

    Private Sub totalRowsMenuItemPressed(ByVal sender As Object, ByVal e As EventArgs)
        Dim mnuItem As C1.Win.C1Ribbon.RibbonToggleButton = DirectCast(sender, C1.Win.C1Ribbon.RibbonToggleButton)
        If Not mnuItem.Pressed Then Exit Sub
        ' Row and column totals are set independently from their own groups.
        Me.olapPanel.ShowTotalsRows = DirectCast([Enum].Parse(GetType(C1.Olap.ShowTotals), mnuItem.Text), C1.Olap.ShowTotals)
    End Sub

    Private Sub totalColumnsMenuItemPressed(ByVal sender As Object, ByVal e As EventArgs)
        Dim mnuItem As C1.Win.C1Ribbon.RibbonToggleButton = DirectCast(sender, C1.Win.C1Ribbon.RibbonToggleButton)
        If Not mnuItem.Pressed Then Exit Sub
        Me.olapPanel.ShowTotalsColumns = DirectCast([Enum].Parse(GetType(C1.Olap.ShowTotals), mnuItem.Text), C1.Olap.ShowTotals)
    End Sub

    ''' <summary>
    ''' Showing the info panel moves the grid right by its width plus a 5-pixel gap; hiding it moves
    ''' the grid back to the main panel's left edge.
    ''' </summary>
    Private Sub rbtbShowOLAPPanel_PressedChanged(sender As Object, e As EventArgs) Handles rbtbShowOLAPPanel.PressedChanged
        If rbtbShowOLAPPanel.Pressed Then
            pnlOLAPInfo.Visible = True
            pnlOLAPGrid.Left = pnlOLAPInfo.Width + 5
        Else
            pnlOLAPInfo.Visible = False
            pnlOLAPGrid.Left = pnlOLAPMain.Left
        End If
    End Sub

    ''' <summary>
    ''' Previews the print document in a modal dialog sized to cover this form.
    ''' </summary>
    Private Sub rbbReportCreate_Click(sender As Object, e As EventArgs) Handles rbbReportCreate.Click
        Using reportDlg As New C1OlapPrintPreviewDialog
            reportDlg.Document = olapPrintDocument
            reportDlg.StartPosition = FormStartPosition.CenterScreen
            reportDlg.Bounds = Me.Bounds
            reportDlg.ShowDialog(Me)
        End Using

    End Sub

    ''' <summary>
    ''' Columns are sized before each export so the output shows full values. The email handlers
    ''' pass True and the plain export handlers pass False as the last argument.
    ''' </summary>
    Private Sub rbEmailAsPDF_Click(sender As Object, e As EventArgs) Handles rbEmailAsPDF.Click
        olapGrid.AutoSizeCols()
        clExportReports.ExportOLAPToPDF(Me.selectedCubeName, Me.olapPrintDocument, True)
    End Sub

    Private Sub rbEmailAsExcel_Click(sender As Object, e As EventArgs) Handles rbEmailAsExcel.Click
        olapGrid.AutoSizeCols()
        clExportReports.ExportOLAPToExcel(Me.selectedCubeName, Me.olapGrid, True)
    End Sub

    Private Sub rbEmailAsWord_Click(sender As Object, e As EventArgs) Handles rbEmailAsWord.Click
        olapGrid.AutoSizeCols()
        clExportReports.ExportOLAPToWord(Me.selectedCubeName, Me.olapPrintDocument, True)
    End Sub

    Private Sub rbExportToPDF_Click(sender As Object, e As EventArgs) Handles rbExportToPDF.Click
        olapGrid.AutoSizeCols()
        clExportReports.ExportOLAPToPDF(Me.selectedCubeName, Me.olapPrintDocument, False)
    End Sub

    Private Sub rbExportToExcel_Click(sender As Object, e As EventArgs) Handles rbExportToExcel.Click
        olapGrid.AutoSizeCols()
        clExportReports.ExportOLAPToExcel(Me.selectedCubeName, Me.olapGrid, False)
    End Sub

    Private Sub rbExportToWord_Click(sender As Object, e As EventArgs) Handles rbExportToWord.Click
        olapGrid.AutoSizeCols()
        clExportReports.ExportOLAPToWord(Me.selectedCubeName, Me.olapPrintDocument, False)
    End Sub

    Private Sub rbRefresh_Click(sender As Object, e As EventArgs) Handles rbRefresh.Click
        SetOLAPDataSource(True)
    End Sub

    ''' <summary>
    ''' The refresh rate is read as minutes and turned into milliseconds: 5 gives 5 * 60 * 1000 =
    ''' 300000.
    ''' </summary>
    Private Sub rbchbAutoRefresh_CheckedChanged(sender As Object, e As EventArgs) Handles rbchbAutoRefresh.CheckedChanged
        Me.rbNumRefreshRate.Enabled = rbchbAutoRefresh.Checked
        tmrRefresh.Interval = CInt(Me.rbNumRefreshRate.Value * 60 * 1000)
        tmrRefresh.Enabled = rbchbAutoRefresh.Checked
    End Sub

    ''' <summary>
    ''' Each tick re-queries in data-only mode, keeping the current layout.
    ''' </summary>
    Private Sub tmrRefresh_Tick(sender As Object, e As EventArgs) Handles tmrRefresh.Tick
        SetOLAPDataSource(True)
    End Sub

    ''' <summary>
    ''' Reports and exports are enabled only while the layout holds at least one row, column or
    ''' value field.
    ''' </summary>
    Private Sub olapPanel_ViewDefinitionChanged(sender As Object, e As EventArgs) Handles olapPanel.ViewDefinitionChanged
        Dim isVisible As Boolean = olapPanel.OlapEngine.ColumnFields.Count > 0 Or olapPanel.OlapEngine.RowFields.Count > 0 Or olapPanel.OlapEngine.ValueFields.Count > 0
        rbbReportCreate.Enabled = isVisible
        rbmEmailAs.Enabled = isVisible
        rbmExportTo.Enabled = isVisible
    End Sub

    ''' <summary>
    ''' Keeps the range ordered by moving To up to From; moving To earlier than From is not checked
    ''' here.
    ''' </summary>
    Private Sub dtpFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpFrom.ValueChanged
        If Me.dtpFrom.Value > Me.dtpTo.Value Then Me.dtpTo.Value = Me.dtpFrom.Value
    End Sub

    ''' <summary>
    ''' Sets the date pickers for the chosen preset; only the pickers change, and the data is
    ''' re-queried by the next SetOLAPDataSource call. The pickers are editable only for Custom, and
    ''' "All" (0) leaves their values unchanged.
    ''' </summary>
    Private Sub rbcboFilterCriteria_SelectedIndexChanged(sender As Object, e As EventArgs) Handles rbcboFilterCriteria.SelectedIndexChanged
        dtpFrom.Enabled = False
        dtpTo.Enabled = False
        Dim dtTodayOrSCEndDate As Date
        ' The anchor date is the later of today and the session date, so a session date ahead of
        ' the clock moves every preset's end forward.
        If Date.Today < mSysVariables.dteSessionDate Then
            dtTodayOrSCEndDate = mSysVariables.dteSessionDate
        Else
            dtTodayOrSCEndDate = Date.Today
        End If

        If Me.rbcboFilterCriteria.SelectedIndex = 1 Then
            Me.dtpFrom.Value = dtTodayOrSCEndDate
            Me.dtpTo.Value = dtTodayOrSCEndDate
        End If
        If Me.rbcboFilterCriteria.SelectedIndex = 2 Then
            ' "Current Week" is the seven days before the anchor plus the anchor day itself, eight
            ' days in all.
            Me.dtpFrom.Value = dtTodayOrSCEndDate.AddDays(-7)
            Me.dtpTo.Value = dtTodayOrSCEndDate
        End If
        If Me.rbcboFilterCriteria.SelectedIndex = 3 Then
            Me.dtpFrom.Value = New Date(dtTodayOrSCEndDate.Year, dtTodayOrSCEndDate.Month, 1)
            Me.dtpTo.Value = dtTodayOrSCEndDate
        End If
        If Me.rbcboFilterCriteria.SelectedIndex = 4 Then
            ' "Financial Year" starts at the configured year start, not on 1 January.
            Me.dtpFrom.Value = mSysVariables.dteCurrentYearBegan
            Me.dtpTo.Value = dtTodayOrSCEndDate
        End If
        If Me.rbcboFilterCriteria.SelectedIndex = 5 Then
            ' "Calendar Year" runs from 1 January of the anchor's year to the anchor.
            Me.dtpFrom.Value = New Date(dtTodayOrSCEndDate.Year, 1, 1)
            Me.dtpTo.Value = dtTodayOrSCEndDate
        End If
        If Me.rbcboFilterCriteria.SelectedIndex = 6 Then
            Me.dtpFrom.Enabled = True
            Me.dtpTo.Enabled = True
        End If
    End Sub
End Class
