''' <summary>
''' Reads and writes values in an ini-style file: [section] lines, each followed by key=value
''' lines. Sections and keys match whatever their case, and spaces around a key or value are
''' ignored.
''' </summary>
Class Ini

    ''' <summary>
    ''' Returns the value of key in section, or sDefault when the file, section or key is missing.
    ''' </summary>
    Public Function ReadIniString(ByVal sSection As String, ByVal sKey As String, ByVal sDefault As String, ByVal sFile As String) As String
        Dim inSection As Boolean = False
        Dim eqPos As Integer = 0

        If Not IO.File.Exists(sFile) Then Return sDefault
        For Each sLine As String In IO.File.ReadAllLines(sFile)
            sLine = Trim(sLine)
            If Left(sLine, 1) = "[" Then
                inSection = (LCase(sLine) = "[" & LCase(sSection) & "]")
            ElseIf inSection Then
                eqPos = InStr(sLine, "=")
                If eqPos > 0 AndAlso LCase(Trim(Left(sLine, eqPos - 1))) = LCase(sKey) Then
                    Return Trim(Mid(sLine, eqPos + 1))
                End If
            End If
        Next
        Return sDefault
    End Function

    ''' <summary>
    ''' Sets key in section to sValue, adding the key, the section or the file where missing.
    ''' </summary>
    Public Sub WriteIniString(ByVal sSection As String, ByVal sKey As String, ByVal sValue As String, ByVal sFile As String)
        Dim lines As New List(Of String)
        Dim sectionEnd As Integer = -1
        Dim inSection As Boolean = False
        Dim eqPos As Integer = 0
        Dim i As Integer = 0

        If IO.File.Exists(sFile) Then lines.AddRange(IO.File.ReadAllLines(sFile))
        For i = 0 To lines.Count - 1
            Dim sLine As String = Trim(lines(i))
            If Left(sLine, 1) = "[" Then
                inSection = (LCase(sLine) = "[" & LCase(sSection) & "]")
                If inSection Then sectionEnd = i + 1
            ElseIf inSection Then
                eqPos = InStr(sLine, "=")
                If eqPos > 0 AndAlso LCase(Trim(Left(sLine, eqPos - 1))) = LCase(sKey) Then
                    lines(i) = sKey & "=" & sValue
                    IO.File.WriteAllLines(sFile, lines)
                    Exit Sub
                End If
                If sLine <> "" Then sectionEnd = i + 1
            End If
        Next
        If sectionEnd = -1 Then
            lines.Add("[" & sSection & "]")
            sectionEnd = lines.Count
        End If
        lines.Insert(sectionEnd, sKey & "=" & sValue)
        IO.File.WriteAllLines(sFile, lines)
    End Sub

End Class
