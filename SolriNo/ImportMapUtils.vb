' Maps GPS longitude/latitude to UTM easting and northing, and those to screen pixels for a map
' view. ConvertGPSToMap fixes the UTM zone from the first non-zero point and reuses it.
' ZoomToExtents, ZoomIn and ZoomOut set MapScale (pixels per map unit) and the map centre.
' ConvertMapToScreen and ConvertScreenToMap combine those with ScreenWidth and ScreenHeight, which
' must be set before ZoomToExtents.
Imports Alriria.Libraries.UTMConversion


Class ImportMapUtils
    Public MapLeft As Double
    Public MapRight As Double
    Public MapTop As Double
    Public MapBottom As Double
    Public MapCenterX As Double
    Public MapCenterY As Double
    Public MapScale As Double
    Public MapMinX As Double
    Public MapMinY As Double
    Public MapMaxX As Double
    Public MapMaxY As Double
    Public GPSLon As Double
    Public GPSLat As Double
    Public UTMConv As New UTMConvert
    Public CurrentUTMZone As Short
    Public ScreenHeight As Long
    Public ScreenWidth As Long
    Private ScreenBrush As New SolidBrush(Color.Blue)
    Private GridBuilt As Boolean = False

    ''' <summary>
    ''' Centres the map on the first non-zero GPS position and sets scale 0.4. After that, GridBuilt
    ''' makes later calls do nothing; a zero longitude or latitude is ignored.
    ''' </summary>
    Public Sub BuildGridWithCenterPos(ByVal GPSx As Double, ByVal GPSy As Double)

        If GridBuilt = False And GPSx <> 0 And GPSy <> 0 Then
            UTMConv.Lon = GPSx
            UTMConv.Lat = GPSy
            UTMConv.CalcUTMZone()
            CurrentUTMZone = UTMConv.ZoneNumber
            UTMConv.LLtoUTM()
            MapCenterX = UTMConv.UTMEasting
            MapCenterY = UTMConv.UTMNorthing
            MapScale = 0.4
            GridBuilt = True

        End If

    End Sub


    ''' <summary>
    ''' While no zone is set (0 or -1), the zone is computed from this point. After that, each point
    ''' is projected into the stored zone, so all points share one coordinate system. A zero
    ''' longitude or latitude leaves Mapx and Mapy unchanged.
    ''' </summary>
    Public Sub ConvertGPSToMap(ByVal GPSx As Double, ByVal GPSy As Double, ByRef Mapx As Double, ByRef Mapy As Double)

        If CurrentUTMZone = 0 Or CurrentUTMZone = -1 Then
            If GPSx <> 0 And GPSy <> 0 Then
                UTMConv.Lon = GPSx
                UTMConv.Lat = GPSy
                UTMConv.CalcUTMZone()
                CurrentUTMZone = UTMConv.UTMZone
                UTMConv.LLtoUTM()
                Mapx = UTMConv.UTMEasting
                Mapy = UTMConv.UTMNorthing
            End If
        Else
            If GPSx <> 0 And GPSy <> 0 Then
                UTMConv.ZoneNumber = CurrentUTMZone
                UTMConv.Lon = GPSx
                UTMConv.Lat = GPSy
                UTMConv.LLtoUTM()
                Mapx = UTMConv.UTMEasting
                Mapy = UTMConv.UTMNorthing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fits the larger side of the box to 95% of the matching screen dimension and centres on the
    ''' box. Example: a box 200 wide and 100 high on an 800-pixel width gives scale 800 / 200 * 0.95
    ''' = 3.8. Equal sides use the height.
    ''' </summary>
    Public Sub ZoomToExtents(ByVal mapminx As Double, ByVal mapminy As Double, ByVal mapmaxx As Double, ByVal mapmaxy As Double)

        ' Size scale initially so whole field is on screen

        If (mapmaxx - mapminx > mapmaxy - mapminy) Then
            MapScale = ScreenWidth / (mapmaxx - mapminx) * 0.95
        Else
            MapScale = ScreenHeight / (mapmaxy - mapminy) * 0.95
        End If
        MapCenterX = mapminx + (mapmaxx - mapminx) / 2
        MapCenterY = mapminy + (mapmaxy - mapminy) / 2

    End Sub


    ''' <summary>
    ''' Screen Y grows downward, so the northing offset is flipped. Example: on an 800 x 600 screen
    ''' at scale 2, a point 10 east and 10 north of centre lands at (420, 280).
    ''' </summary>
    Public Sub ConvertMapToScreen(ByVal Mapx As Double, ByVal Mapy As Double, ByRef Screenx As Double, ByRef Screeny As Double)

        Screenx = ScreenWidth / 2 + (Mapx - MapCenterX) * MapScale
        Screeny = ScreenHeight - (ScreenHeight / 2 + (Mapy - MapCenterY) * MapScale)

    End Sub
    ''' <summary>
    ''' Inverse of ConvertMapToScreen: (420, 280) with the same settings returns to 10 east and 10
    ''' north of centre. MapScale must be non-zero.
    ''' </summary>
    Public Sub ConvertScreenToMap(ByVal Screenx As Double, ByVal Screeny As Double, ByRef Mapx As Double, ByRef Mapy As Double)

        Mapx = MapCenterX + (Screenx - ScreenWidth / 2) / MapScale
        Mapy = MapCenterY - (Screeny - ScreenHeight + ScreenHeight / 2) / MapScale

    End Sub

    ''' <summary>
    ''' Each step doubles or halves pixels per map unit and leaves the centre unchanged.
    ''' </summary>
    Public Sub ZoomIn()
        MapScale *= 2

    End Sub
    Public Sub ZoomOut()

        MapScale /= 2

    End Sub

End Class
