''' <summary>The jobs the build makes work, run as typed commands, and the settings and presets rules.</summary>
Public Class BuildTests

    ''' <summary>
    ''' xUnit makes a new instance of the test class for each test, so each test gets its own fresh
    ''' folder from NewFolder.
    ''' </summary>
    Private ReadOnly folder As String = NewFolder()

    ''' <summary>
    ''' Every call writes the ThreeChecks file to the same in.x9 path and returns that path, so a
    ''' later call in the same test replaces the earlier file.
    ''' </summary>
    Private Function Source(Optional ByVal ebcdic As Boolean = False, Optional ByVal intel As Boolean = False, Optional ByVal amountOff As Long = 0) As String
        Dim file As String = Path.Combine(folder, "in.x9")
        WriteX9(file, {ThreeChecks()}, ebcdic, intel, amountOff)
        Return file
    End Function

    <Fact>
    Public Sub GetVersionNamesTheLibrary()
        Dim results As String = ""
        Assert.Equal(0, RunCommand(folder, "GetVersion", , results))
        Assert.Contains("X9Lib stand-in", results)
    End Sub

    <Fact>
    Public Sub GetFileTypeTellsEncodingAndByteOrder()
        Dim results As String = ""
        ' The EBCDIC, Intel source must be reported with Intel order for both the records and the
        ' TIFF images.
        Assert.Equal(0, RunCommand(folder, "GetFileType " & Source(ebcdic:=True, intel:=True), , results))
        Assert.Contains("Encoding = EBCDIC", results)
        Assert.Contains("Byte Order = Intel", results)
        Assert.Contains("TIFF Byte Order = Intel", results)
    End Sub

    <Fact>
    Public Sub GetFieldReadsTheSecondItemsAmount()
        Dim results As String = ""
        ' The third argument is a pipe-separated settings string, and a passing run returns exit
        ' code 0.
        Assert.Equal(0, RunCommand(folder, "GetField " & Source(ebcdic:=True), "Item=2|Record=25|Field=7", results))
        Assert.Contains("Field Data = 0000002000", results)
    End Sub

    <Fact>
    Public Sub SetFieldWritesTheValueAndRebalances()
        Dim output As String = Path.Combine(folder, "out.x9")
        ' Before the change the bundle totals 3500 and item 2 holds 2000, so items 1 and 3 are
        ' 1000 and 500; setting item 3 to 750 must give 1000 + 2000 + 750 = 3750 in the 70
        ' record's total.
        Assert.Equal(0, RunCommand(folder, "SetField " & Source() & " " & output, "Item=3|Record=25|Field=7|SetInputData=750"))
        Dim records As List(Of String) = ReadRecords(output)
        Assert.Equal("0000000750", records.FindAll(Function(r) r.StartsWith("25"))(2).Substring(47, 10))
        Assert.Equal("000000003750", records.Find(Function(r) r.StartsWith("70")).Substring(6, 12))
    End Sub

    <Fact>
    Public Sub SetAllFieldsSetsEveryRecordOfTheType()
        Dim output As String = Path.Combine(folder, "out.x9")
        Assert.Equal(0, RunCommand(folder, "SetAllFields " & Source() & " " & output, "Record=25|Field=2|SetInputData=AUX"))
        ' Field 2 of every 25 record, at positions 3 to 17, must hold AUX padded by Field to 15
        ' characters.
        Assert.True(ReadRecords(output).FindAll(Function(r) r.StartsWith("25")).TrueForAll(Function(r) r.Substring(2, 15) = Field("AUX", 15)))
    End Sub

    <Fact>
    Public Sub BalanceMendsTheBundleTotal()
        Dim output As String = Path.Combine(folder, "out.x9")
        Assert.Equal(0, RunCommand(folder, "Balance " & Source(amountOff:=99) & " " & output))
        ' The 70 record's total must be back at 3500, the sum of the three items, and the balanced
        ' output must then pass TestBalance.
        Assert.Equal("000000003500", ReadRecords(output).Find(Function(r) r.StartsWith("70")).Substring(6, 12))
        Assert.Equal(0, RunCommand(folder, "TestBalance " & output))
    End Sub

    <Fact>
    Public Sub TestBalanceFindsAnOutOfBalanceFile()
        Dim results As String = ""
        ' An out-of-balance file ends with code 138, and the freshly rewritten balanced source
        ' then ends with 0.
        Assert.Equal(138, RunCommand(folder, "TestBalance " & Source(amountOff:=1), , results))
        Assert.Contains("Returned with error", results)
        Assert.Equal(0, RunCommand(folder, "TestBalance " & Source(), , results))
        Assert.Contains("Completed successfully", results)
    End Sub

    <Fact>
    Public Sub TestBalanceTellsAMissingBundleControl()
        Dim file As String = Path.Combine(folder, "in.x9")
        WriteX9(file, {ThreeChecks()}, bundleControl:=False)
        ' A file written without its bundle control record ends with code 152 rather than the
        ' out-of-balance 138.
        Assert.Equal(152, RunCommand(folder, "TestBalance " & file))
    End Sub

    <Fact>
    Public Sub GetLicenseIsRefused()
        Dim results As String = ""
        Assert.Equal(7, RunCommand(folder, "GetLicense", , results))
        Assert.Contains("No license is installed", results)
    End Sub

    <Fact>
    Public Sub AnUnknownFunctionEndsWith5005()
        Dim results As String = ""
        ' The exit code is compared mod 256, so 5005 is expected as 141, while the full 5005 must
        ' still appear in the results text.
        Assert.Equal(5005 Mod 256, RunCommand(folder, "NoSuchFunction", , results))
        Assert.Contains("5005", results)
    End Sub

    <Fact>
    Public Sub AMissingIniEndsWith5003()
        ' An ini path that does not exist ends with 5003 mod 256, which is 139, and no
        ' X9TResults.txt is written.
        Assert.Equal(5003 Mod 256, RunCommand(folder, "GetVersion", iniFile:=Path.Combine(folder, "none.ini")))
        Assert.False(File.Exists(Path.Combine(folder, "X9TResults.txt")))
    End Sub

    <Fact>
    Public Sub ATypedCommandReadsSavedSettingsPastABlankLineAndAnUnknownKey()
        Dim globals As New vbax9globals With {.g_originalDir = folder, .g_AlternateINI = "", .g_LogFile = "log.txt"}
        Dim settings As New VBAX9FileIO(globals)
        settings.F_LoadSettings()
        settings.s_WorkingDirectory = folder
        settings.s_Item = "2" : settings.s_Record = "25" : settings.s_Field = "7"
        Dim ini As String = Path.Combine(folder, "saved.ini")
        Assert.True(settings.F_SaveSettingsFile(ini))
        ' Prefixing an unknown key and a blank line checks that the settings reader skips both and
        ' still reads the saved keys.
        File.WriteAllText(ini, "Unknown=1" & vbLf & vbLf & File.ReadAllText(ini))
        Dim results As String = ""
        ' No settings string is given here, so Item 2, Record 25 and Field 7 can only come from
        ' saved.ini.
        Assert.Equal(0, RunCommand(folder, "GetField " & Source(), , results, ini))
        Assert.Contains("Field Data = 0000002000", results)
    End Sub

    <Fact>
    Public Sub PresetsListKeepsTheNewestFirstUpToItsMaximum()
        Dim menu As New System.Windows.Forms.ToolStripMenuItem
        Dim list As New PresetsList("X9Tools", folder, menu, 2)
        ' With a maximum of 2, adding b again moves it to the front, and a, the oldest entry,
        ' drops off, giving b then c.
        list.Add("a.XPR") : list.Add("b.XPR") : list.Add("c.XPR") : list.Add("b.XPR")
        Dim again As New PresetsList("X9Tools", folder, New System.Windows.Forms.ToolStripMenuItem, 2)
        Assert.Equal({"b.XPR", "c.XPR"}, menu.DropDownItems.Cast(Of System.Windows.Forms.ToolStripItem).Select(Function(i) i.Text).ToArray())
        list.Remove("b.XPR")
        ' Removing b must leave only c in the menu.
        Assert.Equal(1, menu.DropDownItems.Count)
    End Sub
End Class
