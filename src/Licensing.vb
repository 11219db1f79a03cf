Namespace MelsaRia.Licensing
    Public Module AmpLM
        ''' <summary>
        ''' The licence's days-left text for the title bar, from the library's licence answer: its
        ''' name and that it is not licensed, or the days until the licence date it gives.
        ''' </summary>
        Public Function AX9LIB_DaysLeftText() As String
            Dim name As String = ""
            Dim number, year, month, day As Integer
            If New Global.MelsaRia.X9Lib.X9Lib().GetLicense(name, number, year, month, day) <> Global.MelsaRia.X9Lib.X9Result.Success Then
                Return name & " - not licensed"
            End If
            Return DateDiff(DateInterval.Day, Today, New Date(year, month, day)) & " days left"
        End Function
    End Module
End Namespace

Namespace AllMyPapers.Licensing
    ''' <summary>
    ''' Whether a licence is available for a product; License Availability starts from Available.
    ''' </summary>
    Public Enum LicAvailability
        Available = 1
    End Enum
End Namespace
