' Stand-in for Prepar3D's SimConnect managed client library (LockheedMartin.Prepar3D.SimConnect):
' the message classes, enums and structures that the program uses, written from its calls.
Imports System.Runtime.InteropServices

Public Enum SIMCONNECT_PERIOD
    NEVER
    ONCE
    VISUAL_FRAME
    SIM_FRAME
    SECOND
End Enum

<Flags>
Public Enum SIMCONNECT_DATA_REQUEST_FLAG
    [DEFAULT] = 0
    CHANGED = 1
    TAGGED = 2
End Enum

Public Enum SIMCONNECT_SIMOBJECT_TYPE
    USER
    ALL
    AIRCRAFT
    HELICOPTER
    BOAT
    GROUND
    WEAPON
    COUNTERMEASURE
    ANIMAL
    AVATAR
    BLIMP
    CONTROL_TOWER
    EXTERNAL_SIM
    SIMPLE_OBJECT
    SUBMERSIBLE
    VIEWER
End Enum

Public Enum SIMCONNECT_FACILITY_LIST_TYPE
    AIRPORT
    WAYPOINT
    NDB
    VOR
    TACAN
    COUNT
End Enum

Public Enum SIMCONNECT_DATATYPE
    INVALID
    INT32
    INT64
    FLOAT32
    FLOAT64
    STRING8
    STRING32
    STRING64
    STRING128
    STRING256
    STRING260
    STRINGV
    INITPOSITION
    MARKERSTATE
    WAYPOINT
    LATLONALT
    XYZ
End Enum

<StructLayout(LayoutKind.Sequential, Pack:=1)>
Public Structure SIMCONNECT_DATA_LATLONALT
    Public Latitude As Double
    Public Longitude As Double
    Public Altitude As Double
End Structure

Public Class SIMCONNECT_RECV
    Public dwSize As UInteger
    Public dwVersion As UInteger
    Public dwID As UInteger
End Class

Public Class SIMCONNECT_RECV_OPEN
    Inherits SIMCONNECT_RECV
    Public szApplicationName As String
    Public dwApplicationVersionMajor As UInteger
    Public dwApplicationVersionMinor As UInteger
    Public dwApplicationBuildMajor As UInteger
    Public dwApplicationBuildMinor As UInteger
    Public dwSimConnectVersionMajor As UInteger
    Public dwSimConnectVersionMinor As UInteger
    Public dwSimConnectBuildMajor As UInteger
    Public dwSimConnectBuildMinor As UInteger
End Class

Public Class SIMCONNECT_RECV_EXCEPTION
    Inherits SIMCONNECT_RECV
    Public dwException As UInteger
    Public dwSendID As UInteger
    Public dwIndex As UInteger
End Class

Public Class SIMCONNECT_RECV_EVENT
    Inherits SIMCONNECT_RECV
    Public uGroupID As UInteger
    Public uEventID As UInteger
    Public dwData As UInteger
End Class

Public Class SIMCONNECT_RECV_SYSTEM_STATE
    Inherits SIMCONNECT_RECV
    Public dwRequestID As UInteger
    Public dwInteger As UInteger
    Public fFloat As Single
    Public szString As String
End Class

Public Class SIMCONNECT_RECV_SIMOBJECT_DATA
    Inherits SIMCONNECT_RECV
    Public dwRequestID As UInteger
    Public dwObjectID As UInteger
    Public dwDefineID As UInteger
    Public dwFlags As UInteger
    Public dwentrynumber As UInteger
    Public dwoutof As UInteger
    Public dwDefineCount As UInteger
    Public dwData As Object()
End Class

Public Class SIMCONNECT_RECV_SIMOBJECT_DATA_BYTYPE
    Inherits SIMCONNECT_RECV_SIMOBJECT_DATA
End Class

Public Class SIMCONNECT_RECV_FACILITIES_LIST
    Inherits SIMCONNECT_RECV
    Public dwRequestID As UInteger
    Public dwArraySize As UInteger
    Public dwEntryNumber As UInteger
    Public dwOutOf As UInteger
    Public rgData As Object()
End Class

Public Class SIMCONNECT_RECV_AIRPORT_LIST
    Inherits SIMCONNECT_RECV_FACILITIES_LIST
End Class

Public Class SIMCONNECT_RECV_WAYPOINT_LIST
    Inherits SIMCONNECT_RECV_FACILITIES_LIST
End Class

Public Class SIMCONNECT_RECV_NDB_LIST
    Inherits SIMCONNECT_RECV_FACILITIES_LIST
End Class

Public Class SIMCONNECT_RECV_VOR_LIST
    Inherits SIMCONNECT_RECV_FACILITIES_LIST
End Class

Public Class SIMCONNECT_RECV_TACAN_LIST
    Inherits SIMCONNECT_RECV_FACILITIES_LIST
End Class

' One element of a facility list: the fields the program's facility readers read.
Public Class SIMCONNECT_DATA_FACILITY_AIRPORT
    Public Icao As String
    Public Latitude As Double
    Public Longitude As Double
    Public Altitude As Double
End Class

Public Class SIMCONNECT_DATA_FACILITY_WAYPOINT
    Inherits SIMCONNECT_DATA_FACILITY_AIRPORT
    Public fMagVar As Single
End Class

Public Class SIMCONNECT_DATA_FACILITY_NDB
    Inherits SIMCONNECT_DATA_FACILITY_WAYPOINT
    Public fFrequency As UInteger
End Class

''' <summary>
''' Unlike the library's VOR record, which adds flags, localizer and glide slope fields to those of
''' the NDB record, this stub class adds no fields of its own.
''' </summary>
Public Class SIMCONNECT_DATA_FACILITY_VOR
    Inherits SIMCONNECT_DATA_FACILITY_NDB
End Class

Public Class SIMCONNECT_DATA_FACILITY_TACAN
    Inherits SIMCONNECT_DATA_FACILITY_WAYPOINT
    Public uChannel As UInteger
    Public bXYbandIsY As Integer
End Class
