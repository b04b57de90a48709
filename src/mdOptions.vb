''' <summary>
''' Fills the unit and category drop-down lists on frmMain with fixed text entries, in one sub for
''' simulation-object settings, one for facility lookups and one for traffic. Each sub only appends
''' through Items.Add and never clears, so each must run once per form instance or the lists gain
''' duplicate entries. The order of the Add calls fixes each entry's index, so any code that reads a
''' selection by index depends on that order.
''' </summary>
Module mdOptions

    ''' <summary>
    ''' Adds one to four entries per list, with the first Add at index 0, so cboLightsAngles gets
    ''' Degrees at 0 and Radians at 1. Lists for the same quantity do not all share an order or an
    ''' item set, so each list's indices must be read from its own block.
    ''' </summary>
    Public Sub simObjectOptions()
        frmMain.cboLightsAngles.Items.Add("Degrees")
        frmMain.cboLightsAngles.Items.Add("Radians")

        frmMain.cboGliderSpeed.Items.Add("Feet per Second")
        frmMain.cboGliderSpeed.Items.Add("Metres per Second")
        frmMain.cboGliderAngle.Items.Add("Degrees")
        frmMain.cboGliderAngle.Items.Add("Radians")

        frmMain.cboAvionicsASI.Items.Add("Knots")
        frmMain.cboAvionicsASI.Items.Add("MPH")
        frmMain.cboAvionicsASI.Items.Add("KmH")
        frmMain.cboAvionicsDist.Items.Add("Kilometres")
        frmMain.cboAvionicsDist.Items.Add("Miles")
        frmMain.cboAvionicsDist.Items.Add("Nautical Miles")
        frmMain.cboAvionicsLatLon.Items.Add("Deg-Min")
        frmMain.cboAvionicsLatLon.Items.Add("Decimal")
        frmMain.cboAvionicsAlt.Items.Add("Feet")
        frmMain.cboAvionicsAlt.Items.Add("Metres")


        frmMain.cboAngles.Items.Add("Degrees")
        frmMain.cboAngles.Items.Add("Radians")

        ' cboFuelQty has four entries, indices 0 to 3, mixing weight and volume units, while
        ' cboFuelWeight below has only the two weight units.
        frmMain.cboFuelQty.Items.Add("Pounds")
        frmMain.cboFuelQty.Items.Add("Kilograms")
        frmMain.cboFuelQty.Items.Add("UK Gallons")
        frmMain.cboFuelQty.Items.Add("US Gallons")

        frmMain.cboFuelWeight.Items.Add("Pounds")
        frmMain.cboFuelWeight.Items.Add("Kilograms")

        frmMain.cboFuelPress.Items.Add("Psi")
        frmMain.cboFuelPress.Items.Add("Psf")

        frmMain.cboOIlTemp.Items.Add("Celsius")
        frmMain.cboOIlTemp.Items.Add("Fahrenheit")

        frmMain.cboSpeedValue.Items.Add("Knots")
        frmMain.cboSpeedValue.Items.Add("MPH")
        frmMain.cboSpeedValue.Items.Add("Feet per second")

        frmMain.cboAltitude.Items.Add("Feet")
        frmMain.cboAltitude.Items.Add("Metres")

        frmMain.cboBaro.Items.Add("InHg")
        frmMain.cboBaro.Items.Add("Mb")

        'Aircraft Status
        frmMain.cboStatusLatLon.Items.Add("Deg-Min")
        frmMain.cboStatusLatLon.Items.Add("Decimal")

        frmMain.cboRecipPressure.Items.Add("Psi")
        frmMain.cboRecipPressure.Items.Add("Psf")

        frmMain.cboRecipTemp.Items.Add("Celsius")
        frmMain.cboRecipTemp.Items.Add("Fahrenheit")

        ' Three air-pressure units, indices 0 to 2, unlike the two-entry Psi/Psf lists around it.
        frmMain.cboRecipAirpressure.Items.Add("mm/hg")
        frmMain.cboRecipAirpressure.Items.Add("in/hg")
        frmMain.cboRecipAirpressure.Items.Add("mb")

        frmMain.cboRacingFuel.Items.Add("Pounds")
        frmMain.cboRacingFuel.Items.Add("UK Gallons")
        frmMain.cboRacingFuel.Items.Add("US Gallons")

        frmMain.cboPropAngles.Items.Add("Degrees")
        frmMain.cboPropAngles.Items.Add("Radians")

        frmMain.cboPropThrust.Items.Add("Pounds")
        frmMain.cboPropThrust.Items.Add("Kilograms")

        frmMain.cboTurbPressure.Items.Add("Psi")
        frmMain.cboTurbPressure.Items.Add("Psf")

        frmMain.cboTurbTemp.Items.Add("Celsius")
        frmMain.cboTurbTemp.Items.Add("Fahrenheit")

        frmMain.cboTurbQty.Items.Add("UK gallons")
        frmMain.cboTurbQty.Items.Add("US gallons")

        ' Only one entry, so the only valid selected index is 0.
        frmMain.cboTurbThrust.Items.Add("Pounds")

        frmMain.cboUCPressure.Items.Add("Psi")
        frmMain.cboUCPressure.Items.Add("Psf")

        frmMain.cboAMArea.Items.Add("Square feet")
        frmMain.cboAMArea.Items.Add("Square metres")
        frmMain.cboAMSpeed.Items.Add("Feet per second")
        frmMain.cboAMSpeed.Items.Add("Miles per Hour")
        frmMain.cboAMSpeed.Items.Add("Knots")

        frmMain.cboAMWeight.Items.Add("Pounds")
        frmMain.cboAMWeight.Items.Add("Kilos")
        frmMain.cboAMRateValue.Items.Add("Feet per minute")
        frmMain.cboAMRateValue.Items.Add("Metres per minute")


        frmMain.cboAirEnvPressure.Items.Add("In/Hg")
        frmMain.cboAirEnvPressure.Items.Add("Mb")

        frmMain.cboAirEnvTemp.Items.Add("Celsius")
        frmMain.cboAirEnvTemp.Items.Add("Fahrenheit")

        frmMain.cboAirEnvWindspeed.Items.Add("Knots")
        frmMain.cboAirEnvWindspeed.Items.Add("MPH")
        frmMain.cboAirEnvWindspeed.Items.Add("KmH")
        frmMain.cboEnvAlt.Items.Add("Feet")
        frmMain.cboEnvAlt.Items.Add("Meters")

        'GPS
        frmMain.cboGPSalt.Items.Add("Feet")
        frmMain.cboGPSalt.Items.Add("Metres")
        frmMain.cboGPSvs.Items.Add("Feet per second")
        frmMain.cboGPSvs.Items.Add("Metres per second")
        frmMain.cboGPSspeed.Items.Add("Knots")
        frmMain.cboGPSspeed.Items.Add("MPH")
        frmMain.cboGPSspeed.Items.Add("KmH")
        ' Two entries, Kilometres at 0 and Miles at 1, whereas cboAvionicsDist also offers
        ' Nautical Miles at index 2.
        frmMain.cboGPSdistance.Items.Add("Kilometres")
        frmMain.cboGPSdistance.Items.Add("Miles")
        frmMain.cboGPSLatLon.Items.Add("Deg-Min")
        frmMain.cboGPSLatLon.Items.Add("Decimal")

        'Autopilot
        frmMain.cboAPaltitude.Items.Add("Feet")
        frmMain.cboAPaltitude.Items.Add("Metres")
        frmMain.cboAPvs.Items.Add("Feet per minute")
        frmMain.cboAPvs.Items.Add("Metres per minute")
        frmMain.cboAPspeed.Items.Add("Knots")
        frmMain.cboAPspeed.Items.Add("MPH")
        frmMain.cboAPspeed.Items.Add("KmH")
        'Helicopter
        frmMain.cboHeliTemp.Items.Add("Celsius")
        frmMain.cboHeliTemp.Items.Add("Fahrenheit")

        frmMain.cboHeliangles.Items.Add("Degrees")
        frmMain.cboHeliangles.Items.Add("Radians")

        frmMain.cboHeliPressure.Items.Add("Psi")
        frmMain.cboHeliPressure.Items.Add("Psf")

        'Miscellaneous
        frmMain.cboCabinAltitude.Items.Add("Feet")
        frmMain.cboCabinAltitude.Items.Add("Metres")

        ' Psf comes first here at index 0, the reverse of the other Psi/Psf lists, where Psi is 0.
        frmMain.cboCabinDiff.Items.Add("Psf")
        frmMain.cboCabinDiff.Items.Add("Psi")
        frmMain.cboCabinRate.Items.Add("Feet per second")
        frmMain.cboCabinRate.Items.Add("Metres per second")
        'Carrier
        frmMain.cboCarrierRelSpeed.Items.Add("Feet per second")
        frmMain.cboCarrierRelSpeed.Items.Add("Metres per second")
        'Time
        frmMain.cboEpochTime.Items.Add("Seconds")
        frmMain.cboEpochTime.Items.Add("Days: hr: min: sec")
    End Sub

    ''' <summary>
    ''' cboFacilities ends up with Airports at 0, NDB 1, TACAN 2, VOR 3 and Waypoints 4.
    ''' cboFacLatLon puts Decimal at 0 and Deg-Min at 1, the reverse of the lat/lon lists filled in
    ''' simObjectOptions.
    ''' </summary>
    Public Sub facilitiesOptions()
        frmMain.cboFacilities.Items.Add("Airports")
        frmMain.cboFacilities.Items.Add("NDB")
        frmMain.cboFacilities.Items.Add("TACAN")
        frmMain.cboFacilities.Items.Add("VOR")
        frmMain.cboFacilities.Items.Add("Waypoints")

        frmMain.cboFacAlt.Items.Add("Feet")
        frmMain.cboFacAlt.Items.Add("Metres")

        frmMain.cboFacLatLon.Items.Add("Decimal")
        frmMain.cboFacLatLon.Items.Add("Deg-Min")

        frmMain.cboFacAirDetail.Items.Add("Default")
        frmMain.cboFacAirDetail.Items.Add("Detailed")
    End Sub

    ''' <summary>
    ''' Uses the same append-only pattern. cboTrfLatLon puts Decimal at 0, and cboTfrRadius holds
    ''' Nautical Miles at 0, Miles at 1 and Kilometres at 2, an order different from
    ''' cboAvionicsDist.
    ''' </summary>
    Public Sub trafficOptions()
        frmMain.cboTrfAlt.Items.Add("Feet")
        frmMain.cboTrfAlt.Items.Add("Metres")

        frmMain.cboTrfLatLon.Items.Add("Decimal")
        frmMain.cboTrfLatLon.Items.Add("Deg-Min")

        frmMain.cboTfrRadius.Items.Add("Nautical Miles")
        frmMain.cboTfrRadius.Items.Add("Miles")
        frmMain.cboTfrRadius.Items.Add("Kilometres")

        frmMain.cboTfrSpeed.Items.Add("Knots")
        frmMain.cboTfrSpeed.Items.Add("MPH")
        frmMain.cboTfrSpeed.Items.Add("KMH")
    End Sub

End Module
