' Converts between Ordnance Survey grid references, eastings and northings, and latitude and
' longitude using the GeoUK library. Grid-reference text is parsed by a private routine into
' metres, and the public converters run GeoUK's transforms between WGS84 and OSGB36 in one
' direction or the other. Formatting from a point takes the two grid letters from GeoUK and builds
' the digits itself.
Imports GeoUK
Imports GeoUK.Coordinates
Imports GeoUK.Ellipsoids
Imports GeoUK.Projections
Imports GeoUK.Convert
Imports System.Text.RegularExpressions

Public Class GeoUKHelper

    Private Shared Function ConvertMapRefToEastingNorthing(ByVal mapReference As String) As EastingNorthing
        mapReference = mapReference.Trim()
        ' Two capital letters then digits; spaces may sit between letters and digits and between
        ' the easting and northing halves.
        Dim pattern As New Regex("^[A-Z]{2}\s*[0-9]+\s*[0-9]+$")

        If Not pattern.IsMatch(mapReference) Then
            Throw New FormatException("invalid grid reference: " + mapReference)
        End If

        Dim gridChar1 As Char = mapReference.Substring(0, 1).ToUpper()
        Dim gridChar2 As Char = mapReference.Substring(1, 1).ToUpper()

        ' Worked example, "SU 123 456": S gives 18 and U gives 20, which the shift below turns
        ' into 17 and 19.
        Dim eOffset As Integer = Asc(gridChar1) - Asc("A")
        Dim nOffset As Integer = Asc(gridChar2) - Asc("A")

        'Alternate grid letters, skipping "I"
        If eOffset > 7 Then
            eOffset -= 1
        End If
        If nOffset > 7 Then
            nOffset -= 1
        End If

        ' After the shift, only first letters H to T (offsets 7 to 18) are accepted.
        If eOffset < 7 Or eOffset > 18 Then
            Throw New InvalidExpressionException("invalid grid reference: " + mapReference)
        End If

        ' e2 and n2 are the 100 km square indices; for SU, e2 = (15 Mod 5)*5 + 19 Mod 5 = 4 and n2
        ' = 19 - 15 - 3 = 1.
        Dim e2 As Integer = ((eOffset - 2) Mod 5) * 5 + (nOffset Mod 5)
        Dim n2 As Double = 19 - Math.Floor(eOffset / 5) * 5 - Math.Floor(nOffset / 5)

        Dim offsets As String() = mapReference.Substring(2).Trim().Split(" ")
        ' With no space the digit run is split in half; an odd count leaves unequal halves and is
        ' rejected below.
        If offsets.Length = 1 Then
            offsets = New String() {offsets(0).Substring(0, offsets(0).Length / 2), offsets(0).Substring(offsets(0).Length / 2)}
        End If
        Dim eOffsetStr As String = offsets(0)
        Dim nOffsetStr As String = offsets(1)
        If eOffsetStr.Length <> nOffsetStr.Length Then
            Throw New InvalidExpressionException("invalid grid reference: " + mapReference)
        End If

        ' Padding scales the digits to metres: "123" and "456" become 12300 and 45600, so SU 123
        ' 456 ends as 412300, 145600.
        eOffsetStr = eOffsetStr.PadRight(5, "0")
        nOffsetStr = nOffsetStr.PadRight(5, "0")

        Dim easting As Integer = Integer.Parse(e2.ToString() + eOffsetStr.ToString())
        Dim northing As Integer = Integer.Parse(n2.ToString() + nOffsetStr.ToString())

        Return New EastingNorthing(easting, northing)
    End Function

    Public Shared Function ConvertToOSMapReferenceLong(ByVal point As LatitudeLongitude, ByVal numberOfDigits As Integer) As String
        If numberOfDigits < 3 Or numberOfDigits > 5 Then
            Throw New ConstraintException("invalid number of digits")
        End If

        ' The point is read as WGS84, passed through the ETRS89-to-OSGB36 transform, then
        ' projected on the Airy 1830 ellipsoid to British National Grid.
        Dim wgs84Coordinates As Cartesian = ToCartesian(New Wgs84(), point)
        Dim osgb36Coordinates As Cartesian = Transform.Etrs89ToOsgb36(wgs84Coordinates)
        Dim eastingNorthing As EastingNorthing = ToEastingNorthing(New Airy1830(), New BritishNationalGrid(), osgb36Coordinates)

        ' Only the two letters of GeoUK's map reference are kept; the digits are rebuilt below at
        ' the requested precision.
        Dim mapRef As Osgb36 = New Osgb36(eastingNorthing)
        Dim mapReferenceOriginal As String = mapRef.MapReference

        ' Mod 100000 drops the 100 km part and the digits are truncated rather than rounded: easting
        ' 312345 with 3 digits gives "123".
        Return mapReferenceOriginal.Substring(0, 2) + " " + (Math.Floor(eastingNorthing.Easting) Mod 100000).ToString("00000").Substring(0, numberOfDigits) + " " + (Math.Floor(eastingNorthing.Northing) Mod 100000).ToString("00000").Substring(0, numberOfDigits)
    End Function

    Public Shared Function ConvertToOSMapReference(ByVal point As EastingNorthing, ByVal numberOfDigits As Integer) As String
        If numberOfDigits < 3 Or numberOfDigits > 5 Then
            Throw New ConstraintException("invalid number of digits")
        End If

        Dim mapRef As Osgb36 = New Osgb36(point)
        Dim mapReferenceOriginal As String = mapRef.MapReference

        ' ToString("00000") keeps leading zeros: easting 401234 gives 01234, so 3 digits yield
        ' "012".
        Return mapReferenceOriginal.Substring(0, 2) + " " + (Math.Floor(point.Easting) Mod 100000).ToString("00000").Substring(0, numberOfDigits) + " " + (Math.Floor(point.Northing) Mod 100000).ToString("00000").Substring(0, numberOfDigits)
    End Function

    Public Shared Function ConvertToLatLong(ByVal mapReference As String) As LatitudeLongitude
        Dim eastingNorthing As EastingNorthing = ConvertMapRefToEastingNorthing(mapReference)
        ' Reverse of the path above: grid metres to OSGB36 Cartesian, then OSGB36-to-ETRS89, then
        ' latitude and longitude on WGS84.
        Dim osgb36Coordinates As Cartesian = Transform.Osgb36ToEtrs89(ToCartesian(New Airy1830(), New BritishNationalGrid(), New EastingNorthing(eastingNorthing.Easting, eastingNorthing.Northing)))
        Return ToLatitudeLongitude(New Wgs84(), osgb36Coordinates)
    End Function

    Public Shared Function ConvertToLatLongForGMap(ByVal mapReference As String) As GMap.NET.PointLatLng
        Dim eastingNorthing As EastingNorthing = ConvertMapRefToEastingNorthing(mapReference)
        Dim osgb36Coordinates As Cartesian = Transform.Osgb36ToEtrs89(ToCartesian(New Airy1830(), New BritishNationalGrid(), New EastingNorthing(eastingNorthing.Easting, eastingNorthing.Northing)))
        Dim latLong As LatitudeLongitude = ToLatitudeLongitude(New Wgs84(), osgb36Coordinates)
        ' Same result as ConvertToLatLong, repackaged for GMap.NET.
        Return New GMap.NET.PointLatLng(latLong.Latitude, latLong.Longitude)
    End Function

    Public Shared Function ConvertToEastingAndNorthing(ByVal mapReference As String) As EastingNorthing
        ' Exposes the parser, including its FormatException or InvalidExpressionException on bad
        ' references.
        Return ConvertMapRefToEastingNorthing(mapReference)
    End Function
End Class
