Option Compare Text

#Region "IMPORTS"

Imports System.Math
Imports Alriria.Libraries.PWXML.Win32

#End Region

Module GridData

#Region "GlobalDeclarations"

    'global declaration for the return code of the functions
    Public Const RC_OK As Integer = 0
    Public Const RC_ERROR As Integer = (-1)
    Public Const RC_NO_MEMORY As Integer = (-2)
    Public Const RC_EXIST As Integer = 1
    Public Const RC_NO_EXIST As Integer = 2

    'data validation checker
    Public GlMaxCount As Integer

    'Gridding Method
    Public GlnMethod As Integer

    'store number of data points in data file
    Public GlnCount As Integer

    'calctimer
    Public GlStartTimer As Long

    'store (regular) grid dimensions
    Public GlnRowCount As Integer
    Public GlnColumnCount As Integer

    'maximum iterations in bicubic spline routine
    Public GlnMaxIterations As Integer

    'Global Object Hanldes
    Public lObjectHandle1 As Integer
    Public lObjectHandle2 As Integer

    '-------------------------------------------------------------
    ' Declaration of global and public variables, used in subs.
    '-------------------------------------------------------------
    'variables to store min and max coordinates of point data
    Public dXMin As Double
    Public dXMax As Double
    Public dYMin As Double
    Public dYMax As Double
    Public MinZ As Double
    Public MaxZ As Double

    Private LowerZ As Double
    Private UpperZ As Double
    Private RangeZ As Double

    'store coordinates (x,y,z,w,v) and internal boolean (due to duplicate values) as arrays
    Public GlardX(1000000) As Double 'Columns
    ''' <summary>
    ''' Each of these arrays starts with indexes 0 to 1000000; ReadDataFile enlarges them
    ''' when a job has more points than that.
    ''' </summary>
    Public GlardY(1000000) As Double 'Rows
    Public GlardZ(1000000) As Double
    Public GlardW(1000000) As Double
    Public GlardV(1000000) As Double
    Public GlarnInB(1000000) As Boolean
    Public GlarnT(1000000) As Integer

    'internal values for gridcoord axes
    Public GldColumnCoord(1500) As Double
    Public GldRowCoord(1500) As Double

