''' <summary>
''' Holds one land parcel's data: its boundary as latitude/longitude points, field areas and names,
''' and parcel codes. Helpers format the areas to three decimals, assemble a map reference from
''' sheet and parcel identifiers, and compute the boundary's bounding box. CalculateBoundaryExtents
''' must run after boundary is filled for minX through maxY to mean anything. RPALicense just pairs
''' a web-site address with a second string given at construction.
''' </summary>
Public Class RPABoundary
    Public mapReference As String
    Public fieldArea As Single
    Public currentFieldWorkingArea As Double
    Public bbFieldName As String
    Public bbFieldArea As Single
    Public bbFieldId As Long?
    Public import As Boolean
    Public newField As Boolean = False
    Public boundary As New List(Of GMap.NET.PointLatLng)

    ''' <summary>
    ''' X fields hold longitude and Y fields hold latitude; only CalculateBoundaryExtents sets them.
    ''' </summary>
    Public minX As Double
    Public minY As Double
    Public maxX As Double
    Public maxY As Double

    Public parcelCode As Integer
    Public parcelDescription As String
    Public OSReference As String

    Function getImport()
        Return Nothing
    End Function

    Function getFieldArea() As String
        ' Rounds before formatting, so 1.23456 becomes "1.235".
        Return String.Format("{0:0.000}", Math.Round(fieldArea, 3))
    End Function

    Function getBBFieldArea() As String
        Return String.Format("{0:0.000}", Math.Round(bbFieldArea, 3))
    End Function


    Public Function getDesc() As String
        Return parcelDescription
    End Function

    ''' <summary>
    ''' The parcel square number goes before the sheet quadrant: sheetId "AB12CD" and parcelId
    ''' "5678" give "AB" + "12" + "56" + "CD" + "78" = "AB1256CD78".
    ''' </summary>
    Function BuildMapReference(ByVal sheetId As String, ByVal parcelId As String) As String
        Dim gridSquareLetters As String = Microsoft.VisualBasic.Left(sheetId, 2)
        Dim gridSquareNumbers As String = Microsoft.VisualBasic.Mid(sheetId, 3, 2)
        Dim gridSquareQuadrant As String = Microsoft.VisualBasic.Right(sheetId, 2)
        Dim PLSSSquareNumber As String = Microsoft.VisualBasic.Left(parcelId, 2)
        Dim PLSSSquareQuadrant As String = Microsoft.VisualBasic.Right(parcelId, 2)
        Return gridSquareLetters + gridSquareNumbers + PLSSSquareNumber + gridSquareQuadrant + PLSSSquareQuadrant
    End Function

    Public Sub CalculateBoundaryExtents()
        ' The flag seeds all four extents from the first point. With an empty boundary the loop
        ' never runs, so the extents keep their earlier values, which start at zero.
        Dim firstParcel As Boolean = True
        '       Loop through this parcels boundary pytpoints
        For Each p In boundary
            If firstParcel Then
                minX = p.Lng
                minY = p.Lat
                maxX = p.Lng
                maxY = p.Lat
                firstParcel = False
            Else
                '               Find the full extents for all the parcels
                minX = Math.Min(p.Lng, minX)
                minY = Math.Min(p.Lat, minY)
                maxX = Math.Max(p.Lng, maxX)
                maxY = Math.Max(p.Lat, maxY)
            End If
        Next
    End Sub

End Class


Public Class RPALicense
    Public WebSiteAddress As String
    Public Other As String
    Public Sub New(ByVal thisWebSiteAddress As String, ByVal thisOther As String)
        WebSiteAddress = thisWebSiteAddress
        Other = thisOther
    End Sub
End Class
