Option Strict Off
Option Explicit On

Imports System
Imports System.Xml.Serialization

Namespace RecordingWS
    
    ''' <summary>
    ''' Status the service puts in WebServiceResponse.err. It travels as the member name; SUCCESS is the
    ''' zero member, so an absent err element reads as SUCCESS.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum WebServiceHelperEnum
        
        '''<remarks/>
        SUCCESS
        
        '''<remarks/>
        NOT_FOUND
        
        '''<remarks/>
        RECORD_ALREADY_EXISTS
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum ProductTypes
        
        '''<remarks/>
        FERTILISER
        
        '''<remarks/>
        ORGANIC
        
        '''<remarks/>
        SPRAY
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum ProductUnits
        
        '''<remarks/>
        KGS
        
        '''<remarks/>
        LTRS
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum ProductStatusTypes
        
        '''<remarks/>
        ACTIVE
        
        '''<remarks/>
        DEACTIVATED
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum JobType
        
        '''<remarks/>
        PLANTING
        
        '''<remarks/>
        FERTILISER
        
        '''<remarks/>
        ORGANIC_FERTILISER
        
        '''<remarks/>
        SPRAYING
        
        '''<remarks/>
        HARVESTING
        
        '''<remarks/>
        OTHER
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum JobSprayQuality
        
        '''<remarks/>
        COURSE
        
        '''<remarks/>
        COURSE_MEDIUM
        
        '''<remarks/>
        MEDIUM
        
        '''<remarks/>
        MEDIUM_FINE
        
        '''<remarks/>
        FINE
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum JobSourceType
        
        '''<remarks/>
        GPS
        
        '''<remarks/>
        USER_ENTERED
    End Enum
    
    ''' <summary>
    ''' PLANNED and COMPLETED hold 0 and 1, the values NewJobInfoDTO.JobStatus carries as a plain Integer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum JobStatusType
        
        '''<remarks/>
        PLANNED
        
        '''<remarks/>
        COMPLETED
    End Enum
    
    ''' <summary>
    ''' Wind direction as JobInfoForm lists it: the combo index, 0 for "Please choose..." and then
    ''' the eight compass points clockwise from North. The DTOs carry it as that Integer.
    ''' </summary>
    Public Enum WindDirection
        NOT_SET
        NORTH
        NORTH_EAST
        EAST
        SOUTH_EAST
        SOUTH
        SOUTH_WEST
        WEST
        NORTH_WEST
    End Enum
    
End Namespace
