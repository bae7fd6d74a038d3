' Holds the run settings and drives three ways of building a contoured surface: the native kriging
' object, the native inverse distance object, or an external gstat.exe run. Both native paths need
' three calls in order. First the Start method, then the status method polled until it returns
' True, then the Finalise method. GridData, BoundaryStuff and Contour carry the points, grid and
' results between these calls. The GStat methods do the whole job in one synchronous call. Option
' Compare Text makes string comparisons case-insensitive, so a DataColumn of "shallow" equals
' "Shallow".
Option Compare Text
Imports System.ComponentModel

Public Enum ColorRangeMethodType
    STATIC_RANGE = 0
    DYNAMIC_EQUALPOINTS = 1
    DYNAMIC_EQUALVALUE = 2
    DYNAMIC_STDDEV = 3
End Enum
Public Class PWContour
    ''' <summary>
    ''' The column and row counts size the grid that the native paths build. Spacing is (max - min)
    ''' / (count - 1), so 100 columns spanning X from 0 to 990 gives a step of 10.
    ''' </summary>
    Private _ColumnCount As Integer = 100
    Private _RowCount As Integer = 100

    Private _InputFile As String
    Private _BoundaryFile As String

    Private _OutputFile As String

    Private _DataColumn As String
    Private _FilterPercentage As Single

    Private _ColourSchemeName As String
    ''' <summary>
    ''' InvDistPower is handed to InvDstSetPower by DistanceInThread. KrigingRangeInMeters is handed
    ''' to KrigingSetRange by KrigingInThread.
    ''' </summary>
    Private _InvDistPower As Integer = 4
    Private _KrigingRangeInMeters As Integer = 150
    Private _ColourCount As Integer
    Private _SizeFilter As Double
    Private _RootPath As String
    Private _Central3ColourPercentage As Single
    Private _MostAgressiveFilter As Boolean

    Private _ColorRangeFileName As String

    Private _MinZ As Double
    Private _MaxZ As Double
    Private _CustomZFilter As Boolean

    Public Property ColumnCount() As Integer
        Get
            ColumnCount = _ColumnCount
        End Get
        Set(ByVal Value As Integer)
            _ColumnCount = Value
        End Set
    End Property
    Public Property RowCount() As Integer
        Get
            RowCount = _RowCount
        End Get
        Set(ByVal Value As Integer)
            _RowCount = Value
        End Set
    End Property


    Public Property InputFile() As String
        Get
            InputFile = _InputFile
        End Get
        Set(ByVal Value As String)
            _InputFile = Value
        End Set
    End Property
    Public Property OutputFile() As String
        Get
            OutputFile = _OutputFile
        End Get
        Set(ByVal Value As String)
            _OutputFile = Value
        End Set
    End Property
    Public Property BoundaryFile() As String
        Get
            BoundaryFile = _BoundaryFile
        End Get
        Set(ByVal Value As String)
            _BoundaryFile = Value
        End Set
    End Property
    Public Property DataColumn() As String
        Get
            DataColumn = _DataColumn
        End Get
        Set(ByVal Value As String)
            _DataColumn = Value
        End Set
    End Property

    Public Property FilterPercentage() As Single
        Get
            FilterPercentage = _FilterPercentage
        End Get
        Set(ByVal Value As Single)
            _FilterPercentage = Value
        End Set
    End Property
    Public Property ColourSchemeName() As String
        Get
            ColourSchemeName = _ColourSchemeName
        End Get
        Set(ByVal Value As String)
            _ColourSchemeName = Value
        End Set
    End Property
    Public Property InvDistPower() As Integer
        Get
            InvDistPower = _InvDistPower
        End Get
        Set(ByVal Value As Integer)
            _InvDistPower = Value
        End Set
    End Property
    Public Property KrigingRangeInMeters() As Integer
        Get
            KrigingRangeInMeters = _KrigingRangeInMeters
        End Get
        Set(ByVal Value As Integer)
            _KrigingRangeInMeters = Value
        End Set
    End Property
    Public Property ColourCount() As Integer
        Get
            ColourCount = _ColourCount
        End Get
        Set(ByVal Value As Integer)
            _ColourCount = Value
        End Set
    End Property

    Public Property SizeFilter() As Double
        Get
            SizeFilter = _SizeFilter
        End Get
        Set(ByVal Value As Double)
            _SizeFilter = Value
        End Set
    End Property
    Public Property SetRootPath() As String
        Get
            SetRootPath = _RootPath
        End Get
        Set(ByVal Value As String)
            _RootPath = Value
        End Set
    End Property
    Public Property ColorRangeFileName() As String
        Get
            ColorRangeFileName = _ColorRangeFileName
        End Get
        Set(ByVal Value As String)
            _ColorRangeFileName = Value
        End Set
    End Property
    ''' <summary>
    ''' DefaultValue only tells designers and serializers the default. The field starts False
    ''' anyway, because it is an uninitialised Boolean.
    ''' </summary>
    <DefaultValue(False)> Public Property MostAgressiveFilter() As Boolean
        Get
            MostAgressiveFilter = _MostAgressiveFilter
        End Get
        Set(ByVal Value As Boolean)
            _MostAgressiveFilter = Value
        End Set
    End Property
    Public Property Central3ColourPercentage() As Single
        Get
            Central3ColourPercentage = _Central3ColourPercentage
        End Get
        Set(ByVal Value As Single)
            _Central3ColourPercentage = Value
        End Set
    End Property

    Public Property MinZ() As Double
        Get
            MinZ = _MinZ
        End Get
        Set(ByVal Value As Double)
            _MinZ = Value
        End Set
    End Property

    Public Property MaxZ() As Double
        Get
            MaxZ = _MaxZ
        End Get
        Set(ByVal Value As Double)
            _MaxZ = Value
        End Set
    End Property

    Public Property CustomZFilter() As Boolean
        Get
            CustomZFilter = _CustomZFilter
        End Get
        Set(ByVal Value As Boolean)
            _CustomZFilter = Value
        End Set
    End Property

    ''' <summary>
    ''' Order matters here. InitKrigingGridding resets GridData.GlnCount to zero, so the data file
    ''' must be read after it. The boundary must be read before KrigingInThread, because the grid
    ''' extent is taken from the points only when BoundaryCount is zero. Error codes returned by the
    ''' Kriging calls are not checked.
    ''' </summary>
    Public Sub KrigingStart()
        ' Set Filter Size for cell
        Contour.InitContour(0)
        ' Initialise for Parameters to be Written into the XML
        Kriging.InitKrigingGridding(_ColumnCount, _RowCount)
        GridData.ReadDataFile(_InputFile, _DataColumn, _FilterPercentage, _ColourCount)
        BoundaryStuff.ReadBoundaryFile(_BoundaryFile)
        'Start Kriging Processing in Another Thread
        Kriging.KrigingInThread(_KrigingRangeInMeters)
    End Sub

    ''' <summary>
    ''' Call repeatedly. Once the native object reports it has finished, CheckKrigingThread copies
    ''' the grid values into GridData.GlardV before returning True. Until then each call returns
    ''' False.
    ''' </summary>
    Public Function KrigingGetStatus() As Boolean
        If Kriging.CheckKrigingThread() = True Then
            KrigingGetStatus = True
        Else
            KrigingGetStatus = False
        End If
    End Function

    ''' <summary>
    ''' Call only after KrigingGetStatus has returned True, since the contours are built from the
    ''' values copied into GridData. The native kriging object is deleted last, so it cannot be
    ''' reused without a new KrigingStart.
    ''' </summary>
    Public Sub KrigingFinalise()
        Contour.CreateContours()
        Contour.DrawContours("", 0, False)
        Contour.CloseContour()
        Kriging.CloseKrigingGridding()
    End Sub

    ''' <summary>
    ''' Follows the same order as KrigingStart. On a successful thread start, DistanceInThread also
    ''' sets GridData.GlnMethod to 2.
    ''' </summary>
    Public Sub InvDistanceStart()
        ' Set Filter Size for cell
        Contour.InitContour(0)
        ' Initialise for Parameters to be Written into the XML
        InverseDistance.InitInvGridding(_ColumnCount, _RowCount)
        GridData.ReadDataFile(_InputFile, _DataColumn, _FilterPercentage, _ColourCount)
        BoundaryStuff.ReadBoundaryFile(_BoundaryFile)
        'Start Inverse Distance Processing in Another Thread
        InverseDistance.DistanceInThread(_InvDistPower)
    End Sub

    ''' <summary>
    ''' Returns True only after InvDstIsFinish reports 1 and the results have been copied into
    ''' GridData.GlardV. Otherwise it returns False.
    ''' </summary>
    Public Function InvDistanceGetStatus() As Boolean
        If InverseDistance.CheckDistanceThread() = True Then
            InvDistanceGetStatus = True
        Else
            InvDistanceGetStatus = False
        End If
    End Function

    ''' <summary>
    ''' Call after InvDistanceGetStatus has returned True. The native inverse distance object is
    ''' deleted at the end.
    ''' </summary>
    Public Sub InvDistanceFinalise()
        Contour.CreateContours()
        Contour.DrawContours("", 0, False)
        Contour.CloseContour()
        InverseDistance.CloseInvGridding()
    End Sub

    ''' <summary>
    ''' Switches the working directory to ServerPath, so gstat.exe and gstat.cmd are resolved from
    ''' there. The Finally block restores the old directory on every exit, including exceptions.
    ''' Returns False when the boundary XML or the data conversion fails, and True after the
    ''' contours are drawn.
    ''' </summary>
    Public Function GStatRun(ByVal ServerPath As String) As Boolean

        Dim OldPath As String
        OldPath = CurDir()
        ChDir(ServerPath)
        Try

        If GStat.ReadBoundaryXML(_BoundaryFile) = False Then
            ChDir(OldPath)
            GStatRun = False
            Exit Function
        End If

        ' The kriging conversion also passes the custom Z filter flag and its MinZ and MaxZ
        ' bounds.
        If GStat.ConvertXMLToGStatDataFile(_InputFile, _DataColumn, _ColourCount, _FilterPercentage, _Central3ColourPercentage, _MostAgressiveFilter, _CustomZFilter, _MinZ, _MaxZ) = False Then
            ChDir(OldPath)
            GStatRun = False
            Exit Function
        End If


        GStat.BuildGStatGrid()
        GStat.CreateScriptKriging()

        ' The external program runs the generated script. The results are read back into
        ' OutputFile and ColorRangeFileName.
        GStat.launchWithoutShellExec("gstat.exe", "gstat.cmd")

        GStat.ReadResultsFromGStat(OutputFile, ColorRangeFileName)


        ' Unlike the native paths, contouring here passes _SizeFilter to InitContour rather than
        ' zero.
        BoundaryStuff.ReadBoundaryFile(_BoundaryFile)
        Contour.InitContour(_SizeFilter)
        Contour.CreateContours()

        ' The final True flag to DrawContours is passed only for a three-colour "Shallow" run. The
        ' comparison ignores case because of Option Compare Text.
        If (Me.DataColumn = "Shallow") And (Me.ColourCount = 3) Then
            Contour.DrawContours(OutputFile, Central3ColourPercentage, True)
        Else
            Contour.DrawContours(OutputFile, Central3ColourPercentage, False)
        End If

        Contour.CloseContour()

        ChDir(OldPath)
        GStatRun = True

        Finally
            ChDir(OldPath)
        End Try
    End Function

    ''' <summary>
    ''' Matches GStatRun except for three things: it uses the inverse distance conversion and
    ''' script, it passes no custom Z filter, and it always passes False to DrawContours.
    ''' </summary>
    Public Function GStatRunInverseDistance(ByVal ServerPath As String) As Boolean

        Dim OldPath As String
        OldPath = CurDir()
        ChDir(ServerPath)
        Try

        If GStat.ReadBoundaryXML(_BoundaryFile) = False Then
            ChDir(OldPath)
            GStatRunInverseDistance = False
            Exit Function
        End If

        If GStat.ConvertXMLToGStatDataFileInverseDistance(_InputFile, _DataColumn, _ColourCount, _FilterPercentage, _Central3ColourPercentage, _MostAgressiveFilter) = False Then
            ChDir(OldPath)
            GStatRunInverseDistance = False
            Exit Function
        End If


        GStat.BuildGStatGrid()
        GStat.CreateScriptInverseDistance()

        GStat.launchWithoutShellExec("gstat.exe", "gstat.cmd")

        GStat.ReadResultsFromGStat(OutputFile, ColorRangeFileName)


        BoundaryStuff.ReadBoundaryFile(_BoundaryFile)
        Contour.InitContour(_SizeFilter)
        Contour.CreateContours()

        Contour.DrawContours(OutputFile, Central3ColourPercentage, False)

        Contour.CloseContour()

        ChDir(OldPath)
        GStatRunInverseDistance = True

        Finally
            ChDir(OldPath)
        End Try
    End Function

    ''' <summary>
    ''' Returns the configured ColourCount widened to Long.
    ''' </summary>
    Function GetNumColours() As Long
        Return ColourCount
    End Function

    ''' <summary>
    ''' The index is passed straight to GStat.Colours with no range check.
    ''' </summary>
    Function GetColor(ByVal index As Long) As Long
        Return GStat.Colours(index)
    End Function

    Function GetRange(ByVal index As Long) As Double
        ' Goes through ToString before CType, so the string-to-Double conversion follows the
        ' current culture.
        Return CType(GStat.Range(index).ToString, Double)
    End Function



End Class
