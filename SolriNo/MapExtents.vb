Imports GMap.NET

Public Class MapExtents
    Public MinX As Double 'Left
    Public MaxX As Double 'Right
    Public MinY As Double 'Bottom
    Public MaxY As Double 'Top
    Public CentreX As Double 'Centre of zoom - only used in lower zoom - certain overviews.
    Public CentreY As Double

    ''' <summary>
    ''' Arguments come as (minX, minY, maxX, maxY), not in field order.
    ''' </summary>
    Sub New(ByVal newMinX As Double, ByVal newMinY As Double, ByVal newMaxX As Double, ByVal newMaxY As Double)
        MinX = newMinX
        MaxX = newMaxX
        MinY = newMinY
        MaxY = newMaxY
    End Sub

    ''' <summary>
    ''' Leaves every bound and centre at zero.
    ''' </summary>
    Sub New()

    End Sub

    ''' <summary>
    ''' Midpoint of the bounds, for example MinX 2 and MaxX 6 give 4.
    ''' </summary>
    Public Function CenterOfExtentsX() As Double
        Return MinX + ((MaxX - MinX) / 2)
    End Function

    Public Function CenterOfExtentsY() As Double
        Return MinY + ((MaxY - MinY) / 2)
    End Function
End Class
