#Region "Imports"

Imports Alriria.Libraries.UTMConversion

#End Region

''' <summary>
''' Set of utilities for GPS Locations
''' </summary>
Friend Module GPSUtils


#Region "ProjectionHandling"

    'Using UTM WGS84 

    ''' <summary>
    ''' An instance of the helper class
    ''' </summary>
    Public UTMConv As New UTMConvert

    ''' <summary>
    ''' The current UTM Zone which everything is projected to
    ''' </summary>
    Public CurrentUTMZone As Integer

    ''' <summary>
    ''' Call this when Loading the View for a Job. Needs only to be called once per Job, as the whole job is 
    ''' assumed to be in one UTM Zone
    ''' </summary>
    ''' <param name="GPSx"></param>
    ''' <param name="GPSy"></param>
    ''' <remarks></remarks>
    Public Sub CalcUTMZoneForThisJob(ByVal GPSx As Double, ByVal GPSy As Double)

        ' Lon and Lat must be set before CalcUTMZone, which reads them; the zone found here is
        ' reused by every later conversion in the job.
        UTMConv.Lon = GPSx
        UTMConv.Lat = GPSy
        UTMConv.CalcUTMZone()

        'extract the UTM Zone and store it in 'CurrentUTMZone'
        CurrentUTMZone = UTMConv.ZoneNumber

    End Sub

#Region "UTMCalcs"

    'Only call in teh event of having one value that shoudl be in Lon/Lat and one that shoud be in 
    'UTMCalcs. This will derive the UTM Zone from the Lon/Lat values

    ''' <summary>
    ''' Convert Lon/Lat to MapX/Y
    ''' </summary>
    ''' <param name="GPSx">LONGITUDE</param>
    ''' <param name="GPSy">LATITUDE</param>
    ''' <param name="Mapx">EASTING</param>
    ''' <param name="Mapy">NORTHING</param>
    ''' <remarks></remarks>
    Public Sub ConvertGPSToMap(ByVal GPSx As Double, ByVal GPSy As Double, ByRef Mapx As Double, ByRef Mapy As Double)

        ' Zero or -1 means no zone is fixed yet, so the first point converted picks the zone
        ' and all later points are projected into it, even if they lie in a neighbouring zone.
        If (CurrentUTMZone = 0 Or CurrentUTMZone = -1) Then
            'Calc New Zone
            UTMConv.Lon = GPSx
            UTMConv.Lat = GPSy
            UTMConv.CalcUTMZone()
            CurrentUTMZone = UTMConv.UTMZone
            UTMConv.LLtoUTM()
            Mapx = UTMConv.UTMEasting
            Mapy = UTMConv.UTMNorthing
        Else
            'Just convert from GPS to Map in established UTM ZOne
            UTMConv.ZoneNumber = CurrentUTMZone
            ' Setting ZoneNumber first makes LLtoUTM use the job's zone rather than the
            ' point's own.
            UTMConv.Lon = GPSx
            UTMConv.Lat = GPSy
            UTMConv.LLtoUTM()
            Mapx = UTMConv.UTMEasting
            Mapy = UTMConv.UTMNorthing
        End If

    End Sub

    'convert MapX/Y to LON/LAT

    ''' <summary>
    ''' Convert MapX/Y to Lon/Lat
    ''' </summary>
    ''' <param name="Mapx">EASTING</param>
    ''' <param name="Mapy">NORTHING</param>
    ''' <param name="GPSx">LONGTITUDE</param>
    ''' <param name="GPSy">LATITUDE</param>
    ''' <remarks></remarks>
    Public Sub ConvertMapToGPS(ByVal Mapx As Double, ByVal Mapy As Double, ByRef GPSx As Double, ByRef GPSy As Double)

        'Just convert from Map to  GPS in established UTM ZOne
        UTMConv.ZoneNumber = CurrentUTMZone
        ' Uses CurrentUTMZone, so easting and northing must come from the same zone for the
        ' round trip to return the original position.
        UTMConv.UTMEasting = Mapx
        UTMConv.UTMNorthing = Mapy
        UTMConv.UTMtoLL()
        GPSx = UTMConv.Lon
        GPSy = UTMConv.Lat

    End Sub

#End Region

#Region "Mercator"

    Public Sub ConvertGPSToMapMercator(ByVal lon As Double, ByVal lat As Double, ByRef x As Double, ByRef y As Double)

        'Convert Degrees to Radians
        Const DEGREES_TO_RADIANS As Double = (Math.PI / 180)
        Const EARTH_RADIUS As Double = 20037508.34

        ' Scales longitude so -180 to 180 degrees spans -20037508.34 to 20037508.34; for
        ' example 90 degrees gives 10018754.17.
        x = (lon * EARTH_RADIUS / 180)

        ' This is ln(tan(45 + lat/2)) in degree units; latitude 0 gives 0, and latitude -90
        ' takes the log of zero, so the poles have no finite value.
        y = Math.Log(Math.Tan((90 + lat) * Math.PI / 360)) / DEGREES_TO_RADIANS

        y = y * EARTH_RADIUS / 180

    End Sub

    ''' <summary>
    ''' Convert Mercator coords to LONLAT
    ''' </summary>
    ''' <param name="x">Easting</param>
    ''' <param name="y">Northing</param>
    ''' <param name="lon">Lon</param>
    ''' <param name="lat">Lat</param>
    ''' <remarks></remarks>
    Public Sub ConvertMapToGPSMercator(ByVal x As Double, ByVal y As Double, ByRef lon As Double, ByRef lat As Double)

        Const RADIANS_TO_DEGREES As Double = (180 / Math.PI)

        Const EARTH_RADIUS As Double = 20037508.34

        lon = (x / EARTH_RADIUS) * 180

        lat = (y / EARTH_RADIUS) * 180
        ' Reverses the forward step: y is first rescaled to degrees, then 2*atan(exp(y)) less
        ' 90 degrees restores latitude; y of 0 gives 0.
        lat = (RADIANS_TO_DEGREES * (2 * Math.Atan(Math.Exp(lat * Math.PI / 180)) - (Math.PI / 2)))

    End Sub

#End Region

#End Region

End Module
