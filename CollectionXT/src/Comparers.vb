' Supplies the sorting and grouping logic for an outlook-style grid. StatusComparer orders status
' cells by turning each cell's Token text back into an EnumGameStatus through StatusTranslation,
' then comparing the enum values. The two group classes reduce a raw row value to a fixed integer
' bucket code when Value is set. A profit ratio or a played TimeSpan each give such a code. That
' code then drives the localized header in Text and the ordering in CompareTo, and Clone carries
' it over. An Integer given to Value is taken as a finished code.
Imports System.Collections
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>
''' A non-generic IComparer. Each non-null argument must be a Token, or the cast throws
''' InvalidCastException.
''' </summary>
Public Class StatusComparer
    Implements IComparer

    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        Dim sort As Integer

        ' Nothing sorts after any value: a missing x with a present y gives 1, and the reverse
        ' gives -1. In a plain ascending sort, empty cells therefore land last.
        If x Is Nothing AndAlso y Is Nothing Then
            sort = 0
        ElseIf x Is Nothing AndAlso y IsNot Nothing Then
            sort = 1
        ElseIf x IsNot Nothing AndAlso y Is Nothing Then
            sort = -1
        Else
            ' Empty text maps to the underlying value -1. Text that matches no localized status
            ' throws from GetGameStatusValue.
            Dim StatusL As EnumGameStatus = StatusTranslation.GetGameStatusValue(CType(x, JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid.CustomColumns.Token).Text)
            Dim StatusR As EnumGameStatus = StatusTranslation.GetGameStatusValue(CType(y, JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid.CustomColumns.Token).Text)

            ' Enum CompareTo orders by numeric value, so the order follows the enum's values, not
            ' the alphabetical order of the localized text.
            sort = StatusL.CompareTo(StatusR)
        End If

        Compare = sort
    End Function
End Class

''' <summary>
''' Rows share a group when their ratios fall in the same bucket. For example, 0.15 and 0.3 both
''' give code 30.
''' </summary>
Public Class OutlookGridProfitabilityGroup
    Inherits JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid.OutlookGridDefaultGroup

    ''' <summary>
    ''' Holds the bucket code, which is 0 until Value is set.
    ''' </summary>
    Private _profitCode As Integer

    Public Sub New()
        AllowHiddenWhenGrouped = False
    End Sub

    Public Sub New(parentGroup As JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid.IOutlookGridGroup)
        MyBase.New(parentGroup)
        AllowHiddenWhenGrouped = False
    End Sub

    Public Overrides ReadOnly Property Text() As String
        Get
            ' The header reads as the column header, then the bucket label, then the count. A
            ' single row shows OneItemText alone; 12 rows show "12" followed by XXXItemsText.
            Return String.Format("{0}: {1} ({2})", Column.DataGridViewColumn.HeaderText, GetProfitString(_profitCode), If(ItemCount = 1, OneItemText, ItemCount.ToString() & XXXItemsText))
        End Get
    End Property

    ''' <summary>
    ''' The If tests cover disjoint ranges, so at most one applies. A ratio matching none, such as a
    ''' negative one, keeps Integer's default 0 and groups with exactly zero. Upper bounds are
    ''' inclusive: 0.3 gives 30, while 0.31 gives 50.
    ''' </summary>
    Private Function GetProfitCode(profit As Double) As Integer
        Dim code As Integer

        If profit = 0.0 Then code = 0
        If profit > 0.0 AndAlso profit <= 0.1 Then code = 10
        If profit > 0.1 AndAlso profit <= 0.3 Then code = 30
        If profit > 0.3 AndAlso profit <= 0.5 Then code = 50
        If profit > 0.5 AndAlso profit <= 0.7 Then code = 70
        ' Ratios just under 1.0 get 99, which leaves exactly 1.0 alone as code 100.
        If profit > 0.7 AndAlso profit < 1.0 Then code = 99
        If profit = 1.0 Then code = 100
        If profit > 1.0 AndAlso profit <= 1.5 Then code = 150
        If profit > 1.5 AndAlso profit <= 2.0 Then code = 200
        If profit > 2.0 AndAlso profit <= 3.0 Then code = 300
        If profit > 3.0 AndAlso profit <= 5.0 Then code = 500
        If profit > 5.0 AndAlso profit <= 10.0 Then code = 1000
        If profit > 10.0 Then code = 9999

        Return code
    End Function

    ''' <summary>
    ''' Resource keys are "ProfitGroup" plus the code. A code outside the listed set, for example an
    ''' Integer passed in directly, yields an empty label.
    ''' </summary>
    Private Function GetProfitString(profitCode As Integer) As String
        Dim txt As String

        Select Case profitCode
            Case 0
                txt = LangManager.Instance.GetString("ProfitGroup0")
            Case 10
                txt = LangManager.Instance.GetString("ProfitGroup10")
            Case 30
                txt = LangManager.Instance.GetString("ProfitGroup30")
            Case 50
                txt = LangManager.Instance.GetString("ProfitGroup50")
            Case 70
                txt = LangManager.Instance.GetString("ProfitGroup70")
            Case 99
                txt = LangManager.Instance.GetString("ProfitGroup99")
            Case 100
                txt = LangManager.Instance.GetString("ProfitGroup100")
            Case 150
                txt = LangManager.Instance.GetString("ProfitGroup150")
            Case 200
                txt = LangManager.Instance.GetString("ProfitGroup200")
            Case 300
                txt = LangManager.Instance.GetString("ProfitGroup300")
            Case 500
                txt = LangManager.Instance.GetString("ProfitGroup500")
            Case 1000
                txt = LangManager.Instance.GetString("ProfitGroup1000")
            Case 9999
                txt = LangManager.Instance.GetString("ProfitGroup9999")
            Case Else
                txt = ""
        End Select

        Return txt
    End Function

    Public Overrides Property Value() As Object
        Get
            Return MyBase.Value
        End Get

        Set(value As Object)
            ' An Integer is stored as the code unchanged. Any other value goes through CDbl and is
            ' bucketed, so 2.5 becomes 300. Either way, the base Value ends up holding the code,
            ' not the raw ratio.
            If value.GetType() Is GetType(Integer) Then
                _profitCode = value
                MyBase.Value = _profitCode
            Else
                _profitCode = GetProfitCode(CDbl(value))
                MyBase.Value = _profitCode
            End If
        End Set
    End Property

    Public Overrides Function Clone() As Object
        Dim otherGroup As New OutlookGridProfitabilityGroup(ParentGroup)
        otherGroup.Column = Column
        otherGroup.Value = Value
        otherGroup.Collapsed = Collapsed
        otherGroup.Height = Height
        otherGroup.GroupImage = GroupImage
        otherGroup.FormatStyle = FormatStyle
        otherGroup.XXXItemsText = XXXItemsText
        otherGroup.OneItemText = OneItemText
        otherGroup.AllowHiddenWhenGrouped = AllowHiddenWhenGrouped
        otherGroup.SortBySummaryCount = SortBySummaryCount
        ' The code field is copied straight from this group, so the clone keeps the same bucket
        ' and header.
        otherGroup._profitCode = _profitCode

        Return otherGroup
    End Function

    Public Overrides Function CompareTo(obj As Object) As Integer
        Dim asc As Integer = If(Column.SortDirection = SortOrder.Ascending, 1, -1)

        Dim otherProfitCode As Integer
        If TypeOf obj Is OutlookGridProfitabilityGroup Then
            otherProfitCode = CType(obj, OutlookGridProfitabilityGroup)._profitCode
        Else
            ' Any other kind of group compares as code 0.
            otherProfitCode = 0
        End If
        ' For example, codes 30 and 150 give -1 when ascending and 1 when descending.
        Return _profitCode.CompareTo(otherProfitCode) * asc
    End Function
End Class

''' <summary>
''' Uses the same scheme as the profitability group, but buckets a played TimeSpan.
''' </summary>
Public Class OutlookGridTimePlayedGroup
    Inherits JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid.OutlookGridDefaultGroup

    Private _timeCode As Integer
    Private Const noPrice As Integer = 9998

    Public Sub New()
        AllowHiddenWhenGrouped = False
    End Sub

    Public Sub New(parentGroup As JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid.IOutlookGridGroup)
        MyBase.New(parentGroup)
        AllowHiddenWhenGrouped = False
    End Sub

    Public Overrides ReadOnly Property Text() As String
        Get
            Return String.Format("{0}: {1} ({2})",
                                 Column.DataGridViewColumn.HeaderText,
                                 GetTimePlayedString(_timeCode),
                                 If(ItemCount = 1, OneItemText, ItemCount.ToString() & XXXItemsText))
        End Get
    End Property

    ''' <summary>
    ''' Here the lower bounds are inclusive: exactly 5 hours gives 12, while 4:59:59 gives 5.
    ''' TimeSpan(0, 60, 0) is one hour and 168 hours is a week. A negative span matches no range and
    ''' stays 0.
    ''' </summary>
    Private Function GetTimePlayedCode(time As TimeSpan) As Integer
        Dim code As Integer

        If time = New TimeSpan() Then code = 0
        If time > New TimeSpan() AndAlso time < New TimeSpan(0, 60, 0) Then code = 1
        If time >= New TimeSpan(0, 60, 0) AndAlso time < New TimeSpan(5, 0, 0) Then code = 5
        If time >= New TimeSpan(5, 0, 0) AndAlso time < New TimeSpan(12, 0, 0) Then code = 12
        If time >= New TimeSpan(12, 0, 0) AndAlso time < New TimeSpan(24, 0, 0) Then code = 24
        If time >= New TimeSpan(24, 0, 0) AndAlso time < New TimeSpan(168, 0, 0) Then code = 168
        If time >= New TimeSpan(168, 0, 0) Then code = 999

        Return code
    End Function

    ''' <summary>
    ''' Keys are "TimePlayedGroup" plus the code. An unknown code gives an empty label.
    ''' </summary>
    Private Function GetTimePlayedString(timeCode As Integer) As String
        Dim txt As String

        Select Case timeCode
            Case 0
                txt = LangManager.Instance.GetString("TimePlayedGroup0")
            Case 1
                txt = LangManager.Instance.GetString("TimePlayedGroup1")
            Case 5
                txt = LangManager.Instance.GetString("TimePlayedGroup5")
            Case 12
                txt = LangManager.Instance.GetString("TimePlayedGroup12")
            Case 24
                txt = LangManager.Instance.GetString("TimePlayedGroup24")
            Case 168
                txt = LangManager.Instance.GetString("TimePlayedGroup168")
            Case 999
                txt = LangManager.Instance.GetString("TimePlayedGroup999")
            Case Else
                txt = ""
        End Select

        Return txt
    End Function

    Public Overrides Property Value() As Object
        Get
            Return MyBase.Value
        End Get

        Set(value As Object)
            ' Nothing converts to the Integer 0, so a missing time groups with zero play time. An
            ' Integer is taken as a code. Any other value must be a TimeSpan, or the cast throws;
            ' for example, 30 minutes becomes code 1.
            If value Is Nothing OrElse value.GetType() Is GetType(Integer) Then
                _timeCode = value
                MyBase.Value = _timeCode
            Else
                _timeCode = GetTimePlayedCode(CType(value, TimeSpan))
                MyBase.Value = _timeCode
            End If
        End Set
    End Property

    Public Overrides Function Clone() As Object
        Dim otherGroup As New OutlookGridTimePlayedGroup(ParentGroup)
        otherGroup.Column = Column
        otherGroup.Value = Value
        otherGroup.Collapsed = Collapsed
        otherGroup.Height = Height
        otherGroup.GroupImage = GroupImage
        otherGroup.FormatStyle = FormatStyle
        otherGroup.XXXItemsText = XXXItemsText
        otherGroup.OneItemText = OneItemText
        otherGroup.AllowHiddenWhenGrouped = AllowHiddenWhenGrouped
        otherGroup.SortBySummaryCount = SortBySummaryCount
        otherGroup._timeCode = _timeCode

        Return otherGroup
    End Function

    Public Overrides Function CompareTo(obj As Object) As Integer
        Dim asc As Integer = If(Column.SortDirection = SortOrder.Ascending, 1, -1)

        Dim otherTimeCode As Integer
        If TypeOf obj Is OutlookGridTimePlayedGroup Then
            otherTimeCode = CType(obj, OutlookGridTimePlayedGroup)._timeCode
        Else
            ' Other kinds of group compare as code 0, and the result is negated for descending
            ' sorts.
            otherTimeCode = 0
        End If
        Return _timeCode.CompareTo(otherTimeCode) * asc
    End Function
End Class
