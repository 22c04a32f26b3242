Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Every form and control of the program reads its resources when it is made: none may be missing.
''' </summary>
Public Class ResourcesTests

    <Fact>
    Public Sub EveryFormAndControlIsCreatedWithItsResources()
        ' Reading Root first makes sure the common setup is done before any control is made.
        Assert.NotNull(TestSetup.Root)
        DatabaseWrapper.Instance(EnumCollectionType.Game).OpenConnection()
        DataManager.Instance.Initialize(EnumCollectionType.Game)
        Dim failures As New List(Of String)
        Dim made = 0
        ' Only concrete Control types other than MainForm are made; types without a parameterless
        ' constructor are skipped below.
        For Each t In GetType(MainForm).Assembly.GetTypes().Where(Function(x) GetType(Control).IsAssignableFrom(x) AndAlso Not x.IsAbstract AndAlso x IsNot GetType(MainForm))
            Dim ctor = t.GetConstructor(Type.EmptyTypes)
            If ctor Is Nothing Then Continue For
            Try
                DirectCast(ctor.Invoke(Nothing), Control).Dispose()
                made += 1
            Catch ex As TargetInvocationException When TypeOf ex.InnerException Is Resources.MissingManifestResourceException
                failures.Add(t.Name & ": " & ex.InnerException.Message)
            End Try
        Next
        Assert.Empty(failures)
        ' At least 35 controls must have been made, so a filter that matched almost nothing cannot
        ' pass.
        Assert.True(made >= 35, made & " made")
    End Sub

End Class
