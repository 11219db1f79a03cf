Imports System.IO

''' <summary>
''' The most recent presets files, newest first and at most the maximum, kept one a line in a
''' plain file in the settings folder and shown as items under Presets > Recent List. Clicking an
''' item raises LoadPresetsFile with its file name.
''' </summary>
Public Class PresetsList
    Public Event LoadPresetsFile(ByVal file_name As String)

    Private m_ListFile As String
    Private m_RecentMenu As ToolStripMenuItem
    Private m_Maximum As Integer
    Private m_Files As New List(Of String)

    Public Sub New(ByVal appName As String, ByVal folder As String, ByVal recentMenu As ToolStripMenuItem, ByVal maximum As Integer)
        m_ListFile = Path.Combine(folder, appName & " Presets.txt")
        m_RecentMenu = recentMenu
        m_Maximum = maximum
        If File.Exists(m_ListFile) Then
            For Each line As String In File.ReadAllLines(m_ListFile)
                If line.Trim() <> "" And m_Files.Count < m_Maximum Then m_Files.Add(line.Trim())
            Next
        End If
        ShowList()
    End Sub

    Public Sub Add(ByVal file_name As String)
        m_Files.Remove(file_name)
        m_Files.Insert(0, file_name)
        If m_Files.Count > m_Maximum Then m_Files.RemoveRange(m_Maximum, m_Files.Count - m_Maximum)
        SaveList()
    End Sub

    Public Sub Remove(ByVal file_name As String)
        m_Files.Remove(file_name)
        SaveList()
    End Sub

    Public Sub RemoveAll()
        m_Files.Clear()
        SaveList()
    End Sub

    Private Sub SaveList()
        Try
            File.WriteAllLines(m_ListFile, m_Files)
        Catch ex As IOException
        End Try
        ShowList()
    End Sub

    Private Sub ShowList()
        m_RecentMenu.DropDownItems.Clear()
        For Each name As String In m_Files
            m_RecentMenu.DropDownItems.Add(name, Nothing, Sub(sender, e) RaiseEvent LoadPresetsFile(CType(sender, ToolStripItem).Text))
        Next
        m_RecentMenu.Enabled = m_Files.Count > 0
    End Sub
End Class
