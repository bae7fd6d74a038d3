''' <summary>
''' The file format a map or job is exported in.
''' </summary>
Public Enum ExportFormatType
    NONE
    SHAPEFILE
    SHAPEFILE_JOHN_DEERE
    KML
End Enum
