Option Strict Off
Option Explicit On 

''' <summary>
''' Wraps the native "Distance" library for inverse distance gridding. All state lives in GridData
''' and the native object, so a run goes InitInvGridding, DistanceInThread, CheckDistanceThread
''' polled until True, then CloseInvGridding.
''' </summary>
Module InverseDistance
    '
    'This function creates the distance object.
    'Returns the type of error on error.
    '
    Public Declare Function InvDstCreate Lib "Distance" () As Integer
    '
    'This function deletes the distance object.
    '
    Public Declare Function InvDstDelete Lib "Distance" () As Integer
    '
    'This function sets the Grid Coordinate
    '
    Public Declare Function InvDstSetGrid Lib "Distance" (ByVal nColumn As Integer, ByRef pCoordX As Double, ByVal nRow As Integer, ByRef pCoordY As Double) As Integer
    Public Declare Function InvDstSetGridEx Lib "Distance" (ByVal nColumn As Integer, ByRef pCoordX As Double, ByVal nRow As Integer, ByRef pCoordY As Double, ByRef pType As Integer) As Integer
    '
    'Use this function to set you data (the known data) 
    'Returns -1 if it fails.
    '
    Public Declare Function InvDstSetData Lib "Distance" (ByVal n As Integer, ByRef pX As Double, ByRef pY As Double, ByRef pZ As Double) As Integer
    '
    'This function fills the array starting at V(0) with the result of the
    'interpolation for each grid value.  It is assumed that the array V is 
    'large enough to hold these values.
    '
    Public Declare Function InvDstGetValues Lib "Distance" (ByRef dV As Double) As Integer
    '
    'This function gets or sets the maximum search radius.
    '
    Public Declare Function InvDstGetSearchRadius Lib "Distance" () As Double
    Public Declare Function InvDstSetSearchRadius Lib "Distance" (ByVal dRadius As Double) As Double
    '
    'Use this function to get or set the number of nearest points used
    'while interpolating.
    '
    Public Declare Function InvDstGetNearestPoints Lib "Distance" () As Integer
    Public Declare Function InvDstSetNearestPoints Lib "Distance" (ByVal lNearestCount As Integer) As Integer
    '
    'Use this function to get or set the power used while interpolating.
    'The default value is 2.
    '
    Public Declare Function InvDstGetPower Lib "Distance" () As Double
    Public Declare Function InvDstSetPower Lib "Distance" (ByVal dPower As Double) As Double
    '
    'Use this function to get or set the tolerance value.
    'The default value is 15 degrees.
    '
    Public Declare Function InvDstGetTolerance Lib "Distance" () As Double
    Public Declare Function InvDstSetTolerance Lib "Distance" (ByVal dTolerance As Double) As Double

    Public Declare Function InvDstSetPlateauRadius Lib "Distance" (ByVal PlateauRadius As Double) As Double
    ' Set 0 to disable
    ' "Plateau" is inner area of full weight when searching a grid cell, set in meters
    '
    'The Missing Value parameter is used
    'when there is no data points within the radius
    'Use this function to set that value.
    'Default: zero ;)
    '
    Public Declare Function InvDstSetMissingValue Lib "Distance" (ByVal dMissingValue As Double) As Double
    '
    'This function starts the interpolation in a 'thread'.
    '
    Public Declare Function InvDstCalculateInThread Lib "Distance" () As Integer
    '
    'Use this function to get the current progress of the interpolation.
    'It returns a value from 0 to 100.
    ' Divide the result by 100 to get the percentage.
    '
    Public Declare Function InvDstGetCurrentProgress Lib "Distance" () As Integer
    '
    'Use this function to cancel or abort the interpolation process.
    '
    Public Declare Function InvDstCancel Lib "Distance" () As Integer
    '
    'When this function returns 1, the interpolation is complete and
    'you may move on by calling the FinishDistanceThread function to
    'get the grid values.
    '
    Public Declare Function InvDstIsFinish Lib "Distance" () As Integer

    Public Const INVDIST_ERROR_CANT_CREATE_OBJECT As Integer = 1
    Public Const INVDIST_ERROR_CREATE_OBJECT_NO_FUNCTION As Integer = 2
    Public Const INVDIST_ERROR_CANT_CREATE_GRID As Integer = 3
    Public Const INVDIST_ERROR_CANT_SET_DATA As Integer = 4
    Public Const INVDIST_ERROR_CANT_START_THREAD As Integer = 5
    Public Const INVDIST_ERROR_SET_DATA_NO_FUNCTION As Integer = 6
    Public Const INVDIST_ERROR_SET_GRID_NO_FUNCTION As Integer = 7
    Public Const INVDIST_ERROR_START_THREAD_NO_FUNCTION As Integer = 8
    Public Const INVDIST_ERROR_GET_VALUES_NO_FUNCTION As Integer = 9

    ''' <summary>
    ''' Resets GridData for a new run and creates the native object. GlnCount is zeroed here, so
    ''' points must be read after this call and before DistanceInThread. Returns 0 on success, or
    ''' one of the INVDIST_ERROR codes.
    ''' </summary>
    Public Function InitInvGridding(ByVal ColumnCount As Integer, ByVal RowCount As Integer) As Integer
        Dim Res As Integer
        GridData.GlMaxCount = 1000000

        GridData.GlnCount = 0
        GridData.GlnRowCount = RowCount
        GridData.GlnColumnCount = ColumnCount

        ' GlnMethod 1 means initialised. DistanceInThread sets it to 2 once the thread has
        ' started.
        GridData.GlnMethod = 1

        'No "holes"
        For N As Integer = 0 To (GridData.GlnRowCount * GridData.GlnColumnCount)
            ' The loop bound is inclusive, so GlarnT needs RowCount*ColumnCount+1 entries. For
            ' example, a 100 by 100 grid writes indices 0 to 10000.
            GridData.GlarnT(N) = 1
        Next

        ' A missing DLL or entry point raises an exception instead of returning -1. This handler
        ' turns that into code 2.
        On Error GoTo ErrorHandler

        '
        'Create the distance object
        '
        Dim nResult As Integer
        nResult = InvDstCreate
        ' Only a zero result means success. Res is never assigned, so the function returns 0
        ' here.
        If nResult = 0 Then
            InitInvGridding = Res
        Else
            InitInvGridding = INVDIST_ERROR_CANT_CREATE_OBJECT
        End If
        ' Needed so the success path does not fall through into ErrorHandler.
        Exit Function

