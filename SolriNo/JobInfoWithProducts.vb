' Adds a job's product list, which each new instance creates empty.
Imports SolriNo.RecordingWS
Imports System.Windows.Forms

Public Class JobInfoWithProducts
    Inherits JobInfo

    Public jobProducts As List(Of JobProduct) = New List(Of JobProduct)

End Class
