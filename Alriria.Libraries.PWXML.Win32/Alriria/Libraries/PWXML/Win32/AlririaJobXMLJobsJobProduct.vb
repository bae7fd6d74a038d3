' Sets planned product values beside actual ones. Planned name, rate and units have fixed types,
' actual name and rate are declared Object, and usedYN stays raw text.
Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.PWXML.Win32

Public Class AlririaJobXMLJobsJobProduct

    Private plannedNameField As String

    ''' <summary>
    ''' Declared as Object, actualName has no fixed CLR type, so its runtime type after reading
    ''' depends on the XML and callers must check it before casting; actualRateField behaves the
    ''' same way.
    ''' </summary>
    Private actualNameField As Object

    ''' <summary>
    ''' plannedRate is a Decimal that is always written, so an unset rate writes 0.
    ''' </summary>
    Private plannedRateField As Decimal

    Private actualRateField As Object

    Private plannedUnitsField As String

    Private usedYNField As String

    Public Property plannedName() As String
        Get
            Return Me.plannedNameField
        End Get
        Set(ByVal value As String)
            Me.plannedNameField = value
        End Set
    End Property

    Public Property actualName() As Object
        Get
            Return Me.actualNameField
        End Get
        Set(ByVal value As Object)
            Me.actualNameField = value
        End Set
    End Property

    Public Property plannedRate() As Decimal
        Get
            Return Me.plannedRateField
        End Get
        Set(ByVal value As Decimal)
            Me.plannedRateField = value
        End Set
    End Property

    Public Property actualRate() As Object
        Get
            Return Me.actualRateField
        End Get
        Set(ByVal value As Object)
            Me.actualRateField = value
        End Set
    End Property

    Public Property plannedUnits() As String
        Get
            Return Me.plannedUnitsField
        End Get
        Set(ByVal value As String)
            Me.plannedUnitsField = value
        End Set
    End Property

    Public Property usedYN() As String
        Get
            Return Me.usedYNField
        End Get
        Set(ByVal value As String)
            Me.usedYNField = value
        End Set
    End Property
End Class
End Namespace
