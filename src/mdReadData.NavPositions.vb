' Copies navigation beacon positions (latitude, longitude, altitude) from received data records
' into the nav1LLA and nav2LLA fields. Each method copies field by field and overwrites every
' position field of its target on each call. For NAV1 that covers eight beacon kinds: ADF, VOR,
' glideslope, DME, TACAN and the inner, middle and outer markers. For NAV2 only the first five are
' copied, and the three marker positions are set to zero.
Option Strict Off
Option Explicit On

Imports LockheedMartin.Prepar3D.SimConnect

Partial Module mdReadData

    ''' <summary>
    ''' The eight beacon groups are copied in a fixed order, each as latitude, then longitude, then
    ''' altitude, into matching prefixed fields of nav1LLA.
    ''' </summary>
    Public Sub readNav1LatLonAltState(ByVal nav1LatLonAlt As mdStruct.Nav1_LatLonAlt_Data)

        nav1LLA.adf_latitude = nav1LatLonAlt.adfLatLonAlt.Latitude
        nav1LLA.adf_longitude = nav1LatLonAlt.adfLatLonAlt.Longitude
        nav1LLA.adf_altitude = nav1LatLonAlt.adfLatLonAlt.Altitude

        nav1LLA.vor_latitude = nav1LatLonAlt.vorLatLonAlt.Latitude
        nav1LLA.vor_longitude = nav1LatLonAlt.vorLatLonAlt.Longitude
        nav1LLA.vor_altitude = nav1LatLonAlt.vorLatLonAlt.Altitude

        nav1LLA.gs_latitude = nav1LatLonAlt.gsLatLonAlt.Latitude
        nav1LLA.gs_longitude = nav1LatLonAlt.gsLatLonAlt.Longitude
        nav1LLA.gs_altitude = nav1LatLonAlt.gsLatLonAlt.Altitude

        nav1LLA.dme_latitude = nav1LatLonAlt.dmeLatLonAlt.Latitude
        nav1LLA.dme_longitude = nav1LatLonAlt.dmeLatLonAlt.Longitude
        nav1LLA.dme_altitude = nav1LatLonAlt.dmeLatLonAlt.Altitude

        nav1LLA.tacan_latitude = nav1LatLonAlt.tacanLatLonAlt.Latitude
        nav1LLA.tacan_longitude = nav1LatLonAlt.tacanLatLonAlt.Longitude
        nav1LLA.tacan_altitude = nav1LatLonAlt.tacanLatLonAlt.Altitude

        ' Only NAV1 takes the inner, middle and outer marker positions from the incoming record.
        nav1LLA.im_latitude = nav1LatLonAlt.imLatLonAlt.Latitude
        nav1LLA.im_longitude = nav1LatLonAlt.imLatLonAlt.Longitude
        nav1LLA.im_altitude = nav1LatLonAlt.imLatLonAlt.Altitude

        nav1LLA.mm_latitude = nav1LatLonAlt.mmLatLonAlt.Latitude
        nav1LLA.mm_longitude = nav1LatLonAlt.mmLatLonAlt.Longitude
        nav1LLA.mm_altitude = nav1LatLonAlt.mmLatLonAlt.Altitude

        nav1LLA.om_latitude = nav1LatLonAlt.omLatLonAlt.Latitude
        nav1LLA.om_longitude = nav1LatLonAlt.omLatLonAlt.Longitude
        nav1LLA.om_altitude = nav1LatLonAlt.omLatLonAlt.Altitude

    End Sub

    ''' <summary>
    ''' Copies the same five groups as NAV1, from ADF to TACAN, with the same field pairing.
    ''' </summary>
    Public Sub readNav2LatLonAltState(ByVal nav2LatLonAlt As mdStruct.Nav2_LatLonAlt_Data)
        nav2LLA.adf_latitude = nav2LatLonAlt.adfLatLonAlt.Latitude
        nav2LLA.adf_longitude = nav2LatLonAlt.adfLatLonAlt.Longitude
        nav2LLA.adf_altitude = nav2LatLonAlt.adfLatLonAlt.Altitude

        nav2LLA.vor_latitude = nav2LatLonAlt.vorLatLonAlt.Latitude
        nav2LLA.vor_longitude = nav2LatLonAlt.vorLatLonAlt.Longitude
        nav2LLA.vor_altitude = nav2LatLonAlt.vorLatLonAlt.Altitude

        nav2LLA.gs_latitude = nav2LatLonAlt.gsLatLonAlt.Latitude
        nav2LLA.gs_longitude = nav2LatLonAlt.gsLatLonAlt.Longitude
        nav2LLA.gs_altitude = nav2LatLonAlt.gsLatLonAlt.Altitude

        nav2LLA.dme_latitude = nav2LatLonAlt.dmeLatLonAlt.Latitude
        nav2LLA.dme_longitude = nav2LatLonAlt.dmeLatLonAlt.Longitude
        nav2LLA.dme_altitude = nav2LatLonAlt.dmeLatLonAlt.Altitude

        nav2LLA.tacan_latitude = nav2LatLonAlt.tacanLatLonAlt.Latitude
        nav2LLA.tacan_longitude = nav2LatLonAlt.tacanLatLonAlt.Longitude
        nav2LLA.tacan_altitude = nav2LatLonAlt.tacanLatLonAlt.Altitude

        ' The marker fields are reset on every call. Any reader of nav2LLA sees 0.0 for them,
        ' which looks the same as a real position at zero latitude, longitude and altitude.
        nav2LLA.im_latitude = 0.0#
        nav2LLA.im_longitude = 0.0#
        nav2LLA.im_altitude = 0.0#

        nav2LLA.mm_latitude = 0.0#
        nav2LLA.mm_longitude = 0.0#
        nav2LLA.mm_altitude = 0.0#

        ' The outer marker is zeroed last, so after this method all 24 position fields of nav2LLA
        ' have been written.
        nav2LLA.om_latitude = 0.0#
        nav2LLA.om_longitude = 0.0#
        nav2LLA.om_altitude = 0.0#

    End Sub

End Module
