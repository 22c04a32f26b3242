' Defines a grid group for the Krypton outlook grid that groups rows by wish-list priority. The
' Value setter keeps the shown text and a translated WishListPriority side by side, and CompareTo
' sorts on that priority rather than on the text. Clone rebuilds the group through reflection and
' then copies its settings and children.
Imports JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid

Public Class OutlookGridPriorityGroup
    Inherits OutlookGridDefaultGroup

    ''' <summary>
    ''' Set only by the Value setter, so it always matches the text last assigned.
    ''' </summary>
    Public valPriority As WishListPriority

    Public Sub New()
        AllowHiddenWhenGrouped = True
    End Sub

    Public Sub New(parentGroup As IOutlookGridGroup)
        MyBase.New(parentGroup)
        AllowHiddenWhenGrouped = True
    End Sub

    Public Overrides ReadOnly Property Text As String
        Get
            ' Gives the header text, the value and a count, using OneItemText for a single row and
            ' the count followed by XXXItemsText for any other count.
            Return String.Format("{0}: {1} ({2})", Column.DataGridViewColumn.HeaderText, Value.ToString(), If(ItemCount = 1, OneItemText, ItemCount.ToString() + XXXItemsText))

        End Get
    End Property

    Public Overrides Property Value As Object
        Get
            Return MyBase.Value
        End Get
        Set(ByVal Val As Object)
            ' Nothing and empty text both become Unknown with an empty value, so valPriority is
            ' never left from an earlier value.
            If Val IsNot Nothing AndAlso Not String.IsNullOrEmpty(Val.ToString) Then
                valPriority = PriorityTranslation.GetWishListPriorityValue(Val.ToString)
                MyBase.Value = Val.ToString()

            Else
                valPriority = WishListPriority.Unknown
                MyBase.Value = ""
            End If
        End Set
    End Property

    Public Overrides Function Clone() As Object
        Dim newGroup As OutlookGridPriorityGroup
        Dim typeInstance As Type = Me.[GetType]()
        ' Finds the constructor matching GroupConstructParams, so a subclass is cloned as its own
        ' type.
        Dim constructor = typeInstance.GetConstructor(GroupConstructParams)

        Dim [paramArray] As Object() = New Object() {ParentGroup}

        newGroup = CType(constructor.Invoke([paramArray]), OutlookGridPriorityGroup)

        newGroup.Column = Column
        ' Assigning through the setter recomputes valPriority on the copy.
        newGroup.Value = Value
        newGroup.Collapsed = Collapsed
        newGroup.Height = Height
        newGroup.GroupImage = GroupImage
        newGroup.FormatStyle = FormatStyle
        newGroup.XXXItemsText = XXXItemsText
        newGroup.OneItemText = OneItemText
        newGroup.AllowHiddenWhenGrouped = AllowHiddenWhenGrouped
        newGroup.SortBySummaryCount = SortBySummaryCount

        ' Children are copied after the group's own settings are in place.
        CloneChildren(Me, newGroup)

        Return newGroup
    End Function

    Public Overrides Function CompareTo(ByVal obj As Object) As Integer
        ' Flips every result for descending order, so ascending gives 2 against 5 as -1 and
        ' descending gives 1.
        Dim ascending As Integer = If(Column.SortDirection = SortOrder.Ascending, 1, -1)
        Dim otherPriority As WishListPriority
        If TypeOf obj Is WishListPriority Then
            otherPriority = CType(obj, WishListPriority)
        ElseIf TypeOf obj Is OutlookGridPriorityGroup Then
            ' A group whose text is the localized already-purchased string returns -1 ascending or
            ' 1 descending, without comparing priorities.
            If Value.Equals(LangManager.Instance.GetString("AlreadyPurchased")) Then
                Return (-1 * ascending)
            End If
            otherPriority = CType(obj, OutlookGridPriorityGroup).valPriority
        Else
            ' Any other object is compared as Unknown.
            otherPriority = WishListPriority.Unknown
        End If

        Return (CType(valPriority, Integer).CompareTo(CType(otherPriority, Integer)) * ascending)
    End Function

End Class
