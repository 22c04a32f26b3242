Imports System.Linq.Expressions

''' <summary>
''' Builds the filter predicates: the constants True and False, and And, Or and Not of
''' predicates over one parameter (the second predicate is invoked on the first one's parameter).
''' </summary>
Public NotInheritable Class PredicateBuilder

    Public Shared Function [True](Of T)() As Expression(Of Func(Of T, Boolean))
        Return Function(x) True
    End Function

    Public Shared Function [False](Of T)() As Expression(Of Func(Of T, Boolean))
        Return Function(x) False
    End Function

    Public Shared Function [And](Of T)(a As Expression(Of Func(Of T, Boolean)), b As Expression(Of Func(Of T, Boolean))) As Expression(Of Func(Of T, Boolean))
        Return Expression.Lambda(Of Func(Of T, Boolean))(Expression.AndAlso(a.Body, Expression.Invoke(b, a.Parameters.Cast(Of Expression))), a.Parameters)
    End Function

    Public Shared Function [Or](Of T)(a As Expression(Of Func(Of T, Boolean)), b As Expression(Of Func(Of T, Boolean))) As Expression(Of Func(Of T, Boolean))
        Return Expression.Lambda(Of Func(Of T, Boolean))(Expression.OrElse(a.Body, Expression.Invoke(b, a.Parameters.Cast(Of Expression))), a.Parameters)
    End Function

    Public Shared Function [Not](Of T)(a As Expression(Of Func(Of T, Boolean))) As Expression(Of Func(Of T, Boolean))
        Return Expression.Lambda(Of Func(Of T, Boolean))(Expression.Not(a.Body), a.Parameters)
    End Function

End Class
