''' <summary>The conversion jobs and the credit record pipeline as typed commands.</summary>
Public Class ConvertTests

    ''' <summary>
    ''' The folder, source and output paths are per instance, so each test works on its own copy of
    ''' the three-check file written by the constructor.
    ''' </summary>
    Private ReadOnly folder As String = NewFolder()
    Private ReadOnly source As String = Path.Combine(folder, "in.x9")
    Private ReadOnly output As String = Path.Combine(folder, "out.x9")

    Public Sub New()
        WriteX9(source, {ThreeChecks()})
    End Sub

    Private Function Types(ByVal file As String) As String
        ' Each record's first two characters are its type, and joining them gives the record order
        ' as one string to compare.
        Return String.Join(" ", ReadRecords(file).Select(Function(r) r.Substring(0, 2)))
    End Function

    <Fact>
    Public Sub ConvertFrom937ChangesEncodingAndStripsRecords()
        Dim results As String = ""
        ' SetInputData names the types to strip here, 50 and 52, which removes only the image
        ' records.
        Assert.Equal(0, RunCommand(folder, String.Format("ConvertFrom937 {0} {1}", source, output), "Encoding=EBCDIC|ByteOrder=Motorola|SetInputData=50,52", results))
        Assert.Equal("01 10 20 25 25 25 70 90 99", Types(output))
        ' Byte 4 comes after the four-byte record length and is the 0 of the 01 record type, which
        ' EBCDIC codes as F0.
        Assert.Equal(&HF0, File.ReadAllBytes(output)(4))
        ' Three items, each with a front and a back image of one 50 and one 52 record, give 3 × 2
        ' × 2 = 12 stripped records.
        Assert.Contains("12 records stripped", results)
    End Sub

    <Fact>
    Public Sub ConvertFrom937AddsACreditPerBundleForAVersion()
        Dim settings As String = "DestRec61Version=1|CreditRouting=011000015|CreditAccountName=ACME|AccountNumber=9999|IncludeRecord26=Yes|IncludeRecord28=Yes"
        Assert.Equal(0, RunCommand(folder, String.Format("ConvertFrom937 {0} {1}", source, output), settings))
        Dim records As List(Of String) = ReadRecords(output)
        Assert.Equal("61 26 28 25", String.Join(" ", records.Skip(3).Take(4).Select(Function(r) r.Substring(0, 2))))
        ' The 39 characters are the 9-digit routing number, the account padded to 20, and a
        ' 10-digit amount equal to the 3500 bundle total.
        Assert.Equal("011000015" & Field("9999", 20) & "0000003500", records(3).Substring(18, 39))
        Assert.Contains("ACME", records(4))
        ' The bundle's item count stays 3, so the added credit is not counted.
        Assert.Equal("0003", FirstRecord(output, "70").Substring(2, 4))
        Assert.Equal(0, RunCommand(folder, String.Format("ConvertFrom937 {0} {1}", source, output), settings.Replace("DestRec61Version=1", "DestRec61Version=0")))
        Assert.DoesNotContain("61", Types(output))
    End Sub

    <Fact>
    Public Sub ConvertFrom937MakesNonAbaItemsCredits()
        Assert.Equal(0, RunCommand(folder, String.Format("ConvertFrom937 {0} {1}", source, output), "ConvertNonABAtoCredit=Yes"))
        ' The third item becomes a 61 credit that keeps its two image pairs, leaving two 25 items,
        ' as the 0002 count shows.
        Assert.Equal("01 10 20 25 50 52 50 52 25 50 52 50 52 61 50 52 50 52 70 90 99", Types(output))
        Assert.Equal("0002", FirstRecord(output, "70").Substring(2, 4))
    End Sub

    <Fact>
    Public Sub ConvertWithCreditRecordRunsThePipeline()
        Dim front As String = Path.Combine(folder, "front.tif")
        File.WriteAllText(front, "II*credit")
        ' The front file only needs to start with the little-endian TIFF marker II*, and the rear
        ' path is left empty so the credit gets only a front image pair.
        Dim settings As String = "DestRec61Version=1|CreditRouting=011000015|CreditAccountName=ACME|IncludeRecord26=Yes|IncludeCreditItemInTotal=Yes|SetInputData=28|CreditRearImagePath=|CreditFrontImagePath=" & front
        Dim results As String = ""
        Assert.Equal(0, RunCommand(folder, "ConvertWithCreditRecord " & source, settings))
        results = File.ReadAllText(Path.Combine(folder, "X9TResults.txt"))
        Assert.Contains("balanced successfully", results)
        ' The pipeline replaces in.x9 in place, so the final file is read from the source path.
        Dim final As String = Path.Combine(folder, "in.x9")
        Assert.Equal("01 10 20 61 26 50 52 25", String.Join(" ", ReadRecords(final).Take(8).Select(Function(r) r.Substring(0, 2))))
        ' With IncludeCreditItemInTotal, the count becomes 3 + 1 = 4, while the amount stays 3500.
        Assert.Equal("0004000000003500", FirstRecord(final, "70").Substring(2, 16))
        Assert.True(File.Exists(Path.Combine(folder, "WorkConvert", "front61.tif")))
    End Sub

    <Fact>
    Public Sub ConvertWithCreditRecordNeedsItsCreditImage()
        Dim results As String = ""
        ' A credit front image that does not exist ends the pipeline with code 3.
        Assert.Equal(3, RunCommand(folder, "ConvertWithCreditRecord " & source, "DestRec61Version=1|CreditFrontImagePath=" & Path.Combine(folder, "none.tif"), results))
        Assert.Contains("Returned with error", results)
    End Sub

    <Fact>
    Public Sub ConvertTo180MarksTheStandardLevel()
        Assert.Equal(0, RunCommand(folder, String.Format("ConvertTo180 {0} {1}", source, output), "ConvertNonABAtoCredit=Yes"))
        ' The first four characters are the 01 type followed by the standard level 10.
        Assert.Equal("0110", FirstRecord(output, "01").Substring(0, 4))
        Assert.Equal(1, ReadRecords(output).Where(Function(r) r.StartsWith("61")).Count())
    End Sub
End Class
