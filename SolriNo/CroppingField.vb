''' <summary>
''' Describes a crop placed on a field, with its area, planned and actual dates and suffix, and
''' formats these for display using "-" where a value is unset or does not apply.
''' </summary>
Public Class CroppingField


    Public id As Long
    Public guid As Guid
    Public crop As CropWithVariety
    Public cropArea As Single
    Public isWholeField As Boolean
    Public plannedDate As DateTime
    Public actualDate As DateTime
    Public suffix As String

    Public ReadOnly editText = "Edit"

    Function getPlannedDate()
        ' Comparing a Date with Nothing tests for the default date, so an unset date gives "-".
        ' The return type is Object, so callers get either a string or a DateTime.
        If plannedDate = Nothing Then
            Return "-"
        Else
            Return plannedDate
        End If
    End Function

    Function getActualDate()
        If actualDate = Nothing Then
            Return "-"
        Else
            Return actualDate
        End If
    End Function

    Function getSuffix()
        ' A suffix only applies to part fields, so whole fields always show "-".
        If Not isWholeField Then
            Return suffix
        Else
            Return "-"
        End If
    End Function

    Function getWholeField()
        If Not isWholeField Then
            Return "Part Field"
        Else
            Return "Whole Field"
        End If
    End Function

End Class
