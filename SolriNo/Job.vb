''' <summary>
''' Describes one job's operation, operator, layer, dates, size and XML file, plus customer, farm
''' and field names that start empty. DeviceDisplayName builds a label from these, and Value returns
''' Guid.
''' </summary>
Public Class Job
    Public Guid As String
    Public OperationType As String
    Public OperatorName As String
    Public LayerName As String
    Public EndOfJob As Date
    Public OperationTypeId As Long
    Public JobSize As Double
    Public CreationDate As DateTime
    Public XMLFilename As String
    Public CustomerName As String = ""
    Public FarmName As String = ""
    Public FieldName As String = ""
    Public CanIBeDeleted As Boolean

    Public ReadOnly Property DeviceDisplayName() As String
        Get
            'If this is layered, try to put the layer name after the date
            If LayerName <> "" Then
                DeviceDisplayName = EndOfJob.ToShortDateString() + " - " + OperationType + " - " + LayerName
            ElseIf OperationType <> "No Results" And OperationType <> "No Zone Map" Then
                DeviceDisplayName = EndOfJob.ToShortDateString() + " - " + OperationType
            Else
                DeviceDisplayName = OperationType
            End If
        End Get
    End Property

    Public ReadOnly Property Value() As String
        Get
            Value = Guid
        End Get
    End Property

End Class
