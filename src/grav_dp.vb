Public Class grav_dp
    Public Shared LengthPr, Snap, Npoint As Double
    ''' <summary>
    ''' Profile length from the point count and spacing, also stored in the shared LengthPr. 11
    ''' points at 5 spacing give 50.
    ''' </summary>
    Public Shared Function Calc_Length(ByVal Npoint As Integer, ByVal Snap As Double) As Double
        LengthPr = (Npoint - 1) * Snap


        Return LengthPr
    End Function
    ''' <summary>
    ''' Inverse of Calc_Length: 50 / 5 + 1 = 11. The result is fractional when the length is not a
    ''' multiple of Snap.
    ''' </summary>
    Public Shared Function CalcPoint(ByVal LengthPr As Double, ByVal Snap As Double) As Double
        Npoint = LengthPr / Snap + 1

        Return Npoint
    End Function
    ''' <summary>
    ''' Gravity at k stations x0 + j*dx on level z0 from the polygon (xb, zb). Reversing the vertex
    ''' order flips the sign of every result.
    ''' </summary>
    Public Shared Function grav_comp(ByVal k As Integer, ByVal x0 As Double, ByVal dx As Double, ByVal z0 As Double, ByVal n As Integer, ByVal xb() As Double, ByVal zb() As Double, ByVal sig As Double) As Double()
        Dim i As Integer
        Dim r1, xs, r2, del, p, edge2, cross, dot, angle As Double
        Dim xa, xa2, za, za2 As Double
        Dim sum As Double
        Dim gz(k - 1) As Double
        Dim j As Integer
        Dim G As Double
        G = 6.67
        For j = 0 To k - 1
            sum = 0
            xs = x0 + j * dx
            For i = 0 To n - 1
                za = zb(i) - z0
                xa = xb(i) - xs

                ' The last edge closes the polygon back to vertex 0.
                If i + 1 < n Then
                    xa2 = xb(i + 1) - xs
                    za2 = zb(i + 1) - z0
                Else
                    xa2 = xb(0) - xs
                    za2 = zb(0) - z0

                End If
                p = xa2 - xa
                del = za2 - za

                edge2 = Math.Pow(p, 2) + Math.Pow(del, 2)
                r1 = Math.Sqrt(Math.Pow(xa, 2) + Math.Pow(za, 2))
                r2 = Math.Sqrt(Math.Pow(xa2, 2) + Math.Pow(za2, 2))
                ' cross is the cross product and dot the dot product of the two vertex vectors.
                ' Together they give the angle the edge subtends at the station.
                cross = xa2 * za - xa * za2
                dot = xa2 * xa + za2 * za
                ' A negative dot product means the angle is beyond 90 degrees. Atan is shifted by
                ' pi, with the sign of the cross product, to reach the right quadrant.
                If dot < 0 Then
                    If cross < 0 Then
                        angle = Math.Atan(cross / dot) - Math.PI
                    End If
                    If cross > 0 Then
                        angle = Math.Atan(cross / dot) + Math.PI
                    End If
                    If cross = 0 Then
                        angle = 0.5 * Math.PI
                    End If
                End If
                If dot > 0 Then
                    angle = Math.Atan(cross / dot)
                End If
                If dot = 0 Then
                    angle = Math.Sign(cross) * 0.5 * Math.PI
                End If
                ' Two equal consecutive vertices make cross and edge2 both 0, giving NaN. A station
                ' on a vertex makes the log infinite.
                sum = sum + (cross / edge2) * ((del * Math.Log(r2 / r1)) + (p * angle))

            Next
            gz(j) = -2 * G * sig * sum
        Next
        Return gz

    End Function
    ''' <summary>
    ''' Gravity at each profile point (x(j), z(j)), each at its own level, from the polygon (xb, zb).
    ''' </summary>
    Public Shared Function grav_comp(ByVal x() As Double, ByVal z() As Double, ByVal n As Integer, ByVal xb() As Double, ByVal zb() As Double, ByVal sig As Double) As Double()
        Dim gz(x.Length - 1) As Double
        For j As Integer = 0 To x.Length - 1
            gz(j) = grav_comp(1, x(j), 0, z(j), n, xb, zb, sig)(0)
        Next
        Return gz
    End Function


End Class
