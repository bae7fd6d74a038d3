' Plain data holders with no behavior, grouping per-year options for up to four years with P, K
' and Mg input products and a variable-rate lime template.
Imports Alriria.BlackBoxAPI.Client.Model
Imports AlriRia.CSClasses
Imports Alriria.CSGeneral

Public Class PKRecommendation
    Public Year1 As PKRecommendationOptions
    Public Year2 As PKRecommendationOptions
    Public Year3 As PKRecommendationOptions
    Public Year4 As PKRecommendationOptions
    Public PProduct As InputProductDTOType
    Public KProduct As InputProductDTOType
    Public MgProduct As InputProductDTOType

    Public VRLimeTemplate As VRTemplateDTO
End Class


Public Class PKRecommendationOptions
    ''' <summary>
    ''' Created on construction, so a new instance holds an object here rather than Nothing.
    ''' </summary>
    Public CropRecommendation As NutrientRecommendationValueDTO = New NutrientRecommendationValueDTO
    Public CropYield As Single
    Public OrganicInput As InputProductDTOType = New InputProductDTOType
    ''' <summary>
    ''' Nullable, so a rate can be absent, unlike CropYield, which defaults to zero.
    ''' </summary>
    Public OrganicRate As Single?
End Class
