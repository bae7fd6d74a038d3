''' <summary>
''' Holds the soil types and soil textures lists shared across the program, replaced as a pair by
''' SetSoilStates and searched by id.
''' </summary>
Public Class SoilStore

    Private Shared defaultSoilTypeState As New List(Of SoilType)
    Private Shared defaultSoilTextureState As New List(Of SoilTexture)

    Private Shared currentSoilTypesState As List(Of SoilType) = defaultSoilTypeState
    Private Shared currentSoilTexturesState As List(Of SoilTexture) = defaultSoilTextureState

    Public Shared Function GetSoilTypesState() As List(Of SoilType)
        Return currentSoilTypesState
    End Function

    Public Shared Function GetSoilTexturesState() As List(Of SoilTexture)
        Return currentSoilTexturesState
    End Function

    Public Shared Sub SetSoilStates(soilTypes As List(Of SoilType), soilTextures As List(Of SoilTexture))
        ' Stores the caller's lists themselves, so later changes to them show through the getters.
        currentSoilTypesState = soilTypes
        currentSoilTexturesState = soilTextures
    End Sub

    Public Shared Function getSoilTypeById(id As Long) As SoilType
        ' List.Find gives the first match, or the type's default value when no id matches.
        Return currentSoilTypesState.Find(Function(soilType) soilType.id.Equals(id))
    End Function

    Public Shared Function getSoilTextureById(id As Long) As SoilTexture
        Return currentSoilTexturesState.Find(Function(soilTexture) soilTexture.id.Equals(id))
    End Function

End Class
