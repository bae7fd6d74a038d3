' Groups a field's reference location with its soil type and soil texture. FieldInfoReference
' stores a reference text with latitude and longitude, filled empty, from two separate
' coordinates, or from a map point.
Imports GMap.NET

Public Class FieldInfo
    Inherits Object

    Public fieldReference As FieldInfoReference
    Public soilType As SoilType
    Public soilTexture As SoilTexture

End Class

Public Class FieldInfoReference
    Inherits Object

    ' Public Variables
    Public Reference As String
    Public Latitude As Double
    Public Longitude As Double

    ' Public Functions
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal newReference As String,
                   ByVal newLatitude As Double,
                   ByVal newLongitude As Double)
        MyBase.New()

        ' set our glodal variables from given variables
        Reference = newReference
        Latitude = newLatitude
        Longitude = newLongitude

    End Sub

    ''' <summary>
    ''' The point's Lat and Lng are unpacked into the two Double fields, so afterwards the reference
    ''' holds plain numbers rather than a map point.
    ''' </summary>
    Public Sub New(ByVal newReference As String, ByVal newPoint As PointLatLng)
        MyBase.New()

        ' set our glodal variables from given variables
        Reference = newReference
        Latitude = newPoint.Lat
        Longitude = newPoint.Lng

    End Sub

End Class
