' Builds the columns, sub-items and thumbnail items of an ImageListView for a game or book
' collection, and supplies comparers that sort items by sub-item text. A shared instance records
' the ordered list of active column identifiers when LoadDefaultConfiguration runs. CreateSubItems
' then walks that same list by position, so it has to run after the columns are loaded, and the
' control's columns must follow that order. CreateItem makes thumbnail items from the covers
' folder and adds price, played time, wishlist priority and a status token for games. The
' comparers find sub-items by the Key that SetupColumn gives each header (the GamesColumn name),
' so sorting depends on those keys staying in step.
Imports Manina.Windows.Forms
Imports Manina.Windows.Forms.ImageListView
Imports JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid.CustomColumns
Imports CollectionXT.Data
Imports ImageListView.CustomRenderers
Imports CollectionXT.Parsers

Public Class GameImageListViewSetup

    ''' <summary>
    ''' Backing field for Instance; it stays Nothing until the property is first read.
    ''' </summary>
    Private Shared _instance As GameImageListViewSetup = Nothing
    'Lock used in Singleton construction (thread safe)
    Private Shared ReadOnly mylock As New Object
    ''' <summary>
    ''' Ordered GamesColumn values stored as integers. LoadDefaultConfiguration sets it and
    ''' CreateSubItems reads it. It is Nothing until a configuration is loaded, and every caller
    ''' that goes through Instance shares the last one loaded.
    ''' </summary>
    Private activeColumns As List(Of Integer)


    ''' <summary>
    ''' The constructor is Public, so New makes separate objects whose activeColumns are not shared
    ''' with the object returned by Instance.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Returns the single shared object and creates it on first access. The lock is taken on every
    ''' read, so two threads cannot both see Nothing and each build an instance.
    ''' </summary>
    Public Shared ReadOnly Property Instance() As GameImageListViewSetup
        Get
            SyncLock mylock 'Blocks a thread until the requesting thread has initialized the singleton
                If _instance Is Nothing Then
                    _instance = New GameImageListViewSetup
                End If
            End SyncLock
            Return _instance
        End Get
    End Property


    ''' <summary>
    ''' Picks the column list for the collection type, builds one header per entry and appends them
    ''' all to imgList.Columns. Columns already on the control are not removed. For a type other
    ''' than Game or Book, activeColumns keeps its earlier value, and if that is still Nothing the
    ''' Count read below throws.
    ''' </summary>
    Public Sub LoadDefaultConfiguration(ByVal imgList As Manina.Windows.Forms.ImageListView, ByVal colType As EnumCollectionType)

        If colType = EnumCollectionType.Game Then
            ' Nineteen columns. This order is both the display order and the positional order that
            ' CreateSubItems uses to match sub-items to columns.
            activeColumns = New List(Of Integer)(New Integer() {GamesColumn.ColumnName,
                                                                   GamesColumn.ColumnPlatform,
                                                                   GamesColumn.ColumnReleaseDate,
                                                                   GamesColumn.ColumnESD,
                                                                   GamesColumn.ColumnFormatType,
                                                                   GamesColumn.ColumnStatus,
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
                                                                   GamesColumn.ColumnPublisher})
        ElseIf colType = EnumCollectionType.Book Then
            ' Books get only the title column, which reuses the GamesColumn.ColumnName identifier.
            activeColumns = New List(Of Integer)(New Integer() {GamesColumn.ColumnName})
        End If


        ' Need to boost the performance of populating the grid using AddRange
        Dim collections(activeColumns.Count - 1) As ImageListViewColumnHeader
        'Add columns
        For zz As Integer = 0 To activeColumns.Count - 1
            ' The array's upper bound is Count - 1, so 19 columns fill indices 0 to 18. Each
            ' stored Integer is converted back to GamesColumn when SetupColumn is called.
            collections(zz) = SetupColumn(activeColumns.Item(zz))
        Next

        ' A single AddRange call adds the whole set rather than adding the headers one at a time.
        imgList.Columns.AddRange(collections)

    End Sub


    ''' <summary>
    ''' Every header gets its enum name as Key, for example "ColumnFormatType", and its caption from
    ''' a language resource key. Every column uses ColumnType.Name. Some columns also get a custom
    ''' comparer and grouper, time played gets a comparer only, and name, price, store, tags,
    ''' profitability, price per hour and rating get neither.
    ''' </summary>
    Private Function SetupColumn(ByVal colType As GamesColumn) As ImageListViewColumnHeader

        Dim header As ImageListViewColumnHeader

        Select Case colType
            Case GamesColumn.ColumnName
                header = New ImageListViewColumnHeader With {.Key = colType.ToString, .Text = LangManager.Instance.GetString("UCGridColTitle"), .Type = ColumnType.Name}
            Case GamesColumn.ColumnPlatform
                header = New ImageListViewColumnHeader With {.Key = colType.ToString, .Text = LangManager.Instance.GetString("UCGridColPlatform"), .Type = ColumnType.Name, .Comparer = New ImageListViewPlatformComparer, .Grouper = New ImageListViewPlatformGrouper}
            Case GamesColumn.ColumnPriority
                header = New ImageListViewColumnHeader With {.Key = colType.ToString, .Text = LangManager.Instance.GetString("UCGridColPriority"), .Type = ColumnType.Name, .Comparer = New ImageListViewPriorityComparer, .Grouper = New ImageListViewPriorityGrouper}
            Case GamesColumn.ColumnPurchaseDate
                header = New ImageListViewColumnHeader With {.Key = colType.ToString, .Text = LangManager.Instance.GetString("UCGridColPurchaseDate"), .Type = ColumnType.Name, .Comparer = New ImageListViewPurchaseDateComparer, .Grouper = New ImageListViewPurchaseDateGrouper}
            Case GamesColumn.ColumnPurchasePrice
                header = New ImageListViewColumnHeader With {.Key = colType.ToString, .Text = LangManager.Instance.GetString("UCGridColPurchasePrice"), .Type = ColumnType.Name}
            Case GamesColumn.ColumnReleaseDate
                header = New ImageListViewColumnHeader With {.Key = colType.ToString, .Text = LangManager.Instance.GetString("UCGridColReleaseDate"), .Type = ColumnType.Name, .Comparer = New ImageListViewReleaseDateComparer, .Grouper = New ImageListViewReleaseDateGrouper}
            Case GamesColumn.ColumnStore
                header = New ImageListViewColumnHeader With {.Key = colType.ToString, .Text = LangManager.Instance.GetString("UCGridColStore"), .Type = ColumnType.Name}
            Case GamesColumn.ColumnPublisher
                header = New ImageListViewColumnHeader With {.Key = colType.ToString, .Text = LangManager.Instance.GetString("UCGridColPublisher"), .Type = ColumnType.Name, .Comparer = New ImageListViewPublisherComparer, .Grouper = New ImageListViewPublisherGrouper}
            Case GamesColumn.ColumnDeveloper
                header = New ImageListViewColumnHeader With {.Key = colType.ToString, .Text = LangManager.Instance.GetString("UCGridColDeveloper"), .Type = ColumnType.Name, .Comparer = New ImageListViewDeveloperComparer, .Grouper = New ImageListViewDeveloperGrouper}
            Case GamesColumn.ColumnGenre
                header = New ImageListViewColumnHeader With {.Key = colType.ToString, .Text = LangManager.Instance.GetString("UCGridColGenre"), .Type = ColumnType.Name, .Comparer = New ImageListViewGenreComparer, .Grouper = New ImageListViewGenreGrouper}
            Case GamesColumn.ColumnTag
                header = New ImageListViewColumnHeader With {.Key = colType.ToString, .Text = LangManager.Instance.GetString("UCGridColTags"), .Type = ColumnType.Name}
            Case GamesColumn.ColumnStatus
                header = New ImageListViewColumnHeader With {.Key = colType.ToString, .Text = LangManager.Instance.GetString("UCGridColStatus"), .Type = ColumnType.Name, .Comparer = New ImageListViewStatusComparer, .Grouper = New ImageListViewStatusGrouper}
            Case GamesColumn.ColumnProfitability
                header = New ImageListViewColumnHeader With {.Key = colType.ToString, .Text = LangManager.Instance.GetString("UCGridColProfitability"), .Type = ColumnType.Name}
            Case GamesColumn.ColumnTimePlayed
                header = New ImageListViewColumnHeader With {.Key = colType.ToString, .Text = LangManager.Instance.GetString("UCGridColTimePlayed"), .Type = ColumnType.Name, .Comparer = New ImageListViewTimePlayedComparer}
            Case GamesColumn.ColumnESD
                header = New ImageListViewColumnHeader With {.Key = colType.ToString, .Text = LangManager.Instance.GetString("UCGridColESD"), .Type = ColumnType.Name, .Comparer = New ImageListViewESDComparer, .Grouper = New ImageListViewESDGrouper}
            Case GamesColumn.ColumnPricePerHour
                header = New ImageListViewColumnHeader With {.Key = colType.ToString, .Text = LangManager.Instance.GetString("UCGridColPricePerHour"), .Type = ColumnType.Name}
            Case GamesColumn.ColumnRating
                header = New ImageListViewColumnHeader With {.Key = colType.ToString, .Text = LangManager.Instance.GetString("UCGridColRating"), .Type = ColumnType.Name}
            Case GamesColumn.ColumnFormatType
                header = New ImageListViewColumnHeader With {.Key = colType.ToString, .Text = LangManager.Instance.GetString("UCGridColFormatType"), .Type = ColumnType.Name, .Comparer = New ImageListViewFormatTypeComparer, .Grouper = New ImageListViewFormatTypeGrouper}
            Case GamesColumn.ColumnFormat
                header = New ImageListViewColumnHeader With {.Key = colType.ToString, .Text = LangManager.Instance.GetString("UCGridColFormat"), .Type = ColumnType.Name, .Comparer = New ImageListViewFormatComparer, .Grouper = New ImageListViewFormatGrouper}
            Case Else
                ' Any GamesColumn without a case here, such as ColumnCollectionStatus, throws. A
                ' value added to the lists in LoadDefaultConfiguration therefore needs a matching
                ' case.
                Throw New Exception("Unknown Column Type !! " & colType.ToString & " Improve this error you must !")
        End Select

        Return header

    End Function


    ''' <summary>
    ''' Fills one item's sub-items from o, which is late-bound, so members such as Name or IsDlc are
    ''' looked up at run time and fail only then. cols(iloop1) is read by position, which assumes
    ''' the control's column at each index is the one built for the same index of activeColumns.
    ''' </summary>
    Public Sub CreateSubItems(ByVal o As Object, ByVal col As ImageListViewSubItemCollection, ByVal cols As ImageListViewColumnHeaderCollection, ByVal colType As EnumCollectionType)

        ' With no configuration loaded, the item gets no sub-items at all.
        If Not activeColumns Is Nothing Then
            'Add Sub Items
            For iloop1 As Integer = 0 To activeColumns.Count - 1

                If colType = EnumCollectionType.Game Then
                    Select Case activeColumns.Item(iloop1)
                        ' Adds a keyed sub-item with no text.
                        Case GamesColumn.ColumnCollectionStatus : col.Add(cols(iloop1).Key)
                        Case GamesColumn.ColumnName : col.Add(cols(iloop1).Key, o.Name)
                        ' Date.MinValue means no date was set and produces an empty cell. Any
                        ' other value is passed as the date itself.
                        Case GamesColumn.ColumnReleaseDate : col.Add(cols(iloop1).Key, If(o.ReleaseDate.CompareTo(Date.MinValue) = 0, "", o.ReleaseDate))
                        Case GamesColumn.ColumnPurchaseDate : col.Add(cols(iloop1).Key, If(o.PurchaseDate.CompareTo(Date.MinValue) = 0, "", o.PurchaseDate))
                        ' A DLC row gets an empty cell when aggregation is on. Otherwise, no
                        ' purchase date gives an empty cell, and a purchased item shows the parent
                        ' price when aggregating or its own price when not. For example, a
                        ' purchased non-DLC game with aggregation on shows PurchasePriceParent.
                        Case GamesColumn.ColumnPurchasePrice : If o.IsDlc AndAlso Options.Instance.DLCAggregateData Then col.Add(cols(iloop1).Key) Else col.Add(cols(iloop1).Key, If(o.PurchaseDate.CompareTo(Date.MinValue) = 0, "", If(Options.Instance.DLCAggregateData, o.PurchasePriceParent, o.PurchasePrice)))
                        ' Platform, store, publisher, developer and format cells show names that
                        ' DataManager resolves from the stored ids.
                        Case GamesColumn.ColumnPlatform : col.Add(cols(iloop1).Key, DataManager.Instance.GetPlatformName(o.IdPlatform))
                        Case GamesColumn.ColumnPriority : col.Add(cols(iloop1).Key, PriorityTranslation.GetPriorityText(o.WishlistPriority, o.IsWishList))
                        Case GamesColumn.ColumnStore : col.Add(cols(iloop1).Key, DataManager.Instance.GetStoreName(o.IdStore))
                        Case GamesColumn.ColumnPublisher : col.Add(cols(iloop1).Key, DataManager.Instance.GetPublisherName(o.IdPublisher))
                        Case GamesColumn.ColumnDeveloper : col.Add(cols(iloop1).Key, DataManager.Instance.GetDeveloperName(o.IdDeveloper))
                        Case GamesColumn.ColumnGenre : col.Add(cols(iloop1).Key, PublicFcts.ConvertListToString(o.Genres))
                        Case GamesColumn.ColumnTag : col.Add(cols(iloop1).Key, PublicFcts.ConcatList(o.Tags, ","))
                        ' The numeric status is turned into its EnumGameStatus name, and that name
                        ' is then used as a language resource key.
                        Case GamesColumn.ColumnStatus : col.Add(cols(iloop1).Key, LangManager.Instance.GetString([Enum].GetName(GetType(EnumGameStatus), o.Status)))
                        Case GamesColumn.ColumnProfitability : If o.IsDlc AndAlso Options.Instance.DLCAggregateData Then col.Add(cols(iloop1).Key) Else col.Add(cols(iloop1).Key, o.Profitability)
                        ' Played time is stored as total minutes, so 1 hour 30 minutes becomes 90.
                        ' With aggregation on, the parent's total is used instead.
                        Case GamesColumn.ColumnTimePlayed : If o.IsDlc AndAlso Options.Instance.DLCAggregateData Then col.Add(cols(iloop1).Key) Else col.Add(cols(iloop1).Key, If(Options.Instance.DLCAggregateData, o.TimePlayedParent.TotalMinutes, o.TimePlayed.TotalMinutes))
                        ' The ESD value's ToString result is used directly as the language
                        ' resource key.
                        Case GamesColumn.ColumnESD : col.Add(cols(iloop1).Key, LangManager.Instance.GetString(o.ESD.ToString))
                        Case GamesColumn.ColumnPricePerHour : If o.IsDlc AndAlso Options.Instance.DLCAggregateData Then col.Add(cols(iloop1).Key) Else col.Add(cols(iloop1).Key, o.PricePerHour)
                        Case GamesColumn.ColumnRating : col.Add(cols(iloop1).Key, o.Rating)
                        Case GamesColumn.ColumnFormat : col.Add(cols(iloop1).Key, DataManager.Instance.GetFormatName(o.IdFormat))
                        ' The format type is looked up from the same IdFormat as the format name
                        ' on the line above.
                        Case GamesColumn.ColumnFormatType : col.Add(cols(iloop1).Key, DataManager.Instance.GetFormatType(o.IdFormat))
                    End Select
                ElseIf colType = EnumCollectionType.Book Then
                    ' Only the title is filled for books, which matches the single column
                    ' LoadDefaultConfiguration creates for them.
                    Select Case activeColumns.Item(iloop1)
                        Case GamesColumn.ColumnName : col.Add(cols(iloop1).Key, o.Name)
                    End Select
                End If

            Next
        End If

    End Sub


    ''' <summary>
    ''' The thumbnail path is the covers folder, then the cover id, then ".thumb". Book items carry
    ''' only a title and the preferred sub-text type, with none of the price, time or status data
    ''' that game items get.
    ''' </summary>
    Friend Function CreateItem(ByVal b As Book) As GameImageListViewItem

        Return New GameImageListViewItem(PublicFcts.GetCoversFolder & DataManager.Instance.GetIdCoverPicture(b) + ".thumb", b.Name, Options.Instance.PreferredThumbnailsSubTextType)

    End Function


    ''' <summary>
    ''' Builds a game's thumbnail item and fills in the display data that its renderer reads.
    ''' </summary>
    Friend Function CreateItem(ByVal g As Game) As GameImageListViewItem

        Dim item As GameImageListViewItem

        item = New GameImageListViewItem(PublicFcts.GetCoversFolder & DataManager.Instance.GetIdCoverPicture(g) + ".thumb", g.Name, Options.Instance.PreferredThumbnailsSubTextType)

        ' Price to display
        If g.PurchaseDate.CompareTo(Date.MinValue) = 0 Then
            ' An unpurchased game shows its lowest price. "C2" formats it as currency with two
            ' decimals in the current culture, so 12.5 becomes "$12.50" under en-US.
            item.Price = g.LowestPrice.ToString("C2")
        Else
            ' Unlike CreateSubItems, this leaves DLC items a price even when aggregation is on,
            ' using the parent price in that case.
            If Options.Instance.DLCAggregateData Then
                item.Price = g.PurchasePriceParent.ToString("C2")
            Else
                item.Price = g.PurchasePrice.ToString("C2")
            End If
        End If

        ' Time played
        item.PlayedTime = g.TimePlayed
        ' The time format string comes from language resources, so it can differ by language.
        item.FormatTime = LangManager.Instance.GetString("GridFormatTimeSpan")

        ' Priority
        Dim wish As Tuple(Of String, Image) = GetPriorityImg(g.WishlistPriority, g.IsWishList)
        ' Item1 is the localised label and Item2 is the flag icon, which can be Nothing.
        item.Priority = wish.Item1
        item.PriorityImage = wish.Item2

        ' Status
        item.Token = ConvertStatusToToken(g.Status)

        item.isDLC = g.IsDlc

        Return item

    End Function


    ''' <summary>
    ''' The condition reduces to "option off, or item still on the wishlist". With
    ''' HideWishListOncePurchased on and IsWishlist False, the result is the "AlreadyPurchased"
    ''' label with no image.
    ''' </summary>
    Private Function GetPriorityImg(ByVal i As WishListPriority, ByVal IsWishlist As Boolean) As Tuple(Of String, Image)

        Dim t As Tuple(Of String, Image)

        If Not Options.Instance.HideWishListOncePurchased OrElse (Options.Instance.HideWishListOncePurchased AndAlso IsWishlist) Then

            Select Case i

                Case WishListPriority.High : t = New Tuple(Of String, Image)(LangManager.Instance.GetString(WishListPriority.High.ToString), My.Resources.signal_flag_orange_16)
                Case WishListPriority.Highest : t = New Tuple(Of String, Image)(LangManager.Instance.GetString(WishListPriority.Highest.ToString), My.Resources.signal_flag_red)
                Case WishListPriority.Low : t = New Tuple(Of String, Image)(LangManager.Instance.GetString(WishListPriority.Low.ToString), My.Resources.signal_flag_green)
                Case WishListPriority.Lowest : t = New Tuple(Of String, Image)(LangManager.Instance.GetString(WishListPriority.Lowest.ToString), My.Resources.signal_flag_blue)
                Case WishListPriority.Normal : t = New Tuple(Of String, Image)(LangManager.Instance.GetString(WishListPriority.Normal.ToString), My.Resources.signal_flag_white)
                Case WishListPriority.Unknown : t = New Tuple(Of String, Image)(LangManager.Instance.GetString(WishListPriority.Unknown.ToString), My.Resources.signal_flag_white_unknown_16)

                Case Else
                    ' Values outside the six named priorities throw instead of returning a
                    ' default.
                    Throw New Exception("Create ImageListViewItem Error : Unable to determine the priority")
            End Select
        Else
            t = New Tuple(Of String, Image)(LangManager.Instance.GetString("AlreadyPurchased"), Nothing)
        End If

        Return t

    End Function


    ''' <summary>
    ''' Status 0 gives an empty token with no colours. Any other value gives its localised
    ''' EnumGameStatus name, the status colour from DataManager as background, and a contrasting
    ''' foreground colour computed from that background.
    ''' </summary>
    Private Function ConvertStatusToToken(ByVal status As Integer) As Token

        Dim tok As Token

        Select Case status

            Case 0 : tok = New Token("", Nothing, Nothing)
            Case Else : tok = New Token(LangManager.Instance.GetString([Enum].GetName(GetType(EnumGameStatus), status)), DataManager.Instance.GetStatusColor(status), PublicFcts.ContrastColor(DataManager.Instance.GetStatusColor(status)))
        End Select

        Return tok

    End Function


