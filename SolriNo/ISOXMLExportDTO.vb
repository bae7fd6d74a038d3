Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Holds a field, its working-boundary map and one product record each for P, K, Mg and lime; all
''' of them stay Nothing until set.
''' </summary>
Public Class ISOXMLExportDTO
    Public Field As FieldDTO
    Public WorkingBoundary As MapDTO
    Public PProduct As ISOXMLExportProductDTO
    Public KProduct As ISOXMLExportProductDTO
    Public MgProduct As ISOXMLExportProductDTO
    Public LimeProduct As ISOXMLExportProductDTO

    Public Sub New(newField As FieldDTO)
        Field = newField
    End Sub
    ''' <summary>
    ''' Leaves Field as Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

End Class
