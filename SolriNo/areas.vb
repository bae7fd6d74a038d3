''' <summary>
''' One pH and lime history entry per sample plan. TotalLime2 and LimeJobId2 hold a second lime job.
''' </summary>
Public Class ReportpHHistoryRecord
    Public pHFilename As String
    Public LimeFilename As String
    Public LimeFilename2 As String
    Public SampleFilename As String
    Public CustomerName As String
    Public FarmName As String
    Public FieldName As String
    Public FieldSize As Double
    Public SamplePlanDate As Date
    Public LimeProductName As String
    Public TargetpH As Double
    ''' <summary>
    ''' The pH values are stored as given, with no check that MinpH is at most AvpH and MaxpH, or
    ''' that TargetpH lies between them.
    ''' </summary>
    Public MinpH As Double
    Public MaxpH As Double
    Public AvpH As Double
    Public TotalLime As Double
    Public TotalLime2 As Double
    Public SampleJobId As Int64
    ''' <summary>
    ''' Value returns this number as text, so records that must be told apart by Value need distinct
    ''' Index values.
    ''' </summary>
    Public Index As Int64
    Public phJobId As Int64
    Public LimeJobId As Int64
    Public LimeJobId2 As Int64
    Public IncludeInReport As Boolean
    Public pkSummaryId As Int64

    Public ReadOnly Property DisplayName As String
        Get
            ' Shown in the current culture's short date format.
            Return SamplePlanDate.ToShortDateString()
        End Get
    End Property

    Public ReadOnly Property Value As String
        Get
            ' Index as text, the key for picking this record.
            Return CStr(Index)
        End Get
    End Property

    ''' <summary>
    ''' Arguments do not follow field order: the second lime job's total and id and the summary id
    ''' come last, after the sample job id and index, so callers must pass them in exactly that
    ''' position.
    ''' </summary>
    Sub New(ByVal newphJobId As Int64, ByVal newlimeJobId As Int64, ByVal newcustomername As String, ByVal newfarmname As String, ByVal newfieldname As String, ByVal newfieldsize As Double, ByVal newsampleplanedate As Date, ByVal newlimeproductname As String, ByVal newtargetph As Double, ByVal newminph As Double, ByVal newmaxph As Double, ByVal newavph As Double, ByVal newtotallime As Double, ByVal newSampleJobId As Int64, ByVal newindex As Int64, ByVal newtotallime2 As Double, ByVal newlimeJobId2 As Int64, ByVal SummaryId As Int64)
        phJobId = newphJobId
        LimeJobId = newlimeJobId
        CustomerName = newcustomername
        FarmName = newfarmname
        FieldName = newfieldname
        FieldSize = newfieldsize
        SamplePlanDate = newsampleplanedate
        LimeProductName = newlimeproductname
        TargetpH = newtargetph
        MinpH = newminph
        MaxpH = newmaxph
        AvpH = newavph
        TotalLime = newtotallime
        TotalLime2 = newtotallime2
        SampleJobId = newSampleJobId
        LimeJobId2 = newlimeJobId2
        Index = newindex
        ' Only this constructor sets IncludeInReport to True. The empty one leaves it False, and
        ' the filename fields stay Nothing here.
        IncludeInReport = True
        ' Only the pH record keeps a summary id. The PKMg record below has no matching field, and
        ' its copy constructor carries nothing like it.
        pkSummaryId = SummaryId
    End Sub
    Sub New()

    End Sub
End Class

''' <summary>
''' Holds one nutrient summary with four numbered VRT slots, where VRTJobIdN pairs with TotalN by
''' number. Nutrient and the filename fields are set by neither constructor.
''' </summary>
Public Class ReportPKMgHistoryRecord
    Public NutrientFilename As String
    Public VRTFilename1 As String
    Public VRTFilename2 As String
    Public VRTFilename3 As String
    Public VRTFilename4 As String
    Public SampleFilename As String
    Public CustomerName As String
    Public FarmName As String
    Public FieldName As String
    Public FieldSize As Double
    Public SamplePlanDate As Date
    Public ProductName As String
    ''' <summary>
    ''' The nutrient values are kept as passed. Nothing here enforces MinNutrient less than or equal
    ''' to AvNutrient less than or equal to MaxNutrient.
    ''' </summary>
    Public MinNutrient As Double
    Public MaxNutrient As Double
    Public AvNutrient As Double
    Public Total1 As Double
    Public Total2 As Double
    Public Total3 As Double
    Public Total4 As Double
    Public SampleJobId As Int64
    Public Index As Int64
    Public NutrientJobId As Int64
    Public VRTJobId1 As Int64
    Public VRTJobId2 As Int64
    Public VRTJobId3 As Int64
    Public VRTJobId4 As Int64
    Public Nutrient As String
    Public IncludeInReport As Boolean

    ''' <summary>
    ''' The text depends on the current culture, so the same SamplePlanDate can display in a
    ''' different order on another machine.
    ''' </summary>
    Public ReadOnly Property DisplayName As String
        Get
            Return SamplePlanDate.ToShortDateString()
        End Get
    End Property

    ''' <summary>
    ''' CStr of an Int64 gives plain digits with no grouping, for example Index 1234 gives "1234"
    ''' and minus five gives "-5".
    ''' </summary>
    Public ReadOnly Property Value As String
        Get
            Return CStr(Index)
        End Get
    End Property

    ''' <summary>
    ''' Copies ids, names, values and Index. The filenames and Nutrient are not copied, and
    ''' IncludeInReport is set to True rather than taken from thisRecord.
    ''' </summary>
    Sub New(thisRecord As ReportPKMgHistoryRecord)
        ' thisRecord must not be Nothing, since its fields are read directly and a null argument
        ' raises NullReferenceException at this first read.
        NutrientJobId = thisRecord.NutrientJobId
        VRTJobId1 = thisRecord.VRTJobId1
        VRTJobId2 = thisRecord.VRTJobId2
        VRTJobId3 = thisRecord.VRTJobId3
        VRTJobId4 = thisRecord.VRTJobId4
        SampleJobId = thisRecord.SampleJobId
        CustomerName = thisRecord.CustomerName
        FarmName = thisRecord.FarmName
        FieldName = thisRecord.FieldName
        FieldSize = thisRecord.FieldSize
        SamplePlanDate = thisRecord.SamplePlanDate
        ProductName = thisRecord.ProductName
        MinNutrient = thisRecord.MinNutrient
        MaxNutrient = thisRecord.MaxNutrient
        AvNutrient = thisRecord.AvNutrient
        Total1 = thisRecord.Total1
        Total2 = thisRecord.Total2
        Total3 = thisRecord.Total3
        Total4 = thisRecord.Total4
        Index = thisRecord.Index
        IncludeInReport = True
    End Sub
    ''' <summary>
    ''' IncludeInReport stays False until set.
    ''' </summary>
    Sub New()

    End Sub

End Class
