' Keeps the program's shared folders, viewer paths and logging switches, and writes log and
' results text files from them. logMessage appends to a log only when g_LogEnable is set and a
' path can be built from g_LogFile and g_originalDir. writeResultsMessage replaces a results file
' and reports its failures through logMessage. Message boxes about log failures appear only when
' g_GUIMode is 1.
Imports System.IO

Public Class vbax9globals
    Public g_originalDir As String
    Public g_ax9workingDir As String
    Public g_strTextViewer As String
    Public g_strXMLViewer As String
    Public g_strX9Viewer As String

    Public g_LogFile As String
    Public g_LogEnable As Boolean
    Public g_TraceEnable As Boolean
    Public g_GUIMode As Integer
    Public g_AlternateINI As String
    Public g_defaultSettings As Integer


    Public Sub logMessage(ByVal msg As String)
        Dim strComplete As String = ""
        Dim stream As FileStream
        Dim writer As StreamWriter
        Dim arr() As String

        Dim t As Integer = Len(Me.g_LogFile)

        ' A name longer than three characters whose first colon is followed by a backslash, such
        ' as "D:\logs\x9.log", counts as a full path and is used as it stands.
        If t > 3 Then

            For j As Integer = 0 To t - 1
                If Me.g_LogFile.Chars(j) = ":" Then
                    If Me.g_LogFile.Chars(j + 1) = "\" Then
                        strComplete = Me.g_LogFile
                    End If
                    ' Pushing j past the end stops the loop, so only the first colon is checked.
                    j = t
                End If
            Next

        End If

        ' A relative name is joined to g_originalDir, adding a backslash only when the folder
        ' lacks one: "C:\Tools" and "x9.log" give "C:\Tools\x9.log". An empty g_LogFile or
        ' g_originalDir leaves the path empty, and nothing is written.
        If strComplete = "" And t > 0 Then
            t = Len(Me.g_originalDir)
            If t > 0 Then
                If Me.g_originalDir.Chars(t - 1) = "\" Then
                    strComplete = Me.g_originalDir + Me.g_LogFile
                Else
                    strComplete = Me.g_originalDir + "\" + Me.g_LogFile
                End If
            End If
        End If

        If Me.g_LogEnable And strComplete <> "" Then
            Try
                stream = New FileStream(strComplete, FileMode.Append)
                writer = New StreamWriter(stream)

                arr = msg.Split(ControlChars.Lf)
                Dim i As Integer
                For i = 0 To arr.GetLength(0) - 1
                    writer.WriteLine("     " + arr.GetValue(i))
                Next

                writer.Close()
                stream.Close()
            Catch exy As FileNotFoundException
                If g_GUIMode = 1 Then MessageBox.Show("Log File Creation Failure: " + strComplete, "X9 Tools Log Message Error")
            Catch exx As IOException
                If g_GUIMode = 1 Then MessageBox.Show("General I/O Exception with log file: " + strComplete, "X9 Tools Log Message Error")
            End Try

        End If

    End Sub

    Public Sub writeResultsMessage(ByVal resultsFilename As String, ByVal msg As String)
        Dim strComplete As String = resultsFilename
        Dim stream As FileStream
        Dim writer As StreamWriter
        Dim arr() As String

        Try
            ' FileMode.Create replaces any earlier results in the file.
            stream = New FileStream(strComplete, FileMode.Create)
            writer = New StreamWriter(stream)

            arr = msg.Split(ControlChars.Lf)
            Dim i As Integer
            For i = 0 To arr.GetLength(0) - 1
                writer.WriteLine(arr.GetValue(i))
            Next

            writer.Close()
            stream.Close()
        Catch exy As FileNotFoundException
            logMessage("Results file creation failure: " + resultsFilename)
        Catch exx As IOException
            logMessage("General I/O Exception with results file: " + resultsFilename)
        End Try

    End Sub

End Class
