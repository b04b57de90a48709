' Stand-in for Prepar3D's SimConnect managed client library (LockheedMartin.Prepar3D.SimConnect).
' It serves a simulated simulator whose state is a text file named by the P3D_SIMULATOR
' environment variable; only the members that the program calls are here.
'
' The simulator "runs" while the file exists. A background thread ticks six times a second: it
' answers requests, sends periodic data and events, and reads the file again once a second. Each
' message is queued; when the queue becomes non-empty the user message given to the constructor is
' posted to the window, and ReceiveMessage (called by the window) raises the events on its thread.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading

''' <summary>
''' Turns the program's SimConnect calls into queued replies built from the parsed state file.
''' AddToDataDefinition and RegisterDataDefineStruct together describe a definition, which Pack lays
''' out byte by byte and marshals into the registered structure. RequestDataOnSimObject keeps a
''' timed request that each Tick serves when it falls due, while the other request methods leave a
''' one-off answer for the next Tick. Tick runs on the worker thread and shares the lists and the
''' state with the public methods under the sync lock. Replies reach handlers only through
''' ReceiveMessage, on the caller's thread.
''' </summary>
Public Class SimConnect
    Implements IDisposable

    Public Const SIMCONNECT_UNUSED As UInteger = &HFFFFFFFFUI

    Public Delegate Sub RecvOpenEventHandler(sender As SimConnect, data As SIMCONNECT_RECV_OPEN)
    Public Delegate Sub RecvQuitEventHandler(sender As SimConnect, data As SIMCONNECT_RECV)
    Public Delegate Sub RecvExceptionEventHandler(sender As SimConnect, data As SIMCONNECT_RECV_EXCEPTION)
    Public Delegate Sub RecvSimobjectDataEventHandler(sender As SimConnect, data As SIMCONNECT_RECV_SIMOBJECT_DATA)
    Public Delegate Sub RecvSimobjectDataBytypeEventHandler(sender As SimConnect, data As SIMCONNECT_RECV_SIMOBJECT_DATA_BYTYPE)
    Public Delegate Sub RecvEventEventHandler(sender As SimConnect, data As SIMCONNECT_RECV_EVENT)
    Public Delegate Sub RecvSystemStateEventHandler(sender As SimConnect, data As SIMCONNECT_RECV_SYSTEM_STATE)
    Public Delegate Sub RecvAirportListEventHandler(sender As SimConnect, data As SIMCONNECT_RECV_AIRPORT_LIST)
    Public Delegate Sub RecvWaypointListEventHandler(sender As SimConnect, data As SIMCONNECT_RECV_WAYPOINT_LIST)
    Public Delegate Sub RecvNdbListEventHandler(sender As SimConnect, data As SIMCONNECT_RECV_NDB_LIST)
    Public Delegate Sub RecvVorListEventHandler(sender As SimConnect, data As SIMCONNECT_RECV_VOR_LIST)
    Public Delegate Sub RecvTacanListEventHandler(sender As SimConnect, data As SIMCONNECT_RECV_TACAN_LIST)

    Public Event OnRecvOpen As RecvOpenEventHandler
    Public Event OnRecvQuit As RecvQuitEventHandler
    Public Event OnRecvException As RecvExceptionEventHandler
    Public Event OnRecvSimobjectData As RecvSimobjectDataEventHandler
    Public Event OnRecvSimobjectDataBytype As RecvSimobjectDataBytypeEventHandler
    Public Event OnRecvEvent As RecvEventEventHandler
    Public Event OnRecvSystemState As RecvSystemStateEventHandler
    Public Event OnRecvAirportList As RecvAirportListEventHandler
    Public Event OnRecvWaypointList As RecvWaypointListEventHandler
    Public Event OnRecvNdbList As RecvNdbListEventHandler
    Public Event OnRecvVorList As RecvVorListEventHandler
    Public Event OnRecvTacanList As RecvTacanListEventHandler

    Private Const TickMs As Integer = 166              ' six ticks a second
    Private Const TicksPerSecond As Integer = 6
    Private Const DATA_ERROR As UInteger = 20          ' SIMCONNECT_EXCEPTION_DATA_ERROR
    Private Const USER_OBJECT_ID As UInteger = 1       ' [Object N] is object N + 1
    Private Const EARTH_RADIUS As Double = 6371008.8
    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    Private Class Section
        Public ReadOnly Items As New List(Of String())
        Public ReadOnly Map As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Public Function Value(key As String) As String
            Dim v As String = Nothing
            If Map.TryGetValue(key, v) Then Return v
            Return ""
        End Function
    End Class

    Private Class DataRequest
        Public RequestID, DefineID, ObjectID As UInteger
        Public Period As SIMCONNECT_PERIOD
        Public Due As Integer
    End Class

    Private Class Subscription
        Public EventID As UInteger
        Public Name As String
        Public Last As Long = -1
    End Class

    Private ReadOnly sync As New Object
    Private ReadOnly stopped As New ManualResetEvent(False)
    Private ReadOnly stateFile As String
    Private ReadOnly hWnd As IntPtr
    Private ReadOnly userMsg As UInteger
    Private ReadOnly waitHandle As EventWaitHandle
    Private state As Dictionary(Of String, Section)        ' replaced whole on each read
    Private queue As New List(Of SIMCONNECT_RECV)
    Private posted, disposed, closed As Boolean
    Private ticks As Integer
    Private ReadOnly defs As New Dictionary(Of UInteger, List(Of KeyValuePair(Of String, SIMCONNECT_DATATYPE)))
    Private ReadOnly structs As New Dictionary(Of UInteger, Type)
    Private ReadOnly requests As New List(Of DataRequest)
    Private ReadOnly subs As New List(Of Subscription)
    Private ReadOnly pending As New List(Of Action)      ' one-off answers for the next tick

    Public Sub New(szName As String, hWnd As IntPtr, UserEventWin32 As UInteger, hEventHandle As System.Threading.WaitHandle, ConfigIndex As UInteger)
        stateFile = Environment.GetEnvironmentVariable("P3D_SIMULATOR")
        If String.IsNullOrEmpty(stateFile) OrElse Not File.Exists(stateFile) Then
            Throw New COMException("No simulator is running", &H80004005I) ' E_FAIL
        End If
        stateFile = Path.GetFullPath(stateFile)
        state = ReadState(stateFile)
        Me.hWnd = hWnd
        userMsg = UserEventWin32
        waitHandle = TryCast(hEventHandle, EventWaitHandle)

        Dim sim As Section = Sec("Simulator")
        Dim open As New SIMCONNECT_RECV_OPEN With {
            .szApplicationName = sim.Value("ApplicationName"),
            .dwApplicationVersionMajor = CUInt(Dbl(sim.Value("VersionMajor"))),
            .dwApplicationVersionMinor = CUInt(Dbl(sim.Value("VersionMinor"))),
            .dwSimConnectVersionMajor = CUInt(Dbl(sim.Value("SimConnectVersionMajor"))),
            .dwSimConnectVersionMinor = CUInt(Dbl(sim.Value("SimConnectVersionMinor")))}
        ' The simulator's installer records its folder (with a trailing separator) here.
        Try
            ' The SimConnect library writes nothing to the registry, but this stub sets SetupPath
            ' itself so the key points at the state file's folder; a write that is refused is
            ' ignored.
            Microsoft.Win32.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Lockheed Martin\Prepar3D v" & open.dwApplicationVersionMajor,
                                              "SetupPath", Path.GetDirectoryName(stateFile) & Path.DirectorySeparatorChar)
        Catch ex As Exception When TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is IOException OrElse TypeOf ex Is Security.SecurityException
        End Try
        Enqueue(open)
        Notify()
        Dim worker As New Thread(AddressOf Run) With {.IsBackground = True, .Name = "SimConnect"}
        worker.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SyncLock sync
            disposed = True
            queue.Clear()
        End SyncLock
        stopped.Set()
    End Sub

    ''' <summary>Raises the events for every queued message, on the caller's thread.</summary>
    Public Sub ReceiveMessage()
        Dim batch As List(Of SIMCONNECT_RECV)
        SyncLock sync
            batch = queue
            queue = New List(Of SIMCONNECT_RECV)
            posted = False
        End SyncLock
        For Each m As SIMCONNECT_RECV In batch
            If disposed Then Exit For                   ' a handler may close the connection
            Raise(m)
        Next
    End Sub

    Public Sub AddToDataDefinition(DefineID As [Enum], DatumName As String, UnitsName As String, DatumType As SIMCONNECT_DATATYPE, fEpsilon As Single, DatumID As UInteger)
        SyncLock sync
            Dim id As UInteger = Convert.ToUInt32(DefineID)
            If Not defs.ContainsKey(id) Then defs(id) = New List(Of KeyValuePair(Of String, SIMCONNECT_DATATYPE))
            defs(id).Add(New KeyValuePair(Of String, SIMCONNECT_DATATYPE)(DatumName, DatumType))
        End SyncLock
    End Sub

    Public Sub RegisterDataDefineStruct(Of T)(dwID As [Enum])
        SyncLock sync
            structs(Convert.ToUInt32(dwID)) = GetType(T)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Flags, origin, interval and limit are ignored in this stub, unlike the library, which uses
    ''' them for changed-only or tagged sends, a start delay, skipped periods and a send count. Any
    ''' period other than ONCE, SECOND or NEVER sends on every tick, a sixth of a second, rather
    ''' than every frame.
    ''' </summary>
    Public Sub RequestDataOnSimObject(RequestID As [Enum], DefineID As [Enum], ObjectID As UInteger, Period As SIMCONNECT_PERIOD, Flags As SIMCONNECT_DATA_REQUEST_FLAG, origin As UInteger, interval As UInteger, limit As UInteger)
        SyncLock sync
            ' A new request with the same ID replaces the old one; NEVER just stops it.
            Dim r As New DataRequest With {.RequestID = Convert.ToUInt32(RequestID), .DefineID = Convert.ToUInt32(DefineID),
                                           .ObjectID = ObjectID, .Period = Period, .Due = ticks + 1}
            requests.RemoveAll(Function(x) x.RequestID = r.RequestID)
            If Period <> SIMCONNECT_PERIOD.NEVER Then requests.Add(r)
        End SyncLock
    End Sub

    Public Sub RequestDataOnSimObjectType(RequestID As [Enum], DefineID As [Enum], dwRadiusMeters As UInteger, type As SIMCONNECT_SIMOBJECT_TYPE)
        Dim req As UInteger = Convert.ToUInt32(RequestID), def As UInteger = Convert.ToUInt32(DefineID)
        Later(Sub() SendByType(req, def, dwRadiusMeters, type))
    End Sub

    Public Sub RequestFacilitiesList(type As SIMCONNECT_FACILITY_LIST_TYPE, RequestID As [Enum])
        Dim req As UInteger = Convert.ToUInt32(RequestID)
        Later(Sub() SendFacilities(type, req))
    End Sub

    Public Sub RequestSystemState(RequestID As [Enum], szState As String)
        Dim req As UInteger = Convert.ToUInt32(RequestID)
        Later(Sub()
                  Dim msg As New SIMCONNECT_RECV_SYSTEM_STATE With {.dwRequestID = req, .szString = ""}
                  Dim air As String = Sec("Simulator").Value("Aircraft").Replace("\"c, Path.DirectorySeparatorChar)
                  ' Only "AircraftLoaded" gets an answer with content here; any other state name,
                  ' such as "FlightLoaded" or "Sim", gets an empty string, while the library
                  ' answers those with the flight file path or an integer.
                  If String.Equals(szState, "AircraftLoaded", StringComparison.OrdinalIgnoreCase) AndAlso air <> "" Then
                      msg.szString = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(stateFile), air))
                  End If
                  Enqueue(msg)
              End Sub)
    End Sub

    ''' <summary>
    ''' Names only ever fire if Tick sends them (frame, 6hz, 1sec, 4sec, pause, sound, sim,
    ''' simstart, simstop); other system events the library offers, such as "Crashed" or
    ''' "FlightLoaded", are accepted but never sent in this stub.
    ''' </summary>
    Public Sub SubscribeToSystemEvent(EventID As [Enum], SystemEventName As String)
        SyncLock sync
            Dim s As New Subscription With {.EventID = Convert.ToUInt32(EventID), .Name = SystemEventName.ToLowerInvariant()}
            subs.RemoveAll(Function(x) x.EventID = s.EventID)
            subs.Add(s)
        End SyncLock
    End Sub

    ' ---------------------------------------------------------------- queue and window message

    Private Shared ReadOnly winFormsAsm As Assembly = GetType(System.Windows.Forms.Control).Assembly
    Private Shared ReadOnly msgType As Type = winFormsAsm.GetType("System.Windows.Forms.Msg")
    Private Shared ReadOnly xplatPost As MethodInfo = If(msgType Is Nothing, Nothing,
        winFormsAsm.GetType("System.Windows.Forms.XplatUI")?.GetMethod("PostMessage", BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic,
                                                                    Nothing, {GetType(IntPtr), msgType, GetType(IntPtr), GetType(IntPtr)}, Nothing))

    <DllImport("user32.dll")>
    Private Shared Function PostMessage(hWnd As IntPtr, msg As UInteger, wParam As IntPtr, lParam As IntPtr) As Boolean
    End Function

    Private Sub Enqueue(m As SIMCONNECT_RECV)
        SyncLock sync
            If Not disposed Then queue.Add(m)
        End SyncLock
    End Sub

    ''' <summary>Posts the user message once when the queue has become non-empty (called outside the lock).</summary>
    Private Sub Notify()
        SyncLock sync
            If disposed OrElse posted OrElse queue.Count = 0 Then Return
            posted = True
        End SyncLock
        waitHandle?.Set()
        If hWnd = IntPtr.Zero Then Return
        Try
            If xplatPost IsNot Nothing Then
                xplatPost.Invoke(Nothing, {hWnd, [Enum].ToObject(msgType, CInt(userMsg)), IntPtr.Zero, IntPtr.Zero})
            Else
                PostMessage(hWnd, userMsg, IntPtr.Zero, IntPtr.Zero)
            End If
        Catch ex As Exception   ' the window may already be gone
        End Try
    End Sub

    Private Sub Later(answer As Action)
        SyncLock sync
            If Not (disposed OrElse closed) Then pending.Add(answer)
        End SyncLock
    End Sub

    Private Sub Raise(m As SIMCONNECT_RECV)
        If TypeOf m Is SIMCONNECT_RECV_OPEN Then
            RaiseEvent OnRecvOpen(Me, DirectCast(m, SIMCONNECT_RECV_OPEN))
        ElseIf TypeOf m Is SIMCONNECT_RECV_EXCEPTION Then
            RaiseEvent OnRecvException(Me, DirectCast(m, SIMCONNECT_RECV_EXCEPTION))
        ElseIf TypeOf m Is SIMCONNECT_RECV_SIMOBJECT_DATA_BYTYPE Then
            RaiseEvent OnRecvSimobjectDataBytype(Me, DirectCast(m, SIMCONNECT_RECV_SIMOBJECT_DATA_BYTYPE))
        ElseIf TypeOf m Is SIMCONNECT_RECV_SIMOBJECT_DATA Then
            RaiseEvent OnRecvSimobjectData(Me, DirectCast(m, SIMCONNECT_RECV_SIMOBJECT_DATA))
        ElseIf TypeOf m Is SIMCONNECT_RECV_EVENT Then
            RaiseEvent OnRecvEvent(Me, DirectCast(m, SIMCONNECT_RECV_EVENT))
        ElseIf TypeOf m Is SIMCONNECT_RECV_SYSTEM_STATE Then
            RaiseEvent OnRecvSystemState(Me, DirectCast(m, SIMCONNECT_RECV_SYSTEM_STATE))
        ElseIf TypeOf m Is SIMCONNECT_RECV_AIRPORT_LIST Then
            RaiseEvent OnRecvAirportList(Me, DirectCast(m, SIMCONNECT_RECV_AIRPORT_LIST))
        ElseIf TypeOf m Is SIMCONNECT_RECV_WAYPOINT_LIST Then
            RaiseEvent OnRecvWaypointList(Me, DirectCast(m, SIMCONNECT_RECV_WAYPOINT_LIST))
        ElseIf TypeOf m Is SIMCONNECT_RECV_NDB_LIST Then
            RaiseEvent OnRecvNdbList(Me, DirectCast(m, SIMCONNECT_RECV_NDB_LIST))
        ElseIf TypeOf m Is SIMCONNECT_RECV_VOR_LIST Then
            RaiseEvent OnRecvVorList(Me, DirectCast(m, SIMCONNECT_RECV_VOR_LIST))
        ElseIf TypeOf m Is SIMCONNECT_RECV_TACAN_LIST Then
            RaiseEvent OnRecvTacanList(Me, DirectCast(m, SIMCONNECT_RECV_TACAN_LIST))
        Else
            RaiseEvent OnRecvQuit(Me, m)                ' a plain SIMCONNECT_RECV is only sent on quit
        End If
    End Sub

    ' ---------------------------------------------------------------- the simulator's clock

    Private Sub Run()
        Do While Not stopped.WaitOne(TickMs)
            Try
                Tick()
                Notify()
            Catch ex As Exception   ' keep the simulator running; a bad request only loses its answer
                Diagnostics.Trace.WriteLine("SimConnect stand-in: " & ex.ToString())
            End Try
        Loop
    End Sub

    Private Sub Tick()
        Dim fresh As Dictionary(Of String, Section) = Nothing
        If (ticks + 1) Mod TicksPerSecond = 0 Then
            If Not File.Exists(stateFile) Then
                SyncLock sync
                    If disposed Then Return
                    closed = True
                End SyncLock
                Enqueue(New SIMCONNECT_RECV)            ' the simulator has closed: QUIT, then nothing
                Notify()
                stopped.Set()
                Return
            End If
            Try
                fresh = ReadState(stateFile)
                If fresh.Count = 0 Then fresh = Nothing ' caught while being rewritten: keep the last state
            Catch ex As IOException
            End Try
        End If
        SyncLock sync
            If disposed OrElse closed Then Return
            ticks += 1
            If fresh IsNot Nothing Then
                Dim wasSim As Long = CLng(Dbl(Sec("Simulator").Value("Sim")))
                state = fresh
                Dim isSim As Long = CLng(Dbl(Sec("Simulator").Value("Sim")))
                If isSim <> wasSim Then SendEvents(If(isSim <> 0, "simstart", "simstop"), isSim)
            End If
            For Each answer As Action In pending
                answer()
            Next
            pending.Clear()
            For Each r As DataRequest In requests.ToArray()
                If ticks < r.Due Then Continue For
                SendUserData(r)
                If r.Period = SIMCONNECT_PERIOD.ONCE Then requests.Remove(r)
                r.Due = ticks + If(r.Period = SIMCONNECT_PERIOD.SECOND, TicksPerSecond, 1)
            Next
            ' "frame" arrives here as a plain event with data 0, six times a second, whereas the
            ' library sends a frame event carrying the frame rate and simulation speed once per
            ' visual frame.
            SendEvents("frame", 0)
            SendEvents("6hz", 0)
            If ticks Mod TicksPerSecond = 0 Then SendEvents("1sec", 0)
            If ticks Mod (4 * TicksPerSecond) = 0 Then SendEvents("4sec", 0)
            For Each s As Subscription In subs
                If s.Name = "pause" OrElse s.Name = "sound" OrElse s.Name = "sim" Then
                    Dim v As Long = CLng(Dbl(Sec("Simulator").Value(s.Name)))
                    If v <> s.Last Then
                        s.Last = v
                        Enqueue(New SIMCONNECT_RECV_EVENT With {.uGroupID = SIMCONNECT_UNUSED, .uEventID = s.EventID, .dwData = CUInt(v And &HFFFFFFFFL)})
                    End If
                End If
            Next
        End SyncLock
    End Sub

    Private Sub SendEvents(name As String, value As Long)
        For Each s As Subscription In subs
            If s.Name = name Then Enqueue(New SIMCONNECT_RECV_EVENT With {.uGroupID = SIMCONNECT_UNUSED, .uEventID = s.EventID, .dwData = CUInt(value And &HFFFFFFFFL)})
        Next
    End Sub

    ' ---------------------------------------------------------------- answers

    Private Sub SendUserData(r As DataRequest)
        Dim values As Section = Sec("User")
        If r.ObjectID > USER_OBJECT_ID Then
            values = Nothing
            For Each o As KeyValuePair(Of Integer, Section) In Objects()
                If CUInt(o.Key) + 1UI = r.ObjectID Then values = o.Value
            Next
            If values Is Nothing Then Return
        End If
        Dim bad As Integer = 0
        Dim data As Object = Pack(r.DefineID, values, bad)
        If bad > 0 Then
            Enqueue(New SIMCONNECT_RECV_EXCEPTION With {.dwException = DATA_ERROR, .dwSendID = 0, .dwIndex = CUInt(bad)})
            Return
        End If
        Enqueue(New SIMCONNECT_RECV_SIMOBJECT_DATA With {.dwRequestID = r.RequestID, .dwDefineID = r.DefineID,
            .dwObjectID = If(r.ObjectID = 0, USER_OBJECT_ID, r.ObjectID), .dwentrynumber = 1, .dwoutof = 1,
            .dwDefineCount = DefineCount(r.DefineID), .dwData = {data}})
    End Sub

    Private Sub SendByType(req As UInteger, def As UInteger, radius As UInteger, type As SIMCONNECT_SIMOBJECT_TYPE)
        Dim user As Section = Sec("User")
        Dim found As New List(Of KeyValuePair(Of UInteger, Section))
        If type = SIMCONNECT_SIMOBJECT_TYPE.USER OrElse type = SIMCONNECT_SIMOBJECT_TYPE.ALL Then
            found.Add(New KeyValuePair(Of UInteger, Section)(USER_OBJECT_ID, user))
        End If
        If type <> SIMCONNECT_SIMOBJECT_TYPE.USER Then
            For Each o As KeyValuePair(Of Integer, Section) In Objects()
                If (type = SIMCONNECT_SIMOBJECT_TYPE.ALL OrElse String.Equals(o.Value.Value("Type"), type.ToString(), StringComparison.OrdinalIgnoreCase)) _
                   AndAlso Distance(user, o.Value) <= radius Then found.Add(New KeyValuePair(Of UInteger, Section)(CUInt(o.Key) + 1UI, o.Value))
            Next
        End If
        Dim bad As Integer = 0
        If found.Count = 0 Then                          ' nothing in range: one empty answer
            Enqueue(New SIMCONNECT_RECV_SIMOBJECT_DATA_BYTYPE With {.dwRequestID = req, .dwDefineID = def,
                .dwDefineCount = DefineCount(def), .dwData = {Pack(def, Nothing, bad)}})
        End If
        For i As Integer = 0 To found.Count - 1
            Dim data As Object = Pack(def, found(i).Value, bad)
            If bad > 0 Then
                Enqueue(New SIMCONNECT_RECV_EXCEPTION With {.dwException = DATA_ERROR, .dwSendID = 0, .dwIndex = CUInt(bad)})
                bad = 0
                Continue For
            End If
            Enqueue(New SIMCONNECT_RECV_SIMOBJECT_DATA_BYTYPE With {.dwRequestID = req, .dwDefineID = def, .dwObjectID = found(i).Key,
                .dwentrynumber = CUInt(i + 1), .dwoutof = CUInt(found.Count), .dwDefineCount = DefineCount(def), .dwData = {data}})
        Next
    End Sub

    Private Sub SendFacilities(type As SIMCONNECT_FACILITY_LIST_TYPE, req As UInteger)
        Dim msg As SIMCONNECT_RECV_FACILITIES_LIST
        Dim sectionName As String
        Select Case type
            Case SIMCONNECT_FACILITY_LIST_TYPE.AIRPORT : msg = New SIMCONNECT_RECV_AIRPORT_LIST : sectionName = "Airports"
            Case SIMCONNECT_FACILITY_LIST_TYPE.WAYPOINT : msg = New SIMCONNECT_RECV_WAYPOINT_LIST : sectionName = "Waypoints"
            Case SIMCONNECT_FACILITY_LIST_TYPE.NDB : msg = New SIMCONNECT_RECV_NDB_LIST : sectionName = "NDB"
            Case SIMCONNECT_FACILITY_LIST_TYPE.VOR : msg = New SIMCONNECT_RECV_VOR_LIST : sectionName = "VOR"
            Case SIMCONNECT_FACILITY_LIST_TYPE.TACAN : msg = New SIMCONNECT_RECV_TACAN_LIST : sectionName = "TACAN"
            Case Else : Return
        End Select
        Dim list As New List(Of Object)
        For Each item As String() In Sec(sectionName).Items
            ' ICAO=latitude,longitude,altitude[,magvar[,frequency Hz | channel[,Y band 0/1]]]
            Dim f As String() = item(1).Split(","c)
            Dim v(5) As Double
            For i As Integer = 0 To Math.Min(f.Length, v.Length) - 1
                v(i) = Dbl(f(i))
            Next
            Dim fac As SIMCONNECT_DATA_FACILITY_AIRPORT
            Select Case type
                Case SIMCONNECT_FACILITY_LIST_TYPE.AIRPORT : fac = New SIMCONNECT_DATA_FACILITY_AIRPORT
                Case SIMCONNECT_FACILITY_LIST_TYPE.WAYPOINT : fac = New SIMCONNECT_DATA_FACILITY_WAYPOINT
                Case SIMCONNECT_FACILITY_LIST_TYPE.NDB : fac = New SIMCONNECT_DATA_FACILITY_NDB With {.fFrequency = CUInt(Math.Max(0, v(4)))}
                Case SIMCONNECT_FACILITY_LIST_TYPE.VOR : fac = New SIMCONNECT_DATA_FACILITY_VOR With {.fFrequency = CUInt(Math.Max(0, v(4)))}
                Case Else : fac = New SIMCONNECT_DATA_FACILITY_TACAN With {.uChannel = CUInt(Math.Max(0, v(4))), .bXYbandIsY = CInt(v(5))}
            End Select
            fac.Icao = item(0) : fac.Latitude = v(0) : fac.Longitude = v(1) : fac.Altitude = v(2)
            If TypeOf fac Is SIMCONNECT_DATA_FACILITY_WAYPOINT Then DirectCast(fac, SIMCONNECT_DATA_FACILITY_WAYPOINT).fMagVar = CSng(v(3))
            list.Add(fac)
        Next
        ' The whole section goes back in one message marked entry 0 of 1, and it lists every entry
        ' in the file rather than only the facilities near the user aircraft, as the library's
        ' facility cache would.
        msg.dwRequestID = req : msg.dwArraySize = CUInt(list.Count) : msg.dwEntryNumber = 0 : msg.dwOutOf = 1
        msg.rgData = list.ToArray()
        Enqueue(msg)
    End Sub

    ' ---------------------------------------------------------------- data layout

    Private Function DefineCount(def As UInteger) As UInteger
        Return If(defs.ContainsKey(def), CUInt(defs(def).Count), 0UI)
    End Function

    ''' <summary>
    ''' Lays the definition's values out as raw bytes in each variable's datatype and marshals them
    ''' into the registered structure. values Nothing gives all zeros. A value that cannot be read
    ''' sets bad to the variable's 1-based index in the definition and returns Nothing.
    ''' </summary>
    Private Function Pack(def As UInteger, values As Section, ByRef bad As Integer) As Object
        Dim t As Type = Nothing
        If Not structs.TryGetValue(def, t) Then Return Nothing
        Dim ms As New MemoryStream
        Dim w As New BinaryWriter(ms)                   ' always little-endian
        If defs.ContainsKey(def) Then
            For i As Integer = 0 To defs(def).Count - 1
                Dim d As KeyValuePair(Of String, SIMCONNECT_DATATYPE) = defs(def)(i)
                If Not WriteValue(w, d.Value, If(values Is Nothing, "", values.Value(d.Key))) Then
                    bad = i + 1
                    Return Nothing
                End If
            Next
        End If
        Dim bytes(Math.Max(CInt(ms.Length), Marshal.SizeOf(t)) - 1) As Byte
        Array.Copy(ms.ToArray(), bytes, ms.Length)
        Dim pin As GCHandle = GCHandle.Alloc(bytes, GCHandleType.Pinned)
        Try
            Return Marshal.PtrToStructure(pin.AddrOfPinnedObject(), t)
        Finally
            pin.Free()
        End Try
    End Function

    Private Shared Function WriteValue(w As BinaryWriter, type As SIMCONNECT_DATATYPE, text As String) As Boolean
        Dim d As Double
        Select Case type
            Case SIMCONNECT_DATATYPE.INT32, SIMCONNECT_DATATYPE.INT64
                Dim m As Decimal = 0
                If text <> "" AndAlso Not Decimal.TryParse(text, NumberStyles.Float, Inv, m) Then Return False
                m = Decimal.Truncate(m)
                If type = SIMCONNECT_DATATYPE.INT64 Then
                    If m < Long.MinValue OrElse m > Long.MaxValue Then Return False
                    w.Write(CLng(m))
                Else                                    ' 0..4294967295 masks are accepted too
                    If m < Integer.MinValue OrElse m > UInteger.MaxValue Then Return False
                    w.Write(CInt(If(m > Integer.MaxValue, m - 4294967296D, m)))
                End If
            Case SIMCONNECT_DATATYPE.FLOAT32
                If Not TryNum(text, d) Then Return False
                w.Write(CSng(d))
            Case SIMCONNECT_DATATYPE.FLOAT64
                If Not TryNum(text, d) Then Return False
                w.Write(d)
            Case SIMCONNECT_DATATYPE.STRING8 To SIMCONNECT_DATATYPE.STRING260
                Dim size As Integer = {8, 32, 64, 128, 256, 260}(type - SIMCONNECT_DATATYPE.STRING8)
                Dim buf(size - 1) As Byte                ' zero-padded, always ends in a zero
                Dim s As Byte() = Encoding.Default.GetBytes(text)
                Array.Copy(s, buf, Math.Min(s.Length, size - 1))
                w.Write(buf)
            Case SIMCONNECT_DATATYPE.LATLONALT, SIMCONNECT_DATATYPE.XYZ
                Dim f As String() = If(text = "", {"", "", ""}, text.Split(","c))
                If f.Length <> 3 Then Return False
                For Each part As String In f
                    If Not TryNum(part.Trim(), d) Then Return False
                    w.Write(d)
                Next
            Case Else
                ' Datatypes the library supports but this stub does not, such as STRINGV or
                ' INITPOSITION, make the request fail with a data error instead of sending data.
                Return False                            ' not used by the program
        End Select
        Return True
    End Function

    ' ---------------------------------------------------------------- the state file

    Private Function Sec(name As String) As Section
        Dim s As Section = Nothing
        If state.TryGetValue(name, s) Then Return s
        Return New Section
    End Function

    ''' <summary>The [Object N] sections, in order of N.</summary>
    Private Function Objects() As SortedDictionary(Of Integer, Section)
        Dim result As New SortedDictionary(Of Integer, Section)
        Dim n As Integer
        For Each kv As KeyValuePair(Of String, Section) In state
            If kv.Key.StartsWith("Object ", StringComparison.OrdinalIgnoreCase) AndAlso
               Integer.TryParse(kv.Key.Substring(7).Trim(), NumberStyles.Integer, Inv, n) AndAlso n > 0 Then result(n) = kv.Value
        Next
        Return result
    End Function

    Private Shared Function ReadState(file As String) As Dictionary(Of String, Section)
        Dim result As New Dictionary(Of String, Section)(StringComparer.OrdinalIgnoreCase)
        Dim current As Section = Nothing
        For Each raw As String In IO.File.ReadAllLines(file)
            Dim line As String = raw.Trim()
            If line = "" OrElse line.StartsWith(";") OrElse line.StartsWith("#") Then Continue For
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                Dim name As String = line.Substring(1, line.Length - 2).Trim()
                If Not result.TryGetValue(name, current) Then
                    current = New Section
                    result(name) = current
                End If
            ElseIf current IsNot Nothing AndAlso line.Contains("=") Then
                Dim eq As Integer = line.IndexOf("="c)
                Dim pair As String() = {line.Substring(0, eq).Trim(), line.Substring(eq + 1).Trim()}
                current.Items.Add(pair)
                current.Map(pair(0)) = pair(1)
            End If
        Next
        Return result
    End Function

    Private Shared Function TryNum(text As String, ByRef d As Double) As Boolean
        d = 0
        Return text = "" OrElse Double.TryParse(text, NumberStyles.Float, Inv, d)
    End Function

    Private Shared Function Dbl(text As String) As Double
        Dim d As Double
        If TryNum(text.Trim(), d) Then Return d
        Return 0
    End Function

    ''' <summary>Great-circle distance in metres between two sections' PLANE LATITUDE/LONGITUDE.</summary>
    Private Shared Function Distance(a As Section, b As Section) As Double
        Dim rad As Double = Math.PI / 180
        Dim lat1 As Double = Dbl(a.Value("PLANE LATITUDE")) * rad, lat2 As Double = Dbl(b.Value("PLANE LATITUDE")) * rad
        Dim dLat As Double = lat2 - lat1, dLon As Double = (Dbl(b.Value("PLANE LONGITUDE")) - Dbl(a.Value("PLANE LONGITUDE"))) * rad
        Dim h As Double = Math.Sin(dLat / 2) ^ 2 + Math.Cos(lat1) * Math.Cos(lat2) * Math.Sin(dLon / 2) ^ 2
        Return 2 * EARTH_RADIUS * Math.Asin(Math.Min(1, Math.Sqrt(h)))
    End Function
End Class
