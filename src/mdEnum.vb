''' <summary>
''' Holds two enumerations of named integer identifiers: one numbering request, event, client and
''' definition identifiers in a single sequence, and one listing kinds of simulation objects.
''' Neither enum assigns explicit values, so every member takes its zero-based position in
''' declaration order, and inserting, removing or reordering members shifts the number of each
''' member after it.
''' </summary>
Module mdEnum
    Public Enum P3Data

        ''' <summary>
        ''' REQUEST_UNKNOWN is first, so it is 0, the default value of an unassigned P3Data
        ''' variable; REQUEST_TRAFFICDATA follows as 1 and REQUEST_USERDATA as 2.
        ''' </summary>
        REQUEST_UNKNOWN

        REQUEST_TRAFFICDATA
        REQUEST_USERDATA
        REQUEST_FUEL
        REQUEST_AIRCRAFT_DATA
        REQUEST_AIRCRAFT_LOADED
        REQUEST_FLIGHT_LOADED
        REQUEST_FLIGHT_PLAN
        REQUEST_ENGINE1_RECIP
        REQUEST_ENGINE2_RECIP
        REQUEST_ENGINE3_RECIP
        REQUEST_ENGINE4_RECIP
        REQUEST_ENGINE1_RECIP_RACING
        REQUEST_ENGINE2_RECIP_RACING
        REQUEST_ENGINE3_RECIP_RACING
        REQUEST_ENGINE4_RECIP_RACING
        REQUEST_ENGINE1_TURB
        REQUEST_ENGINE2_TURB
        REQUEST_ENGINE3_TURB
        REQUEST_ENGINE4_TURB
        REQUEST_PROP1
        REQUEST_PROP2
        REQUEST_PROP3
        REQUEST_PROP4
        REQUEST_LIGHTS
        REQUEST_CONTROL_SURFACES
        REQUEST_AVIONICS_CHANNEL1
        REQUEST_AVIONICS_CHANNEL2
        REQUEST_ELECTRICAL
        REQUEST_GEN2
        REQUEST_GEN3
        REQUEST_GEN4
        REQUEST_UNDERCARRIAGE
        REQUEST_AIRCRAFT_ENVIRONMENT
        REQUEST_AUTOPILOT
        REQUEST_GPS
        REQUEST_HELI
        REQUEST_TIME
        REQUEST_CABIN
        REQUEST_AIRCRAFT_MISC
        REQUEST_APU
        REQUEST_PAYLOAD_WEIGHT
        REQUEST_PAYLOAD_STATION
        REQUEST_SIM_STATE
        REQUEST_NAV_LATLONALT_CH1
        REQUEST_NAV_LATLONALT_CH2
        REQUEST_CARRIER
        REQUEST_TRAFFIC
        REQUEST_SELECTED_TANK
        REQUEST_SELECTOR1_MASK
        REQUEST_SELECTOR2_MASK
        REQUEST_SELECTOR3_MASK
        REQUEST_SELECTOR4_MASK
        REQUEST_GLIDER
        REQUEST_DOORS
        REQUEST_AIRPORTS_FACILITIES
        REQUEST_WAYPOINTS_FACILITIES
        REQUEST_NDB_FACILITIES
        REQUEST_VOR_FACILITIES
        REQUEST_TACAN_FACILITIES
        ''' <summary>
        ''' The request identifiers run from 1 to 59, so EVENT_FLIGHT_LOADED continues the same
        ''' count at 60 and EVENT_FLIGHT_SAVE at 61.
        ''' </summary>
        EVENT_FLIGHT_LOADED
        EVENT_FLIGHT_SAVE
        ''' <summary>
        ''' The client identifiers take 62 (CLIENT_1SEC) through 72 (CLIENT_FLIGHTPLAN_DEACTIVATE).
        ''' </summary>
        CLIENT_1SEC
        CLIENT_4SEC
        CLIENT_6HZ
        CLIENT_FRAME
        CLIENT_PAUSE
        CLIENT_SOUND
        CLIENT_SCENARIO
        CLIENT_SIMSTART
        CLIENT_SIMSTOP
        CLIENT_FLIGHTPLAN_ACTIVATE
        CLIENT_FLIGHTPLAN_DEACTIVATE

        ''' <summary>
        ''' The definition identifiers share the enum with the requests, so their values never
        ''' collide with a request value: DEFINE_GEN2 is 73 and DEFINE_TACAN_FACILITIES is 126.
        ''' </summary>
        DEFINE_GEN2
        DEFINE_GEN3
        DEFINE_GEN4
        DEFINE_AIRCRAFT_DATA
        DEFINE_ENGINE1_RECIP
        DEFINE_ENGINE2_RECIP
        DEFINE_ENGINE3_RECIP
        DEFINE_ENGINE4_RECIP
        DEFINE_ENGINE1_RECIP_RACING
        DEFINE_ENGINE2_RECIP_RACING
        DEFINE_ENGINE3_RECIP_RACING
        DEFINE_ENGINE4_RECIP_RACING
        DEFINE_ENGINE1_TURB
        DEFINE_ENGINE2_TURB
        DEFINE_ENGINE3_TURB
        DEFINE_ENGINE4_TURB
        DEFINE_PROP1
        DEFINE_PROP2
        DEFINE_PROP3
        DEFINE_PROP4
        DEFINE_AVIONICS_CHANNEL1
        DEFINE_AVIONICS_CHANNEL2
        DEFINE_FUEL_TANKS
        DEFINE_LIGHTS
        DEFINE_CONTROL_SURFACES
        DEFINE_ELECTRICAL
        DEFINE_UNDERCARRIAGE
        DEFINE_AIRCRAFT_ENVIRONMENT
        DEFINE_AUTOPILOT
        DEFINE_GPS
        DEFINE_HELI
        DEFINE_TIME
        DEFINE_CABIN
        DEFINE_AIRCRAFT_MISC
        DEFINE_APU
        DEFINE_PAYLOAD_WEIGHT
        DEFINE_PAYLOAD_STATION
        DEFINE_DOORS
        DEFINE_SIM_STATE
        DEFINE_NAV_LATLONALT_CH1
        DEFINE_NAV_LATLONALT_CH2
        DEFINE_CARRIER
        DEFINE_TRAFFIC
        DEFINE_SELECTED_TANK
        DEFINE_SELECTOR1_MASK
        DEFINE_SELECTOR2_MASK
        DEFINE_SELECTOR3_MASK
        DEFINE_SELECTOR4_MASK
        DEFINE_GLIDER
        DEFINE_AIRPORT_FACILITIES
        DEFINE_WAYPOINT_FACILITIES
        DEFINE_NDB_FACILITIES
        DEFINE_VOR_FACILITIES
        DEFINE_TACAN_FACILITIES

        ''' <summary>
        ''' These two members sit apart from the other definitions but still continue the count, as
        ''' 127 and 128.
        ''' </summary>
        DEFINE_TRAFFICDATA
        DEFINE_USERDATA

    End Enum

    ''' <summary>
    ''' The values are implicit here as well, so user is 0, all is 1 and aircraft is 2.
    ''' </summary>
    Public Enum simobjecttype
        user
        all
        aircraft
        helicopter
        boat
        ground
        weapon
        countermeasure
        animal
        avatar
        blimp
        control_tower
        external_sim
        simple_object
        submersible
        ''' <summary>
        ''' viewer is the sixteenth member, so its value is 15.
        ''' </summary>
        viewer
    End Enum


End Module
