''' <summary>
''' Declares an empty splash dialog class with no members.
''' </summary>
Public Class SplashDialog

End Class
