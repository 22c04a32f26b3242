' Orders images for an untyped IComparer by the name DataManager gives to the ESD stored in each
' Bitmap's Tag.
Imports CollectionXT.Data

Public Class ESDNameComparer
    Implements IComparer

    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        ' Nothing sorts after any object, and two Nothings compare as equal.
        If (x Is Nothing AndAlso y Is Nothing) Then
            Return 0
        ElseIf (x Is Nothing AndAlso y IsNot Nothing) Then
            Return 1
        ElseIf (x IsNot Nothing AndAlso y Is Nothing) Then
            Return -1
        ElseIf (TypeOf (x) Is Bitmap) Then
            ' Tag is read late-bound, and y is taken to be a Bitmap as well. Objects that are not
            ' Bitmaps reach End Function and compare as 0.
            Dim ESD1 As CollectionXT.ESD = x.Tag
            Dim ESD2 As CollectionXT.ESD = y.Tag
            Return CInt(CollectionXT.DataManager.Instance.GetESDName(ESD1).CompareTo(CollectionXT.DataManager.Instance.GetESDName(ESD2)))
        End If
    End Function
End Class
