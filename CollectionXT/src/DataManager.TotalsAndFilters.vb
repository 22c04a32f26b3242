' Computes statistics and filtering for the game collection. A chart method groups the displayed
' games by format type and binds the counts to a chart. The totals are built in three steps:
' ResetTotals zeroes the accumulators, AddIncrementalTotal runs once per game, and
' FinishIncrementalTotal derives the averages and raises the refresh event. UpdateTotals runs all
' three steps in one call. For filtering, BuildPredicate folds the active FilterItem entries into
' one expression tree, and FilterGames applies it to PGameList, storing the result in
' PGameListFiltered and the outcome in _isFiltered.
Imports CollectionXT.Data
Imports CollectionXT.Parsers
Imports JDHSoftware.Krypton.Toolkit.Utils

Partial Public NotInheritable Class DataManager
    ''' <summary>
    ''' Set by FilterGames and returned from it: True only when the last run applied at least one
    ''' active filter.
    ''' </summary>
    Private _isFiltered As Boolean
    ''' <summary>
    ''' While False, ClearAllFilters and ClearSearchFilters return without touching the filter list.
    ''' </summary>
    Private _isInitialized As Boolean

    Friend Sub GetGamesByFormatType(chart As DataVisualization.Charting.Chart, elementsNumber As Integer)
        Dim query = From g As Game In IntelligentList(EnumCollectionType.Game)
                    Join gf As Format In PFormatList On g.IdFormat Equals gf.Id
                    Where (Instance._gamesDisplayCollection = GamesDisplayCollection.All Or g.IsWishList = (Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly)) _
                    And (Instance._gamesDisplayRelease = GamesDisplayRelease.All Or (Instance._gamesDisplayRelease = GamesDisplayRelease.Current AndAlso g.ReleaseDate <= Date.Now AndAlso g.ReleaseDate <> Nothing) Or (Instance._gamesDisplayRelease = GamesDisplayRelease.Future AndAlso (g.ReleaseDate > Date.Now Or g.ReleaseDate = Nothing)))
        ' Because of the inner join above, a game whose IdFormat matches no Format is left out of
        ' every group.
        Dim query2 = From q In query
                     Group q.gf By Key = q.gf.Type Into Group

        ' The format type's name is used as a language key, so each label is the translated type
        ' name.
        Dim query3 = From q In query2
                     Select New With {.Name = LangManager.Instance.GetString(q.Key.ToString), .TotalGames = q.Group.Count}

        chart.DataSource = query3
        ' The settings below address Series(0), so they land on this new series only when the
        ' chart had no series before.
        chart.Series.Add(LangManager.Instance.GetString("SerieNumberGames"))

        chart.Series(0).XValueMember = "Name"
        chart.Series(0).YValueMembers = "TotalGames"
        chart.Series(0).XValueType = DataVisualization.Charting.ChartValueType.Auto
        chart.Series(0).SmartLabelStyle.Enabled = True


        chart.ChartAreas(0).AxisX.IntervalType = DataVisualization.Charting.DateTimeIntervalType.Auto
        chart.ChartAreas(0).AxisX.LabelStyle.Format = ""
        chart.ChartAreas(0).AxisX.IntervalOffsetType = DataVisualization.Charting.DateTimeIntervalType.Auto
        ' An interval of 1 shows a label for every format category instead of letting the axis
        ' skip some.
        chart.ChartAreas(0).AxisX.Interval = 1

        ' The LINQ queries are deferred, so the games are read and grouped only now, as the chart
        ' binds Name and TotalGames.
        chart.DataBind()
    End Sub

    Public Function GetCountTotalGames() As Integer
        Return PGameList.Count
    End Function

    Public Function GetCountTotalPlatforms() As Integer
        Return PPlatformList.Count
    End Function

    ''' <summary>
    ''' Returns 0 when PGameList is Nothing instead of querying it.
    ''' </summary>
    Public Function CountGameFromName(game As String) As Integer
        If Not PGameList Is Nothing Then
            Return (From g In PGameList Where g.Name = game).Count
        End If

        Return 0
    End Function

