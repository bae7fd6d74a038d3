Public Class PointData

    'this class is for a data layer that consists of samples or soil analysis data 
    Public PointValues As New List(Of PointValue)
    ''' <summary>
    ''' Stays -1 until a successful read sets it to the mean of the points kept.
    ''' </summary>
    Public MeanValue As Double = -1

    ''' <summary>
    ''' Reads comma-separated x,y,value lines and keeps only the points inside the boundary in
    ''' BoundaryXMLFilename. It returns False if the boundary will not load, the file will not open,
    ''' or any line fails to parse. Points kept before a failure stay in the list.
    ''' </summary>
    Public Function ReadGridValues(Filename As String, BoundaryXMLFilename As String)
        Dim myPWXML As New Alriria.Libraries.PWXML.Win32.PWXML
        If myPWXML.LoadXMLFile(BoundaryXMLFilename) Then
            myPWXML.ReadBoundaryJob()
            Dim fileReader As System.IO.StreamReader
            Try
                fileReader = New System.IO.StreamReader(Filename)
            Catch ex As Exception
                Return False
            End Try
            Try
                Do
                    Dim Line As String = fileReader.ReadLine
                    Dim SplitLine() As String = Line.Split(",")

                    'add the data to the list 
                    If SplitLine.Count > 0 Then
                        Dim NewPointValue As New PointValue
                        NewPointValue.GPSx = Convert.ToDouble(SplitLine(0))
                        NewPointValue.GPSy = Convert.ToDouble(SplitLine(1))
                        NewPointValue.Value = Convert.ToDouble(SplitLine(2))

                        'make sure it is within the field boundary 
                        If myPWXML.InBoundaryByLatLng(NewPointValue.GPSx, NewPointValue.GPSy) Then
                            Me.PointValues.Add(NewPointValue)
                        End If

                    End If

                Loop Until fileReader.EndOfStream
            Catch ex As Exception
                fileReader.Close()
                Return False
            End Try

            fileReader.Close()

            'get the mean value of all data in the field (always only 1 layer of data)
            Call CalculateMean()

            Return True
        Else
            Return False
        End If
    End Function

    Private Sub CalculateMean()

        Dim Total As Double = 0
        For Cnt As Integer = 0 To Me.PointValues.Count - 1
            Total = Total + Me.PointValues(Cnt).Value
        Next

        ' With no points kept, this is 0/0, which gives NaN for a Double rather than raising an
        ' error.
        Me.MeanValue = Total / Me.PointValues.Count

    End Sub


End Class

Public Class PointValue

    Public GPSx As Double
    Public GPSy As Double
    Public Value As Double

End Class
