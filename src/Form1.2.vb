Imports Ax9LibNet.Ax9Lib

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

End Class
