''' <summary>
''' The deepest level selected in a CustomerState.
''' </summary>
Public Enum CustomerSelectedType
    NONE
    CUSTOMER
    FARM
    FIELD
End Enum
