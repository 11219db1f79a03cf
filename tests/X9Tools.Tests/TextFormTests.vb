''' <summary>The CSV, NSF, MAL and SOP jobs and Verify 937 to NSF blob as typed commands.</summary>
Public Class TextFormTests

    Private ReadOnly folder As String = NewFolder()
    Private ReadOnly source As String = Path.Combine(folder, "in.x9")
    Private ReadOnly output As String = Path.Combine(folder, "out.x9")
    ''' <summary>
    ''' These settings match what WriteX9 writes by default: Latin-1 text and big-endian lengths.
    ''' That lets a file rebuilt from text equal the source byte for byte.
    ''' </summary>
    Private Const SameForm As String = "Encoding=ASCII|ByteOrder=Motorola"

    Public Sub New()
        WriteX9(source, {ThreeChecks()})
    End Sub

    <Theory>
    <InlineData("ConvertToCSVSit")>
    <InlineData("ConvertToCSVBlob")>
    Public Sub CsvRoundTripGivesTheSameFile(ByVal toCsv As String)
        Dim csv As String = Path.Combine(folder, "in.csv")
        Assert.Equal(0, RunCommand(folder, String.Format("{0} {1} {2}", toCsv, source, csv)))
        ' Only the Sit form writes the images as separate files beside the CSV, such as in_1.tif.
        Assert.Equal(toCsv.EndsWith("Sit"), File.Exists(Path.Combine(folder, "in_1.tif")))
        Assert.Equal(0, RunCommand(folder, String.Format("ConvertFromCSV {0} {1}", csv, output), SameForm))
        ' The rebuilt file must match the source exactly, including every image's bytes.
        Assert.Equal(File.ReadAllBytes(source), File.ReadAllBytes(output))
    End Sub

    <Theory>
    <InlineData("ConvertToCSVSit", "ConvertFromCSV", "in.csv")>
    <InlineData("ConvertToNSFSit", "ConvertFromNSF", "in.nsf")>
    Public Sub SitFormAwayFromItsImagesNamesTheMissingFile(ByVal toSit As String, ByVal fromSit As String, ByVal name As String)
        ' The text file is moved into a fresh folder, so the image files it refers to are left
        ' behind.
        Dim lone As String = Path.Combine(NewFolder(), name)
        Assert.Equal(0, RunCommand(folder, String.Format("{0} {1} {2}", toSit, source, Path.Combine(folder, name))))
        File.Move(Path.Combine(folder, name), lone)
        Dim results As String = ""
        ' Converting it back fails with exit code 1 and names the first image file.
        Assert.Equal(1, RunCommand(folder, String.Format("{0} {1} {2}", fromSit, lone, output), , results))
        Assert.Contains("in_1.tif was not found", results)
    End Sub

    <Fact>
    Public Sub CsvQuotesACommaAndAQuote()
        Dim edited As String = Path.Combine(folder, "edited.x9")
        Dim csv As String = Path.Combine(folder, "edited.csv")
        ' The value set into record 25 field 2 is A, a comma, a double quote and B.
        Assert.Equal(0, RunCommand(folder, String.Format("SetField {0} {1}", source, edited), "Record=25|Field=2|SetInputData=A,""B"))
        Assert.Equal(0, RunCommand(folder, String.Format("ConvertToCSVBlob {0} {1}", edited, csv)))
        Assert.StartsWith("25,""A,""""B"",", File.ReadAllLines(csv)(3))
        Assert.Equal(0, RunCommand(folder, String.Format("ConvertFromCSV {0} {1}", csv, output), SameForm))
        ' Reading the quoted field back restores the edited file exactly.
        Assert.Equal(File.ReadAllBytes(edited), File.ReadAllBytes(output))
    End Sub

    <Fact>
    Public Sub AppendAndPrependCsvInsertTheCsvItems()
        Dim csv As String = Path.Combine(folder, "one.csv")
        Dim one As String = Path.Combine(folder, "one.x9")
        WriteX9(one, {New Check() {New Check("011000015", "900/1", 700)}})
        ' The one-check file is converted to CSV so it can serve as the aux input.
        Assert.Equal(0, RunCommand(folder, String.Format("ConvertToCSVBlob {0} {1}", one, csv)))
        ' Item=1 places 900/1 after the first source item, and PrependCSV below places it before
        ' that item.
        Assert.Equal(0, RunCommand(folder, String.Format("AppendCSV {0} {1} -a {2}", source, output, csv), "Item=1"))
        Assert.Equal({"123/1001", "900/1", "123/1002", "555/7"}, OnUsList(output))
        Assert.Equal(0, RunCommand(folder, String.Format("PrependCSV {0} {1} -a {2}", source, output, csv), "Item=1"))
        Assert.Equal({"900/1", "123/1001", "123/1002", "555/7"}, OnUsList(output))
    End Sub

    <Fact>
    Public Sub SelectItemAndListCsvWriteJustThoseItems()
        Dim csv As String = Path.Combine(folder, "sel.csv")
        Assert.Equal(0, RunCommand(folder, String.Format("SelectItemCSV {0} {1}", source, csv), "Item=2"))
        ' One item gives its 25 record plus a 50 and 52 pair for each of its front and back
        ' images: five lines, the first holding its on-us.
        Assert.Equal({"25", "50", "52", "50", "52"}, File.ReadAllLines(csv).Select(Function(l) l.Substring(0, 2)).ToArray())
        Assert.Contains("123/1002", File.ReadAllLines(csv)(0))
        Dim list As String = Path.Combine(folder, "list.lst")
        File.WriteAllLines(list, {"1,1,1", "1,1,3"})
        Assert.Equal(0, RunCommand(folder, String.Format("SelectListCSV {0} {1} -a {2}", source, csv, list)))
        ' Two listed items give twice as many lines, 10 in all.
        Assert.Equal(10, File.ReadAllLines(csv).Length)
    End Sub

    <Theory>
    <InlineData("ConvertToNSFSit")>
    <InlineData("ConvertToNSFBlob")>
    Public Sub NsfRoundTripKeepsItemsFieldsAndImages(ByVal toNsf As String)
        Dim nsf As String = Path.Combine(folder, "in.nsf")
        Assert.Equal(0, RunCommand(folder, String.Format("{0} {1} {2}", toNsf, source, nsf)))
        ' Each NSF line starts with cash letter, bundle and item position, then routing, on-us and
        ' the 10-digit amount, all separated by bars.
        Assert.StartsWith("1|1|1|011000015|123/1001|0000001000|", File.ReadAllLines(nsf)(0))
        ' The rebuilt headers take their routings, date, sequence and federal flag from the ini.
        Assert.Equal(0, RunCommand(folder, String.Format("ConvertFromNSF {0} {1}", nsf, output), "DestinationRouting=111000025|CreatorRouting=222000022|Sequence=50|FederalFormat=True|CreatorDate=20261201"))
        Assert.Equal(OnUsList(source), OnUsList(output))
        ' The part after the bar in each 52 record is the image as base64. This compares every
        ' source image with its rebuilt copy.
        Assert.Equal(ReadRecords(source).Where(Function(r) r.StartsWith("52")).Select(Function(r) r.Split("|"c)(1)), ReadRecords(output).Where(Function(r) r.StartsWith("52")).Select(Function(r) r.Split("|"c)(1)))
        Dim header As String = FirstRecord(output, "10")
        ' Offset 4 of the 10 record holds destination routing, creator routing and creator date,
        ' 26 characters in all.
        Assert.Equal("11100002522200002220261201", header.Substring(4, 26))
        Assert.Equal("F"c, header(76))
        ' The first item's 15-digit sequence at offset 57 starts from the given Sequence of 50.
        Assert.Equal("000000000000050", FirstRecord(output, "25").Substring(57, 15))
        ' The 70 control counts 3 items and 1000 + 2000 + 500 = 3500.
        Assert.Equal("0003000000003500", FirstRecord(output, "70").Substring(2, 16))
    End Sub

    <Fact>
    Public Sub VerifyNeedsBothImagesOnlyInIrdMode()
        Dim check As Check = New Check("011000015", "1/1", 100) With {.Back = False}
        WriteX9(source, {New Check() {check}})
        ' The check has only a front image, and with IRD mode off the missing back is accepted.
        Assert.Equal(0, RunCommand(folder, "Verify937ToNsfBlob " & source, "VerifyIRDMode=No|Cores=4"))
        Dim results As String = ""
        ' With IRD mode on, the same file exits with 8 and names item 1,1,1.
        Assert.Equal(8, RunCommand(folder, "Verify937ToNsfBlob " & source, "VerifyIRDMode=Yes", results))
        Assert.Contains("Item 1,1,1", results)
    End Sub

    <Fact>
    Public Sub MalRoundTripMakesBundlesOfTheLimit()
        Dim mal As String = Path.Combine(folder, "in.mal")
        Assert.Equal(0, RunCommand(folder, String.Format("ConvertToMal {0} {1}", source, mal)))
        ' Each MAL line is routing, account, serial and the 10-digit amount, with the on-us split
        ' at its slash.
        Assert.Equal({"011000015,123,1001,0000001000", "011000015,123,1002,0000002000", "123456789,555,7,0000000500"}, File.ReadAllLines(mal))
        Assert.Equal(0, RunCommand(folder, String.Format("ConvertFromMal {0} {1}", mal, output), "BundleLimit=2|CashLetterID=CL01"))
        Assert.Equal(OnUsList(source), OnUsList(output))
        ' Three items under BundleLimit=2 need two bundle headers.
        Assert.Equal(2, ReadRecords(output).Where(Function(r) r.StartsWith("20")).Count())
        ' CashLetterID lands at offset 44 of the 10 record.
        Assert.Equal("CL01", FirstRecord(output, "10").Substring(44, 4))
    End Sub

    <Fact>
    Public Sub ConvertToSopSummarisesBundlesAndTotals()
        Dim sop As String = Path.Combine(folder, "in.sop")
        Assert.Equal(0, RunCommand(folder, String.Format("ConvertToSOP {0} {1}", source, sop)))
        ' Amounts are in cents, so 3500 prints as 35.00 at every level.
        Assert.Equal({"Cash letter 1 bundle 1: 3 items, total 35.00", "Cash letter 1: 3 items, total 35.00", "File (1 cash letters): 3 items, total 35.00"}, File.ReadAllLines(sop))
    End Sub
End Class
