' Declares the simulator-state value types the program shares: one structure per group of readings
' (aircraft, autopilot, radios, engines, fuel, GPS, payload and more), plus facility and traffic
' records and two module-level navLatLonAlt values. Most structures carry StructLayout Sequential
' with Pack:=1, so their marshalled form is the fields laid end to end in declaration order with
' no padding. Each field's byte offset is therefore the sum of the sizes of the fields before it,
' and reordering, inserting or retyping a field moves every later one. Fixed strings are held
' inline through ByValTStr buffers, Boolean fields marshal as four bytes, and
' SIMCONNECT_DATA_LATLONALT comes from the SimConnect managed library. Because everything sits in
' a Module, the types and the two shared values are reachable anywhere in the program without
' qualification.
Imports System.Runtime.InteropServices
Imports LockheedMartin.Prepar3D.SimConnect


''' <summary>
''' Module members are implicitly Shared, so there is exactly one nav1LLA and one nav2LLA for the
''' whole process, and every structure type declared here can be used unqualified elsewhere.
''' </summary>
Module mdStruct

    'Data Areas
    Public nav1LLA As New navLatLonAlt
    ''' <summary>
    ''' Same type as nav1LLA, so it also has im, mm and om groups, even though Nav2_LatLonAlt_Data
    ''' has only five positions; those three groups stay zero unless code writes them explicitly.
    ''' </summary>
    Public nav2LLA As New navLatLonAlt

    ''' <summary>
    ''' Pack:=1 removes all alignment padding, so offsets are plain running sums of field sizes.
    ''' Here there are six Doubles of 8 bytes each: 48 bytes in total, with apuRPMPct at offset 0,
    ''' apuVolts at offset 16 and apuOnFire at offset 40.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure APU_Data
        ''' <summary>
        ''' Switch, active and fire states are declared as Double like the gauge readings, so they
        ''' hold numeric values rather than Boolean ones, and callers compare them as numbers.
        ''' </summary>
        Public apuRPMPct As Double
        Public apuStarterPct As Double
        Public apuVolts As Double
        Public apuGenSwitch As Double
        Public apuGenActive As Double
        Public apuOnFire As Double

    End Structure

    ''' <summary>
    ''' The 256-character title comes first, so every numeric offset in this structure depends on
    ''' that buffer's width. The fourteen Doubles from engines through longitude occupy 112 bytes
    ''' after it. onGnd begins 112 bytes after the title, and verticalSpeed begins 116 bytes after
    ''' it because the Boolean takes only 4 bytes.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Aircraft_Data

        ''' <summary>
        ''' ByValTStr stores the text inline as a fixed buffer of SizeConst characters instead of a
        ''' pointer. With the default Ansi character set that is 256 bytes, and a longer string is
        ''' truncated to fit when it is marshalled.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public title As String
        Public engines As Double
        Public altitude As Double
        Public altitudeAboveGnd As Double
        Public pitch As Double
        Public bank As Double
        Public hdgTrue As Double
        Public hdgMag As Double
        Public hdgGyro As Double
        Public incAlpha As Double
        Public incBeta As Double
        Public ias As Double
        Public tas As Double
        Public latitude As Double
        Public longitude As Double
        ''' <summary>
        ''' A Boolean field marshals as a four-byte Win32 BOOL by default, not as 8 bytes like its
        ''' Double neighbours. Changing its type, or moving it, shifts verticalSpeed and everything
        ''' after it.
        ''' </summary>
        Public onGnd As Boolean
        ''' <summary>
        ''' verticalSpeed through smoke_enabled are thirteen consecutive Doubles, 104 bytes, between
        ''' the Boolean and the first of the five ATC string buffers.
        ''' </summary>
        Public verticalSpeed As Double
        Public barometer As Double
        Public mach As Double
        Public hdgDelta As Double
        Public radarAlt As Double
        Public vaccuum As Double
        Public altIndicated As Double
        Public wiskey As Double
        Public gyroDrift As Double
        Public stall As Double
        Public turnIndRate As Double
        Public smoke_available As Double
        Public smoke_enabled As Double
        ''' <summary>
        ''' The five ATC strings form a block of 5 × 256 = 1280 characters, so eng_type starts 1280
        ''' characters after smoke_enabled ends. Lengthening any one of these buffers moves both
        ''' trailing Doubles.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public atc_type As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public atc_model As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public atc_id As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public atc_airline As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public atc_flight_number As String
        ''' <summary>
        ''' eng_type and overspeed are the last two fields. New fields appended after overspeed
        ''' leave every existing offset unchanged; a field inserted anywhere earlier moves these
        ''' two.
        ''' </summary>
        Public eng_type As Double
        Public overspeed As Double

    End Structure

    ''' <summary>
    ''' Eighteen Doubles, 144 bytes, with no strings or Booleans, so totalWeight is at offset 0 and
    ''' wingSpan at 136.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Aircraft_Misc_Data
        Public totalWeight As Double
        Public maxGrossWeight As Double
        Public emptyWeight As Double
        Public gForce As Double
        Public atcHeavy As Double
        Public autoCoord As Double
        Public realism As Double
        Public tasSelected As Double
        Public vs0 As Double
        Public vs1 As Double
        Public vc As Double
        Public minDrag As Double
        Public cruiseSpeed As Double
        Public cgLong As Double
        Public cgLat As Double
        Public descentRate As Double
        Public wingARea As Double
        Public wingSpan As Double

    End Structure

    ''' <summary>
    ''' No StructLayout attribute, so VB's default sequential layout with normal field alignment
    ''' applies here rather than Pack:=1. altitude is declared ahead of icao, while the NDB, VOR,
    ''' Waypoint and TACAN facility structures put icao first.
    ''' </summary>
    Public Structure Airport_Facilities_Data
        Public altitude As String
        ''' <summary>
        ''' The same inline 256-character buffer as the other icao fields; an identifier longer than
        ''' the buffer is truncated when marshalled.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public icao As String
        Public latitude As Double
        Public longitude As Double
    End Structure


    ''' <summary>
    ''' Mixes 4-byte Integers with 8-byte Doubles. Because Pack:=1 inserts no padding, Doubles land
    ''' at offsets that are not multiples of 8: nav_selected at 8, heading_lock_degrees at 28,
    ''' altitude_lock_feet at 40, vertical_hold_feet at 68 and max_bank at 156. The structure totals
    ''' 188 bytes.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Autopilot_Data
        ''' <summary>
        ''' The on/off states here are 32-bit Integers, while most other structures in this module
        ''' hold similar states as Doubles, so values copied between them need an explicit
        ''' conversion.
        ''' </summary>
        Public available As Integer
        Public master As Integer
        Public nav_selected As Double
        Public wing_leveller As Integer
        Public nav1_lock As Integer
        Public heading_lock As Integer
        ''' <summary>
        ''' Offset 28, immediately after three Integers at 16, 20 and 24. Any change to the types
        ''' before it moves this value and every field after it.
        ''' </summary>
        Public heading_lock_degrees As Double
        Public altitude_lock As Integer
        Public altitude_lock_feet As Double
        Public attitude_hold As Integer
        Public glideslope_hold As Integer
        Public pitch_hold_ref As Integer
        Public approach_hold As Integer
        Public backcourse_hold As Integer
        Public vertical_hold_feet As Double
        Public pitch_hold As Integer
        Public flight_director_active As Integer
        ''' <summary>
        ''' flight_director_pitch and flight_director_bank are adjacent Doubles at offsets 84 and
        ''' 92, following the Integer flight_director_active at 80.
        ''' </summary>
        Public flight_director_pitch As Double
        Public flight_director_bank As Double
        Public airspeed_hold As Integer
        Public airspeed_hold_knots As Double
        Public mach_hold As Integer
        Public mach_hold_number As Double
        Public yaw_damper As Integer
        ''' <summary>
        ''' rpm_hold_revs sits at offset 128, sandwiched between the Integers yaw_damper at 124 and
        ''' throttle_arm at 136; the following five Integers run through offset 155 before max_bank.
        ''' </summary>
        Public rpm_hold_revs As Double
        Public throttle_arm As Integer
        Public toga_active As Integer
        Public autothrottle_active As Integer
        Public vertical_hold As Integer
        Public rpm_hold As Integer
        Public max_bank As Double
        ''' <summary>
        ''' The three fbw switch Integers sit at 164, 168 and 172, and the three Booleans after them
        ''' marshal as four bytes each at 176, 180 and 184, which gives the 188-byte total.
        ''' </summary>
        Public fbw_elac_switch As Integer
        Public fbw_fac_switch As Integer
        Public fbw_sec_switch As Integer
        Public fbw_elac_failed As Boolean
        Public fbw_fac_failed As Boolean
        Public fbw_sec_failed As Boolean

    End Structure

    ''' <summary>
    ''' Sixty-eight Doubles (544 bytes) followed by six 256-character strings and three more
    ''' Doubles. With Ansi strings, nav_codes is at offset 2080 and the total is 2104 bytes.
    ''' Avionics_Channel2_Data has seven fewer Doubles, so the two types cannot be swapped or copied
    ''' by offset.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Avionics_Channel1_Data
        Public nav_audio As Double
        Public dme_audio As Double
        Public tacan_audio As Double
        Public adf_audio As Double
        Public tacan_dme_audio As Double
        ''' <summary>
        ''' marker_audio exists only in this channel structure. From this point on, every field sits
        ''' 8 bytes later than its namesake in Avionics_Channel2_Data, until the next channel-1-only
        ''' field widens the gap further.
        ''' </summary>
        Public marker_audio As Double
        Public com_transmit As Double
        Public dme_selected As Double
        ''' <summary>
        ''' com_active_freq and com_standby_freq are adjacent, as are the nav, adf and tacan
        ''' active/standby pairs that follow, so each radio's active and standby values always
        ''' differ in offset by 8.
        ''' </summary>
        Public com_active_freq As Double
        Public com_standby_freq As Double
        Public com_status As Double
        Public nav_available As Double
        Public nav_active_freq As Double
        Public nav_standby_freq As Double
        Public nav_signal As Double
        Public nav_has_nav As Double
        Public nav_has_localiser As Double
        Public nav_has_dme As Double
        Public nav_has_glideslope As Double
        Public nav_backcourse_flags As Double
        Public nav_magvar As Double
        Public nav_radial As Double
        Public nav_radial_error As Double
        Public nav_localiser As Double
        Public nav_glideslope_error As Double
        Public nav_cdi As Double
        Public nav_gsi As Double
        Public nav_tofrom As Double
        Public nav_gs_flag As Double
        Public nav_obs As Double
        Public nav_dme As Double
        Public nav_dme_speed As Double
        Public adf_active_freq As Double
        Public adf_standby_freq As Double
        Public adf_radial As Double
        Public adf_signal As Double
        Public tacan_active_channel As Double
        Public tacan_standby_channel As Double
        Public tacan_xy_band As Double
        Public tacan_radial As Double
        Public tacan_signal As Double
        Public tacan_available As Double
        Public tacan_has_nav As Double
        Public tacan_magvar As Double
        Public tacan_dme As Double
        Public tacan_dme_speed As Double
        ''' <summary>
        ''' transponder_code and the four marker_beacon fields after it have no counterpart in
        ''' Avionics_Channel2_Data. They account for five of the seven Doubles that make this
        ''' structure 56 bytes longer before its string block.
        ''' </summary>
        Public transponder_code As Double
        Public marker_beacon_state As Double
        Public marker_beacon_inner As Double
        Public marker_beacon_middle As Double
        Public marker_beacon_outer As Double
        Public nav_raw_glideslope As Double
        Public adf_card As Double
        Public hsi_cdi_needle As Double
        Public hsi_gsi_needle As Double
        Public hsi_cdi_needle_valid As Double
        Public hsi_gsi_needle_valid As Double
        Public hsi_tofrom As Double
        Public hsi_brg_valid As Double
        Public hsi_brg As Double
        Public hsi_has_localiser As Double
        Public hsi_speed As Double
        Public hsi_distance As Double
        Public com_receive_all As Double
        Public com_available As Double
        Public com_test As Double
        ''' <summary>
        ''' transponder_available is the seventh channel-1-only Double. The next field,
        ''' adf_available, is the last Double in both channel structures before their string blocks.
        ''' </summary>
        Public transponder_available As Double
        Public adf_available As Double

        ''' <summary>
        ''' The six ident and name buffers occupy 6 × 256 = 1536 characters starting at offset 544
        ''' (68 × 8). nav_codes therefore starts at 544 + 1536 = 2080 when the strings are Ansi, and
        ''' nav_glideslope and nav_rel_brg_to_station follow at 2088 and 2096.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public adf_ident As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public adf_name As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public nav_ident As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public nav_name As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public tacan_ident As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public tacan_name As String
        Public nav_codes As Double
        Public nav_glideslope As Double
        Public nav_rel_brg_to_station As Double

    End Structure

    ''' <summary>
    ''' Same field order as Avionics_Channel1_Data, minus marker_audio, transponder_code, the four
    ''' marker_beacon fields and transponder_available. That leaves sixty-one Doubles (488 bytes)
    ''' before the strings, so nav_codes is at 488 + 1536 = 2024 and the total is 2048 bytes with
    ''' Ansi strings.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Avionics_Channel2_Data
        Public nav_audio As Double
        Public dme_audio As Double
        Public tacan_audio As Double
        Public adf_audio As Double
        Public tacan_dme_audio As Double
        Public com_transmit As Double
        Public dme_selected As Double
        Public com_active_freq As Double
        Public com_standby_freq As Double
        Public com_status As Double
        Public nav_available As Double
        Public nav_active_freq As Double
        Public nav_standby_freq As Double
        Public nav_signal As Double
        Public nav_has_nav As Double
        Public nav_has_localiser As Double
        Public nav_has_dme As Double
        Public nav_has_glideslope As Double
        Public nav_backcourse_flags As Double
        Public nav_magvar As Double
        Public nav_radial As Double
        Public nav_radial_error As Double
        Public nav_localiser As Double
        Public nav_glideslope_error As Double
        Public nav_cdi As Double
        Public nav_gsi As Double
        Public nav_tofrom As Double
        Public nav_gs_flag As Double
        Public nav_obs As Double
        Public nav_dme As Double
        Public nav_dme_speed As Double
        Public adf_active_freq As Double
        Public adf_standby_freq As Double
        Public adf_radial As Double
        Public adf_signal As Double
        Public tacan_active_channel As Double
        Public tacan_standby_channel As Double
        Public tacan_xy_band As Double
        Public tacan_radial As Double
        Public tacan_signal As Double
        Public tacan_available As Double
        Public tacan_has_nav As Double
        Public tacan_magvar As Double
        Public tacan_dme As Double
        Public tacan_dme_speed As Double
        Public nav_raw_glideslope As Double
        Public adf_card As Double
        Public hsi_cdi_needle As Double
        Public hsi_gsi_needle As Double
        Public hsi_cdi_needle_valid As Double
        Public hsi_gsi_needle_valid As Double
        Public hsi_tofrom As Double
        Public hsi_brg_valid As Double
        Public hsi_brg As Double
        Public hsi_has_localiser As Double
        Public hsi_speed As Double
        Public hsi_distance As Double
        Public com_receive_all As Double
        Public com_available As Double
        Public com_test As Double
        Public adf_available As Double

        ''' <summary>
        ''' The string block starts at offset 488 here, against 544 in the channel 1 structure. A
        ''' shared helper that reads these fields by position would misread one of the two
        ''' structures.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public adf_ident As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public adf_name As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public nav_ident As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public nav_name As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public tacan_ident As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public tacan_name As String
        Public nav_codes As Double
        Public nav_glideslope As Double
        Public nav_rel_brg_to_station As Double

    End Structure

    ''' <summary>
    ''' Seven Doubles, 56 bytes; the cabin altitude, goal and rate come first, followed by sign,
    ''' station-count and dump values.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Cabin_Data
        Public cabAlt As Double
        Public cabAltGoal As Double
        Public cabAltRate As Double
        Public noSmoking As Double
        Public payloadStations As Double
        Public pressDump As Double
        Public seatbelts As Double

    End Structure

    ''' <summary>
    ''' No StructLayout attribute, but every member is 8-byte based, so default alignment adds no
    ''' padding. Thirty-one Doubles (248 bytes) come first, then four catapult groups of 104 bytes
    ''' each (four 24-byte positions plus one Double). cat1_start_pos is at 248, cat2 at 352, cat3
    ''' at 456, cat4 at 560, cable_caught at 664, and the total is 720 bytes.
    ''' </summary>
    Public Structure Carrier_Data
        Public no_catapults As Double
        ''' <summary>
        ''' Elevator positions and controls are numbered 1 to 5, each set in a run of five adjacent
        ''' Doubles, so elev_posN is at 8N and elev_controlN is at 40 + 8N.
        ''' </summary>
        Public elev_pos1 As Double
        Public elev_pos2 As Double
        Public elev_pos3 As Double
        Public elev_pos4 As Double
        Public elev_pos5 As Double
        Public elev_control1 As Double
        Public elev_control2 As Double
        Public elev_control3 As Double
        Public elev_control4 As Double
        Public elev_control5 As Double
        ''' <summary>
        ''' Twenty blast shield Doubles numbered from 1; blast_shieldN is at offset 88 + 8 × (N −
        ''' 1), so blast_shield20 ends at offset 248, where the first catapult group begins.
        ''' </summary>
        Public blast_shield1 As Double
        Public blast_shield2 As Double
        Public blast_shield3 As Double
        Public blast_shield4 As Double
        Public blast_shield5 As Double
        Public blast_shield6 As Double
        Public blast_shield7 As Double
        Public blast_shield8 As Double
        Public blast_shield9 As Double
        Public blast_shield10 As Double
        Public blast_shield11 As Double
        Public blast_shield12 As Double
        Public blast_shield13 As Double
        Public blast_shield14 As Double
        Public blast_shield15 As Double
        Public blast_shield16 As Double
        Public blast_shield17 As Double
        Public blast_shield18 As Double
        Public blast_shield19 As Double
        Public blast_shield20 As Double
        ''' <summary>
        ''' SIMCONNECT_DATA_LATLONALT holds Latitude, Longitude and Altitude as three Doubles, 24
        ''' bytes inline. The start and end positions bracket the single stroke_pos Double, and the
        ''' two cable ends follow them.
        ''' </summary>
        Public cat1_start_pos As SIMCONNECT_DATA_LATLONALT
        Public cat1_stroke_pos As Double
        Public cat1_end_pos As SIMCONNECT_DATA_LATLONALT
        Public cable1_end1 As SIMCONNECT_DATA_LATLONALT
        Public cable1_end2 As SIMCONNECT_DATA_LATLONALT
        Public cat2_start_pos As SIMCONNECT_DATA_LATLONALT
        Public cat2_stroke_pos As Double
        Public cat2_end_pos As SIMCONNECT_DATA_LATLONALT
        Public cable2_end1 As SIMCONNECT_DATA_LATLONALT
        Public cable2_end2 As SIMCONNECT_DATA_LATLONALT
        Public cat3_start_pos As SIMCONNECT_DATA_LATLONALT
        Public cat3_stroke_pos As Double
        Public cat3_end_pos As SIMCONNECT_DATA_LATLONALT
        Public cable3_end1 As SIMCONNECT_DATA_LATLONALT
        Public cable3_end2 As SIMCONNECT_DATA_LATLONALT
        Public cat4_start_pos As SIMCONNECT_DATA_LATLONALT
        Public cat4_stroke_pos As Double
        Public cat4_end_pos As SIMCONNECT_DATA_LATLONALT
        Public cable4_end1 As SIMCONNECT_DATA_LATLONALT
        Public cable4_end2 As SIMCONNECT_DATA_LATLONALT
        ''' <summary>
        ''' The seven trailing Doubles after the last cable end run from offset 664 to 719.
        ''' </summary>
        Public cable_caught As Double
        Public holdback_bar As Double
        Public launchbar_pos As Double
        Public launchbar_switch As Double
        Public launchbar_extended As Double
        Public rel_gnd_speed As Double
        Public tailhook As Double
    End Structure

    ''' <summary>
    ''' Thirty-five Doubles, 280 bytes. Left and right members of each surface pair are adjacent, so
    ''' each right-side field sits 8 bytes after its left-side partner, for example
    ''' aileron_left_angle at 40 and aileron_right_angle at 48.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Control_Surfaces_Data
        Public elevator_trim As Double
        Public elevator_trim_indicator As Double
        Public elevator_trim_pct As Double
        Public elevator_angle As Double
        Public elevator_pct As Double
        Public aileron_left_angle As Double
        Public aileron_right_angle As Double
        Public aileron_left_pct As Double
        Public aileron_right_pct As Double
        Public aileron_average As Double
        Public aileron_trim_angle As Double
        Public aileron_trim_pct As Double
        Public spoilers_armed As Double
        Public spoilers_handle As Double
        Public spoilers_left As Double
        Public spoilers_right As Double
        Public flaps_avail As Double
        Public flaps_damage_spd As Double
        Public flaps_speed_exceeded As Double
        Public flaps_handle_pct As Double
        ''' <summary>
        ''' flaps_handle_index and flaps_num_handle_pos are Doubles like the angles around them, so
        ''' an index read from here has to be converted before it can be used as an integer
        ''' subscript.
        ''' </summary>
        Public flaps_handle_index As Double
        Public flaps_num_handle_pos As Double
        Public flaps_trailing_left_angle As Double
        Public flaps_trailing_right_angle As Double
        Public flaps_trailing_left_pct As Double
        Public flaps_trailing_right_pct As Double
        Public slats_left_angle As Double
        Public slats_right_angle As Double
        Public slats_left_pct As Double
        Public slats_right_pct As Double
        Public rudder_angle As Double
        Public rudder_pct As Double
        Public rudder_trim_angle As Double
        Public rudder_trim_pct As Double
        Public folding_wing_handle As Double
    End Structure


    ''' <summary>
    ''' Twenty Doubles numbered exit0 to exit19, 160 bytes in total, so exitN sits at offset 8N. The
    ''' numbering is zero-based, unlike the one-based families elsewhere (elev_pos1, station1,
    ''' prop1). There is no StructLayout attribute, but Doubles alone need no padding.
    ''' </summary>
    Public Structure Doors_Data
        Public exit0 As Double
        Public exit1 As Double
        Public exit2 As Double
        Public exit3 As Double
        Public exit4 As Double
        Public exit5 As Double
        Public exit6 As Double
        Public exit7 As Double
        Public exit8 As Double
        Public exit9 As Double
        Public exit10 As Double
        Public exit11 As Double
        Public exit12 As Double
        Public exit13 As Double
        Public exit14 As Double
        Public exit15 As Double
        Public exit16 As Double
        Public exit17 As Double
        Public exit18 As Double
        Public exit19 As Double
    End Structure

    ''' <summary>
    ''' Thirty-five Doubles, 280 bytes. The gen1 fields occupy offsets 128 to 167 and follow the
    ''' same order as the fields of Gen2_Data, Gen3_Data and Gen4_Data: switch, bus switch, active,
    ''' bus volts, bus amps. Generator 1 is read from here, while generators 2 to 4 have their own
    ''' structures.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Electrical_Data
        Public master_battery_switch As Double
        Public battery_load As Double
        Public battery_voltage As Double
        Public battery_charging As Double
        Public battery_bus_volts As Double
        Public battery_bus_amps As Double
        Public battery_bus_switch As Double
        Public hot_battery_volts As Double
        Public hot_battery_amps As Double
        Public main_bus_volts As Double
        Public main_bus_amps As Double
        Public avionics_switch As Double
        Public avionics_bus_volts As Double
        Public avionics_bus_amps As Double
        Public gpu_switch As Double
        Public gpu_active As Double
        Public gen1_switch As Double
        Public gen1_bus_switch As Double
        Public gen1_active As Double
        Public gen1_bus_volts As Double
        Public gen1_bus_amps As Double
        ''' <summary>
        ''' Thirteen consecutive circuit fields from circuit_general_panel to
        ''' circuit_hydraulic_pump, at offsets 168 to 271, followed by total_load at 272.
        ''' </summary>
        Public circuit_general_panel As Double
        Public circuit_flap_motor As Double
        Public circuit_gear_motor As Double
        Public circuit_autopilot As Double
        Public circuit_avionics As Double
        Public circuit_pitot_heat As Double
        Public circuit_prop_sync As Double
        Public circuit_autofeather As Double
        Public circuit_autobrakes As Double
        Public circuit_standby_vacuum As Double
        Public circuit_marker_beacon As Double
        Public circuit_gear_warning As Double
        Public circuit_hydraulic_pump As Double
        Public total_load As Double

    End Structure

    ''' <summary>
    ''' Thirty-four Doubles, 272 bytes: one more than Engine2_Recip_Data, Engine3_Recip_Data and
    ''' Engine4_Recip_Data, because master_ignition is inserted before engine1_coolant_pct.
    ''' engine1_coolant_pct therefore sits at offset 256, while engineN_coolant_pct is at 248 in the
    ''' other three, so these four types are not interchangeable by offset.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Engine1_Recip_Data
        Public engine1_anti_ice As Double
        Public engine1_alternate_air As Double
        Public engine1_brake_power As Double
        Public engine1_carb_temp As Double
        Public engine1_combustion As Double
        Public engine1_coolant_res As Double
        Public engine1_cowl_flaps As Double
        Public engine1_cht As Double
        Public engine1_egt As Double
        Public engine1_gen_active As Double
        Public engine1_gen_switch As Double
        Public engine1_hyd_press As Double
        Public engine1_hyd_qty As Double
        Public engine1_mag_left As Double
        Public engine1_mag_right As Double
        Public engine1_manifold_press As Double
        Public engine1_mixture_lever As Double
        Public engine1_mixture_ratio As Double
        Public engine1_master_alt As Double
        Public engine1_primer As Double
        Public engine1_radiator_temp As Double
        Public engine1_rpm As Double
        Public engine1_rpm_max As Double
        Public engine1_rpm_reached As Double
        Public engine1_starter As Double
        Public engine1_starter_active As Double
        Public engine1_starter_torque As Double
        Public engine1_throttle_lever As Double
        Public engine1_turbo_failed As Double
        Public engine1_wastegate As Double
        Public engine1_turbo_temp As Double
        ''' <summary>
        ''' master_ignition has no engine number and appears only in the engine 1 recip structure.
        ''' It is the single field that breaks the otherwise identical layout of the four recip
        ''' structures.
        ''' </summary>
        Public master_ignition As Double
        Public engine1_coolant_pct As Double
        Public engine1_throttle_lower_limit As Double

    End Structure

    ''' <summary>
    ''' Ten Doubles, 80 bytes. The field order is identical across Engine1 to Engine4 recip racing
    ''' structures, so the same offset means the same reading in each.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Engine1_Recip_Racing_Data
        Public engine1_anti_det_qty As Double
        Public engine1_anti_det_qty_max As Double
        Public engine1_cylinder_health As Double
        Public engine1_detonating As Double
        Public engine1_emergency_boost As Double
        Public engine1_num_cylinders As Double
        Public engine1_num_cylinders_failed As Double
        Public engine1_nitrous_tank_qty As Double
        Public engine1_nitrous_tank_qty_max As Double
        Public engine1_nitrous_valve As Double

    End Structure


    ''' <summary>
    ''' Thirty-three Doubles, 264 bytes. Field names carry no engine number and are identical across
    ''' the four turbine structures, so only the type name tells which engine a value came from;
    ''' every field has the same offset in all four.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Engine1_Turbine_Data
        Public turb_anti_ice As Double
        Public turb_master_alternator As Double
        Public turb_afterburner As Double
        Public turb_afterburner_percent_active As Double
        Public turb_afterburner_stage_active As Double
        Public turb_bleed_air As Double
        Public turb_combustion As Double
        Public turb_egt As Double
        Public turb_epr As Double
        Public turb_generator_active As Double
        Public turb_generator_switch As Double
        Public turb_hydraulic_pressure As Double
        Public turb_hydraulic_qty As Double
        Public turb_ignition_switch As Double
        Public turb_ignition_on As Double
        Public turb_itt As Double
        Public turb_jet_thrust As Double
        Public turb_n1 As Double
        Public turb_n1_corrected As Double
        Public turb_n2 As Double
        Public turb_n2_corrected As Double
        Public turb_master_starter_switch As Double
        Public turb_max_torque As Double
        Public turb_primary_nozzle As Double
        Public turb_reverse_nozzle As Double
        Public turb_rpm As Double
        Public turb_max_rpm As Double
        Public turb_rpm_max_reached As Double
        Public turb_starter As Double
        Public turb_starter_active As Double
        Public turb_throttle_lever As Double
        Public turb_vibration As Double
        Public turb_gen_vibration As Double

    End Structure

    ''' <summary>
    ''' Thirty-three Doubles, 264 bytes. The order matches Engine1_Recip_Data with master_ignition
    ''' removed, which puts engine2_coolant_pct at 248 and engine2_throttle_lower_limit at 256.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Engine2_Recip_Data
        Public engine2_anti_ice As Double
        Public engine2_alternate_air As Double
        Public engine2_brake_power As Double
        Public engine2_carb_temp As Double
        Public engine2_combustion As Double
        Public engine2_coolant_res As Double
        Public engine2_cowl_flaps As Double
        Public engine2_cht As Double
        Public engine2_egt As Double
        Public engine2_gen_active As Double
        Public engine2_gen_switch As Double
        Public engine2_hyd_press As Double
        Public engine2_hyd_qty As Double
        Public engine2_mag_left As Double
        Public engine2_mag_right As Double
        Public engine2_manifold_press As Double
        Public engine2_mixture_lever As Double
        Public engine2_mixture_ratio As Double
        Public engine2_master_alt As Double
        Public engine2_primer As Double
        Public engine2_radiator_temp As Double
        Public engine2_rpm As Double
        Public engine2_rpm_max As Double
        Public engine2_rpm_reached As Double
        Public engine2_starter As Double
        Public engine2_starter_active As Double
        Public engine2_starter_torque As Double
        Public engine2_throttle_lever As Double
        Public engine2_turbo_failed As Double
        Public engine2_wastegate As Double
        Public engine2_turbo_temp As Double
        Public engine2_coolant_pct As Double
        Public engine2_throttle_lower_limit As Double

    End Structure

    ''' <summary>
    ''' Ten Doubles, 80 bytes, in the same order as Engine1_Recip_Racing_Data.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Engine2_Recip_Racing_Data
        Public engine2_anti_det_qty As Double
        Public engine2_anti_det_qty_max As Double
        Public engine2_cylinder_health As Double
        Public engine2_detonating As Double
        Public engine2_emergency_boost As Double
        Public engine2_num_cylinders As Double
        Public engine2_num_cylinders_failed As Double
        Public engine2_nitrous_tank_qty As Double
        Public engine2_nitrous_tank_qty_max As Double
        Public engine2_nitrous_valve As Double

    End Structure


    ''' <summary>
    ''' Identical field names, order and 264-byte size to Engine1_Turbine_Data; only the type
    ''' distinguishes engine 2.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Engine2_Turbine_Data
        Public turb_anti_ice As Double
        Public turb_master_alternator As Double
        Public turb_afterburner As Double
        Public turb_afterburner_percent_active As Double
        Public turb_afterburner_stage_active As Double
        Public turb_bleed_air As Double
        Public turb_combustion As Double
        Public turb_egt As Double
        Public turb_epr As Double
        Public turb_generator_active As Double
        Public turb_generator_switch As Double
        Public turb_hydraulic_pressure As Double
        Public turb_hydraulic_qty As Double
        Public turb_ignition_switch As Double
        Public turb_ignition_on As Double
        Public turb_itt As Double
        Public turb_jet_thrust As Double
        Public turb_n1 As Double
        Public turb_n1_corrected As Double
        Public turb_n2 As Double
        Public turb_n2_corrected As Double
        Public turb_master_starter_switch As Double
        Public turb_max_torque As Double
        Public turb_primary_nozzle As Double
        Public turb_reverse_nozzle As Double
        Public turb_rpm As Double
        Public turb_max_rpm As Double
        Public turb_rpm_max_reached As Double
        Public turb_starter As Double
        Public turb_starter_active As Double
        Public turb_throttle_lever As Double
        Public turb_vibration As Double
        Public turb_gen_vibration As Double

    End Structure

    ''' <summary>
    ''' Thirty-three Doubles, 264 bytes, in the same order as Engine2_Recip_Data, without
    ''' master_ignition.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Engine3_Recip_Data
        Public engine3_anti_ice As Double
        Public engine3_alternate_air As Double
        Public engine3_brake_power As Double
        Public engine3_carb_temp As Double
        Public engine3_combustion As Double
        Public engine3_coolant_res As Double
        Public engine3_cowl_flaps As Double
        Public engine3_cht As Double
        Public engine3_egt As Double
        Public engine3_gen_active As Double
        Public engine3_gen_switch As Double
        Public engine3_hyd_press As Double
        Public engine3_hyd_qty As Double
        Public engine3_mag_left As Double
        Public engine3_mag_right As Double
        Public engine3_manifold_press As Double
        Public engine3_mixture_lever As Double
        Public engine3_mixture_ratio As Double
        Public engine3_master_alt As Double
        Public engine3_primer As Double
        Public engine3_radiator_temp As Double
        Public engine3_rpm As Double
        Public engine3_rpm_max As Double
        Public engine3_rpm_reached As Double
        Public engine3_starter As Double
        Public engine3_starter_active As Double
        Public engine3_starter_torque As Double
        Public engine3_throttle_lever As Double
        Public engine3_turbo_failed As Double
        Public engine3_wastegate As Double
        Public engine3_turbo_temp As Double
        Public engine3_coolant_pct As Double
        Public engine3_throttle_lower_limit As Double

    End Structure

    ''' <summary>
    ''' Ten Doubles, 80 bytes, in the same order as the other recip racing structures.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Engine3_Recip_Racing_Data
        Public engine3_anti_det_qty As Double
        Public engine3_anti_det_qty_max As Double
        Public engine3_cylinder_health As Double
        Public engine3_detonating As Double
        Public engine3_emergency_boost As Double
        Public engine3_num_cylinders As Double
        Public engine3_num_cylinders_failed As Double
        Public engine3_nitrous_tank_qty As Double
        Public engine3_nitrous_tank_qty_max As Double
        Public engine3_nitrous_valve As Double

    End Structure

    ''' <summary>
    ''' Identical field names, order and 264-byte size to the other turbine structures; only the
    ''' type distinguishes engine 3.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Engine3_Turbine_Data
        Public turb_anti_ice As Double
        Public turb_master_alternator As Double
        Public turb_afterburner As Double
        Public turb_afterburner_percent_active As Double
        Public turb_afterburner_stage_active As Double
        Public turb_bleed_air As Double
        Public turb_combustion As Double
        Public turb_egt As Double
        Public turb_epr As Double
        Public turb_generator_active As Double
        Public turb_generator_switch As Double
        Public turb_hydraulic_pressure As Double
        Public turb_hydraulic_qty As Double
        Public turb_ignition_switch As Double
        Public turb_ignition_on As Double
        Public turb_itt As Double
        Public turb_jet_thrust As Double
        Public turb_n1 As Double
        Public turb_n1_corrected As Double
        Public turb_n2 As Double
        Public turb_n2_corrected As Double
        Public turb_master_starter_switch As Double
        Public turb_max_torque As Double
        Public turb_primary_nozzle As Double
        Public turb_reverse_nozzle As Double
        Public turb_rpm As Double
        Public turb_max_rpm As Double
        Public turb_rpm_max_reached As Double
        Public turb_starter As Double
        Public turb_starter_active As Double
        Public turb_throttle_lever As Double
        Public turb_vibration As Double
        Public turb_gen_vibration As Double

    End Structure


    ''' <summary>
    ''' Thirty-three Doubles, 264 bytes, in the same order as Engine2_Recip_Data and
    ''' Engine3_Recip_Data.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Engine4_Recip_Data
        Public engine4_anti_ice As Double
        Public engine4_alternate_air As Double
        Public engine4_brake_power As Double
        Public engine4_carb_temp As Double
        Public engine4_combustion As Double
        Public engine4_coolant_res As Double
        Public engine4_cowl_flaps As Double
        Public engine4_cht As Double
        Public engine4_egt As Double
        Public engine4_gen_active As Double
        Public engine4_gen_switch As Double
        Public engine4_hyd_press As Double
        Public engine4_hyd_qty As Double
        Public engine4_mag_left As Double
        Public engine4_mag_right As Double
        Public engine4_manifold_press As Double
        Public engine4_mixture_lever As Double
        Public engine4_mixture_ratio As Double
        Public engine4_master_alt As Double
        Public engine4_primer As Double
        Public engine4_radiator_temp As Double
        Public engine4_rpm As Double
        Public engine4_rpm_max As Double
        Public engine4_rpm_reached As Double
        Public engine4_starter As Double
        Public engine4_starter_active As Double
        Public engine4_starter_torque As Double
        Public engine4_throttle_lever As Double
        Public engine4_turbo_failed As Double
        Public engine4_wastegate As Double
        Public engine4_turbo_temp As Double
        Public engine4_coolant_pct As Double
        Public engine4_throttle_lower_limit As Double

    End Structure

    ''' <summary>
    ''' Ten Doubles, 80 bytes, in the same order as the other recip racing structures.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Engine4_Recip_Racing_Data
        Public engine4_anti_det_qty As Double
        Public engine4_anti_det_qty_max As Double
        Public engine4_cylinder_health As Double
        Public engine4_detonating As Double
        Public engine4_emergency_boost As Double
        Public engine4_num_cylinders As Double
        Public engine4_num_cylinders_failed As Double
        Public engine4_nitrous_tank_qty As Double
        Public engine4_nitrous_tank_qty_max As Double
        Public engine4_nitrous_valve As Double

    End Structure

    ''' <summary>
    ''' Identical field names, order and 264-byte size to the other turbine structures; only the
    ''' type distinguishes engine 4.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Engine4_Turbine_Data
        Public turb_anti_ice As Double
        Public turb_master_alternator As Double
        Public turb_afterburner As Double
        Public turb_afterburner_percent_active As Double
        Public turb_afterburner_stage_active As Double
        Public turb_bleed_air As Double
        Public turb_combustion As Double
        Public turb_egt As Double
        Public turb_epr As Double
        Public turb_generator_active As Double
        Public turb_generator_switch As Double
        Public turb_hydraulic_pressure As Double
        Public turb_hydraulic_qty As Double
        Public turb_ignition_switch As Double
        Public turb_ignition_on As Double
        Public turb_itt As Double
        Public turb_jet_thrust As Double
        Public turb_n1 As Double
        Public turb_n1_corrected As Double
        Public turb_n2 As Double
        Public turb_n2_corrected As Double
        Public turb_master_starter_switch As Double
        Public turb_max_torque As Double
        Public turb_primary_nozzle As Double
        Public turb_reverse_nozzle As Double
        Public turb_rpm As Double
        Public turb_max_rpm As Double
        Public turb_rpm_max_reached As Double
        Public turb_starter As Double
        Public turb_starter_active As Double
        Public turb_throttle_lever As Double
        Public turb_vibration As Double
        Public turb_gen_vibration As Double

    End Structure

    ''' <summary>
    ''' Twenty-five Doubles, 200 bytes. measure is at offset 0, the three aircraft wind axes follow
    ''' at 8 to 31, and the three ambient wind axes sit at 104 to 127.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Environment_Data
        Public measure As Double
        Public aircraft_wind_x As Double
        Public aircraft_wind_y As Double
        Public aircraft_wind_z As Double
        Public ambient_density As Double
        Public ambient_in_cloud As Double
        Public ambient_precip As Double
        Public ambient_precip_rate As Double
        Public ambient_pressure As Double
        Public ambient_temperature As Double
        Public ambient_wind_direction As Double
        Public ambient_wind_velocity As Double
        Public ambient_wind_x As Double
        Public ambient_wind_y As Double
        Public ambient_wind_z As Double
        Public ambient_visibility As Double
        Public baro_pressure As Double
        Public ground_velocity As Double
        Public pressureAlt As Double
        Public sea_level_pressure As Double
        Public std_atm_temp As Double
        Public surface_condition As Double
        Public ground_surface As Double
        Public total_air_temp As Double
        Public windshield_rain As Double

    End Structure

    ''' <summary>
    ''' Eleven tank capacities (offsets 0 to 87) are followed by eleven tank levels (88 to 175) and
    ''' five totals (176 to 215). After them come two 4-byte Booleans at 216 and 220, the Integer
    ''' numTankSelectors at 224, and four per-engine blocks starting at 228, for a total of 676
    ''' bytes.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Fuel_Data
        Public leftAuxTankCap As Double
        Public rightAuxTankCap As Double
        Public centreTankCap As Double
        Public centreTank2Cap As Double
        Public centreTank3Cap As Double
        Public externalTank1Cap As Double
        Public externalTank2Cap As Double
        Public rightTipTankCap As Double
        Public leftTipTankCap As Double
        Public leftMainTankCap As Double
        Public rightMainTankCap As Double
        ''' <summary>
        ''' The levels use the same tank order as the capacities, so each tank's level sits exactly
        ''' 88 bytes after its capacity. For example, leftMainTankCap is at 72 and leftMainTankLevel
        ''' at 160.
        ''' </summary>
        Public leftAuxTankLevel As Double
        Public rightAuxTankLevel As Double
        Public centreTankLevel As Double
        Public centreTank2Level As Double
        Public centreTank3Level As Double
        Public externalTank1Level As Double
        Public externalTank2Level As Double
        Public rightTipTankLevel As Double
        Public leftTipTankLevel As Double
        Public leftMainTankLevel As Double
        Public rightMainTankLevel As Double
        Public fuelTotalCapacity As Double
        Public fuelTotalQty As Double
        Public fuelWeightPerGallon As Double
        Public fuelWeightTotal As Double
        Public fuelFlowEst As Double
        ''' <summary>
        ''' These two Booleans take 4 bytes each and numTankSelectors takes 4, which is why the
        ''' per-engine Doubles start at 228, an offset that is not a multiple of 8. Changing any of
        ''' these three types moves every engine field.
        ''' </summary>
        Public fuelCrossFeed As Boolean
        Public unlimitedFuel As Boolean
        Public numTankSelectors As Integer
        ''' <summary>
        ''' Each engine block is fourteen Doubles, 112 bytes, in the same order from fuel_press to
        ''' oil_leak. Engine n's block starts at 228 + (n − 1) × 112, so engine 2 starts at 340,
        ''' engine 3 at 452 and engine 4 at 564.
        ''' </summary>
        Public fuel_press_eng1 As Double
        Public fuel_pump_switch_eng1 As Double
        Public fuel_pump_status_eng1 As Double
        Public fuel_valve_eng1 As Double
        Public fuel_flow_bug_eng1 As Double
        Public recip_fuel_available_eng1 As Double
        Public recip_fuel_flow_eng1 As Double
        Public turbine_fuel_available_eng1 As Double
        Public turbine_fuel_flow_eng1 As Double
        Public turbine_corrected_fuel_flow_eng1 As Double
        Public oil_quantity_eng1 As Double
        Public oil_pressure_eng1 As Double
        Public oil_temp_eng1 As Double
        Public oil_leak_eng1 As Double
        Public fuel_press_eng2 As Double
        Public fuel_pump_switch_eng2 As Double
        Public fuel_pump_status_eng2 As Double
        Public fuel_valve_eng2 As Double
        Public fuel_flow_bug_eng2 As Double
        Public recip_fuel_available_eng2 As Double
        Public recip_fuel_flow_eng2 As Double
        Public turbine_fuel_available_eng2 As Double
        Public turbine_fuel_flow_eng2 As Double
        Public turbine_corrected_fuel_flow_eng2 As Double
        Public oil_quantity_eng2 As Double
        Public oil_pressure_eng2 As Double
        Public oil_temp_eng2 As Double
        Public oil_leak_eng2 As Double
        Public fuel_press_eng3 As Double
        Public fuel_pump_switch_eng3 As Double
        Public fuel_pump_status_eng3 As Double
        Public fuel_valve_eng3 As Double
        Public fuel_flow_bug_eng3 As Double
        Public recip_fuel_available_eng3 As Double
        Public recip_fuel_flow_eng3 As Double
        Public turbine_fuel_available_eng3 As Double
        Public turbine_fuel_flow_eng3 As Double
        Public turbine_corrected_fuel_flow_eng3 As Double
        Public oil_quantity_eng3 As Double
        Public oil_pressure_eng3 As Double
        Public oil_temp_eng3 As Double
        Public oil_leak_eng3 As Double
        Public fuel_press_eng4 As Double
        Public fuel_pump_switch_eng4 As Double
        Public fuel_pump_status_eng4 As Double
        Public fuel_valve_eng4 As Double
        Public fuel_flow_bug_eng4 As Double
        Public recip_fuel_available_eng4 As Double
        Public recip_fuel_flow_eng4 As Double
        Public turbine_fuel_available_eng4 As Double
        Public turbine_fuel_flow_eng4 As Double
        Public turbine_corrected_fuel_flow_eng4 As Double
        Public oil_quantity_eng4 As Double
        Public oil_pressure_eng4 As Double
        Public oil_temp_eng4 As Double
        Public oil_leak_eng4 As Double
    End Structure

    ''' <summary>
    ''' Fifty Doubles, 400 bytes. The current position comes first (currlat, currlon, curralt at 0
    ''' to 23), the next waypoint position at 184 to 207, and prev_valid at 208, directly ahead of
    ''' the previous waypoint position at 216 to 239.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure GPS_data
        Public currlat As Double
        Public currlon As Double
        Public curralt As Double
        Public magvar As Double
        Public active_flight_plan As Double
        Public active_waypoint As Double
        Public arrived As Double
        Public direct_to As Double
        Public groundspeed As Double
        Public true_hdg As Double
        Public mag_track As Double
        Public true_track As Double
        Public distance As Double
        Public bearing As Double
        Public true_bearing As Double
        Public cross_track As Double
        Public desired_track As Double
        Public true_required_hdg As Double
        Public vertical_speed As Double
        Public track_angle_error As Double
        Public ete As Double
        Public eta As Double
        Public next_lat As Double
        Public next_lon As Double
        Public next_alt As Double
        Public prev_valid As Double
        Public prev_lat As Double
        Public prev_lon As Double
        Public prev_alt As Double
        Public wp_ete As Double
        Public wp_eta As Double
        Public crs_to_steer As Double
        ''' <summary>
        ''' wp_index, wp_count and the approach index and count fields are Doubles, so they need
        ''' converting before use as loop bounds or array subscripts.
        ''' </summary>
        Public wp_index As Double
        Public wp_count As Double
        Public wp_locked As Double
        Public approach_loaded As Double
        Public approach_active As Double
        Public approach_mode As Double
        Public approach_wp_type As Double
        Public runway As Double
        Public approach_segment As Double
        Public approach_index As Double
        Public approach_type As Double
        Public transition As Double
        Public final As Double
        Public missed As Double
        Public timezone_deviation As Double
        Public approach_wp_index As Double
        Public approach_count As Double
        Public drives_nav1 As Double

    End Structure

    ''' <summary>
    ''' Five Doubles, 40 bytes, matching the order of the gen1 fields in Electrical_Data. Gen3_Data
    ''' and Gen4_Data repeat this layout.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Gen2_Data
        Public gen2_switch As Double
        Public gen2_bus_switch As Double
        Public gen2_active As Double
        Public gen2_bus_volts As Double
        Public gen2_bus_amps As Double
    End Structure

    ''' <summary>
    ''' The same 40-byte layout as Gen2_Data, with field names carrying the number 3.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Gen3_Data
        Public gen3_switch As Double
        Public gen3_bus_switch As Double
        Public gen3_active As Double
        Public gen3_bus_volts As Double
        Public gen3_bus_amps As Double
    End Structure

    ''' <summary>
    ''' The same 40-byte layout as Gen2_Data, with field names carrying the number 4.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Gen4_Data
        Public gen4_switch As Double
        Public gen4_bus_switch As Double
        Public gen4_active As Double
        Public gen4_bus_volts As Double
        Public gen4_bus_amps As Double
    End Structure

    ''' <summary>
    ''' Booleans marshal as 4 bytes, so the offsets are vario_rate 0, vario_switch 8, yaw_string 12,
    ''' yaw_string_pct 20, tow_handle 28 and tow_connected 36, for a 40-byte total. The last three
    ''' Doubles are not 8-aligned because of the Pack:=1 setting.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Glider_Data
        Public vario_rate As Double
        Public vario_switch As Boolean
        Public yaw_string As Double
        Public yaw_string_pct As Double
        Public tow_handle As Double
        Public tow_connected As Boolean

    End Structure

    ''' <summary>
    ''' Thirty-four Doubles, 272 bytes. Main and tail rotor readings sit in adjacent pairs, main
    ''' first, so each tail field is 8 bytes after its main partner.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Heli_Data
        Public rotor_handle_pos As Double
        Public rotor_brake_active As Double
        Public rotor_clutch_switch As Double
        Public rotor_clutch_active As Double
        Public rotor_temperature As Double
        Public chip_detected As Double
        Public governer_switch As Double
        Public governer_active As Double
        Public lateral_trim_pct As Double
        Public rotor_rpm_pct_main As Double
        Public rotor_rpm_pct_tail As Double
        Public turbine_temperature As Double
        Public torque_main As Double
        Public torque_tail As Double
        Public fuel_pressure As Double
        Public electrical_load As Double
        Public transmission_pressure As Double
        Public transmission_temperature As Double
        Public rotor_rpm_main As Double
        Public rotor_rpm_tail As Double
        Public collective_pos As Double
        Public sling_cables As Double
        Public rotation_angle_main As Double
        Public rotation_angle_tail As Double
        Public disc_pitch_angle_main As Double
        Public disc_pitch_angle_tail As Double
        Public disc_bank_angle_main As Double
        Public disc_bank_angle_tail As Double
        Public disc_pitch_angle_main_pct As Double
        Public disc_pitch_angle_tail_pct As Double
        Public disc_bank_angle_main_pct As Double
        Public disc_bank_angle_tail_pct As Double
        Public disc_coning_main_pct As Double
        Public disc_coning_tail_pct As Double

    End Structure

    ''' <summary>
    ''' Fifteen Doubles, 120 bytes, one per light group from headlight at 0 to cabin at 112.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Lights_Data
        Public headlight As Double
        Public brake As Double
        Public general As Double
        Public strobe As Double
        Public panel As Double
        Public landing As Double
        Public pitch As Double
        Public hdg As Double
        Public taxi As Double
        Public beacon As Double
        Public nav As Double
        Public logo As Double
        Public wing As Double
        Public recognition As Double
        Public cabin As Double

    End Structure


    ''' <summary>
    ''' No StructLayout attribute, so default alignment applies. icao comes first here, unlike
    ''' Airport_Facilities_Data, where altitude precedes it.
    ''' </summary>
    Public Structure NDB_Facilities_Data
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public icao As String
        Public latitude As Double
        Public longitude As Double
        Public altitude As String
        Public frequency As Double
        Public magvar As Double
    End Structure


    ''' <summary>
    ''' Eight SIMCONNECT_DATA_LATLONALT positions, 24 bytes each, 192 bytes in total with no
    ''' padding. The order adf, vor, gs, dme, tacan, im, mm, om matches the groups in navLatLonAlt,
    ''' so position k here corresponds to that structure's k-th latitude/longitude/altitude triple.
    ''' </summary>
    Public Structure Nav1_LatLonAlt_Data
        Public adfLatLonAlt As SIMCONNECT_DATA_LATLONALT
        Public vorLatLonAlt As SIMCONNECT_DATA_LATLONALT
        Public gsLatLonAlt As SIMCONNECT_DATA_LATLONALT
        Public dmeLatLonAlt As SIMCONNECT_DATA_LATLONALT
        Public tacanLatLonAlt As SIMCONNECT_DATA_LATLONALT
        Public imLatLonAlt As SIMCONNECT_DATA_LATLONALT
        Public mmLatLonAlt As SIMCONNECT_DATA_LATLONALT
        Public omLatLonAlt As SIMCONNECT_DATA_LATLONALT
    End Structure

    ''' <summary>
    ''' Only the first five of the Nav1 positions, in the same order, 120 bytes in total. There are
    ''' no im, mm or om members, so those groups in nav2LLA have no source in this structure.
    ''' </summary>
    Public Structure Nav2_LatLonAlt_Data
        Public adfLatLonAlt As SIMCONNECT_DATA_LATLONALT
        Public vorLatLonAlt As SIMCONNECT_DATA_LATLONALT
        Public gsLatLonAlt As SIMCONNECT_DATA_LATLONALT
        Public dmeLatLonAlt As SIMCONNECT_DATA_LATLONALT
        Public tacanLatLonAlt As SIMCONNECT_DATA_LATLONALT
    End Structure

    ''' <summary>
    ''' Fifty 256-character buffers, 12,800 characters in total. stationNameN starts at (N − 1) ×
    ''' 256 characters, so with Ansi strings stationName10 begins at byte 2304. Every name longer
    ''' than its buffer is truncated.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure PayloadStations
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName1 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName2 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName3 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName4 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName5 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName6 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName7 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName8 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName9 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName10 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName11 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName12 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName13 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName14 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName15 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName16 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName17 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName18 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName19 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName20 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName21 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName22 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName23 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName24 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName25 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName26 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName27 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName28 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName29 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName30 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName31 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName32 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName33 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName34 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName35 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName36 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName37 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName38 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName39 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName40 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName41 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName42 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName43 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName44 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName45 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName46 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName47 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName48 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName49 As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public stationName50 As String
    End Structure

    ''' <summary>
    ''' Fifty Doubles, 400 bytes, with stationN at offset (N − 1) × 8, for example station10 at 72.
    ''' The numbering runs 1 to 50, matching stationName1 to stationName50 by position.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure PayloadWeights
        Public station1 As Double
        Public station2 As Double
        Public station3 As Double
        Public station4 As Double
        Public station5 As Double
        Public station6 As Double
        Public station7 As Double
        Public station8 As Double
        Public station9 As Double
        Public station10 As Double
        Public station11 As Double
        Public station12 As Double
        Public station13 As Double
        Public station14 As Double
        Public station15 As Double
        Public station16 As Double
        Public station17 As Double
        Public station18 As Double
        Public station19 As Double
        Public station20 As Double
        Public station21 As Double
        Public station22 As Double
        Public station23 As Double
        Public station24 As Double
        Public station25 As Double
        Public station26 As Double
        Public station27 As Double
        Public station28 As Double
        Public station29 As Double
        Public station30 As Double
        Public station31 As Double
        Public station32 As Double
        Public station33 As Double
        Public station34 As Double
        Public station35 As Double
        Public station36 As Double
        Public station37 As Double
        Public station38 As Double
        Public station39 As Double
        Public station40 As Double
        Public station41 As Double
        Public station42 As Double
        Public station43 As Double
        Public station44 As Double
        Public station45 As Double
        Public station46 As Double
        Public station47 As Double
        Public station48 As Double
        Public station49 As Double
        Public station50 As Double
    End Structure

    ''' <summary>
    ''' Seventeen Doubles, 136 bytes. Prop2_Data to Prop4_Data repeat this order with their own
    ''' number in each field name, so the same offset holds the same reading in all four.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Prop1_Data
        Public prop1_autocruise_active As Double
        Public prop1_autofeather_armed As Double
        Public prop1_beta As Double
        Public prop1_beta_max As Double
        Public prop1_beta_min As Double
        Public prop1_beta_min_reverse As Double
        Public prop1_deice_switch As Double
        Public prop1_feathered As Double
        Public prop1_feathering_inhibit As Double
        Public prop1_feather_switch As Double
        Public prop1_lever_pos As Double
        Public prop1_rpm As Double
        Public prop1_rpm_max As Double
        Public prop1_rotation_angle As Double
        Public prop1_sync_active As Double
        Public prop1_sync_delta_lever As Double
        Public prop1_thrust As Double

    End Structure


    ''' <summary>
    ''' The same 136-byte order as Prop1_Data.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Prop2_Data
        Public prop2_autocruise_active As Double
        Public prop2_autofeather_armed As Double
        Public prop2_beta As Double
        Public prop2_beta_max As Double
        Public prop2_beta_min As Double
        Public prop2_beta_min_reverse As Double
        Public prop2_deice_switch As Double
        Public prop2_feathered As Double
        Public prop2_feathering_inhibit As Double
        Public prop2_feather_switch As Double
        Public prop2_lever_pos As Double
        Public prop2_rpm As Double
        Public prop2_rpm_max As Double
        Public prop2_rotation_angle As Double
        Public prop2_sync_active As Double
        Public prop2_sync_delta_lever As Double
        Public prop2_thrust As Double

    End Structure

    ''' <summary>
    ''' The same 136-byte order as Prop1_Data.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Prop3_Data
        Public prop3_autocruise_active As Double
        Public prop3_autofeather_armed As Double
        Public prop3_beta As Double
        Public prop3_beta_max As Double
        Public prop3_beta_min As Double
        Public prop3_beta_min_reverse As Double
        Public prop3_deice_switch As Double
        Public prop3_feathered As Double
        Public prop3_feathering_inhibit As Double
        Public prop3_feather_switch As Double
        Public prop3_lever_pos As Double
        Public prop3_rpm As Double
        Public prop3_rpm_max As Double
        Public prop3_rotation_angle As Double
        Public prop3_sync_active As Double
        Public prop3_sync_delta_lever As Double
        Public prop3_thrust As Double

    End Structure

    ''' <summary>
    ''' The same 136-byte order as Prop1_Data.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Prop4_Data
        Public prop4_autocruise_active As Double
        Public prop4_autofeather_armed As Double
        Public prop4_beta As Double
        Public prop4_beta_max As Double
        Public prop4_beta_min As Double
        Public prop4_beta_min_reverse As Double
        Public prop4_deice_switch As Double
        Public prop4_feathered As Double
        Public prop4_feathering_inhibit As Double
        Public prop4_feather_switch As Double
        Public prop4_lever_pos As Double
        Public prop4_rpm As Double
        Public prop4_rpm_max As Double
        Public prop4_rotation_angle As Double
        Public prop4_sync_active As Double
        Public prop4_sync_delta_lever As Double
        Public prop4_thrust As Double

    End Structure


    ''' <summary>
    ''' Five Doubles, 40 bytes, with no StructLayout attribute; Doubles alone need no padding, so
    ''' the default layout gives the same offsets as Pack:=1 would.
    ''' </summary>
    Public Structure Scenario_Data
        Public simpaused As Double
        Public scenario As Double
        Public sound As Double
        Public simstart As Double
        Public simstop As Double

    End Structure


    ''' <summary>
    ''' A single 32-bit signed Integer, 4 bytes. Because it is signed, a value with bit 31 set reads
    ''' as negative, so individual bits should be tested with And against a mask rather than by
    ''' comparing magnitudes.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Selector1_Mask
        Public bitfield As Integer

    End Structure


    ''' <summary>
    ''' The same single-Integer layout as Selector1_Mask, kept as a separate type.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Selector2_Mask
        Public bitfield As Integer

    End Structure

    ''' <summary>
    ''' The same single-Integer layout as Selector1_Mask, kept as a separate type.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Selector3_Mask
        Public bitfield As Integer

    End Structure

    ''' <summary>
    ''' The same single-Integer layout as Selector1_Mask, kept as a separate type.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Selector4_Mask
        Public bitfield As Integer

    End Structure

    ''' <summary>
    ''' Four Doubles, 32 bytes, with no StructLayout attribute; the freeze states are numbers rather
    ''' than Booleans.
    ''' </summary>
    Public Structure Sim_State_Data
        Public latlon_freeze As Double
        Public alt_freeze As Double
        Public att_freeze As Double
        Public pos_freeze As Double

    End Structure

    ''' <summary>
    ''' Sixteen Doubles, 128 bytes. The zulu group (offsets 16 to 55) and the local group (64 to
    ''' 103) list their calendar parts in the same order, so each local field is 48 bytes after its
    ''' zulu counterpart. Each part is a separate Double, so building a Date from them needs an
    ''' Integer conversion of each part.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Time_Data
        Public simTime As Double
        Public epoch As Double
        Public zulu As Double
        Public zulu_day_of_week As Double
        Public zulu_day_of_month As Double
        Public zulu_month_of_year As Double
        Public zulu_day_of_year As Double
        Public zulu_year As Double
        Public local As Double
        Public local_day_of_week As Double
        Public local_day_of_month As Double
        Public local_month_of_year As Double
        Public local_day_of_year As Double
        Public local_year As Double
        Public utc_offset As Double
        Public dddn As Double

    End Structure
    'Traffic Struct
    Public Structure TrafficData
        ''' <summary>
        ''' No StructLayout attribute, so default alignment applies. The six string buffers total
        ''' 256 + 64 + 4 × 32 = 448 characters; with Ansi strings that is 448 bytes, a multiple of
        ''' 8, so hdg follows with no padding and the five Doubles end at byte 488.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public title As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=64)> Public category As String
        ''' <summary>
        ''' Flight number, tail number, model and airline each get only a 32-character buffer, so
        ''' longer values are truncated when marshalled, while title keeps 256 and category 64.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public flight_number As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public tailnumber As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public model As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public airline As String
        Public hdg As Double
        Public lat As Double
        Public lon As Double
        Public alt As Double
        Public gndspd As Double
    End Structure

    ''' <summary>
    ''' Fifty-three Doubles, 424 bytes. Gear data repeats the order centre, left, right, aux across
    ''' positions, steer angles, steer percentages, wheel rpm and wheel rotation angles, so the same
    ''' wheel sits at the same place within each group of four.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure Undercarriage_Data
        Public is_retractable As Double
        Public is_skis As Double
        Public is_floats As Double
        Public is_wheels As Double
        Public handle_pos As Double
        Public hydpress As Double
        Public tailwheel_lock As Double
        Public gear_centre_pos As Double
        Public gear_left_pos As Double
        Public gear_right_pos As Double
        Public gear_aux_pos As Double
        Public gear_extended_pct As Double
        Public water_rudder_handle_pos As Double
        Public water_left_rudder_extended As Double
        Public water_right_rudder_extended As Double
        ''' <summary>
        ''' The four gear steer angles are followed by the two water rudder steer values, and the
        ''' percentage group that follows repeats that six-field pattern.
        ''' </summary>
        Public gear_centre_steer_angle As Double
        Public gear_left_steer_angle As Double
        Public gear_right_steer_angle As Double
        Public gear_aux_steer_angle As Double
        Public water_left_rudder_steer As Double
        Public water_right_rudder_steer As Double
        Public gear_centre_steer_pct As Double
        Public gear_left_steer_pct As Double
        Public gear_right_steer_pct As Double
        Public gear_aux_steer_pct As Double
        Public water_left_rudder_steer_pct As Double
        Public water_right_rudder_steer_pct As Double
        Public centre_wheel_rpm As Double
        Public left_wheel_rpm As Double
        Public right_wheel_rpm As Double
        Public aux_wheel_rpm As Double
        Public centre_wheel_rotation_angle As Double
        Public left_wheel_rotation_angle As Double
        Public right_wheel_rotation_angle As Double
        Public aux_wheel_rotation_angle As Double
        Public emergency_handle_pos As Double
        Public gear_warning As Double
        Public retract_float_switch As Double
        Public retract_left_float As Double
        Public retract_right_float As Double
        Public steer_input As Double
        Public gear_damage_by_speed As Double
        Public gear_speed_exceeded As Double
        Public nosewheel_lock As Double
        Public is_skids As Double
        Public parking_available As Double
        Public parking_pos As Double
        Public parking_ind As Double
        Public autobrake_switch As Double
        Public antiskid_brakes As Double
        Public brake_left_pos As Double
        Public brake_right_pos As Double
        Public brake_ind As Double

    End Structure

    ''' <summary>
    ''' No StructLayout attribute. It extends the NDB fields with a localiser frequency and a
    ''' glideslope position, whose latitude and longitude are Doubles while gs_altitude is declared
    ''' as String, as altitude is.
    ''' </summary>
    Public Structure VOR_Facilities_Data
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public icao As String
        Public latitude As Double
        Public longitude As Double
        Public altitude As String
        Public frequency As Double
        Public magvar As Double
        Public loc_freq As Double
        Public gs_latitude As Double
        Public gs_longitude As Double
        Public gs_altitude As String
        Public gs_angle As Double

    End Structure

    ''' <summary>
    ''' No StructLayout attribute; it has the NDB fields without frequency.
    ''' </summary>
    Public Structure Waypoint_Facilities_Data
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public icao As String
        Public latitude As Double
        Public longitude As Double
        Public altitude As String
        Public magvar As Double
    End Structure

    ''' <summary>
    ''' No StructLayout attribute. It has the Waypoint fields plus two trailing 32-bit Integers,
    ''' channel and xyband, where most other structures in this module use Doubles.
    ''' </summary>
    Public Structure TACAN_Facilities_Data
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> Public icao As String
        Public latitude As Double
        Public longitude As Double
        Public altitude As String
        Public magvar As Double
        Public channel As Integer
        Public xyband As Integer
    End Structure

    ''' <summary>
    ''' Fields declared with Dim inside a Structure are Public, so every member is readable and
    ''' writable from anywhere. It holds twenty-four Doubles as eight latitude/longitude/altitude
    ''' triples in the same station order as Nav1_LatLonAlt_Data, which lets the k-th position there
    ''' be copied into the k-th triple here.
    ''' </summary>
    Public Structure navLatLonAlt
        ''' <summary>
        ''' Each station group keeps latitude, longitude and altitude in that order, matching the
        ''' member order of SIMCONNECT_DATA_LATLONALT.
        ''' </summary>
        Dim adf_latitude As Double
        Dim adf_longitude As Double
        Dim adf_altitude As Double

        Dim vor_latitude As Double
        Dim vor_longitude As Double
        Dim vor_altitude As Double

        Dim gs_latitude As Double
        Dim gs_longitude As Double
        Dim gs_altitude As Double

        Dim dme_latitude As Double
        Dim dme_longitude As Double
        Dim dme_altitude As Double

        Dim tacan_latitude As Double
        Dim tacan_longitude As Double
        Dim tacan_altitude As Double

        ''' <summary>
        ''' The im, mm and om triples have no matching members in Nav2_LatLonAlt_Data, so in nav2LLA
        ''' they stay zero unless assigned directly.
        ''' </summary>
        Dim im_latitude As Double
        Dim im_longitude As Double
        Dim im_altitude As Double

        Dim mm_latitude As Double
        Dim mm_longitude As Double
        Dim mm_altitude As Double

        Dim om_latitude As Double
        Dim om_longitude As Double
        Dim om_altitude As Double
    End Structure

End Module
