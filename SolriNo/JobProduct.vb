''' <summary>
''' Holds one product used on a job with its rate, total and reason. The parameterless constructor
''' leaves all four fields unset.
''' </summary>
Public Class JobProduct

        Public Sub New()

        End Sub

        Public Sub New(ByVal product As Product, ByVal rate As Double, ByVal total As Double, ByVal reason As String)
            Me.product = product
            Me.rate = rate
            Me.total = total
            Me.reason = reason
        End Sub

        Public product As Product
        Public rate As Double
        Public total As Double
        Public reason As String

    End Class
