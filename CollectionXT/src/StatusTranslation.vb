' Turns localized status text back into an EnumGameStatus by comparing it, in turn, with the
' localized name of each status. StatusComparer sorts status cells through it.
Imports System.Text
Imports JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid

Public Module StatusTranslation

    Public Function GetGameStatusValue(ByVal text As String) As EnumGameStatus
        Select Case text
            Case String.Empty
                ' Empty text returns the underlying value -1, which StatusComparer then orders by
                ' number like any status.
                Return -1
            Case LangManager.Instance.GetString(EnumGameStatus.Abandoned.ToString())
                Return EnumGameStatus.Abandoned

            Case LangManager.Instance.GetString(EnumGameStatus.CurrentlyPlaying.ToString())
                Return EnumGameStatus.CurrentlyPlaying

            Case LangManager.Instance.GetString(EnumGameStatus.Finished.ToString())
                Return EnumGameStatus.Finished

            Case LangManager.Instance.GetString(EnumGameStatus.NextGame.ToString())
                Return EnumGameStatus.NextGame

            Case LangManager.Instance.GetString(EnumGameStatus.NotSet.ToString())
                Return EnumGameStatus.NotSet

            Case LangManager.Instance.GetString(EnumGameStatus.Unplayed.ToString())
                Return EnumGameStatus.Unplayed

            Case LangManager.Instance.GetString(EnumGameStatus.Paused.ToString())
                Return EnumGameStatus.Paused

            Case LangManager.Instance.GetString(EnumGameStatus.FromTimeToTime.ToString())
                Return EnumGameStatus.FromTimeToTime

            Case LangManager.Instance.GetString(EnumGameStatus.Mastered.ToString())
                Return EnumGameStatus.Mastered


            Case Else
                ' Text that matches no localized name throws, so an unknown label stops the
                ' caller.
                Throw New Exception("GetGameStatusValue : Unable to determine the status")

        End Select


    End Function
End Module
