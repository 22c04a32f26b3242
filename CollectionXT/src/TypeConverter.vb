''' <summary>
''' Rewrites an assembly-qualified type name. A name mentioning the Krypton toolkit keeps its part
''' before the first comma and gets the loaded toolkit assembly's full name appended; First throws
''' if no such assembly is loaded. A name mentioning GameXT has that text replaced by CollectionXT.
''' Any other name is returned unchanged.
''' </summary>
Public Class TypeConverter
    Public Shared Function ProcessType(ByRef FullQualifiedName As String) As String

        If FullQualifiedName.Contains("JDHSoftware.Krypton.Toolkit") Then
            Dim fullname = AppDomain.CurrentDomain.GetAssemblies().First(Function(a) a.FullName.Contains("JDHSoftware.Krypton.Toolkit")).FullName

            Return String.Format("{0}, {1}", FullQualifiedName.Split(","c)(0), fullname)
        ElseIf FullQualifiedName.Contains("GameXT") Then
            Return FullQualifiedName.Replace("GameXT", "CollectionXT")
        End If


        Return FullQualifiedName

    End Function
End Class
