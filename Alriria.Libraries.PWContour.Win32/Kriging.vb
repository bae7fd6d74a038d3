Option Strict Off
Option Explicit On 
''' <summary>
''' Wraps the native "Kriging" library. It follows the same run sequence and GridData state as
''' InverseDistance: InitKrigingGridding, KrigingInThread, CheckKrigingThread polled until True,
''' then CloseKrigingGridding.
''' </summary>
Module Kriging

    Public Declare Function KrigingCreate Lib "Kriging" () As Integer
    '
    'This function deletes the ordinary kriging object.
    '
    Public Declare Function KrigingDelete Lib "Kriging" () As Integer
    '
    'This function takes the data that you read from a file or
    'generate and passes it to the kriging object for processing.
    'It returns -1 on error.
    '
    Public Declare Function KrigingSetData Lib "Kriging" (ByVal n As Integer, ByRef pX As Double, ByRef pY As Double, ByRef pZ As Double) As Integer

    ''' <summary>
    ''' Sets the variogram range used by the model. KrigingInThread passes a value in meters.
    ''' </summary>
    Public Declare Function KrigingSetRange Lib "Kriging" (ByVal d As Double) As Double
    Public Declare Function KrigingGetRange Lib "Kriging" () As Double
    '
    'This function selects the calculation model of the kriging
    'object
    'The default is 0 (Spherical Model)
    'Returns: -3 if the model is already selected.
    '         -4 if the parameter value is out of range (such as this=5)
    '         -2 if the kriging object is not yet initialized.
    '         -1 if the function failed.
    Public Declare Function KrigingSetModel Lib "Kriging" (ByVal n As Integer) As Integer
    Public Declare Function KrigingGetModel Lib "Kriging" () As Integer
    '
    'This function sets the sill variables of the kriging object.
    'You don't need to call this function. The kriging object can
    'automatically calculate these values. However if you want
    'to change the values you can use this function.
    'Returns: -1 if the function fails.
    '         -2 if the function must be called after an object is
    '            created.
    '
    Public Declare Function KrigingSetSill Lib "Kriging" (ByVal dc0 As Double, ByVal dC1 As Double) As Double
    Public Declare Function KrigingGetSill Lib "Kriging" (ByRef dc0 As Double, ByRef dC1 As Double) As Double
    '
    'This function does the kriging interpolation. It must be called
    'before doing any other actions.
    'Call this function after you read data that will be the basis
    'of interpolation.
    'After you call this function, use the GetEstimation function
    'to get the value of Z for each point that there is no Z known
    'including the grid values (this is slow).
    'Or call this function to start an interpolation process in a 
    'thread and you have to wait until the process completed 
    '(this is quicker than GetEstimation).
    '
    Public Declare Function KrigingCalculate Lib "Kriging" () As Integer
    '
    'This function returns the estimation for each point that you
    'pass through the dX and dY where there has been no interpolation 
    'before by the KrigingCalculate function.
    'It is not used when the kriging process occurs in a thread.
    '
    Public Declare Function KrigingGetEstimation Lib "Kriging" (ByVal dX As Double, ByVal dY As Double) As Double
    '
    'When interpolation takes a long time, one option is to use Windows threads
    'to do the work.
    'This function starts the interpolation process in a thread.
    'Returns 0 if ok, or -1 if the interpolation process cannot be created.
    '
    Public Declare Function KrigingCalculateInThread Lib "Kriging" () As Integer
    '
    'Once the interpolation is going on, this function sets the grid.
    'Returns -1 if the function fails.
    '
    Public Declare Function KrigingSetGridCoordinate Lib "Kriging" (ByVal nX As Integer, ByRef pX As Double, ByVal nY As Integer, ByRef pY As Double) As Integer
    '
    'When interpolation take a lot of times, you can call this function
    'before for a report regarding the current status of the interpolation.
    'Returns a value between 0 and 100 for the current progress.
    '
    Public Declare Function KrigingGetCurrentProgress Lib "Kriging" () As Integer
    '
    'If for some reason you need to cancel the interpolation, call this
    'function.
    'No return value
    '
    Public Declare Function KrigingCancel Lib "Kriging" () As Integer
    '
    'When the interpolation process is done, this function returns 1.
    'Returns 0 if the process is not done yet.
    '
    Public Declare Function KrigingIsFinish Lib "Kriging" () As Integer

    '
    'If the process is finished (you called the IsFinished function and it returned 1)
    'then call this function to get the final values. GetValues requires a reference
    'to the first element of a Double array.
    '
    Public Declare Function KrigingGetValues Lib "Kriging" (ByRef dC0 As Double) As Integer
    '
    'This function sets the Kriging mode to non-Block (0) or Block (1) kriging.
    '
    Public Declare Function KrigingSetBlockKriging Lib "Kriging" (ByVal n As Integer) As Integer
    '
    'When you have an interpolation process going on using the KrigingGetCurrentProgress 
    'function, it's quicker to display that to the user in a progress bar instead
    'of going though the values of the KrigingGetCurrentProgress function when 
    'calculating the percentage.
    '
    Public Declare Function KrigingGetMaxProgressBar Lib "Kriging" () As Integer

    Public Const KRIGING_ERROR_CANT_CREATE_OBJECT As Integer = 1
    Public Const KRIGING_ERROR_CREATE_OBJECT_NO_FUNCTION As Integer = 2
    Public Const KRIGING_ERROR_CANT_CREATE_GRID As Integer = 3
    Public Const KRIGING_ERROR_CANT_SET_DATA As Integer = 4
    Public Const KRIGING_ERROR_CANT_START_THREAD As Integer = 5
    Public Const KRIGING_ERROR_SET_DATA_NO_FUNCTION As Integer = 6
    Public Const KRIGING_ERROR_SET_GRID_NO_FUNCTION As Integer = 7
    Public Const KRIGING_ERROR_START_THREAD_NO_FUNCTION As Integer = 8
    Public Const KRIGING_ERROR_GET_VALUES_NO_FUNCTION As Integer = 9


    ''' <summary>
    ''' Resets GridData for a new run and creates the native kriging object. GlnCount is zeroed, so
    ''' points must be read afterwards. Returns 0 on success, 1 when creation fails, and 2 when
    ''' the DLL or entry point cannot be reached.
    ''' </summary>
    Public Function InitKrigingGridding(ByVal ColumnCount As Integer, ByVal RowCount As Integer) As Integer
        Dim Res As Integer

        GridData.GlMaxCount = 1000000

        GridData.GlnCount = 0
        GridData.GlnRowCount = RowCount
        GridData.GlnColumnCount = ColumnCount

        GridData.GlnMethod = 1

        'No "holes"
        For N As Integer = 0 To (GridData.GlnRowCount * GridData.GlnColumnCount)
            ' The loop bound is inclusive, so GlarnT needs RowCount*ColumnCount+1 entries.
            GridData.GlarnT(N) = 1
        Next
        On Error GoTo ErrorHandler

        Dim nResult As Integer
        nResult = KrigingCreate        'create the kriging object.
        ' Only a zero result means success. Both branches exit, so neither reaches ErrorHandler.
        If nResult = 0 Then
            InitKrigingGridding = Res
            Exit Function
        Else
            InitKrigingGridding = KRIGING_ERROR_CANT_CREATE_OBJECT
            Exit Function
        End If

ErrorHandler:
        InitKrigingGridding = KRIGING_ERROR_CREATE_OBJECT_NO_FUNCTION
        Exit Function
    End Function

    Public Sub CloseKrigingGridding()
        'Destroy the kriging object.
        KrigingDelete()
    End Sub

    ''' <summary>
    ''' Same layout as CreateInvGrid. The data extent is used only when no boundary is loaded, and
    ''' at least 2 columns and 2 rows are needed for a real spacing.
    ''' </summary>
    Public Sub CreateKrigingGrid()
        Dim I As Integer

        If BoundaryStuff.BoundaryCount = 0 Then
            GridData.CalculateMinMaxPointsCoordinates(GridData.dXMin, GridData.dYMin, GridData.dXMax, GridData.dYMax)
        End If

        Dim dSteep As Double
        Dim dSteepY As Double

        ' For example, dYMin 100, dYMax 595 and 100 rows give a row step of 5.
        dSteep = (GridData.dXMax - GridData.dXMin) / (GridData.GlnColumnCount - 1)
        dSteepY = (GridData.dYMax - GridData.dYMin) / (GridData.GlnRowCount - 1)

        GridData.GldColumnCoord(0) = GridData.dXMin
        For I = 1 To GridData.GlnColumnCount - 1
            GridData.GldColumnCoord(I) = GridData.GldColumnCoord(I - 1) + dSteep
        Next

        GridData.GldRowCoord(0) = GridData.dYMin
        For I = 1 To GridData.GlnRowCount - 1
            GridData.GldRowCoord(I) = GridData.GldRowCoord(I - 1) + dSteepY
        Next
    End Sub

    Public Function CheckKrgThread() As Boolean
        CheckKrgThread = CheckKrigingThread()
    End Function

    Public Sub FinishKrgThread()
        FinishKrigingThread()
    End Sub

    Public Sub CancelKrgThread()
        Call KrigingCancel()
    End Sub

    ''' <summary>
    ''' Sets the grid, then the points, range and model, then starts background kriging. Returns 0
    ''' when started, otherwise a KRIGING_ERROR code. Unlike DistanceInThread, this leaves GlnMethod
    ''' at 1.
    ''' </summary>
    Public Function KrigingInThread(ByVal RangeInM As Integer) As Integer
        Dim nResult As Integer

        '
        'Create the grid.
        '
        CreateKrigingGrid()
        '
        'Set the grid within the object.
        '
        nResult = KrigingSetGridCoordinate(GridData.GlnColumnCount, GridData.GldColumnCoord(0), GridData.GlnRowCount, GridData.GldRowCoord(0))
        ' No On Error is active yet, so an exception from this call reaches the caller. A -1 is
        ' reported as the data-failure code.
        If nResult = -1 Then
            KrigingInThread = KRIGING_ERROR_CANT_SET_DATA
            Exit Function
        End If
        '
        'Set the data for the interpolation process.
        '
        On Error GoTo ErrorHandler


        ' Needs GlnCount points already loaded into GlardX, GlardY and GlardZ. PWContour reads the
        ' data file before calling this.
        nResult = KrigingSetData(GridData.GlnCount, GridData.GlardX(0), GridData.GlardY(0), GridData.GlardZ(0))
        If nResult = -1 Then
            KrigingInThread = KRIGING_ERROR_CANT_SET_DATA
            Exit Function
        End If

        ' The Integer value widens to Double. It comes from KrigingRangeInMeters, which defaults
        ' to 150. The return value is not checked.
        KrigingSetRange(RangeInM) 'set the range (used a very high value).

        ' Model 0 is the spherical model. A -3 for an already selected model is ignored along with
        ' any other return value.
        KrigingSetModel(0) 'set the calculation model

        '
        'Start Interpolation in a thread
        '
        On Error GoTo ErrorThread
        ' Exceptions from here on report code 8.
        nResult = KrigingCalculateInThread()

        If nResult = -1 Then
            KrigingInThread = KRIGING_ERROR_CANT_START_THREAD
            Exit Function
        End If

        Exit Function


