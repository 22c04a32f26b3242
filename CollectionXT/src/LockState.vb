''' <summary>
''' Open is 0, the default, and Lock is 1.
''' </summary>
Public Enum LockState
    Open
    Lock
End Enum
