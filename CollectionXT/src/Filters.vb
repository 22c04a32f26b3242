''' <summary>
''' Defines Ratio, an a:b pair compared by cross-multiplication, and Filters, a holder of enums and
''' constants that describe a filter. Those values give the kind of value, the comparison to apply,
''' how several predicates combine and which column is filtered. Filters runs no logic itself; it
''' only supplies this shared vocabulary.
''' </summary>
Public Structure Ratio
    Public a As Integer
    Public b As Integer

    Public Sub New(ByVal a As Integer, ByVal b As Integer)
        Me.a = a
        Me.b = b
    End Sub


    Public Shared Operator =(x As Ratio, y As Ratio) As Boolean
        ' With a zero denominator on either side, cross-multiplication would say nothing useful,
        ' so only the a parts are compared. For example, 0:0 equals 0:5.
        If x.b = 0 OrElse y.b = 0 Then
            Return x.a = y.a
        End If
        ' Otherwise equality is checked without division. For 16:9 against 32:18, 16*18 = 288 and
        ' 9*32 = 288, so the two are equal. CDbl makes the comparison happen in Double.
        Return x.a * y.b = (CDbl(x.b) * y.a)
    End Operator

    Public Shared Operator <>(x As Ratio, y As Ratio) As Boolean
        ' Defined through = so that the two operators always agree.
        Return Not (x = y)
    End Operator

    Public Overrides Function ToString() As String
        'use string.Format to convert a and b to strings
        'and concatenate them with a colon
        Return String.Format("{0}:{1}", a, b)
    End Function
End Structure
Public Class Filters
    Public Enum FilterType
        FilterString
        FilterInteger
        FilterDateTime
        FilterDecimal
        FilterEnum
        FilterTimeSpan
        FilterDouble
        FilterPercentage
    End Enum

    Public Enum ComparisonOperator
        ContainsEx
        EndsWith
        [Equals]
        StartsWith
        GreaterThan
        LessThan
        GreaterThanOrEqual
        LessThanOrEqual
    End Enum

    Public Enum EnumPredicateOperator
        [AND]
        [OR]
    End Enum

    'Filters
    Public Const FILTERCOLUMNNAME As String = "Name"
    ''' <summary>
    ''' Each constant's value names the column being filtered. Lookup fields such as platform,
    ''' store, developer, publisher and format point at their Id columns rather than at text.
    ''' </summary>
    Public Const FILTERCOLUMNDESCRIPTION As String = "Description"
    Public Const FILTERCOLUMNPURCHASEPRICE As String = "PurchasePrice"
    Public Const FILTERCOLUMNPURCHASEDATE As String = "PurchaseDate"
    Public Const FILTERCOLUMNRELEASEDATE As String = "ReleaseDate"
    Public Const FILTERCOLUMNPLATFORM As String = "IdPlatform"
    Public Const FILTERCOLUMNWISHLISTPRIORITY As String = "WishlistPriority"
    Public Const FILTERCOLUMNTAGS As String = "Tags"
    Public Const FILTERCOLUMNSTATUS As String = "Status"
    Public Const FILTERCOLUMNSTORE As String = "IdStore"
    Public Const FILTERCOLUMNDEVELOPER As String = "IdDeveloper"
    Public Const FILTERCOLUMNPUBLISHER As String = "IdPublisher"
    Public Const FILTERCOLUMNGENRE As String = "Genres"
    Public Const FILTERCOLUMNPROFITABILITY As String = "Profitability"
    Public Const FILTERCOLUMNTIMEPLAYED As String = "TimePlayed"
    Public Const FILTERCOLUMNPRICEPERHOUR As String = "PricePerHour"
    Public Const FILTERCOLUMNRATING As String = "Rating"
    Public Const FILTERCOLUMNESD As String = "ESD"
    Public Const FILTERCOLUMNFORMAT As String = "IdFormat"

End Class