ErrorHandler:
        KrigingInThread = KRIGING_ERROR_SET_DATA_NO_FUNCTION
        Exit Function

ErrorThread:
        KrigingInThread = KRIGING_ERROR_START_THREAD_NO_FUNCTION
    End Function

    '
    'This function checks the progress of the interpolation
    '
    Public Function CheckKrigingThread() As Boolean
        '
        'If the interpolation is done, get the value and return true
        '
        If KrigingIsFinish() = 1 Then
            ' Copies the results into GlardV before returning True. Each poll after completion
            ' copies them again.
            FinishKrgThread()
            CheckKrigingThread = True
            Exit Function
        End If
        '
        'Get the current progress. This can be used to update a
        'progress bar
        '
        Call KrigingGetCurrentProgress()
        '
        'Return False, so the caller may decide to wait for some time
        'longer.
        CheckKrigingThread = False
    End Function
    '
    'This function is called when the interpolation is complete.
    '
    Public Function FinishKrigingThread() As Integer
        Dim nResult As Integer

        '
        'the interpolation is complete. Get the result.
        '
        On Error GoTo ErrorHandler
        ' GlardV must hold ColumnCount*RowCount values. The function returns 0 unless an exception
        ' occurs, and nResult is not checked.
        nResult = KrigingGetValues(GridData.GlardV(0))

        Exit Function

ErrorHandler:
        FinishKrigingThread = KRIGING_ERROR_GET_VALUES_NO_FUNCTION
        Exit Function
    End Function

End Module
