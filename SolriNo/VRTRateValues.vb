' Pairs two Double rates, oldRate and newRate, both set by the constructor.
Option Explicit On
Public Class VRTRateValues

    Public oldRate As Double
    Public newRate As Double

    Public Sub New(ByVal oldRate As Double, ByVal newRate As Double)
        Me.oldRate = oldRate
        Me.newRate = newRate
    End Sub

End Class
