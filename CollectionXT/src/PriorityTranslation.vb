''' <summary>
''' Translates between WishListPriority values and localized text. GetPriorityText renders a
''' priority for display, or shows the AlreadyPurchased text when that option hides purchased
''' priorities. GetWishListPriorityValue reverses the mapping by matching text against the same
''' resource strings. AlreadyPurchased comes back as Unknown, so a round trip loses the original
''' priority.
''' </summary>
Public Module PriorityTranslation

    Public Function GetWishListPriorityValue(ByVal text As String) As WishListPriority
        ' Cases are tested in order against strings looked up at call time. If two translations
        ' are identical, the earlier case wins.
        Select Case text
            Case String.Empty
                ' Empty text yields the underlying value -1.
                Return -1

            Case LangManager.Instance.GetString(WishListPriority.High.ToString())
                Return WishListPriority.High

            Case LangManager.Instance.GetString(WishListPriority.Highest.ToString())
                Return WishListPriority.Highest

            Case LangManager.Instance.GetString(WishListPriority.Low.ToString())
                Return WishListPriority.Low

            Case LangManager.Instance.GetString(WishListPriority.Lowest.ToString())
                Return WishListPriority.Lowest

            Case LangManager.Instance.GetString(WishListPriority.Normal.ToString())
                Return WishListPriority.Normal

            Case LangManager.Instance.GetString(WishListPriority.Unknown.ToString())
                Return WishListPriority.Unknown
            ' The purchased label maps to Unknown because the text no longer carries the real
            ' priority.
            Case LangManager.Instance.GetString("AlreadyPurchased")
                Return WishListPriority.Unknown
            Case Else
                ' Text that matches no translation throws.
                Throw New Exception("GetWishListPriorityValue : Unable to determine the priority")

        End Select
    End Function

    Public Function GetPriorityText(i As WishListPriority, IsWishlist As Boolean) As String
        ' The localized priority is shown unless HideWishListOncePurchased is on and IsWishlist is
        ' False.
        If Options.Instance.HideWishListOncePurchased = False OrElse (Options.Instance.HideWishListOncePurchased = True AndAlso IsWishlist = True) Then
            Select Case i
                Case WishListPriority.High
                    Return LangManager.Instance.GetString(WishListPriority.High.ToString())
                Case WishListPriority.Highest
                    Return LangManager.Instance.GetString(WishListPriority.Highest.ToString())
                Case WishListPriority.Low
                    Return LangManager.Instance.GetString(WishListPriority.Low.ToString())
                Case WishListPriority.Lowest
                    Return LangManager.Instance.GetString(WishListPriority.Lowest.ToString())
                Case WishListPriority.Normal
                    Return LangManager.Instance.GetString(WishListPriority.Normal.ToString())
                Case WishListPriority.Unknown
                    Return LangManager.Instance.GetString(WishListPriority.Unknown.ToString())
                Case Else
                    ' Any other value, including -1, throws.
                    Throw New Exception("Create Cell Error : Unable to determine the priority")
            End Select
        Else
            Return LangManager.Instance.GetString("AlreadyPurchased")
        End If
    End Function
End Module
