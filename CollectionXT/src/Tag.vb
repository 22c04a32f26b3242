' Describes a coloured label with a name, sync bookkeeping through ISyncable and persistence
' through the DataManager singleton. It has a widening conversion to the grid's Token type.
' Ordering and equality go by Name only.
Imports JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid
Imports JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid.CustomColumns
Imports System.Drawing
Imports CollectionXT.Data

Public Class Tag
    Implements IComparable(Of Tag), IEquatable(Of Tag), ICollectionXTObject, ISyncable

    Sub New()
    End Sub

    Sub New(text As String, color As Color)
        Name = text
        ' ForeColor stays at the default Color value, Color.Empty.
        BackColor = color
    End Sub

    Property Id As Integer
    Property Name As String
    Property BackColor As Color
    Property ForeColor As Color
    Public Property IsDirty As Boolean Implements ISyncable.IsDirty
    Public Property USN As Integer Implements ISyncable.USN
    Public Property RemoteGuid As Guid Implements ISyncable.RemoteGuid

    Function CompareTo(other As Tag) As Integer Implements IComparable(Of Tag).CompareTo
        Return Name.CompareTo(other.Name)
    End Function

    Overloads Function Equals(other As Tag) As Boolean Implements IEquatable(Of Tag).Equals
        If Name = other.Name Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Widening means a Tag converts implicitly wherever a Token is expected. Each conversion
    ''' builds a new Token from the name and both colours, so later edits to the Tag do not reach
    ''' it.
    ''' </summary>
    Public Shared Widening Operator CType(t As Tag) As Token
        Return New Token(t.Name, t.BackColor, t.ForeColor)
    End Operator

    Public Sub Create() Implements ICollectionXTObject.Create
        DataManager.Instance.CreateTag(Me)
    End Sub

    Public Sub Update() Implements ICollectionXTObject.Update
        DataManager.Instance.UpdateTag(Me)
    End Sub

    Public Sub Delete() Implements ICollectionXTObject.Delete
        DataManager.Instance.DeleteTag(Me)
    End Sub

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
