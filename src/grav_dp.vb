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
        Dim bb, bbb, al, ALs, bb2, del, delz, p, un2, un1, ang, faCL, angle As Double
        Dim xa, xa2, za, za2 As Double
        Dim tt, u As Double
        Dim FLCL(k - 1) As Double
        Dim j As Integer
        Dim G As Double
        G = 6.67
        For j = 0 To k - 1
            tt = 0
            al = x0 + j * dx
            For i = 0 To n - 1
                delz = zb(i) - z0
                bb = xb(i) - al

                ' The last edge closes the polygon back to vertex 0.
                If i + 1 < n Then
                    bb2 = xb(i + 1) - al
                    za2 = zb(i + 1) - z0
                Else
                    bb2 = xb(0) - al
                    za2 = zb(0) - z0

                End If
                p = bb2 - bb
                del = za2 - delz

                un2 = Math.Pow(p, 2) + Math.Pow(del, 2)
                bbb = Math.Sqrt(Math.Pow(bb, 2) + Math.Pow(delz, 2))
                ALs = Math.Sqrt(Math.Pow(bb2, 2) + Math.Pow(za2, 2))
                ' un1 is the cross product and ang the dot product of the two vertex vectors.
                ' Together they give the angle the edge subtends at the station.
                un1 = bb2 * delz - bb * za2
                ang = bb2 * bb + za2 * delz
                ' A negative dot product means the angle is beyond 90 degrees. Atan is shifted by
                ' pi, with the sign of the cross product (faCL), to reach the right quadrant.
                If ang < 0 Then
                    faCL = un1
                    If faCL < 0 Then
                        angle = Math.Atan(un1 / ang) - Math.PI
                    End If
                    If faCL > 0 Then
                        angle = Math.Atan(un1 / ang) + Math.PI
                    End If
                    If faCL = 0 Then
                        angle = 0.5 * Math.PI
                    End If
                End If
                If ang > 0 Then
                    u = 0
                    angle = Math.Atan(un1 / ang) + u * Math.PI
                End If
                If ang = 0 Then
                    angle = Math.Sign(un1) * 0.5 * Math.PI
                End If
                ' Two equal consecutive vertices make un1 and un2 both 0, giving NaN. A station on
                ' a vertex makes the log infinite.
                tt = tt + (un1 / un2) * ((del * Math.Log(ALs / bbb)) + (p * angle))

            Next
            FLCL(j) = -1 * 2 * G * (sig) * tt
        Next
        Return FLCL

    End Function
    ''' <summary>
    ''' Gravity at each profile point (x(j), z(j)), each at its own level, from the polygon (xb, zb).
    ''' </summary>
    Public Shared Function grav_comp(ByVal x() As Double, ByVal z() As Double, ByVal n As Integer, ByVal xb() As Double, ByVal zb() As Double, ByVal sig As Double) As Double()
        Dim FLCL(x.Length - 1) As Double
        For j As Integer = 0 To x.Length - 1
            FLCL(j) = grav_comp(1, x(j), 0, z(j), n, xb, zb, sig)(0)
        Next
        Return FLCL
    End Function


End Class
