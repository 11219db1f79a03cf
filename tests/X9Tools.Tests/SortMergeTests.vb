''' <summary>The sort, split and merge jobs as typed commands, and the rules they rest on.</summary>
Public Class SortMergeTests

    Private ReadOnly folder As String = NewFolder()
    Private ReadOnly source As String = Path.Combine(folder, "in.x9")
    Private ReadOnly output As String = Path.Combine(folder, "out.x9")

    ''' <summary>
    ''' Builds a check with the given on-us and amount. The routing defaults to 011000015, which
    ''' passes the ABA check.
    ''' </summary>
    Private Shared Function C(ByVal onUs As String, ByVal amount As Long, Optional ByVal routing As String = "011000015") As Check
        Return New Check(routing, onUs, amount)
    End Function

    ''' <summary>Two bundles: three checks (two the same) and two.</summary>
    Private Sub WriteTwoBundles(Optional ByVal cashLetters As Integer = 1)
        ' Bundle 1 holds 300/3, 100/1, 100/1 and bundle 2 holds 500/5, 200/2. When cashLetters is
        ' above 1, WriteX9 repeats both bundles in every cash letter.
        WriteX9(source, {New Check() {C("300/3", 300), C("100/1", 100), C("100/1", 100)}, New Check() {C("500/5", 500), C("200/2", 200)}}, cashLetters:=cashLetters)
    End Sub

    Private Function ControlCounts(ByVal file As String, ByVal recordType As String) As String()
        ' Returns offsets 2 to 5 of each record of the type. For a 70 record that is the 4-digit
        ' item count; for a 90 record it is only the start of the 6-digit bundle count, so the
        ' tests use it just to count records.
        Return ReadRecords(file).Where(Function(r) r.StartsWith(recordType)).Select(Function(r) r.Substring(2, 4)).ToArray()
    End Function

    <Fact>
    Public Sub SortOrdersEachBundleByRoutingAccountAndSerial()
        WriteTwoBundles()
        Assert.Equal(0, RunCommand(folder, String.Format("Sort {0} {1}", source, output)))
        ' Items are sorted only inside their own bundle. Bundle 1 becomes 100/1, 100/1, 300/3 and
        ' bundle 2 becomes 200/2, 500/5, with no item crossing between bundles.
        Assert.Equal({"100/1", "100/1", "300/3", "200/2", "500/5"}, OnUsList(output))
    End Sub

    <Fact>
    Public Sub SortOrdersAccountsOfDifferentLengthsAsNumbers()
        WriteX9(source, {New Check() {C("1000/1", 100), C("99/1", 100), C("100/1", 100)}})
        Assert.Equal(0, RunCommand(folder, String.Format("Sort {0} {1}", source, output)))
        ' Compared as text, 100 and 1000 would both sort before 99. The expected order 99, 100,
        ' 1000 follows their numeric values.
        Assert.Equal({"99/1", "100/1", "1000/1"}, OnUsList(output))
    End Sub

    <Fact>
    Public Sub SortBofDOrdersByTheBofdRouting()
        Dim late As Check = C("1/1", 100) : late.Bofd = "222000022"
        Dim early As Check = C("2/2", 100) : early.Bofd = "011000015"
        WriteX9(source, {New Check() {late, early}})
        ' The source file also serves as the aux argument.
        Assert.Equal(0, RunCommand(folder, String.Format("SortBofD {0} {1} -a {2}", source, output, source)))
        ' The item with BofD routing 011000015 comes first, although it is second in the file.
        Assert.Equal({"2/2", "1/1"}, OnUsList(output))
    End Sub

    <Fact>
    Public Sub SortMicrFieldsTakesDescendingAndLeftOutKeys()
        WriteX9(source, {New Check() {C("2/9", 100, "222000022"), C("1/8", 300), C("1/7", 200, "222000022")}})
        Assert.Equal(0, RunCommand(folder, String.Format("SortMicrFields {0} {1}", source, output), "RouteSortOrder=0|AccountSortOrder=-1|AmountSortOrder=1"))
        ' In the expected order the amounts run 300, 200, 100 and the accounts run 1, 1, 2.
        Assert.Equal({"1/8", "1/7", "2/9"}, OnUsList(output))
    End Sub

    <Fact>
    Public Sub SortDetectDupsCountsAndReports143()
        WriteTwoBundles()
        Dim results As String = ""
        ' The two 100/1 checks in bundle 1 make one duplicate. The run exits with 143 and states
        ' the count in the results file.
        Assert.Equal(143, RunCommand(folder, String.Format("SortDetectDups {0} {1}", source, output), , results))
        Assert.Contains("Duplicate Count = 1", results)
    End Sub

    <Fact>
    Public Sub SortDupsNoAmountCountsFromTheStartItem()
        WriteX9(source, {New Check() {C("1/1", 100), C("1/1", 200), C("2/2", 100), C("2/2", 300)}})
        Dim results As String = ""
        ' With amounts ignored, 1/1 and 2/2 each repeat, giving a count of 2 when counting starts
        ' at item 0.
        Assert.Equal(143, RunCommand(folder, String.Format("SortDupsNoAmount {0} {1}", source, output), "SortStartItem=0", results))
        Assert.Contains("Duplicate Count = 2", results)
        ' Starting at item 3 leaves only one of those repeats counted.
        Assert.Equal(143, RunCommand(folder, String.Format("SortDupsNoAmount {0} {1}", source, output), "SortStartItem=3", results))
        Assert.Contains("Duplicate Count = 1", results)
        ' With amounts compared, no pair matches because each repeat has a different amount, so
        ' the exit code is 0. RunCommand deletes the old results file first, so this message comes
        ' from this run.
        Assert.Equal(0, RunCommand(folder, String.Format("SortDetectDups {0} {1}", source, output), , results))
        Assert.Contains("Duplicate Count = 0", results)
    End Sub

    <Fact>
    Public Sub CutterSortDealsIntoStacksAndRefusesZero()
        WriteX9(source, {New Check() {C("1", 1), C("2", 2), C("3", 3), C("4", 4), C("5", 5)}})
        Assert.Equal(0, RunCommand(folder, String.Format("CutterSort {0} {1}", source, output), "nUp=2"))
        ' With nUp=2, the five items are cut into stacks of 3 and 2 (1,2,3 and 4,5) and taken from
        ' each stack in turn, giving 1, 4, 2, 5, 3.
        Assert.Equal({"1", "4", "2", "5", "3"}, OnUsList(output))
        ' Zero stacks is refused with exit code 3.
        Assert.Equal(3, RunCommand(folder, String.Format("CutterSort {0} {1}", source, output), "nUp=0"))
    End Sub

    <Fact>
    Public Sub SplitWritesABalancedFileABundle()
        WriteTwoBundles()
        Assert.Equal(0, RunCommand(folder, "Split " & source))
        ' Bundle 2 of the first cash letter is written to in_1_2.x9, and its own 70 record counts
        ' its 2 items.
        Assert.Equal({"500/5", "200/2"}, OnUsList(Path.Combine(folder, "in_1_2.x9")))
        Assert.Equal({"0002"}, ControlCounts(Path.Combine(folder, "in_1_2.x9"), "70"))
    End Sub

    <Fact>
    Public Sub SplitCashLetterWritesAFileACashLetter()
        WriteTwoBundles(cashLetters:=2)
        Assert.Equal(0, RunCommand(folder, "SplitCashLetter " & source))
        ' The second cash letter's file holds all 5 items, and two cash letters give no third
        ' file.
        Assert.Equal(5, OnUsList(Path.Combine(folder, "in_2.x9")).Length)
        Assert.False(File.Exists(Path.Combine(folder, "in_3.x9")))
    End Sub

    <Fact>
    Public Sub MergeAndMergeListJoinTheListedFiles()
        Dim other As String = Path.Combine(folder, "other.x9")
        WriteTwoBundles()
        WriteX9(other, {New Check() {C("9/9", 900)}}, ebcdic:=True)
        Dim list As String = Path.Combine(folder, "files.txt")
        File.WriteAllLines(list, {source, other})
        Assert.Equal(0, RunCommand(folder, String.Format("Merge {0} {1}", list, output)))
        ' The list names the Latin-1 source and then the EBCDIC file, and the items come out in
        ' list order across both files.
        Assert.Equal({"300/3", "100/1", "100/1", "500/5", "200/2", "9/9"}, OnUsList(output))
        ' The 6 digits after the type in the 99 record give 2 cash letters, one from each file.
        Assert.Equal("000002", FirstRecord(output, "99").Substring(2, 6))
        ' The EBCDIC output of MergeList reads back the same way, because ReadRecords detects the
        ' encoding from the first record.
        Assert.Equal(0, RunCommand(folder, String.Format("MergeList {0} {1}", list, output), "Encoding=EBCDIC"))
        Assert.Equal(6, OnUsList(output).Length)
    End Sub

    <Fact>
    Public Sub MergeCashLetterPutsAllBundlesInTheFirst()
        WriteTwoBundles(cashLetters:=2)
        Assert.Equal(0, RunCommand(folder, String.Format("MergeCashLetter {0} {1}", source, output)))
        Assert.Single(ControlCounts(output, "90"))
        ' Two cash letters of 2 bundles and 5 items each become one 90 record with bundle count
        ' 000004 and item count 00000010.
        Assert.Equal("00000400000010", FirstRecord(output, "90").Substring(2, 14))
    End Sub

    <Fact>
    Public Sub MergeBundlePutsAllItemsInTheFirstBundle()
        WriteTwoBundles()
        Assert.Equal(0, RunCommand(folder, String.Format("MergeBundle {0} {1}", source, output)))
        ' All 5 items of both bundles end up under a single 70 record.
        Assert.Equal({"0005"}, ControlCounts(output, "70"))
    End Sub

    <Fact>
    Public Sub LimitBundleSplitsOnlyABundleOverTheLimit()
        WriteTwoBundles()
        Assert.Equal(0, RunCommand(folder, String.Format("LimitBundle {0} {1}", source, output), "BundleLimit=3"))
        ' Bundle 1 holds exactly 3 items, so a limit of 3 leaves both bundles unchanged.
        Assert.Equal({"0003", "0002"}, ControlCounts(output, "70"))
        Assert.Equal(0, RunCommand(folder, String.Format("LimitBundle {0} {1}", source, output), "BundleLimit=2"))
        ' A limit of 2 splits bundle 1 into 2 items and 1 item, and keeps bundle 2 at 2 items.
        Assert.Equal({"0002", "0001", "0002"}, ControlCounts(output, "70"))
        ' Offset 48 of each 20 record is the 4-digit bundle number, which runs 0001 to 0003 after
        ' the split.
        Assert.Equal({"0001", "0002", "0003"}, ReadRecords(output).Where(Function(r) r.StartsWith("20")).Select(Function(r) r.Substring(48, 4)).ToArray())
    End Sub
End Class
