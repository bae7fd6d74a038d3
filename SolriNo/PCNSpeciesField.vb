' Holds one field's identifiers, size, sample data, boundary and zone maps, job, and five separate
' species results, and exposes Name and Id again as DisplayName and Value.
Imports Alriria.BlackBoxAPI.Client.Model
Imports System.Diagnostics.CodeAnalysis

Public Class PCNSpeciesField

    Public Id As Long
    Public Name As String
    Public FieldSize As Double


    Public SampleResults As SampleResultDTO
    Public WorkingBoundary As MapDTO
    Public ZoneMap As MapDTO
    Public SampleJob As JobDTO

    Public PCNGloboderaViable As PCNSpeciesResult
    Public PCNGloboderaNonviable As PCNSpeciesResult
    Public PCNHeteroderaViable As PCNSpeciesResult
    Public PCNHeteroderaNonviable As PCNSpeciesResult
    Public PCNClubRoot As PCNSpeciesResult

    ''' <summary>
    ''' Read-only views that return Name and Id directly, so they change whenever those public
    ''' fields are reassigned.
    ''' </summary>
    Public ReadOnly Property DisplayName As String
        Get
            Return Name
        End Get
    End Property

    Public ReadOnly Property Value As Long
        Get
            Return Id
        End Get
    End Property

End Class
