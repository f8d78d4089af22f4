''' <summary>
''' One body of the model: the polygon vertices (km) as read from its grid, kept for drawing.
''' </summary>
Public Class telo
    Public SetX() As Double
    Public SetZ() As Double

    Public Sub New(ByVal X() As Double, ByVal Z() As Double)
        SetX = X
        SetZ = Z
    End Sub
End Class
