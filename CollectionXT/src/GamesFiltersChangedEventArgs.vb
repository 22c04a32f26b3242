''' <summary>
''' Event data stating which kind of filter change happened, from the nested FiltersEvent values,
''' with the affected FilterItem; the one-argument constructor leaves Filter as Nothing.
''' </summary>
Public Class GamesFiltersChangedEventArgs
    Inherits EventArgs

    Public EventType As FiltersEvent
    Public Filter As FilterItem

    Public Sub New(ByVal f As FiltersEvent)
        EventType = f
        Filter = Nothing
    End Sub

    Public Sub New(ByVal f As FiltersEvent, i As FilterItem)
        EventType = f
        Filter = i
    End Sub

    Public Enum FiltersEvent
        AddFilter
        RemoveFilter
        OrderChanged
        EditFilter
        ActiveChanged
        AddPredefinedFilter
    End Enum
End Class
