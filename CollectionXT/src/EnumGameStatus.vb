''' <summary>
''' Explicit values leave gaps at 5, 8, 10 and 11, so those numbers cast to no named member.
''' </summary>
Public Enum EnumGameStatus
    NotSet = 0
    Unplayed = 1
    NextGame = 2
    CurrentlyPlaying = 3
    FromTimeToTime = 4
    Finished = 6
    Mastered = 7
    Paused = 9
    Abandoned = 12
End Enum
