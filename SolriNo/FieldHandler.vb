' Reads, updates and creates fields through the API's field controller, and formats field areas
' for display. GetFieldById, UpdateFieldSize, UpdateWorkingFieldSize and AddField all send their
' call through ExceptionHandling.HandleRequest. The two update methods first rebuild a complete
' update payload from the current field with MapFieldToUpdateField, then overwrite only the values
' they were given. AddField builds its payload with BuildNewFieldDTO and files the field under the
' customer and farm selected in CustomerStoreAPI's state. The area formatters multiply stored
' hectares by 2.47105 when acres are wanted, and ConvertToMetric divides by the same factor to go
' back.
Imports GeoJSON.Net.Feature
Imports Alriria.BlackBoxAPI.Client.Model


Public Class FieldHandler

    Public Shared Function GetFieldById(teamId As Long, fieldId As Long) As FieldDTO
        ' A failed request yields Nothing rather than an exception, so callers must check for
        ' Nothing.
        Dim response = ExceptionHandling.HandleRequest(Of FieldDTO)(Function() BlackBoxAPI.fieldControllerApi.GetFieldById(teamId, fieldId), Nothing, True, True)
        If response.isSuccessful = False Then
            Return Nothing
        End If
        Return response.getData
    End Function

    Public Shared Function GetFieldSize(field As FieldDTO, sizeType As FieldSizeDTO.SizeTypeEnum) As FieldSizeDTO
        ' Returns the first size entry of the requested type, or Nothing if the field has none;
        ' FieldSizes itself must not be Nothing.
        Return field.FieldSizes.FirstOrDefault(Function(fieldSize) fieldSize.SizeType.Equals(sizeType))
    End Function

    Private Shared Function MapFieldToUpdateField(field As FieldDTO) As UpdateFieldDTO
        ' Copies the field's id, name and version so the update targets the same record; the
        ' following lines copy every other value the update carries.
        Dim updateField = New UpdateFieldDTO(Nothing, 0, 0, field.Id, Nothing, Nothing, field.Name, Nothing, 0L, 0L, field._Version)
        Dim fieldArea = GetFieldSize(field, FieldSizeDTO.SizeTypeEnum.Area)
        ' A missing Area or WorkArea entry is sent as 0, not left unset.
        updateField.FieldArea = If(fieldArea Is Nothing, 0, fieldArea.Size)
        Dim fieldWorkArea = GetFieldSize(field, FieldSizeDTO.SizeTypeEnum.WorkArea)
        updateField.FieldWorkArea = If(fieldWorkArea Is Nothing, 0, fieldWorkArea.Size)
        updateField.MapReference = field.MapReference
        ' A missing soil texture or soil type is sent as id 0.
        updateField.SoilTextureId = If(field.SoilTexture Is Nothing, 0L, field.SoilTexture.Id)
        updateField.SoilTypeId = If(field.SoilType Is Nothing, 0L, field.SoilType.Id)
        If field.ExternalLink IsNot Nothing Then
            updateField.ExternalLink = New NewExternalLinkDTO(Nothing, field.ExternalLink.ReferenceId, field.ExternalLink.Source)
        End If
        Return updateField
    End Function

    Public Shared Function UpdateFieldSize(fieldSize As Single?, customer As CustomerDTO, field As FieldDTO, Optional mapReference As String = Nothing, Optional fieldWorkingSize As Single? = Nothing) As APIResponsePayload(Of FieldDTO)
        Dim updateField = MapFieldToUpdateField(field)
        ' Each Nothing argument keeps the value copied from the field, so passing only
        ' mapReference changes just the map reference.
        If fieldSize.HasValue Then updateField.FieldArea = fieldSize.Value
        If mapReference IsNot Nothing Then updateField.MapReference = mapReference
        If fieldWorkingSize.HasValue Then updateField.FieldWorkArea = fieldWorkingSize.Value
        Return ExceptionHandling.HandleRequest(Of FieldDTO)(Function() BlackBoxAPI.fieldControllerApi.UpdateField(customer.Team.Id, field.Id, updateField), Nothing, True, True)
    End Function

    Public Shared Function UpdateWorkingFieldSize(workingFieldSize As Single, customer As CustomerDTO, field As FieldDTO) As APIResponsePayload(Of FieldDTO)
        Dim updateField = MapFieldToUpdateField(field)
        ' Only the work area changes; every other value is resent as copied from the field.
        updateField.FieldWorkArea = workingFieldSize
        Return ExceptionHandling.HandleRequest(Of FieldDTO)(Function() BlackBoxAPI.fieldControllerApi.UpdateField(customer.Team.Id, field.Id, updateField), Nothing, True, True)
    End Function

    Public Shared Function BuildNewFieldDTO(fieldName As String, fieldSize As Single, Optional fieldWorkSize As Single? = 0, Optional mapReference As String = Nothing, Optional soilTypeId As Long? = 0, Optional soilTextureId As Long? = 0) As NewFieldDTO
        ' An empty mapReference is sent as Nothing. The optional sizes and soil ids default to 0,
        ' not Nothing.
        Return New NewFieldDTO(Nothing, 0, 0, 0, Nothing, Nothing, fieldName, Nothing, 0, 0) With {.MapReference = If(String.IsNullOrEmpty(mapReference), Nothing, mapReference), .FieldArea = fieldSize, .FieldWorkArea = fieldWorkSize, .SoilTypeId = soilTypeId, .SoilTextureId = soilTextureId}
    End Function

    Public Shared Function AddField(fieldName As String, fieldSize As Single, mapReference As String, errorPanel As Panel, Optional fieldWorkingArea As Single? = Nothing) As APIResponsePayload(Of FieldDTO)
        ' The name is passed through FileHelper.CleanString first. The work area starts at 0 and
        ' is replaced only when fieldWorkingArea has a value.
        Dim newField = BuildNewFieldDTO(FileHelper.CleanString(fieldName), fieldSize, 0, mapReference, 0, 0)
        If fieldWorkingArea.HasValue Then newField.FieldWorkArea = fieldWorkingArea.Value
        ' The new field goes under whichever customer and farm are currently selected. Both must
        ' be set before this call.
        Dim selectedCustomer = CustomerStoreAPI.GetState().selectedCustomer
        Dim selectedFarm = CustomerStoreAPI.GetState().selectedFarm
        ' Unlike the other calls here, this one passes errorPanel to HandleRequest.
        Return ExceptionHandling.HandleRequest(Of FieldDTO)(Function() BlackBoxAPI.fieldControllerApi.AddField(selectedCustomer.Team.Id, selectedFarm.Id, newField), errorPanel, True, True)
    End Function

    Public Shared Function GetFieldArea(areaSize As Double, isImperial As Boolean, includeUnit As Boolean) As String
        'if our unit type is imperial then need to convert value from hectares to acres
        If isImperial Then
            areaSize = areaSize * 2.47105
        End If

        Dim unit As String = If(isImperial = True, "ac", "ha")
        ' Example: 10 ha with isImperial gives 24.7105, which formats as "24.71" and becomes
        ' "24.71 (ac)" when includeUnit is True.
        Dim areaText As String = areaSize.ToString("0.00")
        If includeUnit Then areaText = areaText & " (" & unit & ")"

        Return areaText
    End Function
    Public Shared Function GetFieldAreaForTree(areaSize As Double, isImperial As Boolean) As String
        'if our unit type is imperial then need to convert value from hectares to acres
        If isImperial Then
            areaSize = areaSize * 2.47105
        End If

        Dim unit As String = If(isImperial = True, "ac", "ha")
        Dim areaText As String = areaSize.ToString("0.00")
        ' The tree form has no space before the unit, for example "(24.71ac)".
        areaText = "(" & areaText & unit & ")"
        Return areaText
    End Function

    Public Shared Function GetFieldAreaFromFarm(areaSize As Double, farm As FarmDTO, includeUnit As Boolean) As String
        Dim defAreaUnit = farm.DefaultAreaUnit
        ' Only a DefaultAreaUnit of 2 selects acres; any other value shows hectares.
        Dim isImperial = defAreaUnit = 2

        If isImperial Then
            areaSize *= 2.47105
        End If

        Dim unit As String = If(isImperial, "ac", "ha")
        Dim areaText As String = areaSize.ToString("0.00")
        If includeUnit Then areaText &= $" ({unit})"
        Return areaText
    End Function

    Public Shared Function ConvertToMetric(areaSize As Double) As Double
        ' Inverse of the display conversion, for example 24.7105 ac gives 10 ha.
        Return areaSize / 2.47105
    End Function

End Class