#Region "Totals"
    ''' <summary>
    ''' Must run before a pass of AddIncrementalTotal calls, since those only add to these values.
    ''' </summary>
    Public Sub ResetTotals()
        TotalHours = 0
        TotalInitialCost = 0
        TotalRealCost = 0
        TotalAvgPrice = 0
        TotalAvgPricePerHour = 0
        TotalGamesPlayed = 0
        TotalGamesOwned = 0
        TotalDigital = 0
        CurrentTotal = 0
    End Sub

    ''' <summary>
    ''' CurrentTotal counts every game passed in, but all other totals count only purchased games.
    ''' For example, a purchased game with 90 minutes played adds 1.5 hours and one played game,
    ''' while an unpurchased game adds only to CurrentTotal.
    ''' </summary>
    Public Sub AddIncrementalTotal(g As Game)
        CurrentTotal += 1

        If g.IsPurchased Then
            If g.TimePlayed.TotalMinutes > 0 Then
                TotalGamesPlayed += 1
            End If
            TotalHours += g.TimePlayed.TotalHours
            TotalInitialCost += g.InitialPrice
            TotalRealCost += g.PurchasePrice
            TotalGamesOwned += 1

            If GetFormatType(g.IdFormat) = EnumGameFormatType.Digital Then
                TotalDigital += 1
            End If
        End If
    End Sub

    Public Sub FinishIncrementalTotal()
        ' Divides the real cost by the size of IntelligentList, giving 0 when that list is empty.
        ' When no hours were logged, the per-hour figure falls back to the whole real cost: 120
        ' over 40 hours gives 3, and 120 over 0 hours gives 120.
        TotalAvgPrice = CDec(If(IntelligentList(EnumCollectionType.Game).Cast(Of Game).Count() = 0, 0, CDbl(TotalRealCost / CDec(IntelligentList(EnumCollectionType.Game).Cast(Of Game).Count))))
        TotalAvgPricePerHour = CDec(If(TotalHours = 0, CDbl(TotalRealCost), CDbl(TotalRealCost) / TotalHours))
        ' Listeners reread the totals only after this event, so it comes after both averages are
        ' set.
        EventsSingleton.Instance.NeedRefreshTotals(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Does nothing for any collection type other than Game.
    ''' </summary>
    Public Sub UpdateTotals(collectType As EnumCollectionType)
        If collectType = EnumCollectionType.Game Then
            ResetTotals()

            ' The source list depends on TotalDependFilters, and the average below divides by
            ' that same list's count.
            For Each g As Game In If(TotalDependFilters, IntelligentList(EnumCollectionType.Game).Cast(Of Game), PGameList)
                AddIncrementalTotal(g)
            Next

            ' The divisor counts unpurchased games too. For example, 4 games of which two cost 50
            ' each gives an average price of 25.
            TotalAvgPrice = CDec(If(If(TotalDependFilters, IntelligentList(EnumCollectionType.Game).Cast(Of Game).Count(), PGameList.Count) = 0, 0, CDbl(TotalRealCost / CDec(If(TotalDependFilters, IntelligentList(EnumCollectionType.Game).Cast(Of Game).Count(), PGameList.Count)))))
            TotalAvgPricePerHour = CDec(If(TotalHours = 0, CDbl(TotalRealCost), CDbl(TotalRealCost) / TotalHours))
            EventsSingleton.Instance.NeedRefreshTotals(Me, EventArgs.Empty)
        End If
    End Sub
#End Region

#Region "Filters"
    ''' <summary>
    ''' Conditions are folded left in list order with no grouping, so A AND B OR C becomes ((seed
    ''' And A) And B) Or C. The seed is False when the first active condition is OR, so that an OR
    ''' chain does not accept everything; otherwise the seed is True. With no active conditions the
    ''' result matches every game. A condition whose operator is neither AND nor OR adds nothing. A
    ''' condition that throws is reported and skipped, and the loop goes on to the next.
    ''' </summary>
    Public Function BuildPredicate(conditions As List(Of FilterItem)) As Linq.Expressions.Expression(Of Func(Of Game, Boolean))
        Dim predicate As Linq.Expressions.Expression(Of Func(Of Game, Boolean))
        Dim tmpPredicate As Linq.Expressions.Expression(Of Func(Of Game, Boolean))
        Dim gameParameter = Linq.Expressions.Expression.Parameter(GetType(Game), "g")

        Dim activeConditions = conditions.Where(Function(x) x.Active)

        If activeConditions.Count = 0 Then
            predicate = PredicateBuilder.True(Of Game)()
        Else
            If activeConditions(0).PredicateOperator = Filters.EnumPredicateOperator.OR Then
                predicate = PredicateBuilder.False(Of Game)
            Else
                predicate = PredicateBuilder.True(Of Game)()
            End If

            For Each c In activeConditions
                Try
                    tmpPredicate = Nothing
                    Select Case c.Field
                        Case "Genres"
                            ' The value is read as a genre id and resolved to a Genre object, and
                            ' the game matches when its Genres list contains that object. Tags are
                            ' looked up by the raw value.
                            tmpPredicate = GetLambdaListContains(Of Game, Genre)(Instance.GetGenre(CInt(c.Value)), "Genres")
                        Case "Tags"
                            tmpPredicate = GetLambdaListContains(Of Game, Tag)(Instance.GetTag(c.Value), "Tags")


                        Case Else
                            ' Any other field names a Game property, which is compared to the
                            ' value using c.Operation.
                            tmpPredicate = BuildLambda(Of Game)(BuildExpression(Of Game)(gameParameter, c), gameParameter)
                    End Select

                    If tmpPredicate IsNot Nothing Then
                        If c.PredicateOperator = Filters.EnumPredicateOperator.AND Then
                            If c.Negative Then
                                predicate = PredicateBuilder.And(predicate, PredicateBuilder.Not(tmpPredicate))
                            Else
                                predicate = PredicateBuilder.And(predicate, tmpPredicate)
                            End If
                        ElseIf c.PredicateOperator = Filters.EnumPredicateOperator.OR Then
                            If c.Negative Then
                                predicate = PredicateBuilder.Or(predicate, PredicateBuilder.Not(tmpPredicate))
                            Else
                                predicate = PredicateBuilder.Or(predicate, tmpPredicate)
                            End If
                        End If
                    End If

                Catch ex As Exception
                    CrashException(ex, Options.Instance.AnalyticsData)
                End Try
            Next
        End If

        Return predicate
    End Function

    ''' <summary>
    ''' Builds a one-argument predicate over T from a single filter, using a parameter named "ids".
    ''' </summary>
    Private Function GetLambdaForeignIds(Of T)(f As FilterItem) As Linq.Expressions.Expression(Of Func(Of T, Boolean))
        Dim parm = Linq.Expressions.Expression.Parameter(GetType(T), "ids")
        Dim ex = BuildExpression(Of T)(parm, f)
        Return BuildLambda(Of T)(ex, parm)
    End Function


    ''' <summary>
    ''' Builds x =&gt; x.memberId.Contains(value). The named property must be a List(Of T2), and
    ''' Single throws unless that list type exposes exactly one method named Contains. Matching uses
    ''' the list's own equality test against the embedded constant.
    ''' </summary>
    Private Function GetLambdaListContains(Of T, T2)(value As T2, memberId As String) As Linq.Expressions.Expression(Of Func(Of T, Boolean))
        Dim parameter = Linq.Expressions.Expression.Parameter(GetType(T), "x")
        Dim listProperty = Linq.Expressions.Expression.Property(parameter, memberId)

        Dim MethodList As System.Reflection.MethodInfo() = GetType(List(Of T2)).GetMethods()
        Dim containsMethod = MethodList.Where(Function(m) m.Name = "Contains").Single()
        Dim CallExpr = Linq.Expressions.Expression.Call(listProperty, containsMethod, Linq.Expressions.Expression.Constant(value))
        Return BuildLambda(Of T)(CallExpr, parameter)
    End Function

    Private Function BuildLambda(Of T)(exp As Linq.Expressions.Expression, dbTypeParameter As Linq.Expressions.ParameterExpression) As Linq.Expressions.Expression(Of Func(Of T, Boolean))
        Return Linq.Expressions.Expression.Lambda(Of Func(Of T, Boolean))(exp, dbTypeParameter)
    End Function

    Private Function BuildExpression(Of T)(dbTypeParameter As Linq.Expressions.ParameterExpression, filter As FilterItem) As Linq.Expressions.Expression
        Dim predicate As Linq.Expressions.Expression
        Dim member = Linq.Expressions.Expression.Property(dbTypeParameter, filter.Field)

        ' Enum members are compared through their underlying type. For example, an enum property
        ' backed by Integer, filtered with Value 2, becomes Convert(member, Int32) compared to 2.
        ' A value that cannot convert throws here, and BuildPredicate catches it.
        Dim castValueExpression As Linq.Expressions.Expression = If(member.Type.IsEnum, Linq.Expressions.Expression.Convert(member, [Enum].GetUnderlyingType(member.Type)), CType(member, Linq.Expressions.Expression))
        Dim constantExpression = Linq.Expressions.Expression.Convert(Linq.Expressions.Expression.Constant(filter.Value), If(member.Type.IsEnum, [Enum].GetUnderlyingType(member.Type), member.Type))

        Select Case filter.Operation
            Case Filters.ComparisonOperator.ContainsEx
                Dim method = GetType(String).GetMethod("IndexOf", {GetType(String), GetType(StringComparison)})
                ' A case-insensitive substring test (IndexOf with InvariantCultureIgnoreCase not
                ' equal to -1), so the member must be a String.
                predicate = Linq.Expressions.Expression.NotEqual(Linq.Expressions.Expression.Call(member, method, Linq.Expressions.Expression.Constant(filter.Value.ToString()), Linq.Expressions.Expression.Constant(StringComparison.InvariantCultureIgnoreCase)), Linq.Expressions.Expression.Constant(-1))
            Case Filters.ComparisonOperator.Equals
                predicate = Linq.Expressions.Expression.Equal(castValueExpression, constantExpression)
            Case Filters.ComparisonOperator.GreaterThan
                predicate = Linq.Expressions.Expression.GreaterThan(castValueExpression, constantExpression)
            Case Filters.ComparisonOperator.LessThan
                predicate = Linq.Expressions.Expression.LessThan(castValueExpression, constantExpression)
            Case Filters.ComparisonOperator.GreaterThanOrEqual
                predicate = Linq.Expressions.Expression.GreaterThanOrEqual(castValueExpression, constantExpression)
            Case Filters.ComparisonOperator.LessThanOrEqual
                predicate = Linq.Expressions.Expression.LessThanOrEqual(castValueExpression, constantExpression)
            Case Else
                ' Other operations call the member's method named after the Operation value,
                ' looked up on the value's runtime type with one parameter of that type.
                Dim Type = filter.Value.GetType
                Dim method = Type.GetMethod(filter.Operation.ToString, {Type})
                predicate = Linq.Expressions.Expression.Call(member, method, constantExpression)
        End Select
        Return predicate
    End Function

    Public Function FilterGames() As Boolean
        If PCurrentFilterItemsList.Count > 0 AndAlso PCurrentFilterItemsList.Where(Function(x) x.Active).Count > 0 Then
            Dim predicate = BuildPredicate(PCurrentFilterItemsList)

            ' AsQueryable over the in-memory list compiles the tree. ToList stores a snapshot, so
            ' later changes to PGameList show only after FilterGames runs again.
            PGameListFiltered = PGameList.AsQueryable.Where(predicate).ToList
            _isFiltered = True
        Else
            If Not PGameListFiltered Is Nothing Then
                ' Clearing before dropping the reference also empties the list for any other
                ' holder of it.
                PGameListFiltered.Clear()
            End If

            ' With no active filter, callers see Nothing here rather than an empty list.
            PGameListFiltered = Nothing
            _isFiltered = False
        End If

        Return _isFiltered
    End Function

    Public Sub ClearAllFilters()
        If Not _isInitialized Then
            Return
        End If
        PCurrentFilterItemsList.Clear()
        ' Rerunning with an empty list resets PGameListFiltered to Nothing and _isFiltered to
        ' False.
        FilterGames()
    End Sub

    Public Sub ClearSearchFilters()
        If Not _isInitialized Then
            Return
        End If
        PCurrentFilterItemsList.RemoveAll(Function(x) x.IsSearchFilter)
        ' Rerunning reapplies whatever non-search filters remain.
        FilterGames()
    End Sub

    ''' <summary>
    ''' Only flips the flags; the games list changes only when FilterGames is called next.
    ''' </summary>
    Public Sub DesactivateAllFilters()
        For Each f In PCurrentFilterItemsList
            f.Active = False
        Next
    End Sub

    Public Sub ActivateAllFilters()
        For Each f In PCurrentFilterItemsList
            f.Active = True
        Next
    End Sub

    ''' <summary>
    ''' If any filter is active, all are turned off; if none is active, all are turned on. Either
    ''' way, FilterGames must still be called for the games list to change.
    ''' </summary>
    Public Sub ToogleAllFilters()
        If PCurrentFilterItemsList.Where(Function(x) x.Active).Count > 0 Then
            DesactivateAllFilters()
        Else
            ActivateAllFilters()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Returns the translated noun for the current collection type, or an empty string for types
    ''' other than Game and Book.
    ''' </summary>
    Public Function GetTranslatedObject() As String
        Select Case CollectionType
            Case EnumCollectionType.Game
                Return LangManager.Instance.GetString("game")
            Case EnumCollectionType.Book
                Return LangManager.Instance.GetString("book")
            Case Else
                Return String.Empty
        End Select
    End Function
End Class
