' Defines the data objects and asynchronous completion arguments for the reporting web service,
' all exchanged as XML. Each DTO is a bag of private fields behind get/set properties, which
' XmlSerializer reads and writes as elements named after the properties, in the namespace set by
' XmlType. The shown list responses derive from WebServiceResponse, so each pairs an inherited err
' code with a data array of DTOs. The report DTOs nest further map and sample DTOs. Each
' CompletedEventArgs class keeps the raw results array of one asynchronous call and returns its
' first item through Result, cast to the matching list response type.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ReportingWS
    
    ''' <summary>
    ''' Holds one field's pH report as received: identity, size, boundary file name, one pH map, the
    ''' sample date and the sample points. Its map is a FarmpHReportMapDTO and its samples are
    ''' FarmpHReportSamplesDTO. So, unlike FarmPKReportDTO, it cannot share map or sample objects
    ''' with the P/K report.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FarmpHReportDTO
        
        ''' <summary>
        ''' Kept as a String with no format check, so whatever GUID text arrives is stored as is,
        ''' and the field is Nothing when the element is missing.
        ''' </summary>
        Private fieldGuidField As String
        
        Private fieldNameField As String
        
        ''' <summary>
        ''' A Double, so a missing element leaves it at 0 rather than Nothing, and a zero size
        ''' cannot be told apart from an absent one.
        ''' </summary>
        Private fieldSizeField As Double
        
        Private fieldBoundaryFilenameField As String
        
        ''' <summary>
        ''' Typed FarmpHReportMapDTO, not the FarmPKReportMapDTO used for pH in FarmPKReportDTO, so
        ''' a pH map read from one report type cannot be assigned to the other.
        ''' </summary>
        Private phField As FarmpHReportMapDTO
        
        ''' <summary>
        ''' The sample date is plain text that nothing here parses or checks, so converting it to a
        ''' date, and any format rules, are up to the caller.
        ''' </summary>
        Private sampleDateField As String
        
        ''' <summary>
        ''' Stays Nothing when the response has no samples element, so code looping over Samples
        ''' needs a Nothing check before reading Length.
        ''' </summary>
        Private samplesField() As FarmpHReportSamplesDTO
        
        Public Property FieldGuid() As String
            Get
                Return Me.fieldGuidField
            End Get
            Set
                Me.fieldGuidField = value
            End Set
        End Property
        
        Public Property FieldName() As String
            Get
                Return Me.fieldNameField
            End Get
            Set
                Me.fieldNameField = value
            End Set
        End Property
        
        Public Property FieldSize() As Double
            Get
                Return Me.fieldSizeField
            End Get
            Set
                Me.fieldSizeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Holds a file name only; this class neither opens nor checks the file.
        ''' </summary>
        Public Property FieldBoundaryFilename() As String
            Get
                Return Me.fieldBoundaryFilenameField
            End Get
            Set
                Me.fieldBoundaryFilenameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer names the element after this property, so renaming pH, even changing only
        ''' its casing, changes the XML it expects and produces.
        ''' </summary>
        Public Property pH() As FarmpHReportMapDTO
            Get
                Return Me.phField
            End Get
            Set
                Me.phField = value
            End Set
        End Property
        
        Public Property SampleDate() As String
            Get
                Return Me.sampleDateField
            End Get
            Set
                Me.sampleDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Get returns the stored array itself, not a copy, so changing an element through it
        ''' changes this report; Set keeps the caller's array by reference.
        ''' </summary>
        Public Property Samples() As FarmpHReportSamplesDTO()
            Get
                Return Me.samplesField
            End Get
            Set
                Me.samplesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One sample point for the P/K report: position as Longitude and Latitude, then a Single
    ''' result and a Short index for each of P, K and Mg, and a pH result without an index.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FarmPKReportSamplesDTO
        
        ''' <summary>
        ''' Longitude and Latitude are both plain Doubles, so a swapped pair still compiles and is
        ''' not caught anywhere in this class.
        ''' </summary>
        Private longitudeField As Double
        
        Private latitudeField As Double
        
        Private sampleRefField As String
        
        ''' <summary>
        ''' Single keeps about seven significant digits, so a result of 123.456789 is held as
        ''' roughly 123.4568; compare results with a tolerance rather than exact equality.
        ''' </summary>
        Private pResultField As Single
        
        ''' <summary>
        ''' Short limits the index to -32768 through 32767; assigning an Integer such as 40000 fails
        ''' at run time with an overflow error.
        ''' </summary>
        Private pIndexField As Short
        
        Private kResultField As Single
        
        Private kIndexField As Short
        
        Private mgResultField As Single
        
        Private mgIndexField As Short
        
        ''' <summary>
        ''' pH has a result here but, unlike PResult, KResult and MgResult, no matching index
        ''' property.
        ''' </summary>
        Private pHResultField As Single
        
        Public Property Longitude() As Double
            Get
                Return Me.longitudeField
            End Get
            Set
                Me.longitudeField = value
            End Set
        End Property
        
        Public Property Latitude() As Double
            Get
                Return Me.latitudeField
            End Get
            Set
                Me.latitudeField = value
            End Set
        End Property
        
        Public Property SampleRef() As String
            Get
                Return Me.sampleRefField
            End Get
            Set
                Me.sampleRefField = value
            End Set
        End Property
        
        Public Property PResult() As Single
            Get
                Return Me.pResultField
            End Get
            Set
                Me.pResultField = value
            End Set
        End Property
        
        Public Property PIndex() As Short
            Get
                Return Me.pIndexField
            End Get
            Set
                Me.pIndexField = value
            End Set
        End Property
        
        Public Property KResult() As Single
            Get
                Return Me.kResultField
            End Get
            Set
                Me.kResultField = value
            End Set
        End Property
        
        Public Property KIndex() As Short
            Get
                Return Me.kIndexField
            End Get
            Set
                Me.kIndexField = value
            End Set
        End Property
        
        Public Property MgResult() As Single
            Get
                Return Me.mgResultField
            End Get
            Set
                Me.mgResultField = value
            End Set
        End Property
        
        Public Property MgIndex() As Short
            Get
                Return Me.mgIndexField
            End Get
            Set
                Me.mgIndexField = value
            End Set
        End Property
        
        Public Property pHResult() As Single
            Get
                Return Me.pHResultField
            End Get
            Set
                Me.pHResultField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Summarises one VRT map: its file name, the total product, and the minimum, maximum and
    ''' average values, all held as Single. FarmPKReportMapDTO holds up to four of these, one per
    ''' year slot.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FarmPKReportVRTMapDTO
        
        Private filenameField As String
        
        ''' <summary>
        ''' Values are stored as received, with no range or ordering check between total, minimum,
        ''' average and maximum.
        ''' </summary>
        Private totalProductField As Single
        
        Private minimumValueField As Single
        
        Private maximumValueField As Single
        
        Private averageValueField As Single
        
        Public Property Filename() As String
            Get
                Return Me.filenameField
            End Get
            Set
                Me.filenameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Single precision applies here too, so a large total keeps only about seven significant
        ''' digits.
        ''' </summary>
        Public Property TotalProduct() As Single
            Get
                Return Me.totalProductField
            End Get
            Set
                Me.totalProductField = value
            End Set
        End Property
        
        Public Property MinimumValue() As Single
            Get
                Return Me.minimumValueField
            End Get
            Set
                Me.minimumValueField = value
            End Set
        End Property
        
        Public Property MaximumValue() As Single
            Get
                Return Me.maximumValueField
            End Get
            Set
                Me.maximumValueField = value
            End Set
        End Property
        
        Public Property AverageValue() As Single
            Get
                Return Me.averageValueField
            End Get
            Set
                Me.averageValueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes one nutrient map: its file name, value statistics as Single, and index statistics
    ''' as Short, with a target index alongside the minimum, maximum and average indexes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FarmPKReportNutrientMapDTO
        
        Private filenameField As String
        
        Private minimumValueField As Single
        
        Private maximumValueField As Single
        
        Private averageValueField As Single
        
        ''' <summary>
        ''' Index fields are value types that default to 0 when their element is absent, so a zero
        ''' target index looks the same as a missing one.
        ''' </summary>
        Private targetIndexField As Short
        
        Private minimumIndexField As Short
        
        Private maximumIndexField As Short
        
        Private averageIndexField As Short
        
        Public Property Filename() As String
            Get
                Return Me.filenameField
            End Get
            Set
                Me.filenameField = value
            End Set
        End Property
        
        Public Property MinimumValue() As Single
            Get
                Return Me.minimumValueField
            End Get
            Set
                Me.minimumValueField = value
            End Set
        End Property
        
        Public Property MaximumValue() As Single
            Get
                Return Me.maximumValueField
            End Get
            Set
                Me.maximumValueField = value
            End Set
        End Property
        
        Public Property AverageValue() As Single
            Get
                Return Me.averageValueField
            End Get
            Set
                Me.averageValueField = value
            End Set
        End Property
        
        Public Property TargetIndex() As Short
            Get
                Return Me.targetIndexField
            End Get
            Set
                Me.targetIndexField = value
            End Set
        End Property
        
        Public Property MinimumIndex() As Short
            Get
                Return Me.minimumIndexField
            End Get
            Set
                Me.minimumIndexField = value
            End Set
        End Property
        
        Public Property MaximumIndex() As Short
            Get
                Return Me.maximumIndexField
            End Get
            Set
                Me.maximumIndexField = value
            End Set
        End Property
        
        Public Property AverageIndex() As Short
            Get
                Return Me.averageIndexField
            End Get
            Set
                Me.averageIndexField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Groups one nutrient's map with a VRT product name and four VRT maps. The years are four
    ''' separate properties rather than an array, so each slot can be Nothing on its own. Adding a
    ''' fifth year needs a new property here and a matching element from the service.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FarmPKReportMapDTO
        
        Private nutrientNameField As String
        
        ''' <summary>
        ''' Stays Nothing if the response omits the nutrient map, so read it with a Nothing check.
        ''' </summary>
        Private nutrientField As FarmPKReportNutrientMapDTO
        
        Private vRTProductNameField As String
        
        ''' <summary>
        ''' Any year slot the response omits stays Nothing, so read each VRTYear property with its
        ''' own check rather than assuming all four are filled.
        ''' </summary>
        Private vRTYear1Field As FarmPKReportVRTMapDTO
        
        Private vRTYear2Field As FarmPKReportVRTMapDTO
        
        Private vRTYear3Field As FarmPKReportVRTMapDTO
        
        Private vRTYear4Field As FarmPKReportVRTMapDTO
        
        Public Property NutrientName() As String
            Get
                Return Me.nutrientNameField
            End Get
            Set
                Me.nutrientNameField = value
            End Set
        End Property
        
        Public Property Nutrient() As FarmPKReportNutrientMapDTO
            Get
                Return Me.nutrientField
            End Get
            Set
                Me.nutrientField = value
            End Set
        End Property
        
        Public Property VRTProductName() As String
            Get
                Return Me.vRTProductNameField
            End Get
            Set
                Me.vRTProductNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element name VRTYear1 comes from this property name; the year numbering exists only
        ''' in the names, and no date is stored.
        ''' </summary>
        Public Property VRTYear1() As FarmPKReportVRTMapDTO
            Get
                Return Me.vRTYear1Field
            End Get
            Set
                Me.vRTYear1Field = value
            End Set
        End Property
        
        Public Property VRTYear2() As FarmPKReportVRTMapDTO
            Get
                Return Me.vRTYear2Field
            End Get
            Set
                Me.vRTYear2Field = value
            End Set
        End Property
        
        Public Property VRTYear3() As FarmPKReportVRTMapDTO
            Get
                Return Me.vRTYear3Field
            End Get
            Set
                Me.vRTYear3Field = value
            End Set
        End Property
        
        Public Property VRTYear4() As FarmPKReportVRTMapDTO
            Get
                Return Me.vRTYear4Field
            End Get
            Set
                Me.vRTYear4Field = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds one field's P/K report: the same identity, size, boundary file and sample date as
    ''' FarmpHReportDTO, but with four maps, all of type FarmPKReportMapDTO, and samples of type
    ''' FarmPKReportSamplesDTO.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FarmPKReportDTO
        
        Private fieldGuidField As String
        
        Private fieldNameField As String
        
        Private fieldSizeField As Double
        
        Private fieldBoundaryFilenameField As String
        
        Private pField As FarmPKReportMapDTO
        
        Private kField As FarmPKReportMapDTO
        
        Private mgField As FarmPKReportMapDTO
        
        ''' <summary>
        ''' Unlike the pH field in FarmpHReportDTO, this one reuses FarmPKReportMapDTO, so the pH
        ''' map here also has a nutrient map and four VRT year slots.
        ''' </summary>
        Private phField As FarmPKReportMapDTO
        
        Private sampleDateField As String
        
        ''' <summary>
        ''' Each entry is one FarmPKReportSamplesDTO point; the array is Nothing when the response
        ''' has no samples element.
        ''' </summary>
        Private samplesField() As FarmPKReportSamplesDTO
        
        Public Property FieldGuid() As String
            Get
                Return Me.fieldGuidField
            End Get
            Set
                Me.fieldGuidField = value
            End Set
        End Property
        
        Public Property FieldName() As String
            Get
                Return Me.fieldNameField
            End Get
            Set
                Me.fieldNameField = value
            End Set
        End Property
        
        Public Property FieldSize() As Double
            Get
                Return Me.fieldSizeField
            End Get
            Set
                Me.fieldSizeField = value
            End Set
        End Property
        
        Public Property FieldBoundaryFilename() As String
            Get
                Return Me.fieldBoundaryFilenameField
            End Get
            Set
                Me.fieldBoundaryFilenameField = value
            End Set
        End Property
        
        Public Property P() As FarmPKReportMapDTO
            Get
                Return Me.pField
            End Get
            Set
                Me.pField = value
            End Set
        End Property
        
        Public Property K() As FarmPKReportMapDTO
            Get
                Return Me.kField
            End Get
            Set
                Me.kField = value
            End Set
        End Property
        
        Public Property Mg() As FarmPKReportMapDTO
            Get
                Return Me.mgField
            End Get
            Set
                Me.mgField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same element name, pH, as in FarmpHReportDTO but a different type, so code that handles
        ''' both reports cannot treat the two pH properties alike.
        ''' </summary>
        Public Property pH() As FarmPKReportMapDTO
            Get
                Return Me.phField
            End Get
            Set
                Me.phField = value
            End Set
        End Property
        
        Public Property SampleDate() As String
            Get
                Return Me.sampleDateField
            End Get
            Set
                Me.sampleDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the stored array without copying, as in FarmpHReportDTO.Samples.
        ''' </summary>
        Public Property Samples() As FarmPKReportSamplesDTO()
            Get
                Return Me.samplesField
            End Get
            Set
                Me.samplesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Lists, for one field, the file names of a pH map and of two lime maps, with each lime map's
    ''' total. These are flat properties rather than nested map objects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FarmpHMapReportDTO
        
        Private fieldGuidField As String
        
        Private fieldNameField As String
        
        Private pHMapFilenameField As String
        
        Private lime1FilenameField As String
        
        Private lime2FilenameField As String
        
        ''' <summary>
        ''' These totals are Double, while FarmPKReportVRTMapDTO totals are Single, so copying a
        ''' total from here into one of those can lose precision.
        ''' </summary>
        Private totalLime1Field As Double
        
        Private totalLime2Field As Double
        
        Public Property FieldGuid() As String
            Get
                Return Me.fieldGuidField
            End Get
            Set
                Me.fieldGuidField = value
            End Set
        End Property
        
        Public Property FieldName() As String
            Get
                Return Me.fieldNameField
            End Get
            Set
                Me.fieldNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The casing pHMapFilename is part of the XML element name, so it must match the service
        ''' exactly.
        ''' </summary>
        Public Property pHMapFilename() As String
            Get
                Return Me.pHMapFilenameField
            End Get
            Set
                Me.pHMapFilenameField = value
            End Set
        End Property
        
        Public Property Lime1Filename() As String
            Get
                Return Me.lime1FilenameField
            End Get
            Set
                Me.lime1FilenameField = value
            End Set
        End Property
        
        Public Property Lime2Filename() As String
            Get
                Return Me.lime2FilenameField
            End Get
            Set
                Me.lime2FilenameField = value
            End Set
        End Property
        
        Public Property TotalLime1() As Double
            Get
                Return Me.totalLime1Field
            End Get
            Set
                Me.totalLime1Field = value
            End Set
        End Property
        
        Public Property TotalLime2() As Double
            Get
                Return Me.totalLime2Field
            End Get
            Set
                Me.totalLime2Field = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Base of the list responses shown here, carrying only err. The XmlInclude attributes name the
    ''' derived response types so XmlSerializer can accept them, marked with xsi:type, where a
    ''' WebServiceResponse is declared. A new derived response needs its own XmlInclude here, or
    ''' serializing it through the base type throws.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FieldListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FarmpHReportListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FarmPKReportListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FarmpHMapListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FarmpHDetailListResponse))>  _
    Public Class WebServiceResponse
        
        ''' <summary>
        ''' Typed WebServiceHelperEnum; as a value type it holds that enum's default when the
        ''' element is absent, never Nothing.
        ''' </summary>
        Private errField As WebServiceHelperEnum
        
        ''' <summary>
        ''' Every derived response inherits this property, so a single err check written against
        ''' WebServiceResponse works for all of them.
        ''' </summary>
        Public Property err() As WebServiceHelperEnum
            Get
                Return Me.errField
            End Get
            Set
                Me.errField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FieldListResponse
        Inherits WebServiceResponse
        
        ''' <summary>
        ''' FieldDTO items returned alongside err; Nothing when the response carries no data
        ''' element.
        ''' </summary>
        Private dataField() As FieldDTO
        
        Public Property data() As FieldDTO()
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pairs err with an array of FarmpHReportDTO; Result on
    ''' GetFarmphReportRecordsCompletedEventArgs casts to this type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FarmpHReportListResponse
        Inherits WebServiceResponse
        
        Private dataField() As FarmpHReportDTO
        
        Public Property data() As FarmpHReportDTO()
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pairs err with FarmPKReportDTO items and is the type
    ''' GetFarmPKReportRecordsCompletedEventArgs returns.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FarmPKReportListResponse
        Inherits WebServiceResponse
        
        Private dataField() As FarmPKReportDTO
        
        Public Property data() As FarmPKReportDTO()
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pairs err with FarmpHMapReportDTO items, which GetFarmpHMapReportRecordsCompletedEventArgs
    ''' hands back.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FarmpHMapListResponse
        Inherits WebServiceResponse
        
        Private dataField() As FarmpHMapReportDTO
        
        Public Property data() As FarmpHMapReportDTO()
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for the asynchronous pH detail request. The base AsyncCompletedEventArgs
    ''' keeps the error, the cancelled flag and the user state. This class adds only the raw results
    ''' array and a typed view of its first item.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetFarmpHDetailReportRecordsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results of the call, stored as given; within this class only index 0 is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in the same assembly can create these. The error, cancelled flag
        ''' and user state go to the base constructor before results is stored.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' A read-only typed view over results(0); each read repeats the exception check and the
        ''' cast.
        ''' </summary>
        Public ReadOnly Property Result() As FarmpHDetailListResponse
            Get
                ' Throws before any result is read: a TargetInvocationException wrapping Error
                ' when the call failed, or an InvalidOperationException when it was cancelled.
                Me.RaiseExceptionIfNecessary
                ' Under CType, Nothing stays Nothing and an object of another type throws
                ' InvalidCastException; an empty results array throws IndexOutOfRangeException.
                Return CType(Me.results(0),FarmpHDetailListResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same pattern for the pH map request; Result yields a FarmpHMapListResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetFarmpHMapReportRecordsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As FarmpHMapListResponse
            Get
                ' Handlers that must not throw should read Error and Cancelled before Result,
                ' because this call throws in either case.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),FarmpHMapListResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for the P/K report request, typed to FarmPKReportListResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetFarmPKReportRecordsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array reference is kept, not copied, so later changes the creator makes to it
            ' show through Result.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As FarmPKReportListResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),FarmPKReportListResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for the pH report request; Result yields FarmpHReportListResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetFarmphReportRecordsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As FarmpHReportListResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Only the first element is used; any further elements in results are ignored.
                Return CType(Me.results(0),FarmpHReportListResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for the fields-by-farm request; Result yields a FieldListResponse, whose
    ''' data is a FieldDTO array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetFieldsByFarmGuidCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As FieldListResponse
            Get
                ' Reading Result after a failed or cancelled call throws here, so handlers should
                ' test Error and Cancelled before touching it.
                Me.RaiseExceptionIfNecessary
                ' Returns the same response instance on every read; no copy is made, so changes
                ' made through one read are seen by the next.
                Return CType(Me.results(0),FieldListResponse)
            End Get
        End Property
    End Class
    
End Namespace