ErrorHandler:
        InitInvGridding = INVDIST_ERROR_CREATE_OBJECT_NO_FUNCTION
    End Function

    Public Sub CloseInvGridding()
        '
        'Destroy the distance object
        InvDstDelete()
    End Sub

    ''' <summary>
    ''' Fills GldColumnCoord and GldRowCoord with evenly spaced coordinates. With no boundary, the
    ''' extent comes from the data points. With a boundary, dXMin to dYMax are used as they already
    ''' stand.
    ''' </summary>
    Public Sub CreateInvGrid()
        Dim I As Integer

        If BoundaryStuff.BoundaryCount = 0 Then
            GridData.CalculateMinMaxPointsCoordinates(GridData.dXMin, GridData.dYMin, GridData.dXMax, GridData.dYMax)
        End If

        Dim dSteep As Double
        Dim dSteepY As Double

        ' A real spacing needs at least 2 columns and 2 rows. For example, dXMin 0, dXMax 990 and
        ' 100 columns give a step of 10, so the columns run 0, 10 and so on up to 990.
        dSteep = (GridData.dXMax - GridData.dXMin) / (GridData.GlnColumnCount - 1)
        dSteepY = (GridData.dYMax - GridData.dYMin) / (GridData.GlnRowCount - 1)

        GridData.GldColumnCoord(0) = GridData.dXMin
        ' Each coordinate adds the step to the one before. Rounding can build up, so the last
        ' column may differ slightly from dXMax.
        For I = 1 To GridData.GlnColumnCount - 1
            GridData.GldColumnCoord(I) = GridData.GldColumnCoord(I - 1) + dSteep
        Next

        GridData.GldRowCoord(0) = GridData.dYMin
        For I = 1 To GridData.GlnRowCount - 1
            GridData.GldRowCoord(I) = GridData.GldRowCoord(I - 1) + dSteepY
        Next
    End Sub


    Public Function CheckInvThread() As Boolean
        CheckInvThread = CheckDistanceThread()
    End Function

    Public Sub FinishInvThread()
        FinishDistanceThread()
    End Sub

    Public Sub CancelInvThread()
        Call InvDstCancel()
    End Sub
    ''' <summary>
    ''' Builds the grid, hands the grid and points to the native object, and starts interpolation in
    ''' the background. Order matters: the grid and the data must both be set before the thread
    ''' starts. Returns 0 when started, otherwise an INVDIST_ERROR code.
    ''' </summary>
    Public Function DistanceInThread(ByVal Power As Integer) As Integer
        Dim nResult As Integer

        '
        'Create the grid.
        '
        CreateInvGrid()
        '
        'Set the grid within the object
        '
        nResult = InvDstSetGrid(GridData.GlnColumnCount, GridData.GldColumnCoord(0), GridData.GlnRowCount, GridData.GldRowCoord(0))
        ' This call comes before any On Error, so an exception here reaches the caller. A -1
        ' reports the same code as a data failure.
        If nResult = -1 Then
            DistanceInThread = INVDIST_ERROR_CANT_SET_DATA
            Exit Function
        End If
        '
        'Set the data for the interpolation process.
        '
        On Error GoTo ErrorHandler

        ' Only the first element of each array is passed, along with GlnCount. The arrays must
        ' hold at least that many points.
        nResult = InvDstSetData(GridData.GlnCount, GridData.GlardX(0), GridData.GlardY(0), GridData.GlardZ(0))
        If nResult = -1 Then
            DistanceInThread = INVDIST_ERROR_CANT_SET_DATA
            Exit Function
        End If
        '
        'Set Search Radius (in meters)

        nResult = InvDstSetSearchRadius(InvDstGetSearchRadius())

        'Set Power/Weight

        nResult = InvDstGetPower()

        ' Overrides the library default of 2 with the caller's power. The value read by
        ' InvDstGetPower just above is discarded.
        nResult = InvDstSetPower(Power)
        '
        'Set the nearest point
        '
        nResult = InvDstSetNearestPoints(InvDstGetNearestPoints())
        '
        'Set the tolerance
        '
        ' Tolerance, search radius and nearest points are written back as read, so the library
        ' defaults stay in effect.
        nResult = InvDstSetTolerance(InvDstGetTolerance())
        '
        'Start Interpolation in a thread
        '
        On Error GoTo ErrorThread
        ' From here on, any exception is reported as the thread-start code instead of the data
        ' code.
        nResult = InvDstCalculateInThread()

        If nResult = -1 Then
            DistanceInThread = INVDIST_ERROR_CANT_START_THREAD
            Exit Function
        End If
        ' Only reached when the thread started.
        GridData.GlnMethod = 2
        Exit Function

