' Stand-in for the Make Runways tool (makerwys.exe), which scans a simulator's scenery files and
' writes runways.xml, a database of its airports and runways. This one reads the stand-in
' simulator's scenery from scenery.txt in its working folder (the simulator's folder; the format is
' described at the top of stubs/sample/scenery.txt) and writes runways.xml in that folder, in the
' layout of the Make Runways file: one element a line, an airport from <ICAO id="..."> to </ICAO>,
' each runway end from <Runway id="..."> to </Runway>, airports sorted by ICAO. It writes only
' what P3D Data Display reads (findAirportData and getRunwayData in src/mdFuncs.vb). Its file
' version is 5.13.1, the lowest the program accepts. Exit code 0 when done, 1 on an error.
Imports System.Globalization
Imports System.IO
Imports System.Text

Module MakeRunways

    ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    ' Runway elements in the order they are written. Values are kept as the text to write.
    ReadOnly RunwayElements As String() = {"Len", "Hdg", "Def", "ILSFreq", "ILSHdg", "ILSid", "ILSslope", "ILSname",
        "Lat", "Lon", "FSStartLat", "FSStartLon", "ClosedLanding", "ClosedTakeoff", "ApproachLights", "EdgeLights",
        "CenterLights", "CenterRed", "EndLights", "REIL", "Touchdown", "Strobes",
        "LeftVASI", "LeftVASIbiasX", "LeftVASIbiasZ", "LeftVASIspacing", "LeftVASIpitch",
        "RightVASI", "RightVASIbiasX", "RightVASIbiasZ", "RightVASIspacing", "RightVASIpitch",
        "ThresholdOffset", "PatternTakeOff", "PatternLanding", "PatternAltitude"}
    ReadOnly AirportElements As String() = {"ICAOName", "Country", "State", "City", "File", "Longitude", "Latitude", "Altitude", "MagVar"}

    Class Airport
        Public Icao As String
        Public Values As New Dictionary(Of String, String)
        Public Runways As New List(Of Dictionary(Of String, String))
    End Class

    Function Main() As Integer
        Try
            ' The real Make Runways builds its database from the simulator's scenery configuration
            ' and compiled scenery files, while this stub reads only a scenery.txt text file and
            ' ends with exit code 1 when that file is absent.
            If Not File.Exists("scenery.txt") Then Throw New IOException("scenery.txt not found in " & Directory.GetCurrentDirectory())
            Dim airports = ReadScenery(File.ReadAllLines("scenery.txt"))
            ' Only runways.xml is produced here, whereas the real tool also writes other output
            ' files beside it, such as runways.txt and several CSV lists.
            WriteRunways(airports, "runways.xml")
            Console.WriteLine("Make Runways stand-in: {0} airports, {1} runways written to runways.xml",
                              airports.Count, airports.Sum(Function(a) a.Runways.Count))
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine("makerwys: " & ex.Message)
            Return 1
        End Try
    End Function

    Function ReadScenery(lines As String()) As List(Of Airport)
        Dim airports As New List(Of Airport)
        Dim ap As Airport = Nothing
        Dim rwy As Dictionary(Of String, String) = Nothing
        For n = 1 To lines.Length
            Dim line = lines(n - 1).Trim()
            If line = "" OrElse line.StartsWith(";") OrElse line.StartsWith("#") Then Continue For
            Try
                If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                    ap = New Airport With {.Icao = line.Substring(1, line.Length - 2).Trim().ToUpperInvariant()}
                    If ap.Icao = "" OrElse airports.Exists(Function(a) a.Icao = ap.Icao) Then Throw New FormatException("empty or repeated airport " & line)
                    airports.Add(ap)
                    rwy = Nothing
                    Continue For
                End If
                Dim eq = line.IndexOf("="c)
                If eq < 1 Then Throw New FormatException("expected key=value")
                If ap Is Nothing Then Throw New FormatException("no [ICAO] line before it")
                Dim key = line.Substring(0, eq).Trim().ToLowerInvariant()
                Dim value = line.Substring(eq + 1).Trim()
                Dim f = value.Split(","c).Select(Function(s) s.Trim()).ToArray()
                Select Case key
                    Case "name" : ap.Values("ICAOName") = value
                    Case "city" : ap.Values("City") = value
                    Case "state" : ap.Values("State") = value
                    Case "country" : ap.Values("Country") = value
                    Case "file" : ap.Values("File") = value
                    Case "position"
                        Need(f, 3, 3)
                        ap.Values("Latitude") = Num(f(0), "F6")
                        ap.Values("Longitude") = Num(f(1), "F6")
                        ap.Values("Altitude") = Num(f(2), "F2")
                    Case "magvar" : ap.Values("MagVar") = Num(value, "F3")
                    Case "runway"
                        If value = "" OrElse value.Contains("""") Then Throw New FormatException("bad runway id")
                        rwy = NewRunway(value)
                        ap.Runways.Add(rwy)
                    Case Else
                        If rwy Is Nothing Then Throw New FormatException("unknown airport key or no Runway= line before it")
                        SetRunwayValue(rwy, key, value, f)
                End Select
            Catch ex As FormatException
                Throw New FormatException("scenery.txt line " & n & ": " & ex.Message & " (" & line & ")")
            End Try
        Next
        For Each a In airports
            If Not a.Values.ContainsKey("Latitude") Then Throw New FormatException("scenery.txt: airport " & a.Icao & " has no Position")
            For Each r In a.Runways
                For Each name In {"Len", "Hdg", "Def", "Lat"}
                    If Not r.ContainsKey(name) Then Throw New FormatException("scenery.txt: runway " & a.Icao & " " & r("id") & " lacks " & name)
                Next
                If Not r.ContainsKey("FSStartLat") Then r("FSStartLat") = r("Lat") : r("FSStartLon") = r("Lon")
            Next
        Next
        airports.Sort(Function(a, b) String.CompareOrdinal(a.Icao, b.Icao))
        Return airports
    End Function

    Function NewRunway(id As String) As Dictionary(Of String, String)
        Dim r As New Dictionary(Of String, String) From {{"id", id},
            {"ILSFreq", ""}, {"ILSHdg", ""}, {"ILSid", ""}, {"ILSslope", "0.00"},
            {"ClosedLanding", "FALSE"}, {"ClosedTakeoff", "FALSE"}, {"ApproachLights", "NONE"}, {"EdgeLights", "NONE"},
            {"CenterLights", "NONE"}, {"CenterRed", "FALSE"}, {"EndLights", "FALSE"}, {"REIL", "FALSE"}, {"Touchdown", "FALSE"},
            {"Strobes", "0"}, {"LeftVASI", "NONE"}, {"RightVASI", "NONE"}, {"ThresholdOffset", "0"},
            {"PatternTakeOff", "Left"}, {"PatternLanding", "Left"}}
        Return r
    End Function

    Sub SetRunwayValue(r As Dictionary(Of String, String), key As String, value As String, f As String())
        Select Case key
            Case "heading" : r("Hdg") = Num(value, "F3")
            Case "length" : r("Len") = Num(value, "F0")
            Case "surface" : r("Def") = value
            Case "threshold", "start"
                Need(f, 2, 2)
                Dim p = If(key = "start", "FSStart", "")
                r(p & "Lat") = Num(f(0), "F6")
                r(p & "Lon") = Num(f(1), "F6")
            Case "ils"
                ' frequency, heading, id, glideslope[, name]: the name may hold commas.
                Need(f, 4, 99)
                r("ILSFreq") = Num(f(0), "F2")
                r("ILSHdg") = Num(f(1), "F2")
                r("ILSid") = f(2)
                r("ILSslope") = Num(f(3), "F2")
                If f.Length > 4 Then r("ILSname") = String.Join(",", f.Skip(4)).Trim()
            Case "leftvasi", "rightvasi"
                Dim side = If(key = "leftvasi", "LeftVASI", "RightVASI")
                r(side) = f(0).ToUpperInvariant()
                For Each s In {"biasX", "biasZ", "spacing", "pitch"}
                    r.Remove(side & s)
                Next
                If r(side) <> "NONE" Then
                    Need(f, 5, 5)
                    r(side & "biasX") = Num(f(1), "F2")
                    r(side & "biasZ") = Num(f(2), "F2")
                    r(side & "spacing") = Num(f(3), "F2")
                    r(side & "pitch") = Num(f(4), "F2")
                End If
            Case "closedlanding", "closedtakeoff", "centerred", "endlights", "reil", "touchdown"
                If value.ToUpperInvariant() <> "TRUE" AndAlso value.ToUpperInvariant() <> "FALSE" Then Throw New FormatException("expected TRUE or FALSE")
                r(Element(key)) = value.ToUpperInvariant()
            Case "approachlights", "edgelights", "centerlights" : r(Element(key)) = value.ToUpperInvariant()
            Case "patterntakeoff", "patternlanding" : r(Element(key)) = value
            Case "strobes", "thresholdoffset" : r(Element(key)) = Num(value, "F0")
            Case "patternaltitude"
                ' Make Runways leaves the element out when the scenery gives no pattern altitude.
                If Double.Parse(value, Inv) = 0 Then r.Remove("PatternAltitude") Else r("PatternAltitude") = Num(value, "F0")
            Case Else
                Throw New FormatException("unknown key")
        End Select
    End Sub

    ' The element name, spelled as in runways.xml, for a lower-case key.
    Function Element(key As String) As String
        Return RunwayElements.First(Function(e) e.ToLowerInvariant() = key)
    End Function

    Sub Need(f As String(), min As Integer, max As Integer)
        If f.Length < min OrElse f.Length > max Then Throw New FormatException("wrong number of values")
    End Sub

    Function Num(s As String, fmt As String) As String
        Dim d As Double
        If Not Double.TryParse(s, NumberStyles.Float, Inv, d) Then Throw New FormatException("not a number: " & s)
        Return d.ToString(fmt, Inv)
    End Function

    Function Esc(s As String) As String
        Return s.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;")
    End Function

    Sub WriteRunways(airports As List(Of Airport), path As String)
        Dim sb As New StringBuilder
        sb.Append("<?xml version=""1.0"" encoding=""UTF-8""?>" & vbCrLf & "<data>" & vbCrLf)
        For Each a In airports
            sb.Append("<ICAO id=""" & Esc(a.Icao) & """>" & vbCrLf)
            For Each name In AirportElements
                Dim v As String = Nothing
                a.Values.TryGetValue(name, v)
                ' As in Make Runways, an empty state is left out; the other names are written empty.
                If name = "State" AndAlso String.IsNullOrEmpty(v) Then Continue For
                sb.Append("<" & name & ">" & Esc(If(v, If(name = "MagVar", "0.000", ""))) & "</" & name & ">" & vbCrLf)
            Next
            For Each r In a.Runways
                sb.Append("<Runway id=""" & Esc(r("id")) & """>" & vbCrLf)
                For Each name In RunwayElements
                    If r.ContainsKey(name) Then sb.Append("<" & name & ">" & Esc(r(name)) & "</" & name & ">" & vbCrLf)
                Next
                sb.Append("</Runway>" & vbCrLf)
            Next
            sb.Append("</ICAO>" & vbCrLf)
        Next
        sb.Append("</data>" & vbCrLf)
        File.WriteAllText(path, sb.ToString(), New UTF8Encoding(False))
    End Sub

End Module
