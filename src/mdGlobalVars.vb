' Holds the program's shared state as Friend fields of one module: the SimConnect object, integer
' flags and counters, cached lookup results, configuration-file names and per-category counts.
' Module members are shared, so every part of the assembly reads and writes the same single copy
' for the life of the process. Nothing here changes a value after its initial assignment, so code
' that uses a field must handle its starting value.
Imports LockheedMartin.Prepar3D.SimConnect
Module mdGlobalVars
    ''' <summary>
    ''' Declared without New, so it is Nothing until other code assigns an instance, and calls
    ''' through it before then throw NullReferenceException.
    ''' </summary>
    Friend p3d_simconnect As SimConnect
    Friend flag As Integer = 0
    Friend active_flag As Integer = 2
    Friend ver As String = "3.4.1"
    Friend prevObject As String = Nothing
    Friend aircraftCfgPath As String = Nothing
    Friend numOfExits As Integer = 0
    Friend showAddData As Integer = 0
    Friend radius As Integer = 0
    Friend scenariodata As mdStruct.Scenario_Data
    Friend traffic As mdStruct.TrafficData
    ''' <summary>
    ''' Has no initializer, so it is Nothing rather than an empty array, and reading its Length
    ''' before assignment throws.
    ''' </summary>
    Friend arrExceptions() As String
    ''' <summary>
    ''' The four selector masks start as zero-length arrays, so Length is 0 and For Each over them
    ''' runs no iterations instead of throwing as it would on Nothing.
    ''' </summary>
    Friend selector1Mask() As String = {}
    Friend selector2Mask() As String = {}
    Friend selector3Mask() As String = {}
    Friend selector4Mask() As String = {}
    Friend arrTraffic() As String = Nothing
    Friend prevCat As String = Nothing
    Friend stop_read As Integer = 0
    Friend man_update As Integer = 0
    ''' <summary>
    ''' Typed As Object, these five fields accept any value, and member access on them is
    ''' late-bound.
    ''' </summary>
    Friend prevAirports As Object = Nothing
    Friend prevWaypoints As Object = Nothing
    Friend prevNDB As Object = Nothing
    Friend prevVOR As Object = Nothing
    Friend prevTacan As Object = Nothing
    Friend icaodata() As String = Nothing
    Friend arptdata() As String = Nothing
    Friend current_rwy As String = Nothing
    Friend arrKeys() As String = Nothing
    Friend sAppName As String = Nothing
    ''' <summary>
    ''' Assigning Nothing to an Integer stores its default, so these four fields start at 0, exactly
    ''' as an explicit 0 would.
    ''' </summary>
    Friend iAppVersionMajor As Integer = Nothing
    Friend iAppVersionMinor As Integer = Nothing
    Friend iSimConnectVersionMajor As Integer = Nothing
    Friend iSimConnectVersionMinor As Integer = Nothing
    Friend activeVersion As String = Nothing
    Friend p3dConnected As Integer = 0
    Friend p3dAbort As Integer = 0
    Friend errorCheck As String = ""
    Friend noEngines As Integer = 0
    Friend noPage As Integer = 0
    Friend windsFlag As Integer = 0
    Friend weatherTest As Integer = 0
    Friend currAircraft As String = Nothing
    Friend simobjectLoaded As String = Nothing
    Friend pathToSimObject As String = Nothing
    ''' <summary>
    ''' Starts at -1, as do rownumber, colnumber, pageLoad and facLoad, a value that no zero-based
    ''' index takes.
    ''' </summary>
    Friend eng_type As Double = -1
    Friend all_data As Integer = 0
    Friend rownumber As Integer = -1
    Friend colnumber As Integer = -1
    Friend eventFlag As Integer = 0
    Friend shutdown As Integer = 0
    Friend currentPage As String = Nothing
    Friend currentTimer As Integer = 0
    Friend errorMsg As String = Nothing
    Friend latitude As Double = 0
    Friend longitude As Double = 0
    Friend sConfigFile As String = Nothing
    Friend sKeyName As String = Nothing
    Friend sSectionName As String = Nothing
    Friend sIniData As String = Nothing
    Friend pageLoad As Integer = -1
    Friend facLoad As Integer = -1
    'Options
    Friend nAircraftStatusItems As Integer = 34
    Friend nGliderItems As Integer = 6
    Friend nRecipItems As Integer = 35
    Friend nRacingItems As Integer = 10
    Friend nFuelItems As Integer = 39
    Friend nPropItems As Integer = 17
    Friend nTurbineItems As Integer = 33
    Friend nLightsItems As Integer = 15
    Friend nSurfacesItems As Integer = 35
    Friend nAvionicsItems As Integer = 77
    ''' <summary>
    ''' Evaluates to 41 at initialization; nAutopilotItems below likewise evaluates to 38 from 10 +
    ''' 2 + 26.
    ''' </summary>
    Friend nElectricalItems As Integer = 30 + 11
    Friend nGenItems As Integer = 5
    Friend nUCItems As Integer = 53
    Friend nAirEnv As Integer = 25
    Friend nAutopilotItems As Integer = 10 + 2 + 26
    Friend nFuelOilItems As Integer = 16
    Friend nGPSItems As Integer = 50
    Friend nHeliItems As Integer = 34
    Friend nTimeItems As Integer = 16
    Friend nCabinItems As Integer = 8
    Friend nMiscItems As Integer = 18
    Friend nPayloadStations As Integer = 0
    Friend nAPUItems As Integer = 6
    Friend nSimStateItems As Integer = 9
    Friend nCarrierItems As Integer = 63
End Module
