''' <summary>
''' The record a node of the customer tree stands for.
''' </summary>
Public Enum TreeNodeType
    CUSTOMER
    FARM
    FIELD
End Enum
