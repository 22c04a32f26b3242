' Groups Krypton OutlookGrid rows by an ESD value, with a header showing the column title, the
' translated value and the item count. The Value setter stores ESD values as they are and
' otherwise takes the given object's Tag, so the group key is normally an ESD. Clone copies each
' display and state setting into a new group under the same parent, and CompareTo orders groups by
' the text of their values.
Imports JDHSoftware.Krypton.Toolkit

Public Class OutlookGridESDGroup
    Inherits KryptonOutlookGrid.OutlookGridDefaultGroup

    ''' <summary>
    ''' Initialize a new instance of the OutlookGridESDGroup class.
    ''' </summary>
    Public Sub New()
        Me.AllowHiddenWhenGrouped = True
    End Sub

    ''' <summary>
    ''' Initialize a new instance of the OutlookGridESDGroup class.
    ''' </summary>
    ''' <param name="parentGroup">An OutlookGridGroup instance.</param>
    Public Sub New(ByVal parentGroup As KryptonOutlookGrid.IOutlookGridGroup)

        MyBase.New(parentGroup)
        Me.AllowHiddenWhenGrouped = True
    End Sub

    Public Overrides ReadOnly Property Text() As String
        Get

            ' Header example: 3 items give "<header>: <translated value> (3" followed by
            ' XXXItemsText and ")". A single item uses OneItemText instead, and a null value shows
            ' an empty name.
            Return String.Format("{0}: {1} ({2})", New Object() {Me.Column.DataGridViewColumn.HeaderText, If(Me.Value Is Nothing, String.Empty, LangManager.Instance.GetString(Me.Value.ToString())), If(Me.ItemCount = 1, Me.OneItemText, Me.ItemCount.ToString() + Me.XXXItemsText)})
        End Get
    End Property

    Public Overrides Property Value() As Object
        Get

            Return MyBase.Value
        End Get
        Set(ByVal value As Object)

            If value IsNot Nothing AndAlso value.[GetType]() Is GetType(ESD) Then
                MyBase.Value = value
            Else

                If value IsNot Nothing AndAlso value.Tag IsNot Nothing Then
                    MyBase.Value = value.Tag
                Else
                    MyBase.Value = Nothing
                End If
            End If
        End Set
    End Property


    Public Overrides Function Clone() As Object

        Dim group As OutlookGridESDGroup = New OutlookGridESDGroup(Me.ParentGroup)
        group.Column = Me.Column
        group.Value = Me.Value
        group.Collapsed = Me.Collapsed
        group.Height = Me.Height
        group.GroupImage = Me.GroupImage
        group.FormatStyle = Me.FormatStyle
        group.XXXItemsText = Me.XXXItemsText
        group.OneItemText = Me.OneItemText
        group.AllowHiddenWhenGrouped = Me.AllowHiddenWhenGrouped
        group.SortBySummaryCount = Me.SortBySummaryCount
        Return group
    End Function

    Public Overrides Function CompareTo(ByVal obj As Object) As Integer

        ' Mult is 1 for an ascending column and -1 otherwise, which flips the sign of the final
        ' comparison.
        Dim mult As Integer = If((Me.Column.SortDirection = SortOrder.Ascending), 1, -1)
        Dim otherEsd As ESD

        If (TypeOf obj Is ESD) Then
            otherEsd = CInt(obj)
        ElseIf (TypeOf obj Is OutlookGridESDGroup) Then
            otherEsd = CType(CType(obj, OutlookGridESDGroup).Value, ESD)
        Else
            otherEsd = ESD.None
        End If

        ' Compares enum names as strings, so the order is alphabetical by name rather than by
        ' numeric value. Anything that is neither an ESD nor an ESD group is compared as ESD.None.
        Return (Me.Value.ToString().CompareTo(otherEsd.ToString()) * mult)
    End Function


End Class
