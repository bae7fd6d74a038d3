Imports Alriria.Libraries.PWXML.Win32

''' <summary>
''' The boundary being mapped on the main map (frmNewBoundary): its points in the order they were
''' set, and the mode the map is in. BuildXML writes the points as a boundary job file.
''' </summary>
Public Class NewBoundary
    Public Shared CurrentBoundaryMode As NewBoundaryMode = NewBoundaryMode.None

    Private Shared points As New List(Of NewBoundaryPoint)

    ''' <summary>
    ''' The boundary file BuildXML writes, in the data folder, as for the other boundary builds.
    ''' </summary>
    Private Shared ReadOnly Property XMLFilename As String
        Get
            Return FileHelper.DataFolder & "boundary.xml"
        End Get
    End Property

    Public Shared Function GetNumPoints() As Integer
        Return points.Count
    End Function

    Public Shared Function GetPoint(index As Integer) As NewBoundaryPoint
        Return points(index)
    End Function

    Public Shared Function GetNewBoundaryPoint(index As Integer) As GMap.NET.PointLatLng
        Return New GMap.NET.PointLatLng(points(index).y, points(index).x)
    End Function

    Public Shared Sub DeleteLastNewBoundaryPoint()
        If points.Count > 0 Then
            points.RemoveAt(points.Count - 1)
        End If
    End Sub

    Public Shared Sub ClearNewBoundaryPoints()
        points.Clear()
    End Sub

    ''' <summary>
    ''' Writes the points as a boundary job of the customer, farm and field to XMLFilename. A
    ''' boundary needs at least three points; with fewer, or when the file cannot be written,
    ''' nothing is kept and False is returned.
    ''' </summary>
    Public Shared Function BuildXML(customerGuid As String, farmGuid As String, fieldGuid As String) As Boolean
        If points.Count < 3 Then Return False
        Try
            Dim pwxml As New PWXML
            pwxml.PWXMLHeader.CustomerId = customerGuid
            pwxml.PWXMLHeader.FarmId = farmGuid
            pwxml.PWXMLHeader.FieldId = fieldGuid
            pwxml.PWXMLHeader.OptypeId = 0
            pwxml.PWXMLHeader.OpTypeName = "Boundary"
            pwxml.PWXMLHeader.OpTypeTiedToForm = True
            pwxml.PWXMLHeader.StartOfJob = pwxml.ConvertNowToISODateandTime()
            pwxml.PWXMLHeader.EndOfJob = pwxml.ConvertNowToISODateandTime()
            For Each point In points
                pwxml.AddPointToJob(point.x, point.y, 0, 0, 0, 0, 0, 0, "")
            Next
            pwxml.PWXMLHeader.JobSizeHa = Math.Round(pwxml.CalcAreaOfPolygon, 1)
            pwxml.CalcExtents()
            pwxml.WriteXMLDataToDisk(XMLFilename, "BBCore", True, "WT3")
        Catch ex As Exception
            Return False
        End Try
        Return System.IO.File.Exists(XMLFilename)
    End Function
End Class
