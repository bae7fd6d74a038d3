''' <summary>
''' Device types as the devices list keeps them (Device.DeviceType); a FieldNote is type 2.
''' </summary>
Public Enum BlackBoxDeviceTypes
    FieldNote = 2
End Enum
