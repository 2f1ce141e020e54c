''' <summary>Builds the files the tests work on.</summary>
Public Module Files
    ''' <summary>A new empty folder under the temp folder.</summary>
    Public Function NewFolder() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "tqd-tests", Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>The path as the program writes it, with backslashes (MONO_IOMAP maps them).</summary>
    Public Function Win(ByVal p As String) As String
        Return p.Replace("/", "\")
    End Function

    ''' <summary>A caravan file: checksum at 1, path length at 53, the path from 57, then some data.</summary>
    Public Function Caravan(ByVal storedPath As String) As Byte()
        Dim data As New List(Of Byte)(New Byte(55) {})
        data(52) = CByte(storedPath.Length)
        data.AddRange(Text.Encoding.ASCII.GetBytes(storedPath))
        data.AddRange(New Byte(99) {})
        For i As Integer = data.Count - 100 To data.Count - 1
            data(i) = CByte(i Mod 251)
        Next
        Return data.ToArray()
    End Function
End Module
