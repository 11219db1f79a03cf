Imports MelsaRia.X9Lib.X9Lib

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

End Class
