''' <summary>
''' Calls the program's shared conversion and formatting functions directly with fixed inputs,
''' without a window or a simulator.
''' </summary>
Public Class ConversionTests

    <Fact>
    Public Sub DistancesAndFuelVolumesConvertInTheRightDirection()
        ' An arc of PI/10800 radians, one minute of arc, gives 1/0.54 km, about 1.852. The next
        ' line checks the inverse, starting from 1 km.
        Assert.Equal(1 / 0.54, CDbl(P3DDataDisplay.RAD_to_KM(P3DDataDisplay.PI / 10800)), 6)
        Assert.Equal(P3DDataDisplay.PI / 10800 * 0.54, CDbl(P3DDataDisplay.KM_to_RAD(1)), 9)
        ' 10 US gallons give 8.3267 UK gallons. Each weight conversion below is expected to come
        ' to a tenth of that, 0.83267.
        Assert.Equal(8.3267, CDbl(P3DDataDisplay.US_to_UKGal(10)), 6)
        Assert.Equal(0.83267, CDbl(P3DDataDisplay.Lbs_to_UKGal_AVGAS(6.02)), 6)
        Assert.Equal(0.83267, CDbl(P3DDataDisplay.Lbs_to_UKGal_JETA(6.84)), 6)
        Assert.Equal(0.83267, CDbl(P3DDataDisplay.Lbs_to_UKGal_FSGAS(6)), 6)
    End Sub

    <Fact>
    Public Sub DurationsCountWholeHoursAndMinutes()
        ' The text starts with a space and puts a space after each colon: 3600 s is one hour, and
        ' 120 s is two minutes.
        Assert.Equal(" 01: 00: 00", P3DDataDisplay.SECS_to_DHMS(3600))
        Assert.Equal(" 00: 02: 00", P3DDataDisplay.SECS_to_DHMS(120))
    End Sub

    <Fact>
    Public Sub WeekdaysFollowTheCalendar()
        Assert.Equal("Tuesday", P3DDataDisplay.DATE_to_DAY(15, 12, 2026))
        Assert.Equal("Saturday", P3DDataDisplay.DATE_to_DAY(19, 12, 2026))
        Assert.Equal("Saturday", P3DDataDisplay.DATE_to_DAY(15, 3, 2070))
        Assert.Equal("Monday", P3DDataDisplay.DATE_to_DAY(20, 1, 2070))
    End Sub

    <Fact>
    Public Sub RadioFrequencyCodesReadAsTheirChannels()
        ' Each hex digit reads as one decimal digit, with a leading 1 added: &H2150 gives 121.50,
        ' and &H1005 gives 110.05.
        Assert.Equal(" 121.50", P3DDataDisplay.commCode(&H2150))
        Assert.Equal(" 128.05", P3DDataDisplay.commCode(&H2805))
        Assert.Equal(" 126.95", P3DDataDisplay.commCode(&H2695))
        Assert.Equal(" 110.05", P3DDataDisplay.navCode(&H1005))
    End Sub

End Class
