' Builds and restores the column layout of a grouped outlook-style grid for game or book
' collections, and turns each collection item into the row of cell values that layout expects.
' SetupDataGridView either reads a saved XML layout through LoadConfigFromFile or falls back to
' LoadDefaultConfiguration. Both paths create columns through SetupColumn, register them with
' grouping, sorting and comparer settings, and record the column order in activeColumns. A saved
' file older than the latest layout version passes through CheckAndUpgradeConfigFile twice, once
' before the grid is rebuilt from it and once after. CreateRowCells then walks activeColumns, so
' it must run after a setup call for the same collection type, and its cells follow the column
' order that setup just built.
Imports System.Text
Imports System.Xml
Imports System.Xml.Linq
Imports System.Xml.XPath
Imports ComponentFactory.Krypton.Toolkit
Imports CollectionXT.Data
Imports JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid.Formatting
Imports JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid.CustomColumns
Imports JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid

''' <summary>
''' Setup Grid layout and content
''' </summary>
Public Class DataGridViewSetup
    ''' <summary>
    ''' Column identifiers in the order their columns were added to the grid; CreateRowCells emits
    ''' one cell per entry in this order, so the list has to stay in step with Grid.Columns. It is
    ''' Nothing until LoadDefaultConfiguration or LoadConfigFromFile sets it, and it is one list
    ''' shared by every grid this instance sets up, so setting up a book grid replaces the game
    ''' column list.
    ''' </summary>
    Private activeColumns As List(Of Integer)
    ''' <summary>
    ''' Images for the collection-status column: CreateRowCells gives wish-list games the unchecked
    ''' box and owned games and all books the checked one.
    ''' </summary>
    Private imgCollection As Image = My.Resources.checkbox
    Private imgWishList As Image = My.Resources.checkbox_unchecked

    ''' <summary>
    ''' Lazily created single instance returned by Instance; the column state above lives on it.
    ''' </summary>
    Private Shared _instance As DataGridViewSetup = Nothing 'Singleton
    ''' <summary>
    ''' Guards the creation in Instance so that two threads cannot both see Nothing and each build
    ''' an instance.
    ''' </summary>
    Private Shared ReadOnly mylock As New Object()
    ''' <summary>
    ''' One generator shared by rtext for the life of the process, rather than a new Random per
    ''' call.
    ''' </summary>
    Private Shared ReadOnly random As Random = New Random()

    ''' <summary>
    ''' Tells CheckAndUpgradeConfigFile which pass is running: Before works on the loaded XML before
    ''' the grid is cleared and rebuilt from it, After runs once the rebuilt columns are in the
    ''' grid.
    ''' </summary>
    Enum LoadState
        Before
        After
    End Enum

    ''' <summary>
    ''' Takes the lock on every read, creates the instance on the first call, and returns that same
    ''' object on each later call.
    ''' </summary>
    Public Shared ReadOnly Property Instance() As DataGridViewSetup
        Get
            SyncLock mylock 'Locking (for multi-threading purposes)
                If _instance Is Nothing Then
                    _instance = New DataGridViewSetup()
                End If
            End SyncLock
            Return _instance
        End Get
    End Property
    ''' <summary>
    ''' Grid initialization from config file
    ''' This avoid rebuilding the grid from scratch each time the app is started ==> perf
    ''' </summary>
    ''' <param name="Grid"></param>
    ''' <param name="colType"></param>
    Public Sub SetupDataGridView(ByVal Grid As KryptonOutlookGrid, ByVal colType As EnumCollectionType)
        'Try to load grid config from file
        If Options.Instance.LoadAndSaveLayout AndAlso System.IO.File.Exists(PublicFcts.GetGridConfigFile(colType)) Then
            ' Any failure while reading or applying the saved layout, such as missing elements,
            ' unknown names, unresolvable types or an error in an upgrade step, is caught here so
            ' start-up carries on with the default layout.
            Try
                ' The path is fetched again with the same colType used for the existence check
                ' above, so both refer to the same per-type file.
                LoadConfigFromFile(PublicFcts.GetGridConfigFile(colType), Grid, colType)
            Catch e As Exception
                ' Shows a localized error on the splash screen status line, then logs the
                ' exception at error level and sends it to the AppCenter crash service without
                ' stopping the app.
                SplashScreenManager.UdpateStatusText(LangManager.Instance.GetString("ErrorDGVLoading"), TypeOfMessage.Error)
                ' LoadDefaultConfiguration below clears the grid again, so columns a failed load
                ' had already added are discarded before the defaults go in.
                Logging.Instance.Log("Error when loading grid layout ", log4net.Core.Level.Error, e)
                'Send Error
                Microsoft.AppCenter.Crashes.Crashes.TrackError(e) ' Do not block !

                'We failed to reload this config file ==> load the default layout
                LoadDefaultConfiguration(Grid, colType)
            End Try
        Else
            'First Startup ==> no config file, hence default grid layout init
            LoadDefaultConfiguration(Grid, colType)
        End If
    End Sub

    ''' <summary>
    ''' Writes the grid's current layout to the per-type config file and stamps it with the latest
    ''' layout version, so on the next load CheckAndUpgradeConfigFile finds the version already
    ''' equal to the latest and runs no step.
    ''' </summary>
    Public Sub SaveConfiguration(ByVal Grid As KryptonOutlookGrid, ByVal colType As EnumCollectionType)
        Grid.PersistConfiguration(PublicFcts.GetGridConfigFile(colType), CStr(PublicFcts.GetGridConfigLatestVersion(colType)))
    End Sub

    ''' <summary>
    ''' Cleaning + setup of columns (add + visibility & width)
    ''' </summary>
    Public Sub LoadDefaultConfiguration(ByVal Grid As KryptonOutlookGrid, ByVal colType As EnumCollectionType)
        ' A missing grid is ignored silently and activeColumns keeps its previous value.
        If Grid Is Nothing Then
            Exit Sub
        End If
        ' Starts from an empty grid so a layout left by an earlier setup or by a failed file load
        ' does not mix with the defaults.
        Grid.ClearEverything()
        Grid.GroupBox.Visible = True
        Grid.HideColumnOnGrouping = False
        Grid.FillMode = FillMode.GROUPSANDNODES
        Grid.ShowLines = True

        ' Only Game and Book have default layouts; any other collection type ends with an empty
        ' grid and activeColumns left as it was.
        If colType = EnumCollectionType.Game Then


            ' These identifiers must be in exactly the same order as arrayList below, because the
            ' grid takes the columns in AddRange order and CreateRowCells emits cells in this
            ' list's order. Example: ColumnName is fourth in both, so a game's name lands in the
            ' fourth cell of its row.
            activeColumns = New List(Of Integer)({
                                                      GamesColumn.ColumnCollectionStatus,
                                                      GamesColumn.ColumnESD,
                                                      GamesColumn.ColumnFormatType,
                                                      GamesColumn.ColumnName,
                                                      GamesColumn.ColumnPlatform,
                                                      GamesColumn.ColumnStatus,
                                                      GamesColumn.ColumnReleaseDate,
                                                      GamesColumn.ColumnPurchaseDate,
                                                      GamesColumn.ColumnPriority,
                                                      GamesColumn.ColumnStore,
                                                      GamesColumn.ColumnTimePlayed,
                                                      GamesColumn.ColumnPurchasePrice,
                                                      GamesColumn.ColumnProfitability,
                                                      GamesColumn.ColumnPricePerHour,
                                                      GamesColumn.ColumnTag,
                                                      GamesColumn.ColumnRating,
                                                      GamesColumn.ColumnGenre,
                                                      GamesColumn.ColumnFormat,
                                                      GamesColumn.ColumnDeveloper,
                                                      GamesColumn.ColumnPublisher
                                                  })

            ' Twenty slots, indexes 0 to 19, since a VB array bound is the last index and not the
            ' length.
            Dim arrayList(19) As DataGridViewColumn
            arrayList(0) = SetupColumn(GamesColumn.ColumnCollectionStatus)
            arrayList(1) = SetupColumn(GamesColumn.ColumnESD)
            arrayList(2) = SetupColumn(GamesColumn.ColumnFormatType)
            arrayList(3) = SetupColumn(GamesColumn.ColumnName)
            arrayList(4) = SetupColumn(GamesColumn.ColumnPlatform)
            arrayList(5) = SetupColumn(GamesColumn.ColumnStatus)
            arrayList(6) = SetupColumn(GamesColumn.ColumnReleaseDate)
            arrayList(7) = SetupColumn(GamesColumn.ColumnPurchaseDate)
            arrayList(8) = SetupColumn(GamesColumn.ColumnPriority)
            arrayList(9) = SetupColumn(GamesColumn.ColumnStore)
            arrayList(10) = SetupColumn(GamesColumn.ColumnTimePlayed)
            arrayList(11) = SetupColumn(GamesColumn.ColumnPurchasePrice)
            arrayList(12) = SetupColumn(GamesColumn.ColumnProfitability)
            arrayList(13) = SetupColumn(GamesColumn.ColumnPricePerHour)
            arrayList(14) = SetupColumn(GamesColumn.ColumnTag)
            arrayList(15) = SetupColumn(GamesColumn.ColumnRating)
            arrayList(16) = SetupColumn(GamesColumn.ColumnGenre)
            arrayList(17) = SetupColumn(GamesColumn.ColumnFormat)
            arrayList(18) = SetupColumn(GamesColumn.ColumnDeveloper)
            arrayList(19) = SetupColumn(GamesColumn.ColumnPublisher)
            ' Columns enter the grid first; AddInternalColumn below then attaches grouping, sort
            ' and comparer settings to those same column objects.
            Grid.Columns.AddRange(arrayList)

            ' Arguments follow the order of the OutlookGridColumn constructor used when loading:
            ' column, grouping object, sort direction, group index, sort index, row comparer. The
            ' status icon column gets no grouping object and no sort.
            Grid.AddInternalColumn(arrayList(0), Nothing, SortOrder.None, -1, -1, Nothing)
            ' ESD gets its own grouping class and orders rows with ESDNameComparer; the version 8
            ' and 13 upgrade steps bring older saved files to these same classes.
            Grid.AddInternalColumn(arrayList(1), New OutlookGridESDGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                      .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, New ESDNameComparer)
            ' Format type gets its own grouping class, the one the version 11 step switches older
            ' files to.
            Grid.AddInternalColumn(arrayList(2), New OutlookGridTypeFormatGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                               .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
            ' Name is the only default column with an ascending sort and a sort index of 1, so the
            ' grid opens sorted by name; every other column passes -1 as group and sort index.
            Grid.AddInternalColumn(arrayList(3), New OutlookGridAlphabeticGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                              .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.Ascending, -1, 1, Nothing)
            Grid.AddInternalColumn(arrayList(4), New OutlookGridDefaultGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                              .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
            ' Status orders rows with StatusComparer, and priority below with PriorityComparer;
            ' the version 13 step adds matching RowsComparer entries to older files.
            Grid.AddInternalColumn(arrayList(5), New OutlookGridDefaultGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                              .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, New StatusComparer)
            Grid.AddInternalColumn(arrayList(6), New OutlookGridDateTimeGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                           .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
            ' Purchase date groups by year, unlike the release date grouping just above, which
            ' keeps the grouping's default interval.
            Grid.AddInternalColumn(arrayList(7), New OutlookGridDateTimeGroup(Nothing) With {.Interval = OutlookGridDateTimeGroup.DateInterval.Year,
                                                                                            .OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                            .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
            Grid.AddInternalColumn(arrayList(8), New OutlookGridPriorityGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                            .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, New PriorityComparer)
            Grid.AddInternalColumn(arrayList(9), New OutlookGridDefaultGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                            .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
            ' Time played and profitability get dedicated grouping classes, which the version 9
            ' and 10 steps also switch older files to.
            Grid.AddInternalColumn(arrayList(10), New OutlookGridTimePlayedGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                               .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
            ' Purchase price and price per hour share the price grouping class.
            Grid.AddInternalColumn(arrayList(11), New OutlookGridPriceGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                                    .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
            Grid.AddInternalColumn(arrayList(12), New OutlookGridProfitabilityGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"), .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
            Grid.AddInternalColumn(arrayList(13), New OutlookGridPriceGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                        .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
            Grid.AddInternalColumn(arrayList(14), New OutlookGridDefaultGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                               .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
            Grid.AddInternalColumn(arrayList(15), New OutlookGridDefaultGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                               .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
            Grid.AddInternalColumn(arrayList(16), New OutlookGridDefaultGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                               .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
            Grid.AddInternalColumn(arrayList(17), New OutlookGridDefaultGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                           .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
            Grid.AddInternalColumn(arrayList(18), New OutlookGridDefaultGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                           .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
            Grid.AddInternalColumn(arrayList(19), New OutlookGridDefaultGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                           .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)

            ' Conditional formats bind to columns by name, and the names match because SetupColumn
            ' sets every column's Name to the identifier's text. Time played is shaded on a
            ' two-colour scale from white to the given ARGB colour.
            Dim f As New ConditionalFormatting()
            f.ColumnName = GamesColumn.ColumnTimePlayed.ToString
            f.FormatType = EnumConditionalFormatType.ColorScaleTwoColors
            f.FormatParams = New TwoColorsParams(Color.White, Color.FromArgb(255, 119, 155, 255))
            Grid.ConditionalFormatting.Add(f)

            f = New ConditionalFormatting()
            f.ColumnName = GamesColumn.ColumnProfitability.ToString
            f.FormatType = EnumConditionalFormatType.Bar
            ' Profitability is drawn as a bar in the given colour; the True argument sits in the
            ' position the load path fills from the saved GradientFill flag.
            f.FormatParams = New BarParams(Color.FromArgb(255, 140, 197, 66), True)
            Grid.ConditionalFormatting.Add(f)

            f = New ConditionalFormatting()
            f.ColumnName = GamesColumn.ColumnPricePerHour.ToString
            f.FormatType = EnumConditionalFormatType.ColorScaleTwoColors
            ' Price per hour uses a second two-colour scale, white to a different ARGB colour.
            f.FormatParams = New TwoColorsParams(Color.White, Color.FromArgb(255, 255, 58, 61))
            Grid.ConditionalFormatting.Add(f)
        ElseIf colType = EnumCollectionType.Book Then
            ' The book layout reuses the GamesColumn identifiers and the game item-count texts; it
            ' builds only the status and name columns, and the book overload of CreateRowCells
            ' fills just these two.
            activeColumns = New List(Of Integer)({
                                                      GamesColumn.ColumnCollectionStatus,
                                                      GamesColumn.ColumnName
                                                  })

            Dim arrayList(1) As DataGridViewColumn
            arrayList(0) = SetupColumn(GamesColumn.ColumnCollectionStatus)
            arrayList(1) = SetupColumn(GamesColumn.ColumnName)
            Grid.Columns.AddRange(arrayList)

            ' Same arguments as in the game layout: no grouping for status, alphabetical grouping
            ' with an ascending sort at index 1 for name.
            Grid.AddInternalColumn(arrayList(0), Nothing, SortOrder.None, -1, -1, Nothing)
            Grid.AddInternalColumn(arrayList(1), New OutlookGridAlphabeticGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                              .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.Ascending, -1, 1, Nothing)

        End If
    End Sub


    ''' <summary>
    ''' Load config from file
    ''' </summary>
    ''' <param name="file"></param>
    Public Sub LoadConfigFromFile(ByVal file As String, ByVal Grid As KryptonOutlookGrid, ByVal colType As EnumCollectionType)
        ' A missing grid returns without reading the file, while an empty path throws;
        ' SetupDataGridView catches that and falls back to the defaults.
        If Grid Is Nothing Then
            Exit Sub
        End If
        If String.IsNullOrEmpty(file) Then
            Throw New Exception("Grid config file missing !")
        End If

        If Grid IsNot Nothing Then

            ' A missing or malformed file makes XDocument.Load throw, and the exception leaves
            ' this method before the grid is touched.
            Dim doc As XDocument = XDocument.Load(file)

            '*** Configuration is OK & grid is here !
            ' ==> Start loading columns
            'Check and apply migration to newer XML format if required
            Dim versionGrid As Integer = -1
            ' The root element must be OutlookGrid with a V attribute. TryParse writes 0 when the
            ' text is not a number, replacing the -1 above, so such a file counts as version 0 and
            ' gets every step. Example: V="11" with a latest version of 13 runs steps 12 and 13.
            Integer.TryParse(doc.Element("OutlookGrid").Attribute("V").Value, versionGrid)
            ' The Before pass edits doc in memory, so renamed grouping types and added elements
            ' are already in place when the loop below reads the columns.
            CheckAndUpgradeConfigFile(versionGrid, doc, Grid, LoadState.Before, colType)
            ' The grid is cleared only after the XML has loaded and the Before pass has finished,
            ' so a failure up to here leaves the current grid as it was.
            Grid.ClearEverything()
            ' GroupBox and HideColumnOnGrouping are read as text and turned into booleans by
            ' StringToBool; a missing element makes Value fail and aborts the load.
            Grid.GroupBox.Visible = CommonHelper.StringToBool(doc.XPathSelectElement("OutlookGrid/GroupBox").Value)
            Grid.HideColumnOnGrouping = CommonHelper.StringToBool(doc.XPathSelectElement("OutlookGrid/HideColumnOnGrouping").Value)
            ' cols, indexes and lst grow together, one entry per Column element, so a position idx
            ' names the same column in all three.
            Dim cols As New List(Of DataGridViewColumn)
            Dim indexes As New List(Of Integer)
            Dim lst As New List(Of OutlookGridColumn)
            ' Maps each saved display index to the column's position in cols; SortedList keeps
            ' keys ascending, and two columns saved with the same display index make Add throw
            ' ArgumentException.
            Dim sl As New SortedList(Of Integer, Integer) 'Keep track of display index for each column
            Dim idx As Integer = 0
            ' Every child node of Columns is cast to XElement; the element order here fixes the
            ' column order in the grid and in activeColumns, while DisplayIndex only changes where
            ' each column is shown.
            For Each xcol As XElement In doc.XPathSelectElement("OutlookGrid/Columns").Nodes
                ' The Name text must be a GamesColumn member name, matched case-sensitively by
                ' Enum.Parse; an unknown name throws ArgumentException and aborts the whole load.
                indexes.Add(System.Enum.Parse(GetType(GamesColumn), xcol.Element("Name").Value))
                cols.Add(SetupColumn(indexes(idx)))
                ' The saved width and visibility override the defaults SetupColumn has just set on
                ' the fresh column.
                cols(idx).Width = Integer.Parse(xcol.Element("Width").Value)
                cols(idx).Visible = CommonHelper.StringToBool(xcol.Element("Visible").Value)
                sl.Add(Integer.Parse(xcol.Element("DisplayIndex").Value), idx)

                Dim grp As IOutlookGridGroup = Nothing
                ' A grouping object is built only when GroupingType has child elements; an empty
                ' element leaves the column without grouping, and grp stays Nothing.
                If Not xcol.Element("GroupingType").IsEmpty AndAlso xcol.Element("GroupingType").HasElements Then
                    Dim x As XElement = xcol.Element("GroupingType")
                    ' The stored type name passes through TypeConverter.ProcessType before
                    ' resolution; with throwOnError True, Type.GetType throws instead of returning
                    ' Nothing when the type is not found, and Activator.CreateInstance needs a
                    ' public parameterless constructor.
                    Dim iname As String = TypeConverter.ProcessType(x.Element("Name").Value)
                    grp = Activator.CreateInstance(Type.GetType(iname, True))
                    grp.OneItemText = x.Element("OneItemText").Value
                    grp.XXXItemsText = x.Element("XXXItemsText").Value
                    ' SortBySummaryCount is stored as text and converted with StringToBool like
                    ' the other flags.
                    grp.SortBySummaryCount = CommonHelper.StringToBool(x.Element("SortBySummaryCount").Value)
                    ' Only date-time groupings carry an interval, so the cast and the
                    ' GroupDateInterval read are guarded by a check on the raw, unprocessed type
                    ' name.
                    If x.Element("Name").Value.Contains("OutlookGridDateTimeGroup") Then
                        DirectCast(grp, OutlookGridDateTimeGroup).Interval = System.Enum.Parse(GetType(OutlookGridDateTimeGroup.DateInterval),
                                                                                                                     x.Element("GroupDateInterval").Value)
                    End If
                End If
                Dim com As IComparer = Nothing
                ' RowsComparer is optional: the null-conditional read gives Nothing when the
                ' element is absent and the column gets no row comparer. Older files gain the
                ' element only through the version 13 step.
                If Not String.IsNullOrEmpty(xcol.Element("RowsComparer")?.Value) Then
                    Dim iname As String = TypeConverter.ProcessType(xcol.Element("RowsComparer").Value)
                    com = Activator.CreateInstance(Type.GetType(iname, True))
                End If
                ' SortDirection must be a SortOrder member name, and GroupIndex and SortIndex must
                ' be integer text, since Integer.Parse throws on anything else, empty text
                ' included.
                lst.Add(New OutlookGridColumn(cols(idx), grp, System.Enum.Parse(GetType(SortOrder), xcol.Element("SortDirection").Value),
                                                  Integer.Parse(xcol.Element("GroupIndex").Value), Integer.Parse(xcol.Element("SortIndex").Value), com))
                idx += 1
            Next
            ' Columns enter the grid in file order before their grouping settings are registered,
            ' the same order of steps as the default layout.
            Grid.Columns.AddRange(cols.ToArray)
            Grid.AddRangeInternalColumns(lst)
            ' Needs a ConditionalFormatting element, since XPathSelectElement returns Nothing when
            ' it is absent; the version 12 step adds an empty one to files that lack it, and an
            ' empty element yields no formats.
            For Each xcond As XElement In doc.XPathSelectElement("OutlookGrid/ConditionalFormatting").Nodes
                ' The FormatType text must be an EnumConditionalFormatType member name; the
                ' parameters are then rebuilt to suit that type.
                Dim tp As EnumConditionalFormatType = System.Enum.Parse(GetType(EnumConditionalFormatType), xcond.Element("FormatType").Value)
                Dim x As XElement = xcond.Element("FormatParams")
                Dim param As IFormatParams
                Select Case tp
                    Case EnumConditionalFormatType.Bar
                        ' Colours are stored as ARGB integers and turned back into colours with
                        ' Color.FromArgb.
                        param = New BarParams(Color.FromArgb(Integer.Parse(x.Element("BarColor").Value)),
                                                CommonHelper.StringToBool(x.Element("GradientFill").Value))
                    Case EnumConditionalFormatType.ColorScaleThreeColors
                        param = New ThreeColorsParams(Color.FromArgb(Integer.Parse(x.Element("MinimumColor").Value)),
                                                              Color.FromArgb(Integer.Parse(x.Element("MediumColor").Value)),
                                                              Color.FromArgb(Integer.Parse(x.Element("MaximumColor").Value)))
                    Case EnumConditionalFormatType.ColorScaleTwoColors
                        param = New TwoColorsParams(Color.FromArgb(Integer.Parse(x.Element("MinimumColor").Value)),
                                                              Color.FromArgb(Integer.Parse(x.Element("MaximumColor").Value)))
                    ' An unrecognised format type still produces a formatting entry, with Nothing
                    ' as its parameters.
                    Case Else
                        param = Nothing
                End Select
                ' The ColumnName text is kept as written; it is expected to match a column Name,
                ' which SetupColumn sets to the identifier's text.
                Dim f As New ConditionalFormatting(xcond.Element("ColumnName").Value, tp, param)
                Grid.ConditionalFormatting.Add(f)
            Next

            'Adjust display orders
            For Each idx2 As KeyValuePair(Of Integer, Integer) In sl
                ' Display indexes are applied only once all columns are in the grid, in ascending
                ' order of target index as the SortedList yields them. Example: saved indexes 0,
                ' 2, 1 for cols 0, 1, 2 give col 0 → 0, col 2 → 1, col 1 → 2.
                cols(idx2.Value).DisplayIndex = idx2.Key
            Next

            If activeColumns IsNot Nothing Then
                ' The previous list is emptied before being replaced, so any other holder of that
                ' list object also sees it empty.
                activeColumns.Clear()
            End If
            ' indexes holds the identifiers in the order the columns were added to the grid, which
            ' is the order CreateRowCells needs.
            activeColumns = indexes

            ' The After pass starts again from the file's original version, because versionGrid is
            ' passed ByVal and the first pass's increments stayed local; the steps that act only
            ' in this state now append their columns to the rebuilt grid.
            CheckAndUpgradeConfigFile(versionGrid, doc, Grid, LoadState.After, colType)
        End If
    End Sub

    ''' <summary>
    ''' Edge case where there is a need to switch from old to new XML layout
    ''' </summary>
    Public Sub CheckAndUpgradeConfigFile(ByVal versionGrid As Integer, ByVal doc As XDocument, ByVal Grid As KryptonOutlookGrid, ByVal state As LoadState, ByVal colType As EnumCollectionType)
        ' Applies each step from the next version up to the latest, one at a time. Example:
        ' version 5 with a latest of 13 calls steps 6 to 13 in order; a version already at or
        ' above the latest does nothing. Because versionGrid is ByVal, the caller's value never
        ' changes, which lets LoadConfigFromFile run the same range twice with different states.
        While versionGrid < PublicFcts.GetGridConfigLatestVersion(colType)
            UpgradeGridConfigToVX(doc, versionGrid + 1, Grid, state, colType)
            versionGrid += 1
        End While
    End Sub
    ''' <summary>
    ''' One migration step per version, for game layouts only; book layouts and versions with no
    ''' case pass through untouched. Steps 2 to 7 act only in the After state and add columns to the
    ''' rebuilt grid, while steps 8 to 13 act only in the Before state and edit the XML so this load
    ''' reads the newer settings. Each step that acts ends by persisting the grid's configuration
    ''' with its own version number.
    ''' </summary>
    Private Sub UpgradeGridConfigToVX(ByVal doc As XDocument, ByVal version As Integer, ByVal Grid As KryptonOutlookGrid, ByVal state As LoadState, ByVal colType As EnumCollectionType)
        If colType = EnumCollectionType.Game Then
            Select Case version
                Case 2
                    ' This step adds columns, which has to wait until the saved columns are in the
                    ' grid, so it does nothing in the Before pass.
                    If state = LoadState.After Then
                        'Add here XML upgrades
                        doc.Element("OutlookGrid").Attribute("V").Value = version.ToString

                        'Add Genre
                        Dim col As DataGridViewColumn
                        ' New columns are appended after the saved ones, with default grouping and
                        ' no sort, and added to the end of activeColumns so cell order still
                        ' matches column order.
                        col = SetupColumn(GamesColumn.ColumnGenre)
                        Grid.Columns.Add(col)
                        Grid.AddInternalColumn(col, New OutlookGridDefaultGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                              .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
                        activeColumns.Add(GamesColumn.ColumnGenre)

                        'Add Tag
                        col = SetupColumn(GamesColumn.ColumnTag)
                        Grid.Columns.Add(col)
                        Grid.AddInternalColumn(col, New OutlookGridDefaultGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                              .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
                        activeColumns.Add(GamesColumn.ColumnTag)

                        ' Rewrites the config file from the grid with this step's version number;
                        ' only the path and version are passed, not doc.
                        Grid.PersistConfiguration(PublicFcts.GetGridConfigFile(colType), version.ToString)

                    Else
                        ' Exit Sub ends only this step; the caller's loop goes on to the next
                        ' version.
                        Exit Sub
                    End If
                Case 3
                    If state = LoadState.After Then
                        'Add here XML upgrades
                        doc.Element("OutlookGrid").Attribute("V").Value = version.ToString

                        'Add Status
                        Dim col As DataGridViewColumn
                        col = SetupColumn(GamesColumn.ColumnStatus)
                        Grid.Columns.Add(col)
                        Grid.AddInternalColumn(col, New OutlookGridDefaultGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                              .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
                        ' Appended last, so status follows the file's columns and any that step 2
                        ' just added.
                        activeColumns.Add(GamesColumn.ColumnStatus)

                        Grid.PersistConfiguration(PublicFcts.GetGridConfigFile(colType), version.ToString)
                    Else
                        Exit Sub
                    End If
                Case 4
                    If state = LoadState.After Then
                        'Add here XML upgrades
                        doc.Element("OutlookGrid").Attribute("V").Value = version.ToString

                        'Add Profitability & TimePlayed
                        Dim col As DataGridViewColumn
                        ' Profitability and time played are added here with the default grouping,
                        ' not the dedicated classes of the default layout; steps 9 and 10 rename
                        ' those grouping types once the file has been saved with these columns.
                        col = SetupColumn(GamesColumn.ColumnProfitability)
                        Grid.Columns.Add(col)
                        Grid.AddInternalColumn(col, New OutlookGridDefaultGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                              .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
                        activeColumns.Add(GamesColumn.ColumnProfitability)
                        col = SetupColumn(GamesColumn.ColumnTimePlayed)
                        Grid.Columns.Add(col)
                        Grid.AddInternalColumn(col, New OutlookGridDefaultGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                              .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
                        activeColumns.Add(GamesColumn.ColumnTimePlayed)

                        ' Steps in the After pass persist with their own numbers, so a file
                        ' upgraded from an early version through step 7 is last written as version
                        ' 7; on the next load the Before steps 8 to 13 run again and now find the
                        ' columns added here.
                        Grid.PersistConfiguration(PublicFcts.GetGridConfigFile(colType), version.ToString)
                    Else
                        Exit Sub
                    End If
                Case 5
                    If state = LoadState.After Then
                        'Add here XML upgrades
                        doc.Element("OutlookGrid").Attribute("V").Value = version.ToString

                        'Add PricePerHour & ESD
                        Dim col As DataGridViewColumn
                        ' Price per hour and ESD also start with the default grouping; step 8
                        ' later points the saved ESD column to its dedicated grouping class.
                        col = SetupColumn(GamesColumn.ColumnPricePerHour)
                        Grid.Columns.Add(col)
                        Grid.AddInternalColumn(col, New OutlookGridDefaultGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                              .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
                        activeColumns.Add(GamesColumn.ColumnPricePerHour)
                        col = SetupColumn(GamesColumn.ColumnESD)
                        Grid.Columns.Add(col)
                        Grid.AddInternalColumn(col, New OutlookGridDefaultGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                              .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
                        activeColumns.Add(GamesColumn.ColumnESD)

                        Grid.PersistConfiguration(PublicFcts.GetGridConfigFile(colType), version.ToString)
                    Else
                        Exit Sub
                    End If
                Case 6
                    If state = LoadState.After Then
                        'Add here XML upgrades
                        doc.Element("OutlookGrid").Attribute("V").Value = version.ToString

                        'Add Rating
                        Dim col As DataGridViewColumn
                        ' Rating is appended with the default grouping, the same grouping the
                        ' default layout gives it.
                        col = SetupColumn(GamesColumn.ColumnRating)
                        Grid.Columns.Add(col)
                        Grid.AddInternalColumn(col, New OutlookGridDefaultGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                              .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
                        activeColumns.Add(GamesColumn.ColumnRating)

                        Grid.PersistConfiguration(PublicFcts.GetGridConfigFile(colType), version.ToString)
                    Else
                        Exit Sub
                    End If
                Case 7
                    If state = LoadState.After Then
                        'Add here XML upgrades
                        doc.Element("OutlookGrid").Attribute("V").Value = version.ToString

                        'Add Format & FormatType
                        Dim col As DataGridViewColumn
                        ' Format and format type start with the default grouping; step 11 later
                        ' switches the saved format type column to its dedicated class.
                        col = SetupColumn(GamesColumn.ColumnFormat)
                        Grid.Columns.Add(col)
                        Grid.AddInternalColumn(col, New OutlookGridDefaultGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                              .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
                        activeColumns.Add(GamesColumn.ColumnFormat)
                        col = SetupColumn(GamesColumn.ColumnFormatType)
                        Grid.Columns.Add(col)
                        Grid.AddInternalColumn(col, New OutlookGridDefaultGroup(Nothing) With {.OneItemText = LangManager.Instance.GetString("OneItemGame"),
                                                                                              .XXXItemsText = LangManager.Instance.GetString("XXXItemsGame")}, SortOrder.None, -1, -1, Nothing)
                        activeColumns.Add(GamesColumn.ColumnFormatType)

                        Grid.PersistConfiguration(PublicFcts.GetGridConfigFile(colType), version.ToString)
                    Else
                        Exit Sub
                    End If
                Case 8
                    ' From here the steps act in the Before state: they rewrite the XML that
                    ' LoadConfigFromFile is about to read, so the change applies on this same
                    ' load.
                    If state = LoadState.Before Then
                        'Add here XML upgrades
                        doc.Element("OutlookGrid").Attribute("V").Value = version.ToString

                        'Change ESD grouping !
                        If doc.XPathSelectElement("OutlookGrid/Columns/Column[Name='ColumnESD']") IsNot Nothing Then
                            doc.XPathSelectElement($"OutlookGrid/Columns/Column[Name='ColumnESD']/GroupingType/Name").Value = "GameXT.OutlookGridESDGroup, GameXT, Version=0.9.6042.28135, Culture=neutral, PublicKeyToken=null"
                        End If

                        Grid.PersistConfiguration(PublicFcts.GetGridConfigFile(colType), version.ToString)
                    Else
                        Exit Sub
                    End If
                Case 9
                    If state = LoadState.Before Then
                        'Add here XML upgrades
                        doc.Element("OutlookGrid").Attribute("V").Value = version.ToString

                        'Change time played grouping
                        If doc.XPathSelectElement("OutlookGrid/Columns/Column[Name='ColumnTimePlayed']") IsNot Nothing Then
                            doc.XPathSelectElement($"OutlookGrid/Columns/Column[Name='ColumnTimePlayed']/GroupingType/Name").Value = "GameXT.OutlookGridTimePlayedGroup, GameXT, Version=0.9.6047.20780, Culture=neutral, PublicKeyToken=null"
                        End If

                        Grid.PersistConfiguration(PublicFcts.GetGridConfigFile(colType), version.ToString)
                    Else
                        Exit Sub
                    End If
                Case 10
                    If state = LoadState.Before Then
                        'Add here XML upgrades
                        doc.Element("OutlookGrid").Attribute("V").Value = version.ToString

                        'Change profitability grouping
                        If doc.XPathSelectElement("OutlookGrid/Columns/Column[Name='ColumnProfitability']") IsNot Nothing Then
                            doc.XPathSelectElement($"OutlookGrid/Columns/Column[Name='ColumnProfitability']/GroupingType/Name").Value = "GameXT.OutlookGridProfitabilityGroup, GameXT, Version=0.9.6047.20780, Culture=neutral, PublicKeyToken=null"
                        End If

                        Grid.PersistConfiguration(PublicFcts.GetGridConfigFile(colType), version.ToString)
                    Else
                        Exit Sub
                    End If
                Case 11
                    If state = LoadState.Before Then
                        'Add here XML upgrades
                        doc.Element("OutlookGrid").Attribute("V").Value = version.ToString

                        'Change Format type grouping
                        If doc.XPathSelectElement("OutlookGrid/Columns/Column[Name='ColumnFormatType']") IsNot Nothing Then
                            doc.XPathSelectElement($"OutlookGrid/Columns/Column[Name='ColumnFormatType']/GroupingType/Name").Value = "GameXT.OutlookGridTypeFormatGroup, GameXT, Version=0.9.6047.20780, Culture=neutral, PublicKeyToken=null"
                        End If

                        Grid.PersistConfiguration(PublicFcts.GetGridConfigFile(colType), version.ToString)
                    Else
                        Exit Sub
                    End If
                Case 12
                    If state = LoadState.Before Then
                        'Add here XML upgrades
                        doc.Element("OutlookGrid").Attribute("V").Value = version.ToString
                        ' Adds an empty ConditionalFormatting element when it is missing, so the
                        ' formatting loop in LoadConfigFromFile has an element to iterate.
                        If doc.XPathSelectElement("OutlookGrid/ConditionalFormatting") Is Nothing Then
                            doc.Element("OutlookGrid").Add(New XElement("ConditionalFormatting", ""))
                        End If
                        Grid.PersistConfiguration(PublicFcts.GetGridConfigFile(colType), version.ToString)
                    Else
                        Exit Sub
                    End If
                Case 13
                    If state = LoadState.Before Then
                        'Add here XML upgrades
                        doc.Element("OutlookGrid").Attribute("V").Value = version.ToString

                        'Rows Sorter
                        If doc.XPathSelectElement("OutlookGrid/Columns/Column[Name='ColumnESD']") IsNot Nothing Then
                            doc.XPathSelectElement($"OutlookGrid/Columns/Column[Name='ColumnESD']").Add(New XElement("RowsComparer", "GameXT.ESDNameComparer, GameXT, Version=0.9.7803.30723, Culture=neutral, PublicKeyToken=null"))
                        End If
                        If doc.XPathSelectElement("OutlookGrid/Columns/Column[Name='ColumnPriority']") IsNot Nothing Then
                            doc.XPathSelectElement($"OutlookGrid/Columns/Column[Name='ColumnPriority']").Add(New XElement("RowsComparer", "GameXT.PriorityComparer, GameXT, Version=0.9.7803.30723, Culture=neutral, PublicKeyToken=null"))
                        End If
                        If doc.XPathSelectElement("OutlookGrid/Columns/Column[Name='ColumnStatus']") IsNot Nothing Then
                            doc.XPathSelectElement($"OutlookGrid/Columns/Column[Name='ColumnStatus']").Add(New XElement("RowsComparer", "GameXT.StatusComparer, GameXT, Version=0.9.7803.30723, Culture=neutral, PublicKeyToken=null"))
                        End If

                        Grid.PersistConfiguration(PublicFcts.GetGridConfigFile(colType), version.ToString)
                    Else
                        Exit Sub
                    End If
            End Select
        End If
    End Sub


    ''' <summary>
    ''' Creates one column, not yet in any grid, for an identifier, with Name set to the
    ''' identifier's text so FindColumn, conditional formats and the saved XML can refer to it by
    ''' that name. Every column is read-only, and the cell type chosen here has to accept the value
    ''' CreateRowCells puts in that column. An identifier with no case throws.
    ''' </summary>
    Private Function SetupColumn(ByVal colType As GamesColumn) As DataGridViewColumn
        Dim column As DataGridViewColumn = Nothing
        Select Case colType
            Case GamesColumn.ColumnCollectionStatus
                ' Status icon column: fixed 25-pixel width that does not auto-size, no header text
                ' and no sorting.
                column = New DataGridViewImageColumn()
                column.Name = colType.ToString
                column.ReadOnly = True
                column.SortMode = DataGridViewColumnSortMode.NotSortable
                column.HeaderText = ""
                column.Width = 25
                column.MinimumWidth = 25
                column.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                column.Resizable = DataGridViewTriState.NotSet
                Return column
            Case GamesColumn.ColumnName
                ' The name column uses a tree text cell type and sorts programmatically, like most
                ' columns here.
                column = New KryptonDataGridViewTreeTextColumn()
                column.Name = colType.ToString
                column.ReadOnly = True
                column.SortMode = DataGridViewColumnSortMode.Programmatic
                column.HeaderText = LangManager.Instance.GetString("UCGridColTitle")
                Return column
            Case GamesColumn.ColumnPlatform
                ' Platform cells take a text-and-image value, the shape GetPlatformTextAndImage
                ' returns.
                column = New KryptonDataGridViewTextAndImageColumn()
                column.Name = colType.ToString
                column.ReadOnly = True
                column.SortMode = DataGridViewColumnSortMode.Programmatic
                column.HeaderText = LangManager.Instance.GetString("UCGridColPlatform")
                Return column
            Case GamesColumn.ColumnPriority
                ' Priority cells take a text-and-image value, as GetPriorityImg returns.
                column = New KryptonDataGridViewTextAndImageColumn()
                column.Name = colType.ToString
                column.ReadOnly = True
                column.SortMode = DataGridViewColumnSortMode.Programmatic
                column.HeaderText = LangManager.Instance.GetString("UCGridColPriority")
                Return column
            Case GamesColumn.ColumnPurchaseDate
                column = New KryptonDataGridViewDateTimePickerColumn()
                column.Name = colType.ToString
                column.ReadOnly = True
                column.SortMode = DataGridViewColumnSortMode.Programmatic
                column.HeaderText = LangManager.Instance.GetString("UCGridColPurchaseDate")
                ' Short date format; a cell holding DBNull shows the localized custom null text
                ' instead of a date, and CreateRowCells sends DBNull for unset dates.
                CType(column, KryptonDataGridViewDateTimePickerColumn).Format = DateTimePickerFormat.Short
                CType(column, KryptonDataGridViewDateTimePickerColumn).CustomNullText = LangManager.Instance.GetString("UCGridColNotPurchased")
                Return column
            Case GamesColumn.ColumnPurchasePrice
                column = New KryptonDataGridViewTextBoxColumn()
                column.Name = colType.ToString
                column.ReadOnly = True
                Dim cellStyle As New DataGridViewCellStyle
                ' C2 is the current culture's currency format with two decimals, e.g. 12.5 shows
                ' as $12.50 under en-US; NullValue "" leaves empty cells blank.
                cellStyle.Format = "C2"
                cellStyle.NullValue = ""
                column.DefaultCellStyle = cellStyle
                column.SortMode = DataGridViewColumnSortMode.Programmatic
                column.HeaderText = LangManager.Instance.GetString("UCGridColPurchasePrice")
                Return column
            Case GamesColumn.ColumnReleaseDate
                column = New KryptonDataGridViewDateTimePickerColumn()
                column.Name = colType.ToString
                column.ReadOnly = True
                column.SortMode = DataGridViewColumnSortMode.Programmatic
                column.HeaderText = LangManager.Instance.GetString("UCGridColReleaseDate")
                CType(column, KryptonDataGridViewDateTimePickerColumn).Format = DateTimePickerFormat.Short
                ' Release date works like purchase date, with its own localized null text.
                CType(column, KryptonDataGridViewDateTimePickerColumn).CustomNullText = LangManager.Instance.GetString("UCGridColNotAnnounced")
                Return column
            Case GamesColumn.ColumnStore
                ' The cell type follows the EnableStoreIcons option, which CreateRowCells reads
                ' again per row; the option needs the same value at both times so text-and-image
                ' values go to the text-and-image column and plain names to the text column.
                If Options.Instance.EnableStoreIcons Then
                    column = New KryptonDataGridViewTextAndImageColumn()
                Else
                    column = New KryptonDataGridViewTextBoxColumn()
                End If
                column.Name = colType.ToString
                column.ReadOnly = True
                column.SortMode = DataGridViewColumnSortMode.Programmatic
                column.HeaderText = LangManager.Instance.GetString("UCGridColStore")
                Return column
            Case GamesColumn.ColumnPublisher
                column = New KryptonDataGridViewTextBoxColumn()
                column.Name = colType.ToString
                column.ReadOnly = True
                column.SortMode = DataGridViewColumnSortMode.Programmatic
                column.HeaderText = LangManager.Instance.GetString("UCGridColPublisher")
                Return column
            Case GamesColumn.ColumnDeveloper
                column = New KryptonDataGridViewTextBoxColumn()
                column.Name = colType.ToString
                column.ReadOnly = True
                column.SortMode = DataGridViewColumnSortMode.Programmatic
                column.HeaderText = LangManager.Instance.GetString("UCGridColDeveloper")
                Return column
            Case GamesColumn.ColumnGenre
                column = New KryptonDataGridViewTextBoxColumn()
                column.Name = colType.ToString
                column.ReadOnly = True
                column.SortMode = DataGridViewColumnSortMode.Programmatic
                column.HeaderText = LangManager.Instance.GetString("UCGridColGenre")
                Return column
            Case GamesColumn.ColumnTag
                ' Tags take a list of tokens and cannot be sorted; status below takes a single
                ' token and sorts programmatically.
                column = New KryptonDataGridViewTokenListColumn()
                column.Name = colType.ToString
                column.ReadOnly = True
                column.SortMode = DataGridViewColumnSortMode.NotSortable
                column.HeaderText = LangManager.Instance.GetString("UCGridColTags")
                Return column
            Case GamesColumn.ColumnStatus
                column = New KryptonDataGridViewTokenColumn()
                column.Name = colType.ToString
                column.ReadOnly = True
                column.SortMode = DataGridViewColumnSortMode.Programmatic
                column.HeaderText = LangManager.Instance.GetString("UCGridColStatus")
                Return column
            Case GamesColumn.ColumnProfitability
                column = New KryptonDataGridViewFormattingColumn()
                column.Name = colType.ToString
                column.ReadOnly = True
                ' P shows the value as a percentage, e.g. 0.25 shows as 25.00% under en-US;
                ' NullValue "" leaves empty cells blank.
                column.DefaultCellStyle.Format = "P"
                column.DefaultCellStyle.NullValue = ""
                column.SortMode = DataGridViewColumnSortMode.Programmatic
                column.HeaderText = LangManager.Instance.GetString("UCGridColProfitability")
                Return column
            Case GamesColumn.ColumnTimePlayed
                column = New KryptonDataGridViewFormattingColumn()
                column.Name = colType.ToString
                column.ReadOnly = True
                ' Declared as TimeSpan so the localized format string is applied as a TimeSpan
                ' format.
                column.ValueType = GetType(TimeSpan)
                column.DefaultCellStyle.Format = LangManager.Instance.GetString("GridFormatTimeSpan")
                column.SortMode = DataGridViewColumnSortMode.Programmatic
                column.HeaderText = LangManager.Instance.GetString("UCGridColTimePlayed")
                Return column
            Case GamesColumn.ColumnESD
                ' ESD icon column, fixed at 29 pixels and not auto-sizing, but unlike the status
                ' column it is sortable.
                column = New DataGridViewImageColumn()
                column.Name = colType.ToString
                column.ReadOnly = True
                column.SortMode = DataGridViewColumnSortMode.Programmatic
                column.HeaderText = LangManager.Instance.GetString("UCGridColESD")
                column.Width = 29
                column.MinimumWidth = 29
                column.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                column.Resizable = DataGridViewTriState.NotSet
                Return column
            Case GamesColumn.ColumnPricePerHour
                column = New KryptonDataGridViewFormattingColumn()
                column.Name = colType.ToString
                ' Declared as Decimal and shown with the same currency format and blank null value
                ' as purchase price.
                column.ValueType = GetType(Decimal)
                column.ReadOnly = True
                Dim cellStyle As New DataGridViewCellStyle
                cellStyle.Format = "C2"
                cellStyle.NullValue = ""
                column.DefaultCellStyle = cellStyle
                column.SortMode = DataGridViewColumnSortMode.Programmatic
                column.HeaderText = LangManager.Instance.GetString("UCGridColPricePerHour")
                Return column
            Case GamesColumn.ColumnRating
                column = New KryptonDataGridViewRatingColumn()
                column.Name = colType.ToString
                column.ReadOnly = True
                column.SortMode = DataGridViewColumnSortMode.Programmatic
                column.HeaderText = LangManager.Instance.GetString("UCGridColRating")
                Return column
            Case GamesColumn.ColumnFormatType
                ' Format type image column: 29 pixels wide and minimum, sortable programmatically.
                column = New DataGridViewImageColumn()
                column.Name = colType.ToString
                column.ReadOnly = True
                column.SortMode = DataGridViewColumnSortMode.Programmatic
                column.HeaderText = LangManager.Instance.GetString("UCGridColFormatType")
                column.Width = 29
                column.MinimumWidth = 29
                Return column
            Case GamesColumn.ColumnFormat
                ' Format is plain text, filled with the format name looked up by id.
                column = New KryptonDataGridViewTextBoxColumn()
                column.Name = colType.ToString
                column.ReadOnly = True
                column.SortMode = DataGridViewColumnSortMode.Programmatic
                column.HeaderText = LangManager.Instance.GetString("UCGridColFormat")
                Return column
            Case Else
                ' Reached for any identifier without a case above, which includes any GamesColumn
                ' member added later.
                Throw New Exception("Unknown Column Type !! Improve this error you must !")

        End Select

    End Function

    ''' <summary>
    ''' Format each cell data
    ''' </summary>
    ''' <param name="g"></param>
    ''' <returns></returns>
    Public Function CreateRowCells(ByVal g As Game) As Object()
        ' Builds one value per entry of activeColumns, in that order, so the array lines up with
        ' Grid.Columns; activeColumns must already be set by a setup call, or the loop fails on
        ' Nothing.
        Dim arrayList As New List(Of Object)

        For i As Integer = 0 To activeColumns.Count - 1
            Select Case activeColumns(i)
                Case GamesColumn.ColumnCollectionStatus
                    ' Wish-list games get the unchecked box, owned games the checked one.
                    arrayList.Add(If(CType(g, Game).IsWishList, imgWishList, imgCollection))
                Case GamesColumn.ColumnName
                    arrayList.Add(g.Name)
                Case GamesColumn.ColumnReleaseDate
                    ' DateTime.MinValue stands for no date; DBNull lets the date column show its
                    ' null text.
                    arrayList.Add(If(CType(g, Game).ReleaseDate.CompareTo(DateTime.MinValue) = 0, DBNull.Value, CObj(g.ReleaseDate)))
                Case GamesColumn.ColumnPurchaseDate
                    arrayList.Add(If(CType(g, Game).PurchaseDate.CompareTo(DateTime.MinValue) = 0, DBNull.Value, CObj(g.PurchaseDate)))
                Case GamesColumn.ColumnPurchasePrice
                    ' With DLC aggregation on, a DLC row gets Nothing, a blank cell, and its base
                    ' game row shows PurchasePriceParent; with aggregation off every row shows its
                    ' own PurchasePrice.
                    If CType(g, Game).IsDlc AndAlso Options.Instance.DLCAggregateData Then
                        arrayList.Add(Nothing)
                    Else
                        ' A game with no purchase date gets DBNull even if it has a price.
                        ' Example: aggregation off, purchased, price 20 gives 20, shown as $20.00
                        ' under en-US.
                        arrayList.Add(If(CType(g, Game).PurchaseDate.CompareTo(DateTime.MinValue) = 0, DBNull.Value, CObj(If(Options.Instance.DLCAggregateData, g.PurchasePriceParent, g.PurchasePrice))))
                    End If
                Case GamesColumn.ColumnPlatform
                    arrayList.Add(GetPlatformTextAndImage(CType(g, Game).IdPlatform))
                Case GamesColumn.ColumnPriority
                    ' The priority cell depends on both the priority and the wish-list flag; see
                    ' GetPriorityImg.
                    arrayList.Add(GetPriorityImg(CType(g, Game).WishlistPriority, CType(g, Game).IsWishList))
                Case GamesColumn.ColumnStore
                    If Options.Instance.EnableStoreIcons Then
                        ' Mirrors the column type chosen in SetupColumn: a text-and-image value
                        ' with icons on, a plain store name otherwise.
                        arrayList.Add(GetStoreTextAndImage(CType(g, Game).IdStore))
                    Else
                        arrayList.Add(DataManager.Instance.GetStoreName(CType(g, Game).IdStore))
                    End If
                Case GamesColumn.ColumnPublisher
                    arrayList.Add(DataManager.Instance.GetPublisherName(CType(g, Game).IdPublisher))
                Case GamesColumn.ColumnDeveloper
                    arrayList.Add(DataManager.Instance.GetDeveloperName(CType(g, Game).IdDeveloper))
                Case GamesColumn.ColumnGenre
                    ' The genre list is joined into one string by ConvertListToString.
                    arrayList.Add(PublicFcts.ConvertListToString(Of Genre)(CType(g, Game).Genres))
                Case GamesColumn.ColumnTag
                    ' Each Tag is returned as a Token, giving the token-list column a List(Of
                    ' Token).
                    arrayList.Add(CType(g, Game).Tags.ConvertAll(Function(t As Tag) As Token
                                                                     Return t
                                                                 End Function))
                Case GamesColumn.ColumnStatus
                    ' The status number becomes a coloured token; see ConvertStatusToToken.
                    arrayList.Add(ConvertStatusToToken(CType(g, Game).Status))
                Case GamesColumn.ColumnProfitability
                    If CType(g, Game).IsDlc AndAlso Options.Instance.DLCAggregateData Then
                        arrayList.Add(Nothing)
                    Else
                        ' Profitability has no aggregated variant: every row that is not a DLC
                        ' under aggregation shows the game's own value.
                        arrayList.Add(g.Profitability)
                    End If
                Case GamesColumn.ColumnTimePlayed
                    If CType(g, Game).IsDlc AndAlso Options.Instance.DLCAggregateData Then
                        arrayList.Add(Nothing)
                    Else
                        ' With aggregation on, a non-DLC row shows TimePlayedParent; with it off,
                        ' each row shows its own TimePlayed.
                        arrayList.Add(If(Options.Instance.DLCAggregateData, g.TimePlayedParent, g.TimePlayed))
                    End If
                Case GamesColumn.ColumnESD
                    ' The image's Tag is set to the game's ESD value, so code reading the cell can
                    ' reach the value behind the picture.
                    Dim img As Image = DataManager.Instance.GetESDImage(CType(g, Game).ESD)
                    img.Tag = CType(g, Game).ESD
                    arrayList.Add(img)
                Case GamesColumn.ColumnPricePerHour
                    If CType(g, Game).IsDlc AndAlso Options.Instance.DLCAggregateData Then
                        arrayList.Add(Nothing)
                    Else
                        arrayList.Add(CType(g, Game).PricePerHour)
                    End If
                Case GamesColumn.ColumnRating
                    arrayList.Add(CType(g, Game).Rating)
                Case GamesColumn.ColumnFormat
                    arrayList.Add(DataManager.Instance.GetFormatName(CType(g, Game).IdFormat))
                Case GamesColumn.ColumnFormatType
                    ' The format type image carries the format type itself in its Tag, both looked
                    ' up from the same format id.
                    Dim img As Image = DataManager.Instance.GetFormatTypeImg(CType(g, Game).IdFormat)
                    img.Tag = DataManager.Instance.GetFormatType(CType(g, Game).IdFormat)
                    arrayList.Add(img)
            End Select
        Next
        Return arrayList.ToArray
    End Function
    ''' <summary>
    ''' Format each cell data
    ''' </summary>
    ''' <param name="b"></param>
    ''' <returns></returns>
    Public Function CreateRowCells(ByVal b As Data.Book) As Object()
        ' Book rows fill only the status and name cells; any other identifier in activeColumns
        ' adds no cell.
        Dim arrayList As New List(Of Object)

        For i As Integer = 0 To activeColumns.Count - 1
            Select Case activeColumns(i)
                Case GamesColumn.ColumnCollectionStatus
                    ' Books have no wish-list state here and always show the checked box.
                    arrayList.Add(imgCollection)
                Case GamesColumn.ColumnName
                    arrayList.Add(CType(b, Data.Book).Name)
            End Select
        Next
        Return arrayList.ToArray
    End Function

    ''' <summary>
    ''' Returns eight characters, each picked by random.Next(0, 36), which yields an index from 0 to
    ''' 35 into the 26 upper-case letters and 10 digits, so there are 36^8 = 2,821,109,907,456
    ''' possible strings.
    ''' </summary>
    Public Function rtext() As String
        Dim chars As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
        Dim stringChars As StringBuilder = New StringBuilder()
        Dim index As Integer

        For i As Integer = 1 To 8
            index = random.Next(0, chars.Length)
            stringChars.Append(chars.Substring(index, 1))
        Next

        Return stringChars.ToString()
    End Function

    ''' <summary>
    ''' Status 0 gives an empty token with no colours; any other value is localized from its
    ''' EnumGameStatus member name and coloured with the status colour plus a contrasting colour
    ''' computed from it, so the text stays readable on its background.
    ''' </summary>
    Private Function ConvertStatusToToken(ByVal status As Integer) As Token
        Select Case status
            Case 0 'No status
                Return New Token("", Nothing, Nothing)
            Case Else
                Return New Token(LangManager.Instance.GetString(System.Enum.GetName(GetType(EnumGameStatus), status)), DataManager.Instance.GetStatusColor(status),
                             PublicFcts.ContrastColor(DataManager.Instance.GetStatusColor(status)))
        End Select
    End Function

    ''' <summary>
    ''' An unknown platform id gives empty text and no image instead of throwing.
    ''' </summary>
    Private Function GetPlatformTextAndImage(ByVal IdPlatform As Integer) As TextAndImage
        Dim x As Platform = DataManager.Instance.GetPlatform(IdPlatform)
        If x Is Nothing Then
            Return New TextAndImage("", Nothing)
        Else
            Return New TextAndImage(x.Name, x.Image)
        End If
    End Function
    ''' <summary>
    ''' An unknown store id gives empty text and no image, the same as for platforms.
    ''' </summary>
    Private Function GetStoreTextAndImage(ByVal IdStore As Integer) As TextAndImage
        Dim x As Store = DataManager.Instance.GetStore(IdStore)
        If x Is Nothing Then
            Return New TextAndImage("", Nothing)
        Else
            Return New TextAndImage(x.Name, x.Image)
        End If
    End Function

    ''' <summary>
    ''' The condition comes down to: show the flag when the hide option is off or the game is still
    ''' on the wish list. Example: option on and the game purchased (IsWishlist False) gives the
    ''' localized AlreadyPurchased text with no image. Any priority outside the six handled values
    ''' throws.
    ''' </summary>
    Private Function GetPriorityImg(ByVal i As WishListPriority, ByVal IsWishlist As Boolean) As TextAndImage
        If Not Options.Instance.HideWishListOncePurchased OrElse (Options.Instance.HideWishListOncePurchased AndAlso IsWishlist = True) Then
            Select Case i
                Case WishListPriority.High
                    Return New TextAndImage(LangManager.Instance.GetString(WishListPriority.High.ToString), My.Resources.signal_flag_orange_16)
                Case WishListPriority.Highest
                    Return New TextAndImage(LangManager.Instance.GetString(WishListPriority.Highest.ToString), My.Resources.signal_flag_red)
                Case WishListPriority.Low
                    Return New TextAndImage(LangManager.Instance.GetString(WishListPriority.Low.ToString), My.Resources.signal_flag_green)
                Case WishListPriority.Lowest
                    Return New TextAndImage(LangManager.Instance.GetString(WishListPriority.Lowest.ToString), My.Resources.signal_flag_blue)
                Case WishListPriority.Normal
                    Return New TextAndImage(LangManager.Instance.GetString(WishListPriority.Normal.ToString), My.Resources.signal_flag_white)
                Case WishListPriority.Unknown
                    Return New TextAndImage(LangManager.Instance.GetString(WishListPriority.Unknown.ToString), My.Resources.signal_flag_white_unknown_16)
                Case Else
                    Throw New Exception("Create Cell Error : Unable to determine the priority")
            End Select
        Else
            Return New TextAndImage(LangManager.Instance.GetString("AlreadyPurchased"), Nothing)
        End If
    End Function

    ''' <summary>
    ''' Looks a column up by the identifier's text, which works because SetupColumn names every
    ''' column that way.
    ''' </summary>
    Public Function FindColumn(ByVal column As GamesColumn, ByVal Grid As KryptonOutlookGrid) As OutlookGridColumn
        Return Grid.FindFromColumnName(column.ToString)

    End Function
End Class
