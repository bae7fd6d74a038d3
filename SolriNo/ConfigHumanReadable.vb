' Turns enum values from the BlackBox API client model into display labels: input product type and
' unit, job type and machine type. Each function is a stateless Select over one enum that returns
' a fixed string. Values not listed fall to Case Else, which gives an empty string for inputs and
' jobs but "Unknown" for machines. The job-type label is the one result that depends on outside
' state: it reads two CoreSecurity flags at call time, so the same value can map to different text
' as those flags change.
Imports Alriria.BlackBoxAPI.Client.Model
Public Class ConfigHumanReadable
    ''' <summary>
    ''' Returns an empty string for any input type without a case here, so a newly added enum member
    ''' shows as blank until a case is added.
    ''' </summary>
    Public Shared Function InputTypeHumanReadable(inputType As InputProductDTOType.InputTypeEnum) As String
        Select inputType
            Case InputProductDTOType.InputTypeEnum.LIME
                Return "Lime"
            Case InputProductDTOType.InputTypeEnum.FERTILISERENUM
                Return "Fertiliser"
            Case InputProductDTOType.InputTypeEnum.ORGANIC
                Return "Organic"
            Case Else
                ' Empty rather than a placeholder word, so an unmatched type produces no visible
                ' text wherever the result is displayed.
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Maps units to short lowercase symbols, for example Cubic_Metres gives "m3" in plain ASCII
    ''' rather than a superscript character. Unlisted units give an empty string.
    ''' </summary>
    Public Shared Function InputUnitHumanReadable(inputUnit As InputProductDTOType.InputUnitEnum) As String
        Select inputUnit
            Case InputProductDTOType.InputUnitEnum.KG
                Return "kg"
            Case InputProductDTOType.InputUnitEnum.L
                Return "l"
            Case InputProductDTOType.InputUnitEnum.Cubic_Metres
                Return "m3"
            Case InputProductDTOType.InputUnitEnum.T
                Return "t"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Labels are wording for display, not copies of the enum names; for example HARVEST becomes
    ''' "Harvesting" and OTHER becomes "Other Field Work".
    ''' </summary>
    Public Shared Function JobTypeHumanReadable(jobType As JobDTO.JobTypeEnum) As String
        Select Case jobType
            Case JobDTO.JobTypeEnum.FERTILISING
                Return "Fertilising"
            Case JobDTO.JobTypeEnum.HARVEST
                Return "Harvesting"
            Case JobDTO.JobTypeEnum.OTHER
                Return "Other Field Work"
            Case JobDTO.JobTypeEnum.PLANTING
                Return "Planting"
            Case JobDTO.JobTypeEnum.SOIL_SAMPLING
                ' Soil sampling only gets a label when either the PH or the PK mapping context
                ' flag is set. Both flags are read on every call, so the result follows their
                ' current values.
                If CoreSecurity.PHMappingContext OrElse CoreSecurity.PKMappingContext Then
                    Return "Soil Sampling"
                Else
                    ' When neither flag is set, soil sampling returns the same empty string as
                    ' NONE and unknown values, so callers cannot tell these cases apart from the
                    ' text alone.
                    Return ""
                End If
            ' NONE is listed explicitly even though Case Else would also return an empty string.
            Case JobDTO.JobTypeEnum.NONE
                Return ""
            Case JobDTO.JobTypeEnum.SPRAYING
                Return "Spraying"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Falls back to "Unknown" instead of an empty string, so an unmatched machine type still shows
    ''' visible text.
    ''' </summary>
    Public Shared Function MachineTypeHumanReadable(machineType As MachineDTO.MachineTypeEnum) As String

        Select Case machineType

            Case MachineDTO.MachineTypeEnum.ATV
                Return "ATV"
            Case MachineDTO.MachineTypeEnum.Baler
                Return "Baler"
            Case MachineDTO.MachineTypeEnum.Bedformer
                Return "Bedformer"
            Case MachineDTO.MachineTypeEnum.Bedtiller
                Return "Bedtiller"
            Case MachineDTO.MachineTypeEnum.Chisel_Plough
                Return "Chisel Plough"
            Case MachineDTO.MachineTypeEnum.Combine_Harvester
                Return "Combine Harvester"
            Case MachineDTO.MachineTypeEnum.Cultivator
                Return "Cultivator"
            Case MachineDTO.MachineTypeEnum.Destoner
                Return "Destoner"
            Case MachineDTO.MachineTypeEnum.Discs
                Return "Discs"
            Case MachineDTO.MachineTypeEnum.Drill_Seeder
                ' Underscores in enum names become a slash, a space or a hyphen depending on the
                ' case, so each label has to be written out by hand rather than derived from the
                ' enum name.
                Return "Drill/Seeder"
            Case MachineDTO.MachineTypeEnum.Flail
                Return "Flail"
            ' Harvester and Combine_Harvester are separate members with separate labels; neither
            ' one maps to the other.
            Case MachineDTO.MachineTypeEnum.Harvester
                Return "Harvester"
            Case MachineDTO.MachineTypeEnum.Forklift_Materials_Handler
                Return "Forklift/Materials Handler"
            Case MachineDTO.MachineTypeEnum.Granular_Applicator
                Return "Granular Applicator"
            Case MachineDTO.MachineTypeEnum.Harrow
                Return "Harrow"
            Case MachineDTO.MachineTypeEnum.Hedge_cutter
                Return "Hedge-cutter"
            Case MachineDTO.MachineTypeEnum.Hoe
                Return "Hoe"
            Case MachineDTO.MachineTypeEnum.Irrigator
                Return "Irrigator"
            Case MachineDTO.MachineTypeEnum.Mole_Plough
                Return "Mole Plough"
            Case MachineDTO.MachineTypeEnum.Mower
                Return "Mower"
            Case MachineDTO.MachineTypeEnum.Other
                Return "Other"
            Case MachineDTO.MachineTypeEnum.Picking_Platform
                Return "Picking Platform"
            Case MachineDTO.MachineTypeEnum.Planter
                Return "Planter"
            Case MachineDTO.MachineTypeEnum.Plough
                Return "Plough"
            Case MachineDTO.MachineTypeEnum.Powerharrow
                Return "Powerharrow"
            Case MachineDTO.MachineTypeEnum.Press_Roll
                Return "Press/Roll"
            Case MachineDTO.MachineTypeEnum.Pruner
                Return "Pruner"
            Case MachineDTO.MachineTypeEnum.Pulveriser
                Return "Pulveriser"
            Case MachineDTO.MachineTypeEnum.Rake
                Return "Rake"
            Case MachineDTO.MachineTypeEnum.Rotavator
                Return "Rotavator"
            Case MachineDTO.MachineTypeEnum.Spader
                Return "Spader"
            Case MachineDTO.MachineTypeEnum.Sprayer
                Return "Sprayer"
            Case MachineDTO.MachineTypeEnum.Spreader
                Return "Spreader"
            Case MachineDTO.MachineTypeEnum.Striptiller
                Return "Striptiller"
            Case MachineDTO.MachineTypeEnum.Subsoiler
                Return "Subsoiler"
            Case MachineDTO.MachineTypeEnum.Swather
                Return "Swather"
            Case MachineDTO.MachineTypeEnum.Ridger
                Return "Ridger"
            Case MachineDTO.MachineTypeEnum.Tedder
                Return "Tedder"
            Case MachineDTO.MachineTypeEnum.Thinner
                Return "Thinner"
            Case MachineDTO.MachineTypeEnum.Topper
                Return "Topper"
            Case MachineDTO.MachineTypeEnum.Tractor
                Return "Tractor"
            Case MachineDTO.MachineTypeEnum.Trailer
                Return "Trailer"
            Case MachineDTO.MachineTypeEnum.Weedwiper
                Return "Weedwiper"
            Case MachineDTO.MachineTypeEnum.Windrower
                Return "Windrower"
            ' Reached by any enum member not listed above, including members added to the client
            ' model later.
            Case Else
                Return "Unknown"
        End Select

    End Function
End Class