#End Region

    '-------------------------------------------------------------
    'routine will read currently selected GPS Project XML data
    '  points file into the program
    '-------------------------------------------------------------
    Public Function ReadDataFile(ByVal filename As String, ByVal ColName As String, ByVal FiltPercentage As Double, ByVal ColCount As Integer) As Boolean
        Dim xmlEngine As New PWXML.Win32.PWXML
        Dim IndexCol, Cnt, PntvalCount, KeptCount As Integer
        Dim Mapx, Mapy As Double

        ' Stored before loading so the column match below and BuildColourSchemeOnResult read
        ' these settings.
        GStat.ColourCount = ColCount
        GStat.FilterPercentage = FiltPercentage
        GStat.ColumnName = ColName

        'Load XML data
        If xmlEngine.LoadXMLFile(filename) Then
            xmlEngine.ReadPointValueJob()

            'Open and read file
            IndexCol = -1

            ' Option Compare Text makes this name match case-insensitive; the first matching
            ' column wins.
            For Cnt = 0 To xmlEngine.PWXMLPointValues.ValueCount - 1
                If xmlEngine.PWXMLPointValues.ValueNames(Cnt) = GStat.ColumnName Then
                    IndexCol = Cnt
                    Exit For
                End If
            Next

            'Only if we have selected a valid ColName
            If IndexCol <> -1 Then
                'Calculate Max and Min of Z
                xmlEngine.CalcMinMaxOfPointValueColumn(MinZ, MaxZ, IndexCol)

                ' With the minimum raised to 0 and a non-negative percentage, LowerZ is at
                ' least 0, so negative values are never kept.
                If MinZ < 0 Then
                    MinZ = 0
                End If

                RangeZ = MaxZ - MinZ

                'Set lower and upper Percentage change
                LowerZ = MinZ + (RangeZ * (GStat.FilterPercentage / 100))
                ' Example: MinZ 10, MaxZ 110 and 10 percent give RangeZ 100, LowerZ 20, UpperZ
                ' 100. Above 50 percent LowerZ passes UpperZ and no point is kept.
                UpperZ = MaxZ - (RangeZ * (GStat.FilterPercentage / 100))

                If xmlEngine.PWXMLPointValues.PointValuesCount > GlardX.Length Then
                    ReDim Preserve GlardX(xmlEngine.PWXMLPointValues.PointValuesCount - 1)
                    ReDim Preserve GlardY(xmlEngine.PWXMLPointValues.PointValuesCount - 1)
                    ReDim Preserve GlardZ(xmlEngine.PWXMLPointValues.PointValuesCount - 1)
                    ReDim Preserve GlardW(xmlEngine.PWXMLPointValues.PointValuesCount - 1)
                    ReDim Preserve GlardV(xmlEngine.PWXMLPointValues.PointValuesCount - 1)
                    ReDim Preserve GlarnInB(xmlEngine.PWXMLPointValues.PointValuesCount - 1)
                    ReDim Preserve GlarnT(xmlEngine.PWXMLPointValues.PointValuesCount - 1)
                End If

                ' Kept points are packed from index 0 in file order; the first kept point
                ' fixes the UTM zone if none is set.
                KeptCount = 0
                For PntvalCount = 0 To xmlEngine.PWXMLPointValues.PointValuesCount - 1
                    If (xmlEngine.PWXMLPointValues.PointValues(PntvalCount).Values(IndexCol) >= LowerZ And _
                        xmlEngine.PWXMLPointValues.PointValues(PntvalCount).Values(IndexCol) <= UpperZ) Then

                        'Convert Lat/Lon into Easting/Northing
                        ConvertGPSToMap(xmlEngine.PWXMLPointValues.PointValues(PntvalCount).Point.Longitude, xmlEngine.PWXMLPointValues.PointValues(PntvalCount).Point.Latitude, Mapx, Mapy)

                        GlardX(KeptCount) = Mapx
                        GlardY(KeptCount) = Mapy
                        GlardZ(KeptCount) = xmlEngine.PWXMLPointValues.PointValues(PntvalCount).Values(IndexCol)
                        KeptCount += 1

                    End If
                Next


                ' Counts only the kept points, so
                ' CalculateMinMaxPointsCoordinates scans just those slots.
                GlnCount = KeptCount
                GStat.BuildColourSchemeOnResult("") 'just use the itsName from GStat as there's no Point Value file

                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function


    '--------------------------------------------------------------
    'Calculating the maximum distance between two poitns in the grid
    '--------------------------------------------------------------
    Public Sub CalculateMaxDistance(ByRef dD As Double)
        ' Diagonal of the bounding box; for example a 300 by 400 extent gives 500.
        dD = Sqrt((dXMax - dXMin) * (dXMax - dXMin) + (dYMax - dYMin) * (dYMax - dYMin))
    End Sub

    '--------------------------------------------------------------
    'routine to find minimum and maximum c-values
    '--------------------------------------------------------------
    Public Sub CalculateMinMaxPointsCoordinates(ByRef dXMin As Double, ByRef dYMin As Double, ByRef dXMax As Double, ByRef dYMax As Double)
        Dim nCntr As Integer

        'initialize the values for the first loop step
        dXMin = GlardX(0)
        dXMax = GlardX(0)
        dYMin = GlardY(0)
        dYMax = GlardY(0)

        For nCntr = 1 To GlnCount - 1
            'x-min and x-max:
            If dXMin > GlardX(nCntr) Then dXMin = GlardX(nCntr)
            If dXMax < GlardX(nCntr) Then dXMax = GlardX(nCntr)

            'y-min and y-max:
            If dYMin > GlardY(nCntr) Then dYMin = GlardY(nCntr)
            If dYMax < GlardY(nCntr) Then dYMax = GlardY(nCntr)
        Next nCntr
    End Sub

End Module
