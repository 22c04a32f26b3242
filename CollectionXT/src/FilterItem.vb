
''' <summary>
''' Holds one filter condition (field, comparison, value) with flags for negation, activity and
''' search use, and renders it as a localized phrase. The full constructor sets every property and
''' assigns a new Guid. The parameterless one sets only Negative, so UniqueId stays Guid.Empty.
''' ToString combines the translated field name, the translated operator in lower case, and either
''' ValueDisplay or, for DateTime values, the date part.
''' </summary>
Public Class FilterItem

    Public Property Field As String
    Public Property Operation As Filters.ComparisonOperator
    Public Property Value As Object
    Public Property ValueDisplay As String
    Public Property UniqueId As Guid
    Public Property PredicateOperator As Filters.EnumPredicateOperator
    Public Property Active As Boolean
    Public Property Negative As Boolean
    Public Property IsSearchFilter As Boolean
    Public Sub New()
        Negative = False
    End Sub
    Public Sub New(pfield As String, poperation As Filters.ComparisonOperator, pvalue As Object, predOperator As Filters.EnumPredicateOperator, pNegativeBool As Boolean, pActive As Boolean, pIsSearch As Boolean, Optional valDisplay As String = "")
        Me.Field = pfield
        Me.Operation = poperation
        Me.Value = pvalue
        ' An empty or omitted valDisplay falls back to pvalue.ToString, so pvalue must not be
        ' Nothing here.
        If String.IsNullOrEmpty(valDisplay) Then Me.ValueDisplay = pvalue.ToString Else Me.ValueDisplay = valDisplay
        Me.PredicateOperator = predOperator
        Me.Negative = pNegativeBool
        Me.UniqueId = Guid.NewGuid
        Me.Active = pActive
        Me.IsSearchFilter = pIsSearch
    End Sub

    ''' <summary>
    ''' Each listed operator maps to a resource key. Any other operator yields an empty string,
    ''' which leaves a blank between field and value in ToString.
    ''' </summary>
    Private Function GetTranslatedComparisonOperator(op As Filters.ComparisonOperator) As String
        Select Case op
            Case Filters.ComparisonOperator.ContainsEx
                Return LangManager.Instance.GetString("ComparisonContains")
            Case Filters.ComparisonOperator.EndsWith
                Return LangManager.Instance.GetString("ComparisonEndsWith")
            Case Filters.ComparisonOperator.Equals
                Return LangManager.Instance.GetString("ComparisonEqual")
            Case Filters.ComparisonOperator.GreaterThan
                Return LangManager.Instance.GetString("ComparisonGreaterThan")
            Case Filters.ComparisonOperator.GreaterThanOrEqual
                Return LangManager.Instance.GetString("ComparisonGreaterThanOrEqual")
            Case Filters.ComparisonOperator.LessThan
                Return LangManager.Instance.GetString("ComparisonLessThan")
            Case Filters.ComparisonOperator.LessThanOrEqual
                Return LangManager.Instance.GetString("ComparisonLessThanOrEqual")
            Case Filters.ComparisonOperator.StartsWith
                Return LangManager.Instance.GetString("ComparisonStartsWith")
            Case Else
                Return ""
        End Select
    End Function

    Public Overrides Function ToString() As String
        ' Value must be set, since GetType is called on it. When Negative is False the text starts
        ' with a space. For DateTime, Date zeroes the time, but the default ToString format still
        ' prints it.
        Return $"{If(Negative, "NOT", "")} {LangManager.Instance.GetString($"Filter{Me.Field}")} {GetTranslatedComparisonOperator(Me.Operation).ToLower} {If(Me.Value.GetType() IsNot GetType(DateTime), Me.ValueDisplay, CDate(Me.Value).Date.ToString())}"
    End Function

End Class
