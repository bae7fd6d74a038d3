' Nests one feature record inside a wrapper object, so the serializer writes it as a single
' feature child element rather than a list. The wrapper builds its feature up front, so feature
' stays non-null until a caller assigns Nothing.
Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.PWXML.Win32

Public Class AlririaJobXMLJobsJobFeatures

    Private featureField As AlririaJobXMLJobsJobFeaturesFeature

    Public Sub New()
        ' Created eagerly so code can set name, type or width without a null check.
        Me.featureField = New AlririaJobXMLJobsJobFeaturesFeature
    End Sub

    Public Property feature() As AlririaJobXMLJobsJobFeaturesFeature
        Get
            Return Me.featureField
        End Get
        Set(ByVal value As AlririaJobXMLJobsJobFeaturesFeature)
            Me.featureField = value
        End Set
    End Property
End Class

Public Class AlririaJobXMLJobsJobFeaturesFeature

    Private nameField As String

    Private typeField As String

    ''' <summary>
    ''' width is read as an invariant-format decimal, so the XML must use a dot separator; text that
    ''' does not parse makes the whole deserialization throw.
    ''' </summary>
    Private widthField As Decimal

    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    Public Property type() As String
        Get
            Return Me.typeField
        End Get
        Set(ByVal value As String)
            Me.typeField = value
        End Set
    End Property

    Public Property width() As Decimal
        Get
            Return Me.widthField
        End Get
        Set(ByVal value As Decimal)
            Me.widthField = value
        End Set
    End Property
End Class

End Namespace
