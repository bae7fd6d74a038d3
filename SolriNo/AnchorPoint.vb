''' <summary>
''' Where a dialog sits on its anchor scope (see BaseDialogHelper).
''' </summary>
Public Enum AnchorPoint
    LEFT_TOP
    MIDDLE_TOP
    RIGHT_TOP
    LEFT_CENTER
    MIDDLE_CENTER
    RIGHT_CENTER
    LEFT_BOTTOM
    MIDDLE_BOTTOM
    RIGHT_BOTTOM
End Enum
