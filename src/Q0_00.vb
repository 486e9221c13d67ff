''' <summary>
''' Returns random marks: Mark1 seeds _r from the clock, and Mark2 and Mark3 reuse it, so Mark1 must
''' run first.
''' </summary>
Public Class Q0_00
    Inherits clsWordQuest

    Private _r As Random
    Protected Overrides Function Mark1() As Boolean
        _r = New Random(DateTime.Now.GetHashCode())
        Return _r.[Next](0, 2) = 1
    End Function
    Protected Overrides Function Mark2() As Boolean
        Return _r.[Next](0, 2) = 1
    End Function
    Protected Overrides Function Mark3() As Boolean
        Return _r.[Next](0, 2) = 1
    End Function

End Class
