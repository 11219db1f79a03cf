' STAND-IN for the viewer programs that the View menu starts (the X9Viewer, TextViewer and
' XMLViewer settings). It shows nothing: it records the arguments it was given, one call a line,
' in viewer-calls.txt beside it, so the View menu's calls can be seen. See README.md.
Module Viewer
    Sub Main(ByVal args As String())
        File.AppendAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "viewer-calls.txt"), String.Join(" | ", args) & Environment.NewLine)
    End Sub
End Module
