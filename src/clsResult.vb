''' <summary>
''' Folds boolean results into one outcome. It starts at None, the first true makes it Right, and
''' any false makes it Miss for good. IsRight therefore holds only if at least one result was added
''' and none was false. Clear resets it to None, and CResult maps a single boolean to Right or Miss.
''' </summary>
Public Class clsResult
    Enum ResultTypes As Short
        None
        Right
        Miss
    End Enum

    Public Shared Function CResult(ByVal result As Boolean) As ResultTypes
        If result Then
            Return ResultTypes.Right
        Else
            Return ResultTypes.Miss
        End If
    End Function

    Private _Result As ResultTypes

    Public ReadOnly Property IsRight() As Boolean
        Get
            If _Result = ResultTypes.Right Then
                Return True
            End If
            Return False
        End Get
    End Property

    Public Function Clear() As ResultTypes
        _Result = ResultTypes.None
        Return _Result
    End Function

    Public Function AddResult(ByVal result As Boolean) As ResultTypes
        If result And _Result = ResultTypes.None Then
            _Result = ResultTypes.Right
        ElseIf Not result Then
            _Result = ResultTypes.Miss
        End If
        Return _Result
    End Function

End Class
