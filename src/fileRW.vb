''' <summary>
''' Reads a text file one line per call. The file is read on the first call and each later call
''' gives its next line, so one instance walks one file from start to end.
''' </summary>
Class fileRW

    Private fileLines() As String = Nothing
    Private nextLine As Integer = 0

    ''' <summary>
    ''' Returns the next line of sFile after skipping iSkip lines, or Nothing once the file has no
    ''' more lines or does not exist.
    ''' </summary>
    Public Function readLine(ByVal sFile As String, ByVal iSkip As Integer) As String
        If fileLines Is Nothing Then
            If IO.File.Exists(sFile) Then fileLines = IO.File.ReadAllLines(sFile) Else fileLines = New String() {}
        End If
        nextLine += iSkip
        If nextLine >= fileLines.Length Then Return Nothing
        nextLine += 1
        Return fileLines(nextLine - 1)
    End Function

End Class
