''' <summary>The edit, select and return jobs as typed commands, and the error paths they share.</summary>
Public Class EditTests

    Private ReadOnly folder As String = NewFolder()
    Private ReadOnly source As String = Path.Combine(folder, "in.x9")
    Private ReadOnly output As String = Path.Combine(folder, "out.x9")
    Private ReadOnly aux As String = Path.Combine(folder, "aux.x9")
    Private ReadOnly list As String = Path.Combine(folder, "list.lst")

    Public Sub New()
        ' xUnit builds a new instance of the class for each test, so every test gets its own
        ' folder and freshly written files. The source is written in EBCDIC while aux uses the
        ' default Latin-1, so these edits read one encoding and add items from the other.
        WriteX9(source, {ThreeChecks()}, ebcdic:=True)
        WriteX9(aux, {New Check() {New Check("011000015", "900/1", 700)}})
        ' List lines name items as cash letter, bundle, item. Item 3 comes before item 1 here,
        ' which lets the select tests show whether the output follows the list or the file.
        File.WriteAllLines(list, {"1,1,3", "1,1,1"})
    End Sub

    <Fact>
    Public Sub Append937PutsTheAuxItemsAfterTheItem()
        ' Item=1 in the ini picks the first source item, and the aux item 900/1 is placed right
        ' after it.
        Assert.Equal(0, RunCommand(folder, String.Format("Append937 {0} {1} -a {2}", source, output, aux), "Item=1"))
        Assert.Equal({"123/1001", "900/1", "123/1002", "555/7"}, OnUsList(output))
        ' The 70 control starts at offset 2 with a 4-digit count and a 12-digit amount. Three
        ' source items plus one aux item give 0004, and 1000 + 2000 + 500 + 700 gives
        ' 000000004200.
        Assert.Equal("0004000000004200", FirstRecord(output, "70").Substring(2, 16))
    End Sub

    <Fact>
    Public Sub Prepend937PutsTheAuxItemsBeforeTheItem()
        Assert.Equal(0, RunCommand(folder, String.Format("Prepend937 {0} {1} -a {2}", source, output, aux), "Item=1"))
        Assert.Equal({"900/1", "123/1001", "123/1002", "555/7"}, OnUsList(output))
    End Sub

    <Fact>
    Public Sub ItemCopyCreatesTheAuxFileThenAppendsToIt()
        Dim copies As String = Path.Combine(folder, "copies.x9")
        ' On the first run no copies file exists, so ItemCopy creates it holding item 3. The
        ' second run adds item 1 after it.
        Assert.Equal(0, RunCommand(folder, String.Format("ItemCopy {0} -a {1}", source, copies), "Item=3"))
        Assert.Equal(0, RunCommand(folder, String.Format("ItemCopy {0} -a {1}", source, copies), "Item=1"))
        Assert.Equal({"555/7", "123/1001"}, OnUsList(copies))
        ' Offset 6 skips the type and the 4-digit count to reach the control amount: 500 + 1000 =
        ' 1500.
        Assert.Equal("000000001500", FirstRecord(copies, "70").Substring(6, 12))
    End Sub

    <Fact>
    Public Sub ItemDeleteMovesTheItemToTheAuxFile()
        Dim removed As String = Path.Combine(folder, "removed.x9")
        ' Item 2 leaves the output and is the only item in the removed file.
        Assert.Equal(0, RunCommand(folder, String.Format("ItemDelete {0} {1} -a {2}", source, output, removed), "Item=2"))
        Assert.Equal({"123/1001", "555/7"}, OnUsList(output))
        Assert.Equal({"123/1002"}, OnUsList(removed))
    End Sub

    <Fact>
    Public Sub ListCopyAppendsToAnOutputThatExists()
        ' ListCopy uses aux as its output. Aux already holds 900/1, so the listed items 1 and 3
        ' are added after it, in file order even though the list names 3 first.
        Assert.Equal(0, RunCommand(folder, String.Format("ListCopy {0} {1} -a {2}", source, aux, list)))
        Assert.Equal({"900/1", "123/1001", "555/7"}, OnUsList(aux))
    End Sub

    <Fact>
    Public Sub ListDeleteLeavesTheOtherItems()
        ' Deleting the listed items 1 and 3 leaves only item 2.
        Assert.Equal(0, RunCommand(folder, String.Format("ListDelete {0} {1} -a {2}", source, output, list)))
        Assert.Equal({"123/1002"}, OnUsList(output))
    End Sub

    <Fact>
    Public Sub SelectList937KeepsFileOrderUnderTheHeaders()
        Assert.Equal(0, RunCommand(folder, String.Format("SelectList937 {0} {1} -a {2}", source, output, list)))
        ' The list names item 3 before item 1, yet the output keeps file order.
        Assert.Equal({"123/1001", "555/7"}, OnUsList(output))
        ' The output still opens with the 01 header, whose first four characters are 0103.
        Assert.StartsWith("0103", FirstRecord(output, "01"))
        ' Offset 16 in the 99 record skips the type, the 6-digit cash letter count and the 8-digit
        ' record count. It lands on the 8-digit item count, which is 2 for the two selected items.
        Assert.Equal("00000002", FirstRecord(output, "99").Substring(16, 8))
    End Sub

    <Fact>
    Public Sub SelectItem937WritesOneItem()
        Assert.Equal(0, RunCommand(folder, String.Format("SelectItem937 {0} {1}", source, output), "Item=2"))
        Assert.Equal({"123/1002"}, OnUsList(output))
    End Sub

    <Fact>
    Public Sub FindPickListsTheMatchingPositions()
        Dim values As String = Path.Combine(folder, "values.txt")
        Dim pick As String = Path.Combine(folder, "pick.lst")
        File.WriteAllLines(values, {"0000002000", "0000000500"})
        ' The values are looked for in record 25 field 7. The values 0000002000 and 0000000500
        ' match the amounts of items 2 and 3, and the pick list names those items by position.
        Assert.Equal(0, RunCommand(folder, String.Format("FindPick {0} -a {1} -p {2}", source, values, pick), "Record=25|Field=7"))
        Assert.Equal({"1,1,2", "1,1,3"}, File.ReadAllLines(pick))
    End Sub

    <Fact>
    Public Sub CreateNotCorrectableListNamesTheNonAbaItem()
        Assert.Equal(0, RunCommand(folder, "CreateNotCorrectableList " & source))
        ' The list is written beside the source, with .lst appended to the source's full name.
        ' Only item 3 is named, because its routing 123456789 fails the ABA check.
        Assert.Equal({"1,1,3,routing not ABA-valid"}, File.ReadAllLines(Path.Combine(folder, "in.x9.lst")))
    End Sub

    <Fact>
    Public Sub WriteReturnMakesReturnRecordsUnderTheCreator()
        ' The list names items 3 and 1. Sequence, CreatorDate and CreatorRouting come from the
        ' ini.
        Assert.Equal(0, RunCommand(folder, String.Format("WriteReturn {0} {1} -a {2}", source, output, list), "Sequence=100|CreatorDate=20261201|CreatorRouting=222000022"))
        Dim returns As List(Of String) = ReadRecords(output).FindAll(Function(r) r.StartsWith("31"))
        ' Each 31 return record holds its reason at offset 41 and a 15-digit sequence at offset
        ' 53. The two returns get reason A and sequences 100 and 101, counted up from the ini's
        ' Sequence.
        Assert.Equal({"A000000000000100", "A000000000000101"}, returns.Select(Function(r) r(41) & r.Substring(53, 15)).ToArray())
        ' Offset 14 of the 01 header is 2 + 2 + 1 + 9, past the type, two fields and the 9-digit
        ' destination routing. The next 17 characters are creator routing 222000022 followed by
        ' creator date 20261201.
        Assert.Equal("22200002220261201", FirstRecord(output, "01").Substring(14, 17))
        ' Two returned items, each with a front and a back image, give four 52 records.
        Assert.Equal(4, ReadRecords(output).Where(Function(r) r.StartsWith("52")).Count())
    End Sub

    <Fact>
    Public Sub WriteReturnItemAppendsWithItsReason()
        Dim returns As String = Path.Combine(folder, "returns.x9")
        ' Each run appends one return to the same file, with the reason taken from ReturnCodeData.
        Assert.Equal(0, RunCommand(folder, String.Format("WriteReturnItem {0} -a {1}", source, returns), "Item=2|ReturnCodeData=B"))
        Assert.Equal(0, RunCommand(folder, String.Format("WriteReturnItem {0} -a {1}", source, returns), "Item=3|ReturnCodeData=C"))
        Assert.Equal({"123/1002", "555/7"}, OnUsList(returns))
        ' Reading offset 41 of each 31 record in file order gives B then C. This shows the second
        ' run appended to the file instead of replacing it.
        Assert.Equal("BC", String.Concat(ReadRecords(returns).Where(Function(r) r.StartsWith("31")).Select(Function(r) r(41))))
    End Sub

    <Fact>
    Public Sub WriteReturnFindListReturnsTheFoundItems()
        Dim values As String = Path.Combine(folder, "values.txt")
        File.WriteAllLines(values, {"0000000500"})
        ' Only item 3's amount of 500 matches the value, so only 555/7 is returned.
        Assert.Equal(0, RunCommand(folder, String.Format("WriteReturnFindList {0} {1} -a {2}", source, output, values), "Record=25|Field=7"))
        Assert.Equal({"555/7"}, OnUsList(output))
    End Sub

    <Fact>
    Public Sub TemplateSetsTheRoutingsAndTheField()
        Assert.Equal(0, RunCommand(folder, String.Format("Template {0} {1}", source, output), "Item=1|Record=25|Field=2|ReturnCodeData=TEMPLATE|DestinationRouting=333000033|CreatorRouting=444000044"))
        ' The 20 bundle header holds the destination routing and then the creator routing from
        ' offset 4, both taken from the ini.
        Assert.Equal("333000033444000044", FirstRecord(output, "20").Substring(4, 18))
        ' In WriteX9's layout, field 2 of record 25 is the 15-character auxiliary on-us at offset
        ' 2, so TEMPLATE is padded to 15 there.
        Assert.Equal(Field("TEMPLATE", 15), FirstRecord(output, "25").Substring(2, 15))
    End Sub

    <Fact>
    Public Sub APositionNotInTheFileIsItemNotFound()
        Dim results As String = ""
        ' The source has only one bundle, so Bundle=2 names no item, and the run exits with code
        ' 4.
        Assert.Equal(4, RunCommand(folder, String.Format("SelectItem937 {0} {1}", source, output), "Bundle=2", results))
        Assert.Contains("item 1 is not in the file", results)
        File.WriteAllLines(list, {"1,1,9"})
        ' A list entry for item 9 of a three-item bundle also exits with 4, and no output file is
        ' left.
        Assert.Equal(4, RunCommand(folder, String.Format("ListDelete {0} {1} -a {2}", source, output, list)))
        Assert.False(File.Exists(output))
    End Sub

    <Fact>
    Public Sub AMissingAuxFileIsFileNotFound()
        ' A missing aux file and a missing list file both end the run with exit code 1.
        Assert.Equal(1, RunCommand(folder, String.Format("Append937 {0} {1} -a {2}", source, output, Path.Combine(folder, "none.x9"))))
        Assert.Equal(1, RunCommand(folder, String.Format("SelectList937 {0} {1} -a {2}", source, output, Path.Combine(folder, "none.lst"))))
    End Sub

    <Fact>
    Public Sub AnOutputOverItsSourceIsRefused()
        Dim results As String = ""
        ' Balance is given only the source and no ini lines. It exits with code 3 and reports that
        ' the output would overwrite the source.
        Assert.Equal(3, RunCommand(folder, "Balance " & source, , results))
        Assert.Contains("would overwrite its source", results)
    End Sub
End Class
