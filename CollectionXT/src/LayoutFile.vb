''' <summary>
''' Plain data holder describing one layout: its directory, names, built-in or user-defined kind,
''' and collection type.
''' </summary>
Public Class LayoutFile

    Public Enum LayoutType
        BuiltIn
        UserDefined
    End Enum

    Public Property Directory As String
    Public Property DisplayName As String
    Public Property Name As String
    Public Property Type As LayoutType
    Public Property CollectionType As EnumCollectionType
End Class
