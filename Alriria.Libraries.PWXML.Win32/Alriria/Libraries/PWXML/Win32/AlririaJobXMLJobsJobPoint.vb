' Records an identified location as longitude and latitude doubles plus a string id, each written
' as a child element; a point whose coordinates are never set sits at 0, 0.
Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.PWXML.Win32

Public Class AlririaJobXMLJobsJobPoint

    ''' <summary>
    ''' Doubles are read and written in invariant format, so a comma decimal separator in the XML
    ''' fails to parse.
    ''' </summary>
    Private longitudeField As Double

    Private latitudeField As Double

    Private idField As String

    Public Property longitude() As Double
        Get
            Return Me.longitudeField
        End Get
        Set(ByVal value As Double)
            Me.longitudeField = value
        End Set
    End Property

    Public Property latitude() As Double
        Get
            Return Me.latitudeField
        End Get
        Set(ByVal value As Double)
            Me.latitudeField = value
        End Set
    End Property

    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property
End Class
End Namespace
