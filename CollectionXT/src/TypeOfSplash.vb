''' <summary>
''' SplashForm is 0, the default, and WaitForm is 1.
''' </summary>
Public Enum TypeOfSplash
    SplashForm
    WaitForm
End Enum
