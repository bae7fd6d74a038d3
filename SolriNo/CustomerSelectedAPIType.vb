''' <summary>
''' The deepest level selected in a CustomerAPIState.
''' </summary>
Public Enum CustomerSelectedAPIType
    NONE
    CUSTOMER
    FARM
    FIELD
End Enum
