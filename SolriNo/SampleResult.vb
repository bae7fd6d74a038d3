''' <summary>
''' Holds one sample's position, reference number and its P, K, Mg and pH values.
''' </summary>
Public Class SampleResult
    Public Longitude As Double
    Public Latitude As Double
    Public SampleRef As Long
    Public SamplePValue As Single
    Public SampleKValue As Single
    Public SampleMgValue As Single
    Public SamplePhValue As Single

    ''' <summary>
    ''' Leaves every value at zero.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Takes longitude before latitude, the reverse of BoundaryPoint's constructor.
    ''' </summary>
    Public Sub New(lon As Double, lat As Double, ref As Long, p As Single, k As Single, mg As Single, ph As Single)
        Longitude = lon
        Latitude = lat
        SampleRef = ref
        SamplePValue = p
        SampleKValue = k
        SampleMgValue = mg
        SamplePhValue = ph
    End Sub
End Class
