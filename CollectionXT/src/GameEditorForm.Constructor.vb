' Builds the editor form by applying the chrome option, the size limits and the currency price
' format, then storing the edit type, mode and starting page. For books and games it keeps the
' passed object and a cloned copy, then opens the lock state.
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class GameEditorForm
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    Private _FormInitialized As Boolean = False

    Public Sub New(coltype As EnumCollectionType, type As EditAddType,
                   mode As GameEditorMode, Optional o As Object = Nothing,
                   Optional DetailedPage As GameEditorDetailedPage = GameEditorDetailedPage.Main)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AllowFormChrome = Options.Instance.UseFormChrome

        KryptonGroup1.StateCommon.Border.DrawBorders = If(AllowFormChrome, PaletteDrawBorders.All, PaletteDrawBorders.None)

        ' The form shrinks to 900 by 700 only on a working area larger than that; smaller screens
        ' keep the designer size.
        If Screen.PrimaryScreen.WorkingArea.Width > 900 Then
            Me.Width = 900
        End If

        If Screen.PrimaryScreen.WorkingArea.Height > 700 Then
            Me.Height = 700
        End If

        UpdateStatus("")
        CollectionType = coltype
        ' Set the format to Currency and 2 decimal places.
        Dim style As New DataGridViewCellStyle() With {
           .Format = "C2",
           .NullValue = ""
        }

        PHPrice.DefaultCellStyle = style

        mTypeBehaviour = type
        mMode = mode
        mDetailedPage = DetailedPage

        Select Case CollectionType
            Case EnumCollectionType.Book
                realBook = CType(o, Data.Book)
                ' The clone is made only when an object was passed, so adding leaves localBook
                ' unset.
                If realBook IsNot Nothing Then
                    localBook = DirectCast(realBook.Clone(), Data.Book)
                End If
            Case EnumCollectionType.Game
                realGame = DirectCast(o, Game)
                If realGame IsNot Nothing Then
                    localGame = DirectCast(realGame.Clone(), Game)
                End If

            ' Board games keep neither the passed object nor a copy.
            Case EnumCollectionType.BoardGame

        End Select
        allLock = LockState.Open
    End Sub

End Class
