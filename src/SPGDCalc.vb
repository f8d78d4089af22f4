Public Class SPGDCalc
    ''' <summary>
    ''' Largest item of the array.
    ''' </summary>
    Public Shared Function MaxArr(ByVal Arr() As Double) As Double
        Return Arr.Max()
    End Function

    Public Shared Function MinArr(ByVal Arr() As Double) As Double
        Return Arr.Min()
    End Function
    ''' <summary>
    ''' Largest item of column K of a two-dimensional array.
    ''' </summary>
    Public Shared Function MaxArr(ByVal Arr(,) As Double, ByVal K As Integer) As Double
        Return MaxArr(Column(Arr, K))
    End Function

    Public Shared Function MinArr(ByVal Arr(,) As Double, ByVal K As Integer) As Double
        Return MinArr(Column(Arr, K))
    End Function

    Private Shared Function Column(ByVal Arr(,) As Double, ByVal K As Integer) As Double()
        Dim Col(Arr.GetLength(0) - 1) As Double
        For i As Integer = 0 To Arr.GetLength(0) - 1
            Col(i) = Arr(i, K)
        Next
        Return Col
    End Function
End Class
