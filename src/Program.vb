''' <summary>
''' Starts the program. Form1's constructor chooses between typed commands and the main window.
''' </summary>
Module Program
    Sub Main()
        Application.Run(New Form1)
    End Sub
End Module
