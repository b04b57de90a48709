Option Strict Off
Option Explicit On

Imports System
Imports LockheedMartin.Prepar3D.SimConnect
Imports System.Windows.Forms
Partial Module mdDataDefs

    ''' <summary>
    ''' Maps each data definition ID to the structure that received data for it is unpacked into.
    ''' Each structure's fields must match, in order and type, the variables added to the same
    ''' definition ID, or the values read back are wrong. Call this only once p3d_simconnect is
    ''' connected.
    ''' </summary>
    Public Sub registerDefs()
        '******************************************** DEFINITION - CLIENT CUSTOMIZED DATA ******************************************************************'
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Aircraft_Data)(P3Data.DEFINE_AIRCRAFT_DATA)
        ' Engines and props each get one structure and one definition ID per index. Supporting
        ' another index means adding both, and registering them here.
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Fuel_Data)(P3Data.DEFINE_FUEL_TANKS)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Engine1_Recip_Data)(P3Data.DEFINE_ENGINE1_RECIP)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Engine2_Recip_Data)(P3Data.DEFINE_ENGINE2_RECIP)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Engine3_Recip_Data)(P3Data.DEFINE_ENGINE3_RECIP)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Engine4_Recip_Data)(P3Data.DEFINE_ENGINE4_RECIP)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Engine1_Recip_Racing_Data)(P3Data.DEFINE_ENGINE1_RECIP_RACING)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Engine2_Recip_Racing_Data)(P3Data.DEFINE_ENGINE2_RECIP_RACING)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Engine3_Recip_Racing_Data)(P3Data.DEFINE_ENGINE3_RECIP_RACING)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Engine4_Recip_Racing_Data)(P3Data.DEFINE_ENGINE4_RECIP_RACING)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Engine1_Turbine_Data)(P3Data.DEFINE_ENGINE1_TURB)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Engine2_Turbine_Data)(P3Data.DEFINE_ENGINE2_TURB)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Engine3_Turbine_Data)(P3Data.DEFINE_ENGINE3_TURB)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Engine4_Turbine_Data)(P3Data.DEFINE_ENGINE4_TURB)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Prop1_Data)(P3Data.DEFINE_PROP1)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Prop2_Data)(P3Data.DEFINE_PROP2)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Prop3_Data)(P3Data.DEFINE_PROP3)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Prop4_Data)(P3Data.DEFINE_PROP4)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Lights_Data)(P3Data.DEFINE_LIGHTS)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Control_Surfaces_Data)(P3Data.DEFINE_CONTROL_SURFACES)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Avionics_Channel1_Data)(P3Data.DEFINE_AVIONICS_CHANNEL1)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Avionics_Channel2_Data)(P3Data.DEFINE_AVIONICS_CHANNEL2)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Electrical_Data)(P3Data.DEFINE_ELECTRICAL)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Gen2_Data)(P3Data.DEFINE_GEN2)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Gen3_Data)(P3Data.DEFINE_GEN3)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Gen4_Data)(P3Data.DEFINE_GEN4)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Undercarriage_Data)(P3Data.DEFINE_UNDERCARRIAGE)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Environment_Data)(P3Data.DEFINE_AIRCRAFT_ENVIRONMENT)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Autopilot_Data)(P3Data.DEFINE_AUTOPILOT)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.GPS_data)(P3Data.DEFINE_GPS)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Time_Data)(P3Data.DEFINE_TIME)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Heli_Data)(P3Data.DEFINE_HELI)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Cabin_Data)(P3Data.DEFINE_CABIN)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Aircraft_Misc_Data)(P3Data.DEFINE_AIRCRAFT_MISC)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.APU_Data)(P3Data.DEFINE_APU)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Sim_State_Data)(P3Data.DEFINE_SIM_STATE)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Nav1_LatLonAlt_Data)(P3Data.DEFINE_NAV_LATLONALT_CH1)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Nav2_LatLonAlt_Data)(P3Data.DEFINE_NAV_LATLONALT_CH2)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Carrier_Data)(P3Data.DEFINE_CARRIER)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.PayloadWeights)(P3Data.DEFINE_PAYLOAD_WEIGHT)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.PayloadStations)(P3Data.DEFINE_PAYLOAD_STATION)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Selector1_Mask)(P3Data.DEFINE_SELECTOR1_MASK)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Selector2_Mask)(P3Data.DEFINE_SELECTOR2_MASK)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Selector3_Mask)(P3Data.DEFINE_SELECTOR3_MASK)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Selector4_Mask)(P3Data.DEFINE_SELECTOR4_MASK)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Glider_Data)(P3Data.DEFINE_GLIDER)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Doors_Data)(P3Data.DEFINE_DOORS)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Airport_Facilities_Data)(P3Data.DEFINE_AIRPORT_FACILITIES)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.Waypoint_Facilities_Data)(P3Data.DEFINE_WAYPOINT_FACILITIES)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.NDB_Facilities_Data)(P3Data.DEFINE_NDB_FACILITIES)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.VOR_Facilities_Data)(P3Data.DEFINE_VOR_FACILITIES)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.TACAN_Facilities_Data)(P3Data.DEFINE_TACAN_FACILITIES)
        p3d_simconnect.RegisterDataDefineStruct(Of mdStruct.TrafficData)(P3Data.DEFINE_TRAFFICDATA)
    End Sub


    ''' <summary>
    ''' Subscribes each client event ID to a system event named by its string. The ID is what the
    ''' event handler receives, so each ID must stay tied to exactly one name. A misspelt name
    ''' matches no system event, and its handler never fires.
    ''' </summary>
    Public Sub addEvents()
        '******************************************** EVENT SUBSCRIPTION - CLIENT EVENTS *************************************************************'
        'MOST COME FIRST
        p3d_simconnect.SubscribeToSystemEvent(P3Data.CLIENT_FLIGHTPLAN_ACTIVATE, "FlightPlanActivated")
        p3d_simconnect.SubscribeToSystemEvent(P3Data.CLIENT_FLIGHTPLAN_DEACTIVATE, "FlightPlanDeactivated")

        ' 6Hz, 1sec and 4sec are fixed simulator timers. Pick the slowest one that suits the data,
        ' to keep traffic down.
        p3d_simconnect.SubscribeToSystemEvent(P3Data.CLIENT_6HZ, "6Hz")
        p3d_simconnect.SubscribeToSystemEvent(P3Data.CLIENT_1SEC, "1sec")
        p3d_simconnect.SubscribeToSystemEvent(P3Data.CLIENT_4SEC, "4sec")
        ' Frame fires once per rendered frame, the highest rate here. Its handler runs far more
        ' often than the 6Hz, 1sec and 4sec timers, so keep the work done there light.
        p3d_simconnect.SubscribeToSystemEvent(P3Data.CLIENT_FRAME, "Frame")
        ' Sim reports whether the simulation is running or stopped. SimStart and SimStop below
        ' signal the same changes as separate events.
        p3d_simconnect.SubscribeToSystemEvent(P3Data.CLIENT_SCENARIO, "Sim")
        p3d_simconnect.SubscribeToSystemEvent(P3Data.CLIENT_SOUND, "Sound")
        ' Pause carries the new pause state rather than a toggle notice. Handlers should read that
        ' value, not flip a flag.
        p3d_simconnect.SubscribeToSystemEvent(P3Data.CLIENT_PAUSE, "Pause")
        p3d_simconnect.SubscribeToSystemEvent(P3Data.CLIENT_SIMSTART, "SimStart")
        p3d_simconnect.SubscribeToSystemEvent(P3Data.CLIENT_SIMSTOP, "SimStop")
    End Sub

End Module
