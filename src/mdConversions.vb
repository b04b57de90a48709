' Module-wide conversion factors and one-line functions convert distance, speed, temperature, fuel
' flow, pressure, volume and fuel weight, alongside helpers that format a seconds count as
' days/hours/minutes/seconds text, name weekdays, months and times of day, find a date's weekday
' and translate latitude/longitude between hemisphere-letter degree text and signed decimal
' degrees. The factors are plain Friend fields, not constants, so every function reading one
' follows any change made to it at run time. Most functions declare no return type, so with Option
' Strict Off they hand back an Object holding the Double result. Several paths use differently
' rounded factors, so converting out and back by different routes need not return the starting
' value.
Option Strict Off
Option Explicit On
Module mdConversions

    'Degree / Radian conversions
    Friend PI As Double = 3.141593
    ''' <summary>
    ''' Computed once from PI when the module initialises; Rad_to_Deg computes 180 / PI inline
    ''' instead of reading this field.
    ''' </summary>
    Friend RADIANS_TO_DEGREE_FACTOR As Double = 180 / PI

    'Altitude conversion
    Friend METER_FEET_FACTOR As Double = 3.28084

    'Distance conv
    Friend KILOMETER_NM_MILE_FACTOR As Double = 0.54 'actually 0.539956803455724 1 nautical mile = 1.852 kilometres, actually 1.852000
    ''' <summary>
    ''' Kilograms per pound; KG_to_LB divides by this rather than multiplying by
    ''' KILOGRAM_POUND_FACTOR below.
    ''' </summary>
    Friend POUND_KILOGRAM_FACTOR As Double = 0.453592
    ''' <summary>
    ''' Knots per metre per second, so MPS_to_KT multiplies and KT_to_MPS divides.
    ''' </summary>
    Friend METER_PER_SECOND_KNOT_FACTOR As Double = 1.944 ' actually 1.943845860924
    Friend GALLON_LITRE_FACTOR As Double = 3.785 'actually 3.785411784
    Friend UKGALLON_LITRE_FACTOR As Double = 4.546 'actually 4.54609
    ''' <summary>
    ''' Pounds per square inch for one inch of mercury.
    ''' </summary>
    Friend INCH_HG_PSI_FACTOR As Double = 0.4912
    Friend KILOGRAM_POUND_FACTOR As Double = 2.20462

    'Weight conversion
    Friend JETA As Double = 6.84 'JET A Wt = 6.84 lbs/US gal
    ''' <summary>
    ''' Pounds per US gallon; the UK-gallon fuel functions first convert to US gallons so this
    ''' density still applies.
    ''' </summary>
    Friend AVGAS As Double = 6.02 'AVGAS Wt = 6.02 lbs/US gal
    Friend FSGAS As Double = 6 'AVGAS Wt = FSX = 6 lbs/US gal

    ' MILES conversions
    Friend MILE_TO_NM_FACTOR As Double = 1.15077945
    ''' <summary>
    ''' Kilometres per nautical mile (1852 m); NM_to_MTR instead derives about 1851.85 m from
    ''' KILOMETER_NM_MILE_FACTOR.
    ''' </summary>
    Friend NM_TO_KM_FACTOR As Double = 1.852
    Friend MILE_TO_KM_FACTOR As Double = 1.609344


    'PPH to Gallons
    Friend PPH_TO_US_GPH_FACTOR As Double = 0.17
    ''' <summary>
    ''' Multiplies pounds per hour into gallons per hour: 600 pph gives 84 UK gph here and 102 US
    ''' gph with the US factor.
    ''' </summary>
    Friend PPH_TO_UK_GPH_FACTOR As Double = 0.14

    ' used for converting lat and lon from decimal degrees to degrees minutes seconds
    Friend hemi_lat As Integer = 0
    ''' <summary>
    ''' hemi_lat and hemi_lon select the letter pair in convLatLonDecToNative; any other hemi value
    ''' produces no hemisphere letter.
    ''' </summary>
    Friend hemi_lon As Integer = 1


    ''' <summary>
    ''' Divides by feet per metre: 1000 ft gives about 304.8 m.
    ''' </summary>
    Function FT_to_MTR(ByVal distance As Double)
        Return distance / METER_FEET_FACTOR
    End Function

    Function MTR_to_FT(ByVal distance As Double)
        Return distance * METER_FEET_FACTOR
    End Function

    ''' <summary>
    ''' Metres per nautical mile come from 1000 / 0.54, about 1851.85, so this differs slightly from
    ''' NM_to_KM times 1000.
    ''' </summary>
    Function NM_to_MTR(ByVal distance As Double)
        Return distance * (1000 / KILOMETER_NM_MILE_FACTOR)
    End Function

    Function MTR_to_NM(ByVal distance As Double)
        Return distance * (KILOMETER_NM_MILE_FACTOR / 1000)
    End Function

    ''' <summary>
    ''' MILE_TO_NM_FACTOR holds statute miles per nautical mile, so dividing turns 115.078 miles
    ''' into about 100 NM.
    ''' </summary>
    Function MILE_to_NM(ByVal distance As Double)
        Return distance / MILE_TO_NM_FACTOR
    End Function

    Function NM_to_MILE(ByVal distance As Double)
        Return distance * MILE_TO_NM_FACTOR
    End Function

    Function NM_to_KM(ByVal distance As Double)
        Return distance * NM_TO_KM_FACTOR
    End Function

    Function KM_to_NM(ByVal distance As Double)
        Return distance / NM_TO_KM_FACTOR
    End Function

    Function MILE_to_KM(ByVal distance As Double)
        Return distance * MILE_TO_KM_FACTOR
    End Function

    Function KM_to_MILE(ByVal distance As Double)
        Return distance / MILE_TO_KM_FACTOR
    End Function

    ''' <summary>
    ''' One nautical mile is one arc minute and π radians hold 10800 arc minutes, so 60 NM gives PI
    ''' / 180, about 0.01745 rad.
    ''' </summary>
    Function NM_to_RAD(ByVal distance As Double)
        Return ((PI / 10800) * (distance))

    End Function

    Function RAD_to_NM(ByVal distance As Double)
        Return (10800 / PI) * distance
    End Function

    ''' <summary>
    ''' Radians become nautical miles, then dividing by nautical miles per kilometre gives
    ''' kilometres.
    ''' </summary>
    Function RAD_to_KM(ByVal distance As Double)
        Return ((10800 / PI) * distance) / KILOMETER_NM_MILE_FACTOR
    End Function

    Function KM_to_RAD(ByVal distance As Double)
        Return (((PI / 10800) * distance)) * KILOMETER_NM_MILE_FACTOR
    End Function

    ''' <summary>
    ''' Goes through MTR_to_NM, so the result depends on the 0.54 nautical-miles-per-kilometre
    ''' factor rather than 1852 m.
    ''' </summary>
    Function MTR_to_RAD(ByVal distance As Double)
        Return (PI / 10800) * (MTR_to_NM(distance))
    End Function

    Function RAD_to_MTR(ByVal distance As Double)
        Return NM_to_MTR((10800 / PI) * distance)
    End Function

    Function Rad_to_Deg(ByVal radians As Double)
        Return (radians) * (180 / PI)
    End Function

    Function Deg_to_Rad(ByVal degrees As Double)
        Return (degrees) * (PI / 180)
    End Function

    ''' <summary>
    ''' Reuses statute miles per nautical mile, since one knot is one nautical mile per hour.
    ''' </summary>
    Function KT_to_MPH(ByVal speed As Double)
        Return speed * MILE_TO_NM_FACTOR
    End Function

    Function MPH_to_KT(ByVal speed As Double)
        Return speed / MILE_TO_NM_FACTOR
    End Function

    ''' <summary>
    ''' 3600 seconds per hour over 5280 feet per mile: 88 ft/s gives 60 mph.
    ''' </summary>
    Function FPS_to_MPH(ByVal speed As Double)
        Return speed * 3600 / 5280
    End Function

    Function MPH_to_FPS(ByVal speed As Double)
        Return speed * 5280 / 3600
    End Function

    ''' <summary>
    ''' Feet per second become miles per hour, then the literal 1.15078 turns them into knots: 88
    ''' ft/s gives about 52.14 kt.
    ''' </summary>
    Function FPS_to_KT(ByVal speed As Double)
        Return (speed * 3600 / 5280) / 1.15078
    End Function

    Function KT_to_FPS(ByVal speed As Double)
        Return (speed * 5280 / 3600) * 1.15078
    End Function

    Function MPS_to_KT(ByVal speed As Double)
        Return (speed * METER_PER_SECOND_KNOT_FACTOR)
    End Function

    Function KT_to_MPS(ByVal speed As Double)
        Return (speed / METER_PER_SECOND_KNOT_FACTOR)
    End Function

    Function FPS_to_MPS(ByVal speed As Double)
        Return speed / METER_FEET_FACTOR
    End Function

    ''' <summary>
    ''' Feet per second become metres per second, then /1000*3600 scales to km/h: 100 ft/s is 30.48
    ''' m/s, about 109.7 km/h.
    ''' </summary>
    Function FPS_to_KMH(ByVal speed As Double)
        Return speed / METER_FEET_FACTOR / 1000 * 3600
    End Function

    ''' <summary>
    ''' Knots become metres per second, then scale to km/h: 100 kt is about 51.44 m/s, about 185.2
    ''' km/h.
    ''' </summary>
    Function KT_to_KMH(ByVal speed As Double)
        Return speed / METER_PER_SECOND_KNOT_FACTOR / 1000 * 3600
    End Function

    Function C_to_F(ByVal temp As Double)
        Return 32 + (1.8 * temp)
    End Function

    Function F_to_C(ByVal temp As Double)
        ' 0.5555555555555556 is 5/9, undoing the 1.8 factor of C_to_F.
        Return 0.5555555555555556 * (temp - 32)
    End Function

    ''' <summary>
    ''' Rankine is Kelvin times 1.8: 0 °C gives 491.67 °R, which R_to_C subtracts back out.
    ''' </summary>
    Function C_to_R(ByVal temp As Double)
        Return ((temp + 273.15) * 1.8)
    End Function

    Function R_to_C(ByVal temp As Double)
        Return (temp - 491.67) / 1.8
    End Function

    Function F_to_R(ByVal temp As Double)
        Return (temp + 459.67)
    End Function

    Function R_to_F(ByVal temp As Double)
        Return (temp - 459.67)
    End Function

    Function R_to_K(ByVal temp As Double)
        Return 0.5555555555555556 * temp
    End Function

    Function K_to_R(ByVal temp As Double)
        Return 1.8 * temp
    End Function

    Function C_to_K(ByVal temp As Double)
        Return (temp + 273.15)
    End Function

    Function K_to_C(ByVal temp As Double)
        Return (temp - 273.15)
    End Function

    Function PPH_to_UKGal(ByVal flow As Double)
        Return flow * PPH_TO_UK_GPH_FACTOR
    End Function

    Function UKGal_to_PPH(ByVal flow As Double)
        Return flow / PPH_TO_UK_GPH_FACTOR
    End Function

    Function PPH_to_USGal(ByVal flow As Double)
        Return flow * PPH_TO_US_GPH_FACTOR
    End Function

    Function USGal_to_PPH(ByVal flow As Double)
        Return flow / PPH_TO_US_GPH_FACTOR
    End Function

    ''' <summary>
    ''' Scales by the standard-atmosphere ratio of 1013.25 mb to 29.92 inHg, so 29.92 inHg gives
    ''' 1013.25 mb.
    ''' </summary>
    Function HG_to_MB(ByVal press As Double)
        Return (press / 29.92) * 1013.25
    End Function

    Function MB_to_HG(ByVal press As Double)
        Return (press / 1013.25) * 29.92
    End Function

    Function PSI_to_PSF(ByVal press As Double)
        Return 144 * press
    End Function

    Function PSF_to_PSI(ByVal press As Double)
        Return press / 144
    End Function

    Function INHG_to_PSI(ByVal press As Double)
        Return press * INCH_HG_PSI_FACTOR
    End Function

    Function PSI_to_INHG(ByVal press As Double)
        Return press / INCH_HG_PSI_FACTOR
    End Function

    Function INHG_to_PSF(ByVal press As Double)
        ' Inches of mercury become psi, then 144 square inches per square foot give psf.
        Return (press * INCH_HG_PSI_FACTOR) * 144
    End Function

    Function PSF_to_INHG(ByVal press As Double)
        Return (press / INCH_HG_PSI_FACTOR) / 144
    End Function

    ''' <summary>
    ''' Multiplies by 25.4 mm per inch.
    ''' </summary>
    Function INHG_to_MMHG(ByVal press As Double)
        Return press * 25.4
    End Function

    Function MMHG_to_INHG(ByVal press As Double)
        Return press / 25.4
    End Function

    ''' <summary>
    ''' 0.83267 is UK gallons per US gallon, so dividing gives US gallons: 10 UK gal is about 12.01
    ''' US gal.
    ''' </summary>
    Function UK_to_USGal(ByVal data As Double)
        Return (data / 0.83267)
    End Function

    Function US_to_UKGal(ByVal data As Double)
        Return (data * 0.83267)
    End Function

    Function LTR_to_USGal(ByVal data As Double)
        Return data / GALLON_LITRE_FACTOR
    End Function

    Function USGal_to_LTR(ByVal data As Double)
        Return data * GALLON_LITRE_FACTOR
    End Function

    Function UKGal_to_LTR(ByVal data As Double)
        Return data * UKGALLON_LITRE_FACTOR
    End Function

    Function LTR_to_UKGal(ByVal data As Double)
        Return data / UKGALLON_LITRE_FACTOR
    End Function

    Function LB_to_KG(ByVal weight As Double)
        Return ((weight) * POUND_KILOGRAM_FACTOR)
    End Function

    Function KG_to_LB(ByVal weight As Double)
        Return (weight / POUND_KILOGRAM_FACTOR)
    End Function

    ''' <summary>
    ''' Pounds become kilograms, then dividing by 1000 gives tonnes.
    ''' </summary>
    Function LB_to_TONNE(ByVal weight As Double)
        Return (POUND_KILOGRAM_FACTOR * weight) / (1000)
    End Function

    Function TONNE_to_LB(ByVal weight As Double)
        Return ((weight * 1000) / POUND_KILOGRAM_FACTOR)
    End Function

    Function USGal_to_Lbs_AVGAS(ByVal weight As Double)
        Return (weight * AVGAS)
    End Function

    Function Lbs_to_USGal_AVGAS(ByVal weight As Double)
        Return (weight / AVGAS)
    End Function

    Function USGal_to_Lbs_JETA(ByVal weight As Double)
        Return (weight * JETA)
    End Function

    Function Lbs_to_USGal_JETA(ByVal weight As Double)
        Return (weight / JETA)
    End Function

    ''' <summary>
    ''' The argument holds UK gallons despite its name; after conversion to US gallons, 10 UK gal
    ''' gives about 72.3 lb.
    ''' </summary>
    Function UKGal_to_Lbs_AVGAS(ByVal weight As Double)
        Return UK_to_USGal(weight) * AVGAS
    End Function

    ''' <summary>
    ''' Pounds become US gallons via the density, then US gallons become UK gallons.
    ''' </summary>
    Function Lbs_to_UKGal_AVGAS(ByVal weight As Double)
        Return US_to_UKGal(weight / AVGAS)
    End Function

    Function UKGal_to_Lbs_JETA(ByVal weight As Double)
        Return UK_to_USGal(weight) * JETA
    End Function

    Function Lbs_to_UKGal_JETA(ByVal weight As Double)
        Return US_to_UKGal(weight / JETA)
    End Function

    Function USGal_to_Lbs_FSGAS(ByVal weight As Double)
        Return weight * FSGAS
    End Function

    Function Lbs_to_USGal_FSGAS(ByVal weight As Double)
        Return weight / FSGAS
    End Function

    Function UKGal_to_Lbs_FSGAS(ByVal weight As Double)
        Return UK_to_USGal(weight) * FSGAS
    End Function

    Function Lbs_to_UKGal_FSGAS(ByVal weight As Double)
        Return US_to_UKGal(weight / FSGAS)
    End Function


    ''' <summary>
    ''' Hours are counted by subtracting 3600 repeatedly, then minutes by subtracting 60 from what
    ''' is left, and the remainder is rounded to whole seconds. Str puts a leading space before
    ''' non-negative numbers, so values under 10 are built as " 0" plus digits to keep the same
    ''' width: 5 hours gives " 05", 12 gives " 12".
    ''' </summary>
    Friend Function SECS_to_DHMS(ByVal seconds As Double) As String

        Dim fetch_Day As String = Nothing
        Dim fetch_Hour As String = Nothing
        Dim fetch_Minutes As String = Nothing
        Dim fetch_Seconds As String = Nothing
        Dim fetchdayHourMinSec As String = Nothing

        Dim work_area As Double = 0
        Dim calculated_Hour As Double = 0

        work_area = seconds
        ' A negative or zero input skips both counting loops and leaves every field at zero or at
        ' the raw value.
        Do While work_area >= 3600
            calculated_Hour = (calculated_Hour + 1)
            work_area = (work_area - 3600)
        Loop

        If calculated_Hour < 10 Then
            fetch_Hour = " 0" & Trim(Str(calculated_Hour))
        Else
            fetch_Hour = Str(calculated_Hour)
        End If

        calculated_Hour = 0
        Do While work_area >= 60
            calculated_Hour = (calculated_Hour + 1)
            work_area = (work_area - 60)
            If calculated_Hour = 60 Then
                calculated_Hour = 0
            End If

        Loop

        If calculated_Hour < 10 Then
            fetch_Minutes = " 0" & Trim(Str(calculated_Hour))
        Else
            fetch_Minutes = Str(calculated_Hour)
        End If

        work_area = Convert.ToInt32(work_area)

        If work_area < 10 Then
            fetch_Seconds = " 0" & Trim(Str(work_area))
        Else
            If work_area = 60 Then work_area = 0
            fetch_Seconds = Str(work_area)
        End If

        calculated_Hour = 0

        ' Only more than 24 hours is split into days; exactly 24 stays as hour " 24". For 90061
        ' seconds, 25 hours give day " 1" and hour " 1", without zero padding.
        If Val(fetch_Hour) > 24 Then

            work_area = Val(fetch_Hour)

            Do While work_area >= 24

                calculated_Hour = (calculated_Hour + 1)
                work_area = work_area - 24

            Loop

            fetch_Hour = Str(work_area)
            fetch_Day = Str(calculated_Hour)

        End If

        ' fetch_Day is only filled in the branch above, which decides between the four-part and
        ' three-part forms.
        If fetch_Day = 0 Then
            fetchdayHourMinSec = fetch_Hour & ":" & fetch_Minutes & ":" & fetch_Seconds
        Else
            fetchdayHourMinSec = fetch_Day & ":" & fetch_Hour & ":" & fetch_Minutes & ":" & fetch_Seconds
        End If

        SECS_to_DHMS = fetchdayHourMinSec

    End Function

    ''' <summary>
    ''' Maps 1 to 7 onto Sunday to Saturday; any other number returns Nothing.
    ''' </summary>
    Friend Function NUM_to_DAYS(ByVal num As Integer) As String

        Dim day As String = Nothing

        If num = 1 Then day = "Sunday"
        If num = 2 Then day = "Monday"
        If num = 3 Then day = "Tuesday"
        If num = 4 Then day = "Wednesday"
        If num = 5 Then day = "Thursday"
        If num = 6 Then day = "Friday"
        If num = 7 Then day = "Saturday"

        NUM_to_DAYS = day

    End Function

    ''' <summary>
    ''' Maps 1 to 12 onto month names; any other number returns Nothing.
    ''' </summary>
    Friend Function NUM_to_MONTH(ByVal num As Integer) As String

        Dim month As String = Nothing

        If num = 1 Then month = "January"
        If num = 2 Then month = "February"
        If num = 3 Then month = "March"
        If num = 4 Then month = "April"
        If num = 5 Then month = "May"
        If num = 6 Then month = "June"
        If num = 7 Then month = "July"
        If num = 8 Then month = "August"
        If num = 9 Then month = "September"
        If num = 10 Then month = "October"
        If num = 11 Then month = "November"
        If num = 12 Then month = "December"

        NUM_to_MONTH = month

    End Function

    ''' <summary>
    ''' Maps 0 to 3 onto Dawn, Day, Dusk and Night; any other number returns Nothing.
    ''' </summary>
    Friend Function NUM_to_TOD(ByVal num As Integer) As String

        Dim tod As String = Nothing

        If num = 0 Then tod = "Dawn"
        If num = 1 Then tod = "Day"
        If num = 2 Then tod = "Dusk"
        If num = 3 Then tod = "Night"

        NUM_to_TOD = tod

    End Function

    ''' <summary>
    ''' Gregorian rule in order: a year not divisible by 4 is common, one divisible by 4 but not 100
    ''' is leap, a century year is leap only when divisible by 400. The Boolean comes back as an
    ''' Object.
    ''' </summary>
    Friend Function leapYear(ByVal year As Double)

        Dim leapyear_bool As Boolean = False

        If year Mod 4 <> 0 Then
            leapyear_bool = False
        ElseIf year Mod 100 <> 0 Then
            leapyear_bool = True
        ElseIf year Mod 400 <> 0 Then
            leapyear_bool = False
        Else
            leapyear_bool = True
        End If

        Return leapyear_bool
    End Function

    ''' <summary>
    ''' Zeller's congruence with day, month and year given as numbers; CInt rounds any fractional
    ''' inputs before the formula is applied.
    ''' </summary>
    Function DATE_to_DAY(ByVal day As Double, ByVal month As Double, ByVal year As Double) As String

        Dim m_number As Integer = 0
        Dim y_number As Integer = 0
        Dim c_number As Integer = 0

        If month = 1 Then
            month = 13 'Treat Jan as month 13 of last year
            year = year - 1
        End If

        If month = 2 Then
            month = 14 'Treat Feb as month 14 of last year
            year = year - 1
        End If

        Dim d_number As Integer = CInt(day)
        m_number = CInt(month)
        y_number = CInt(year)

        ' The possibly decremented year splits into its last two digits and its century, the two
        ' year terms the formula needs.
        y_number = y_number Mod 100
        c_number = CInt(year) \ 100

        ' "\" is whole-number division, as the formula takes each term rounded down. Its 0
        ' (Saturday) to 6 (Friday) is moved on to NUM_to_DAYS's 1 (Sunday) to 7 (Saturday).
        DATE_to_DAY = NUM_to_DAYS((d_number + (13 * (m_number + 1)) \ 5 + y_number + y_number \ 4 + c_number \ 4 + 5 * c_number + 6) Mod 7 + 1)

    End Function


    ''' <summary>
    ''' Returns the negation of data: 5 gives -5 and -5 gives 5.
    ''' </summary>
    Function negate(ByVal data As Double)

        Return data - (data * 2)

    End Function


    ' lat and lon fetched from the flight simulator are expressed in degrees and minutes with a hemisphere letter;
    ' they are converted to decimal degrees, where north and east are positive and south and west are negative.

    Function convLatLonNativeToDec(ByVal latlon As String)

        Dim l1 As Integer = 0
        Dim latlondegsplitpoint As String = Nothing
        Dim latlondeg As Double = 0
        Dim latlonswc As Double = 0
        Dim directional_Hemisphere As Boolean = False

        ' Expects a hemisphere letter, whole degrees, the degree sign Chr(176), then minutes, and
        ' the loop stops at the first degree sign.
        Dim l3 As Integer = Len(latlon)

        For l1 = 1 To l3
            If Mid(latlon, l1, 1) = Chr(176) Then
                Exit For
            End If
        Next l1

        ' Text before the degree sign holds the letter and degrees; only W, w, S or s count as
        ' negative, and every other letter is treated as north or east.
        latlondegsplitpoint = Left(latlon, l1 - 1)
        If Left(latlondegsplitpoint, 1) = "W" Or Left(latlondegsplitpoint, 1) = "w" Or Left(latlondegsplitpoint, 1) = "S" Or Left(latlondegsplitpoint, 1) = "s" Then directional_Hemisphere = True
        latlondeg = CInt(Right(latlondegsplitpoint, Len(latlondegsplitpoint) - 1))
        ' Everything after the degree sign is read as the minutes number through implicit
        ' conversion, so it must be plain numeric text.
        latlonswc = Right(latlon, Len(latlon) - l1)

        ' For south or west the degrees are negated first and then the minutes subtracted, so both
        ' parts move away from zero: "W122°15" gives -122.25, while "N45°30" gives 45.5.
        If directional_Hemisphere = True Then
            latlondeg = negate(latlondeg)
            latlondeg = latlondeg - (latlonswc / 60)
        Else
            latlondeg = latlondeg + (latlonswc / 60)
        End If

        Return latlondeg

    End Function

    ' the functions converts latitude and longitude from decimal degrees to degrees minutes seconds
    ' hemi is hemi_lat (0) for a latitude or hemi_lon (1) for a longitude

    Function convLatLonDecToNative(ByVal latlon As Double, ByVal hemi As Integer)

        Dim luDeg As Double = 0
        Dim luMin As Double = 0
        Dim luSec As Double = 0
        Dim latstr As String = Nothing

        ' Fix truncates toward zero, so the degrees keep the sign, while the minutes and seconds
        ' come from the absolute fractional part and are floored.
        luDeg = Fix(latlon)
        luMin = Math.Abs(latlon - luDeg)
        luMin = luMin * 60
        luSec = luMin
        luMin = Math.Floor(luMin)
        luSec = (luSec - luMin) * 60
        luSec = Math.Floor(luSec)

        If hemi = hemi_lat Then
            ' The letter is chosen from the sign of latlon, not of luDeg, so -0.5 latitude still
            ' gives "S" with 0 degrees and 30 minutes.
            If latlon < 0 Then
                luDeg = Math.Abs(luDeg) 'convert to positive number
                latstr = "S" 'If negative the location is to the South
            Else
                latstr = "N" 'If positive the location is to the North
            End If
        End If

        If hemi = hemi_lon Then
            If latlon < 0 Then
                luDeg = Math.Abs(luDeg) 'convert to positive number
                latstr = "W" 'If negative the location is to the West
            Else
                latstr = "E" 'If positive the location is to the East
            End If
        End If

        ' Seconds are written after a "." following the minutes, so 45.5 gives "N45° 30.0'" and 15
        ' minutes 27 seconds prints as 15.27.
        convLatLonDecToNative = latstr & luDeg.ToString & Chr(176) & " " & luMin.ToString & "." & luSec.ToString & "'"

    End Function


End Module
