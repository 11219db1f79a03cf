Namespace MelsaRia.Tools.Extensions
    Public Module StringEx
        ''' <summary>
        ''' The version without its trailing ".0" parts, so "7.2.0.0" gives "7.2".
        ''' </summary>
        Public Function TrimVersion(ByVal version As String) As String
            Do While version.EndsWith(".0")
                version = version.Substring(0, version.Length - 2)
            Loop
            Return version
        End Function
    End Module
End Namespace