End Class


''' <summary>
''' Null items sort after non-null ones, and two nulls are equal. The rest are ordered by sub-item
''' text using String.CompareTo, which is culture-sensitive, so the result follows the displayed
''' text and not enum order.
''' </summary>
Public Class ImageListViewFormatTypeComparer

    Implements IComparer(Of ImageListViewItem)


    Public Function Compare(ByVal x As ImageListViewItem, ByVal y As ImageListViewItem) As Integer Implements IComparer(Of ImageListViewItem).Compare

        If x Is Nothing AndAlso y Is Nothing Then Return 0
        If x Is Nothing AndAlso Not y Is Nothing Then Return 1
        If Not x Is Nothing AndAlso y Is Nothing Then Return -1

        ' The key "ColumnFormatType" matches the Key SetupColumn gives the format type header. A
        ' row without that sub-item would fail here.
        Dim sx As String = x.SubItems(GamesColumn.ColumnFormatType.ToString).Text
        Dim sy As String = y.SubItems(GamesColumn.ColumnFormatType.ToString).Text

        Return sx.CompareTo(sy)

    End Function

End Class

''' <summary>
''' Same as the format type comparer, but reads the sub-item keyed "ColumnFormat".
''' </summary>
Public Class ImageListViewFormatComparer

    Implements IComparer(Of ImageListViewItem)


    Public Function Compare(ByVal x As ImageListViewItem, ByVal y As ImageListViewItem) As Integer Implements IComparer(Of ImageListViewItem).Compare

        If x Is Nothing AndAlso y Is Nothing Then Return 0
        If x Is Nothing AndAlso Not y Is Nothing Then Return 1
        If Not x Is Nothing AndAlso y Is Nothing Then Return -1

        Dim sx As String = x.SubItems(GamesColumn.ColumnFormat.ToString).Text
        Dim sy As String = y.SubItems(GamesColumn.ColumnFormat.ToString).Text

        Return sx.CompareTo(sy)

    End Function

End Class

''' <summary>
''' Same null handling and text comparison, applied to the localised ESD text stored under
''' "ColumnESD".
''' </summary>
Public Class ImageListViewESDComparer

    Implements IComparer(Of ImageListViewItem)


    Public Function Compare(ByVal x As ImageListViewItem, ByVal y As ImageListViewItem) As Integer Implements IComparer(Of ImageListViewItem).Compare

        If x Is Nothing AndAlso y Is Nothing Then Return 0
        If x Is Nothing AndAlso Not y Is Nothing Then Return 1
        If Not x Is Nothing AndAlso y Is Nothing Then Return -1

        Dim sx As String = x.SubItems(GamesColumn.ColumnESD.ToString).Text
        Dim sy As String = y.SubItems(GamesColumn.ColumnESD.ToString).Text

        Return sx.CompareTo(sy)

    End Function

End Class
