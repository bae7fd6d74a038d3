''' <summary>
''' What the colours of a recorded job's track show.
''' </summary>
Public Enum ColourMapMode
    TARGET_ACTUAL_RATE
    SWITCH_STATE
    LOW_SPEED
    MID_SPEED
    HIGH_SPEED
    INJOB_STATUS
    BLUETOOTH_STATUS
    RAVEN_RATEMODE
End Enum
