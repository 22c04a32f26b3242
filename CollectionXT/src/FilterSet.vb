' Named group of FilterItem entries with a flag marking it as current; List starts empty, so items
' can be added straight after construction.
Imports CollectionXT.Data

Public Class FilterSet
    Public Property Name As String
    Public Property List As New List(Of FilterItem)
    Public Property Current As Boolean = False

    Public Sub New()
    End Sub

    Public Sub New(ByVal name As String)
        Me.Name = name
    End Sub

    Public Sub New(ByVal name As String, isCurrent As Boolean)
        Me.Current = isCurrent
        Me.Name = name
    End Sub
End Class
