''' <summary>
''' What a CustomerAction does to the customer selection (as CustomerActionAPIType does for the API selection).
''' </summary>
Public Enum CustomerActionType
    CLEAR_ALL
    UPDATE_SELECTED_CUSTOMER
    UPDATE_SELECTED_FARM
    UPDATE_SELECTED_FIELD
End Enum
