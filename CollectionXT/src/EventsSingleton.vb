''' <summary>
''' A single shared hub lets separate parts of the UI publish and subscribe to grid, tree,
''' image-list, search, filter and totals notifications without holding references to one another.
''' Code obtains the one object through Instance and attaches handlers to its On… events, and any
''' other code calls the matching public Sub, which raises that event synchronously with the sender
''' and arguments passed through unchanged. The private constructor leaves Instance as the only way
''' to get the object. The delegates declared at the end fix each handler's signature.
''' </summary>
Public Class EventsSingleton

    ''' <summary>
    ''' Stays Nothing until Instance is first read, so the object is created lazily on first use.
    ''' </summary>
    Private Shared mInstance As EventsSingleton = Nothing
    ''' <summary>
    ''' The lock object is separate from mInstance, which is still Nothing when the first lock is
    ''' taken and so cannot itself be locked on.
    ''' </summary>
    Private Shared ReadOnly mylock As New Object

    'details

    Private Sub New()
    End Sub


    '#############################
    'events
    Public Shared ReadOnly Property Instance() As EventsSingleton
        Get
            ' Once the instance exists, reads skip the lock entirely, so only the first few calls
            ' pay for synchronization.
            If mInstance Is Nothing Then
                SyncLock mylock
                    ' Checked again inside the lock because two threads can both pass the outer
                    ' test. The second one in must not create a second object, or handlers
                    ' attached to the first would stop receiving events.
                    If mInstance Is Nothing Then
                        mInstance = New EventsSingleton()
                    End If
                End SyncLock
            End If

            Return mInstance
        End Get
    End Property


    Public Event OnGridCellClick As GridCellClickEventHandler
    ''' <summary>
    ''' Handlers run on the caller's thread in the order they were attached. If one throws, the
    ''' exception reaches the caller of this method and later handlers are skipped. Raising with no
    ''' subscribers does nothing.
    ''' </summary>
    Public Sub GridCellClick(sender As Object, e As DataGridViewCellEventArgs)
        RaiseEvent OnGridCellClick(sender, e)
    End Sub

    Public Event OnGridCellDoubleClick As GridCellDoubleClickEventHandler
    ''' <summary>
    ''' Uses the same argument type as a single click but is a separate event, so click subscribers
    ''' never receive double clicks.
    ''' </summary>
    Public Sub GridCellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        RaiseEvent OnGridCellDoubleClick(sender, e)
    End Sub
    Public Event OnGridMouseClick As GridMouseClickEventHandler
    Public Sub GridMouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        RaiseEvent OnGridMouseClick(sender, e)
    End Sub
    Public Event OnGamesDisplayCollectionChanged As GamesDisplayCollectionChangedEventHandler
    Public Sub GamesDisplayCollectionChanged(sender As Object, e As GamesDisplayCollectionEventArgs)
        RaiseEvent OnGamesDisplayCollectionChanged(sender, e)
    End Sub

    Public Event OnGamesDisplayReleaseChanged As GamesDisplayReleaseChangedEventHandler
    Public Sub GamesDisplayReleaseChanged(sender As Object, e As GamesDisplayReleaseEventArgs)
        RaiseEvent OnGamesDisplayReleaseChanged(sender, e)
    End Sub

    Public Event OnGamesNavigationChanged As GamesNavigationChangedEventHandler
    Public Sub GamesNavigationChanged(sender As Object, e As GamesNavigationEventArgs)
        RaiseEvent OnGamesNavigationChanged(sender, e)
    End Sub

    Public Event OnGamesTreeNodeMouseClick As GamesTreeNodeMouseClickEventHandler
    ''' <summary>
    ''' The Sub name differs slightly from its event name, so searching for one name will not find
    ''' the other.
    ''' </summary>
    Public Sub GamesTreeViewNodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs)
        RaiseEvent OnGamesTreeNodeMouseClick(sender, e)
    End Sub

    Public Event OnGamesImageListViewItemClick As GamesImageListViewItemClickEventHandler
    ''' <summary>
    ''' Item clicks and double clicks both carry the image-list library's ItemClickEventArgs but go
    ''' to different events.
    ''' </summary>
    Public Sub GamesImageListViewItemClick(sender As Object, e As Manina.Windows.Forms.ItemClickEventArgs)
        RaiseEvent OnGamesImageListViewItemClick(sender, e)
    End Sub

    Public Event OnGridKeyDown As GridKeyDownEventHandler
    Public Sub GridKeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        RaiseEvent OnGridKeyDown(sender, e)
    End Sub

    Public Event OnSearch As SearchEventHandler
    Public Sub Search(sender As Object, e As SearchEventArgs)
        RaiseEvent OnSearch(sender, e)
    End Sub


    Public Event OnImageListViewDoubleClick As ImageListViewDoubleClickEventHandler
    Public Sub ImageListViewDoubleClick(sender As Object, e As Manina.Windows.Forms.ItemClickEventArgs)
        RaiseEvent OnImageListViewDoubleClick(sender, e)
    End Sub
    Public Event OnImageListViewMouseUp As ImageListViewMouseUpEventHandler
    Public Sub ImageListViewMouseUp(sender As Object, e As Windows.Forms.MouseEventArgs)
        RaiseEvent OnImageListViewMouseUp(sender, e)
    End Sub
    Public Event OnImageListViewTypeCoverChanged As ImageListViewTypeCoverChangedEventHandler
    Public Sub ImageListViewTypeCoverChanged(sender As Object, e As TypeCoverEventArgs)
        RaiseEvent OnImageListViewTypeCoverChanged(sender, e)
    End Sub

    'group
    Public Event OnFiltersChanged As FiltersChangedEventHandler
    Public Sub FiltersChanged(sender As Object, e As GamesFiltersChangedEventArgs)
        RaiseEvent OnFiltersChanged(sender, e)
    End Sub
    'total bar
    Public Event OnNeedRefreshTotals As OnNeedRefreshTotalsEventHandler
    ''' <summary>
    ''' Only EventArgs is passed, so subscribers receive no data besides the sender and must gather
    ''' what they need themselves.
    ''' </summary>
    Public Sub NeedRefreshTotals(sender As Object, e As EventArgs)
        RaiseEvent OnNeedRefreshTotals(sender, e)
    End Sub

    ''' <summary>
    ''' These delegates are nested in the class, so code outside it names them as
    ''' EventsSingleton.FiltersChangedEventHandler and so on.
    ''' </summary>
    Public Delegate Sub FiltersChangedEventHandler(sender As Object, e As GamesFiltersChangedEventArgs)
    Public Delegate Sub GamesDisplayCollectionChangedEventHandler(sender As Object, e As GamesDisplayCollectionEventArgs)
    Public Delegate Sub GamesDisplayReleaseChangedEventHandler(sender As Object, e As GamesDisplayReleaseEventArgs)
    Public Delegate Sub GamesImageListViewItemClickEventHandler(sender As Object, e As Manina.Windows.Forms.ItemClickEventArgs)
    Public Delegate Sub GamesNavigationChangedEventHandler(sender As Object, e As GamesNavigationEventArgs)
    Public Delegate Sub GamesTreeNodeMouseClickEventHandler(sender As Object, e As TreeNodeMouseClickEventArgs)
    Public Delegate Sub GridCellClickEventHandler(sender As Object, e As DataGridViewCellEventArgs)
    Public Delegate Sub GridCellDoubleClickEventHandler(sender As Object, e As DataGridViewCellEventArgs)
    Public Delegate Sub GridKeyDownEventHandler(sender As Object, e As System.Windows.Forms.KeyEventArgs)
    Public Delegate Sub GridMouseClickEventHandler(sender As Object, e As System.Windows.Forms.MouseEventArgs)
    Public Delegate Sub ImageListViewDoubleClickEventHandler(sender As Object, e As Manina.Windows.Forms.ItemClickEventArgs)
    Public Delegate Sub ImageListViewMouseUpEventHandler(sender As Object, e As System.Windows.Forms.MouseEventArgs)
    Public Delegate Sub ImageListViewTypeCoverChangedEventHandler(sender As Object, e As TypeCoverEventArgs)
    Public Delegate Sub OnNeedRefreshTotalsEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub SearchEventHandler(sender As Object, e As SearchEventArgs)

End Class
