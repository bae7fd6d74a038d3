''' <summary>
''' One shapefile record header; PWShapeIndex says where its shape sits in the polygon or point
''' list.
''' </summary>
Public Structure PWShapeRecordType
    Public PWShapeRecordNumber As Integer
    Public PWShapeContentLength As Integer
    Public PWShapeType As Integer
    Public PWShapeIndex As Integer
End Structure