ErrorHandler:
        DistanceInThread = INVDIST_ERROR_SET_DATA_NO_FUNCTION
        Exit Function

ErrorThread:
        DistanceInThread = INVDIST_ERROR_START_THREAD_NO_FUNCTION
    End Function
    '
    'This function checks the progress of the interpolation
    '
    Public Function CheckDistanceThread() As Boolean
        '
        'If the interpolation is done, get the value and return true
        '
        If InvDstIsFinish() = 1 Then
            ' Copies the finished grid into GlardV before reporting True. Each further call after
            ' completion copies the values again.
            FinishInvThread()
            CheckDistanceThread = True
            Exit Function
        End If
        '
        'Get the current progress. This can be used to update a
        'progress bar
        '
        Call InvDstGetCurrentProgress()
        '
        'Return False, so the caller may decide to wait for some time
        'longer.
        CheckDistanceThread = False
    End Function
    '
    'This function is called when the interpolation is complete.
    '
    Public Function FinishDistanceThread() As Integer
        Dim nResult As Integer

        '
        'the interpolation is complete. Get the result.
        '
        On Error GoTo ErrorHandler
        ' GlardV must hold ColumnCount*RowCount values. The native return value is ignored, and
        ' the function returns 0 unless an exception occurs.
        nResult = InvDstGetValues(GridData.GlardV(0))
        Exit Function

ErrorHandler:
        FinishDistanceThread = INVDIST_ERROR_GET_VALUES_NO_FUNCTION
    End Function
End Module
