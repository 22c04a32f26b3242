' Provides one process-wide lookup of localized strings from the CollectionXT.Strings resources,
' with the UI culture fixed when the single instance is first created.
Imports System.Globalization
Imports System.Resources

Public Class LangManager
    Private rm As ResourceManager
    Private ci As CultureInfo

    ''' <summary>
    ''' Lazy defers construction, and so the culture capture, until Instance is first read; its
    ''' default mode is thread-safe.
    ''' </summary>
    Private Shared _instance As New Lazy(Of LangManager)(Function() New LangManager())

    Private Sub New()
        rm = New ResourceManager("CollectionXT.Strings", System.Reflection.Assembly.GetExecutingAssembly())
        ' Captured once, so a later change to CurrentUICulture does not affect lookups made
        ' through this instance.
        ci = CultureInfo.CurrentUICulture
    End Sub

    Public Shared ReadOnly Property Instance As LangManager
        Get
            Return _instance.Value
        End Get
    End Property

    Public Function GetString(name As String) As String
        Return rm.GetString(name, ci)
    End Function

    Public Function GetString(name As String, itemType As EnumCollectionType) As String
        ' For example "Add$item$" looks up "AddGame" for Game and "AddBook" for Book; any other
        ' collection type returns an empty string without a lookup.
        Return If((itemType = EnumCollectionType.Game), rm.GetString(name.Replace("$item$", "Game"), ci),
                  (If((itemType = EnumCollectionType.Book), rm.GetString(name.Replace("$item$", "Book"), ci),
                      String.Empty)))
    End Function

    Public Function GetTwoLetterISOLanguageName() As String
        Return ci.TwoLetterISOLanguageName
    End Function
End Class
