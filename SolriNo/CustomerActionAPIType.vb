''' <summary>
''' What a CustomerAPIAction does to the selection held by CustomerStoreAPI.
''' </summary>
Public Enum CustomerActionAPIType
    CLEAR_ALL
    UPDATE_SELECTED_CUSTOMER
    UPDATE_SELECTED_FARM
    UPDATE_SELECTED_FIELD
End Enum
