' Shows a grouped grid of games with a "no games" label, gives callers access to both, and passes
' grid clicks, right-clicks and key presses on to EventsSingleton. Resizing refits the columns and
' recentres the label. The selection helpers clear the selection, skip group rows, then select one
' game row and scroll to it; each game row's Tag holds its id.
Imports JDHSoftware.Krypton.Toolkit

Public Class UCGameDataGridView

    Public Sub New()
        InitializeComponent()
        ' Grouped columns stay visible instead of being hidden.
        OutlookGrid.HideColumnOnGrouping = False
        OutlookGrid.RegisterGroupBoxEvents()
    End Sub

    Private Sub UCGameDataGridView_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    End Sub

    Public Function Grid() As KryptonOutlookGrid.KryptonOutlookGrid
        Return OutlookGrid
    End Function
    Public Function NoGamesLabel() As ComponentFactory.Krypton.Toolkit.KryptonLabel
        Return KLblDGVNoGames
    End Function

    ''' <summary>
    ''' Lets callers rerun the private Resize handler, for example after the rows change.
    ''' </summary>
    Public Sub OutlookGrid_Resize()
        Call Me.OutlookGrid_Resize(Me, New EventArgs)
    End Sub

    Private Sub OutlookGrid_Resize(sender As Object, e As EventArgs) Handles OutlookGrid.Resize
        ' Header text only counts toward column width when the grid has no rows.
        If OutlookGrid.RowCount = 0 Then
            OutlookGrid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        Else
            OutlookGrid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCellsExceptHeader)
        End If
        ' Centres the label across the grid's width and height, offset by the grid's top. Example:
        ' grid width 400 and label width 100 give X = 150.
        KLblDGVNoGames.Location = New Point((OutlookGrid.Width - KLblDGVNoGames.Width) / 2, ((OutlookGrid.Height - KLblDGVNoGames.Height) / 2) + OutlookGrid.Location.Y)
    End Sub

    Private Sub OutlookGrid_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles OutlookGrid.CellClick
        EventsSingleton.Instance.GridCellClick(sender, e)
    End Sub

    Private Sub OutlookGrid_MouseClick(sender As Object, e As MouseEventArgs) Handles OutlookGrid.MouseClick
        Dim Hti As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)
        ' A right-click on a row (index above -1, so not the header) selects that row before
        ' passing the click on, so the handler sees it selected.
        If e.Button = MouseButtons.Right AndAlso Hti.RowIndex > -1 Then
            OutlookGrid.Rows(Hti.RowIndex).Selected = True
            EventsSingleton.Instance.GridMouseClick(sender, e)
        End If
    End Sub

    Private Sub OutlookGrid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles OutlookGrid.CellDoubleClick
        EventsSingleton.Instance.GridCellDoubleClick(sender, e)
    End Sub

    Private Sub OutlookGrid_KeyDown(sender As Object, e As KeyEventArgs) Handles OutlookGrid.KeyDown
        EventsSingleton.Instance.GridKeyDown(sender, e)
    End Sub
    Private Sub OutlookGrid_GroupImageClick(sender As Object, e As KryptonOutlookGrid.OutlookGridGroupImageEventArgs) Handles OutlookGrid.GroupImageClick


    End Sub


    Friend Sub SelectFirstGame()
        Grid.ClearSelection()
        ' Selects the first visible game row; if there is none, nothing stays selected.
        For Each r As KryptonOutlookGrid.OutlookGridRow In Grid.Rows
            If Not r.IsGroupRow AndAlso r.Visible Then
                r.Selected = True
                Grid.FirstDisplayedScrollingRowIndex = r.Cells(0).RowIndex
                Exit For
            End If
        Next
    End Sub

    Friend Function SelectedRandomGame() As Integer
        Dim result As Integer = -1
        Grid.ClearSelection()
        ' Hidden rows are counted too, so the random pick is a position among all game rows.
        Dim nbrrows As Integer = 0
        For Each r As KryptonOutlookGrid.OutlookGridRow In Grid.Rows
            If Not r.IsGroupRow Then
                nbrrows += 1
            End If
        Next
        Dim generator As New Random()
        If nbrrows >= 1 Then
            ' The upper bound is exclusive, so the pick is 1 to nbrrows.
            Dim randomgame As Integer = generator.Next(1, nbrrows + 1)
            Dim found As Boolean = False
            nbrrows = 0
            For Each r As KryptonOutlookGrid.OutlookGridRow In Grid.Rows
                If Not r.IsGroupRow Then
                    nbrrows += 1
                    ' If the picked row is hidden, found makes the loop take the next visible game
                    ' row. Example: with five rows, pick 3 hidden and row 4 visible, row 4 is
                    ' selected; if no visible row follows, -1 is returned.
                    If nbrrows = randomgame Or found Then
                        If r.Visible Then
                            r.Selected = True
                            Grid.FirstDisplayedScrollingRowIndex = r.Cells(0).RowIndex
                            result = r.Tag
                            Logging.Instance.Log("UCGameDataGridView Random Game : " & DataManager.Instance.GetGame(r.Tag).Name, log4net.Core.Level.Debug, Nothing)
                            Exit For
                        Else
                            found = True
                        End If
                    End If
                End If
            Next
        End If
        Return result
    End Function

    Friend Sub SelectFromIdGame(id As Integer)
        Grid.ClearSelection()
        For Each r As KryptonOutlookGrid.OutlookGridRow In Grid.Rows
            If Not r.IsGroupRow Then
                If r.Visible Then
                    ' Hidden rows never match, so an id that is filtered out leaves nothing
                    ' selected.
                    If r.Tag.Equals(id) Then
                        r.Selected = True
                        Grid.FirstDisplayedScrollingRowIndex = r.Cells(0).RowIndex
                        Exit For
                    End If
                End If
            End If
        Next
    End Sub


End Class
