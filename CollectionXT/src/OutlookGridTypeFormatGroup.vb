' Groups Krypton OutlookGrid rows by game format type, with each group header showing the column
' title, the translated format name and the item count. The Value setter stores EnumGameFormatType
' values directly and otherwise falls back to the object's Tag, or Nothing. Clone copies the
' group's settings into a new instance under the same parent, and CompareTo sorts groups by the
' name of their format type.
Imports JDHSoftware.Krypton.Toolkit

Public Class OutlookGridTypeFormatGroup
        Inherits KryptonOutlookGrid.OutlookGridDefaultGroup

        ''' <summary>
        ''' Initialize a new instance of the OutlookGridTypeFormatGroup class.
        ''' </summary>
        Public Sub New()
            Me.AllowHiddenWhenGrouped = True
        End Sub

        ''' <summary>
        ''' Initialize a new instance of the OutlookGridTypeFormatGroup class.
        ''' </summary>
        ''' <param name="parentGroup">An OutlookGridGroup instance.</param>
        Public Sub New(ByVal parentGroup As KryptonOutlookGrid.IOutlookGridGroup)

            MyBase.New(parentGroup)
            Me.AllowHiddenWhenGrouped = True
        End Sub

        Public Overrides ReadOnly Property Text() As String
            Get

                ' One item shows OneItemText; two or more, for example 4, show "4" followed by
                ' XXXItemsText.
                Return String.Format("{0}: {1} ({2})", New Object() {Me.Column.DataGridViewColumn.HeaderText, LangManager.Instance.GetString(Me.Value.ToString()), If(Me.ItemCount = 1, Me.OneItemText, Me.ItemCount.ToString() + Me.XXXItemsText)})
            End Get
        End Property

        Public Overrides Property Value() As Object
            Get

            Return MyBase.Value
        End Get
        Set(ByVal value As Object)

            If value IsNot Nothing AndAlso value.[GetType]() Is GetType(EnumGameFormatType) Then
                MyBase.Value = value
            Else

                ' Any other non-null object contributes its Tag; when there is no Tag, the group
                ' value becomes Nothing.
                If value IsNot Nothing AndAlso value.Tag IsNot Nothing Then
                    MyBase.Value = value.Tag
                Else
                    MyBase.Value = Nothing
                End If
            End If
            End Set
        End Property


        Public Overrides Function Clone() As Object

            Dim group As OutlookGridTypeFormatGroup = New OutlookGridTypeFormatGroup(Me.ParentGroup)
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


            ' Mult is 1 for ascending and -1 for descending, which flips the sign of the final
            ' comparison.
            Dim mult As Integer = If((Me.Column.SortDirection = SortOrder.Ascending), 1, -1)
        Dim otherFormatType As EnumGameFormatType

        If (TypeOf obj Is EnumGameFormatType) Then
            otherFormatType = CInt(obj)
        ElseIf (TypeOf obj Is OutlookGridTypeFormatGroup) Then
            otherFormatType = CType(CType(obj, OutlookGridTypeFormatGroup).Value, EnumGameFormatType)
        Else
                ' Anything else returns 1 without the direction multiplier, so this group sorts
                ' after it in both directions.
                Return 1
            End If

            ' Compares enum names as text, so the order is alphabetical by name, not by numeric
            ' value.
            Return (Me.Value.ToString().CompareTo(otherFormatType.ToString()) * mult)
        End Function


    End Class
