''' <summary>The duplicate, print and exchange readiness tests and the endorsement, as typed commands.</summary>
Public Class TestAnnotateTests

    Private ReadOnly folder As String = NewFolder()
    Private ReadOnly source As String = Path.Combine(folder, "in.x9")
    Private ReadOnly history As String = Path.Combine(folder, "history.txt")

    Public Sub New()
        ' Each test starts from the three checks, where the third routing fails the ABA check.
        WriteX9(source, {ThreeChecks()})
    End Sub

    <Fact>
    Public Sub TestDupFindsARepeatInTheFileAndOneInTheHistory()
        WriteX9(source, {New Check() {New Check("011000015", "1/1", 100), New Check("011000015", "1/1", 100), New Check("011000015", "2/2", 200)}})
        ' A history line holds routing, account, serial and the 10-digit amount, here matching the
        ' 2/2 check of 200.
        File.WriteAllLines(history, {"011000015,2,2,0000000200"})
        Dim results As String = ""
        Assert.Equal(143, RunCommand(folder, String.Format("TestDup {0} -a {1}", source, history), , results))
        Assert.Contains("Item 1,1,2 011000015,1,1,0000000100 repeats in the file.", results)
        Assert.Contains("Item 1,1,3 011000015,2,2,0000000200 is in the history.", results)
        ' Only the second 1/1 item is named as a repeat; the first occurrence is not reported.
        Assert.DoesNotContain("Item 1,1,1", results)
    End Sub

    <Fact>
    Public Sub TestAddDupAddsKeysThenFindsThemTheSecondTime()
        Dim results As String = ""
        ' The first run finds nothing and writes one key for each of the three items to the
        ' history.
        Assert.Equal(0, RunCommand(folder, String.Format("TestAddDup {0} -a {1}", source, history), , results))
        Assert.Equal(3, File.ReadAllLines(history).Length)
        ' The second run finds all three keys in the history and exits with 143.
        Assert.Equal(143, RunCommand(folder, String.Format("TestAddDup {0} -a {1}", source, history), , results))
        Assert.Contains("Item 1,1,3 123456789,555,7,0000000500 is in the history.", results)
        ' Keys already found are not added again, so the history keeps 3 lines.
        Assert.Equal(3, File.ReadAllLines(history).Length)
    End Sub

    <Fact>
    Public Sub TestPrintReadyNamesAnItemWithoutItsBackImage()
        Dim results As String = ""
        Assert.Equal(0, RunCommand(folder, "TestPrintReady " & source, , results))
        Dim checks As Check() = ThreeChecks()
        checks(1).Back = False
        WriteX9(source, {checks})
        ' Without item 2's back image the test exits with 151, and only the missing back is
        ' mentioned.
        Assert.Equal(151, RunCommand(folder, "TestPrintReady " & source, , results))
        Assert.Contains("Item 1,1,2 has no back image.", results)
        Assert.DoesNotContain("front", results)
    End Sub

    <Fact>
    Public Sub TestExchangeReadyChecksRoutingsAndStructure()
        Dim results As String = ""
        ' The ThreeChecks file fails with 151 because of the third item's routing.
        Assert.Equal(151, RunCommand(folder, "TestExchangeReady " & source, , results))
        Assert.Contains("Item 1,1,3 routing 123456789 is not ABA-valid.", results)
        WriteX9(source, {New Check() {New Check("011000015", "1/1", 100)}}, bundleControl:=False)
        ' A bundle without its 70 record fails with 152 instead.
        Assert.Equal(152, RunCommand(folder, "TestExchangeReady " & source, , results))
        Assert.Contains("has no bundle control 70", results)
        WriteX9(source, {New Check() {New Check("011000015", "1/1", 100)}})
        ' A single valid check in a complete file passes with 0.
        Assert.Equal(0, RunCommand(folder, "TestExchangeReady " & source))
    End Sub

    <Fact>
    Public Sub Endorse937AddsA26ForBofdAndA28OtherWise()
        Dim output As String = Path.Combine(folder, "out.x9")
        Dim settings As String = "EndorseBankRouting=011000015|EndorseDAN=12345|EndorseDepositName=ACME|EndorseWidth=2|EndorseHeight=1"
        Assert.Equal(0, RunCommand(folder, String.Format("Endorse937 {0} {1}", source, output), "BankEndorse=2|" & settings))
        Dim records As List(Of String) = ReadRecords(output)
        ' BankEndorse=2 gives each of the three items a 26 record.
        Assert.Equal(3, records.Where(Function(r) r.StartsWith("26")).Count())
        ' Index 4 is the first item's 26 record, which follows the 01, 10, 20 and 25 records.
        Assert.Equal("26 011000015" & Space(23) & Field("12345", 18) & Space(5) & "ACME", records(4).Substring(0, 62))
        Assert.Equal(0, RunCommand(folder, String.Format("Endorse937 {0} {1}", source, output), "BankEndorse=1|" & settings))
        records = ReadRecords(output)
        Assert.Empty(records.Where(Function(r) r.StartsWith("26")))
        ' BankEndorse=1 writes a 28 record instead, carrying the routing and today's date as
        ' yyyyMMdd.
        Assert.Equal("28  011000015" & Today.ToString("yyyyMMdd"), records(4).Substring(0, 21))
    End Sub
End Class
