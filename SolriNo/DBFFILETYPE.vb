''' <summary>
''' dBase file versions, by the version byte at the start of the file.
''' </summary>
Public Enum DBFFILETYPE
    e_dBaseIII = 3
End Enum
