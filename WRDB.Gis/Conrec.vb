''' <summary>
''' Traces contour segments over a rectangular grid. Each cell is split into four triangles around
''' its centre, and each level is linearly interpolated along the triangle edges.
''' </summary>
Public Class Conrec

    ''' <summary>
    ''' d is indexed (i, j), with x giving the coordinate for i and y for j, over d's own bounds. z
    ''' must be ascending, and non-empty whenever the grid has at least 2x2 points. renderer is
    ''' called once per segment with its level.
    ''' </summary>
    Public Shared Sub Contour(d As Double(,),
                              x As Double(),
                              y As Double(),
                              z As Double(),
                              renderer As RendererDelegate)
        ' In h, sh, xh and yh, index 0 is the cell centre and 1 to 4 are the corners.
        Dim h = New Double(4) {}
        Dim sh = New Integer(4) {}
        Dim xh = New Double(4) {}
        Dim yh = New Double(4) {}
        Dim ilb = d.GetLowerBound(0)
        Dim iub = d.GetUpperBound(0)
        Dim jlb = d.GetLowerBound(1)
        Dim jub = d.GetUpperBound(1)
        Dim nc = z.Length
        Dim x1 = 0.0
        Dim y1 = 0.0
        Dim x2 = 0.0
        Dim y2 = 0.0
        ' The indexing of im and jm should be noted as it has to start from zero
        ' unlike the fortran counter part
        Dim im = New Integer() {0, 1, 1, 0}
        ' Corners 1 to 4 sit at offsets (0,0), (1,0), (1,1) and (0,1) from (i, j).
        Dim jm = New Integer() {0, 0, 1, 1}
        ' Note that castab is arranged differently from the FORTRAN code because
        ' Fortran and C/C++ arrays are transposed of each other, in this case
        ' it is more tricky as castab is in 3 dimensions
        Dim castab = New Integer(,,) {
                                               {
                                                   {
                                                       0, 0, 8
                                                       }, {
                                                           0, 2, 5
                                                           }, {
                                                               7, 6, 9
                                                               }
                                                           }, {
                                                               {
                                                                   0, 3, 4
                                                                   }, {
                                                                       1, 3, 1
                                                                       }, {
                                                                           4, 3, 0
                                                                           }
                                                                       }, {
                                                                           {
                                                                               9, 6, 7
                                                                               }, {
                                                                                   5, 2, 0
                                                                                   }, {
                                                                                       8, 0, 0
                                                                                       }
                                                                                   }
                                               }
        ' Gives the point where the level crosses edge p1-p2, from the heights relative to the
        ' level. For example, h(p1) = -1 and h(p2) = 3 with xh 0 and 4 gives (3*0 - (-1)*4) / (3 -
        ' (-1)) = 1.
        Dim xintsect = Function(p1 As Integer, p2 As Integer) (h(p2) * xh(p1) - h(p1) * xh(p2)) / (h(p2) - h(p1))
        Dim yintsect = Function(p1 As Integer, p2 As Integer) (h(p2) * yh(p1) - h(p1) * yh(p2)) / (h(p2) - h(p1))

        Dim dMin, dMax As Double
        ' Each (i, j) is the cell with corners (i, j) to (i+1, j+1), so both loops stop one short
        ' of the upper bound. Rows are visited from the top j downward.
        For j = (jub - 1) To jlb Step -1
            For i = ilb To iub - 1
                dMin = Math.Min(Math.Min(d(i, j), d(i, j + 1)),
                                Math.Min(d(i + 1, j), d(i + 1, j + 1)))
                dMax = Math.Max(Math.Max(d(i, j), d(i, j + 1)),
                                Math.Max(d(i + 1, j), d(i + 1, j + 1)))
                ' This reject assumes z is ascending, since it reads only the first and last
                ' levels. Math.Max returns NaN if any corner is NaN, so cells touching missing
                ' values produce no lines.
                If (dMax < z(0)) OrElse (dMin > z(nc - 1)) OrElse Double.IsNaN(dMax) Then
                    Continue For
                End If
                For k = 0 To nc - 1
                    ' The test is inclusive, so a level equal to a corner value is still traced
                    ' through this cell.
                    If z(k) < dMin OrElse z(k) > dMax Then
                        Continue For
                    End If
                    ' The loop counts down so the four corners are filled before the centre, whose
                    ' height is their mean.
                    For m = 4 To 0 Step -1
                        If m > 0 Then
                            h(m) = d(i + im(m - 1), j + jm(m - 1)) - z(k)
                            xh(m) = x(i + im(m - 1))
                            yh(m) = y(j + jm(m - 1))
                        Else
                            h(0) = 0.25 * (h(1) + h(2) +
                                           h(3) + h(4))
                            xh(0) = 0.5 * (x(i) + x(i + 1))
                            yh(0) = 0.5 * (y(j) + y(j + 1))
                        End If
                        ' sh holds the sign of each vertex relative to the level: 1 above, -1
                        ' below, 0 exactly on it.
                        If h(m) > 0.0 Then
                            sh(m) = 1
                        Else
                            If h(m) < 0.0 Then
                                sh(m) = -1
                            Else
                                sh(m) = 0
                            End If
                        End If
                    Next
                    '
                    '-----------------------------------------------------------------
                    '               Note: at this stage the relative heights of the corners and the
                    '               centre are in the h array, and the corresponding coordinates are
                    '               in the xh and yh arrays. The centre of the box is indexed by 0
                    '               and the 4 corners by 1 to 4 as shown below.
                    '               Each triangle is then indexed by the parameter m, and the 3
                    '               vertices of each triangle are indexed by parameters m1,m2, and
                    '               m3.
                    '               It is assumed that the centre of the box is always vertex 2
                    '               though this isimportant only when all 3 vertices lie exactly on
                    '               the same contour level, in which case only the side of the box
                    '               is drawn.
                    '
                    '
                    '                      vertex 4 +-------------------+ vertex 3
                    '                               | \               / |
                    '                               |   \    m-3    /   |
                    '                               |     \       /     |
                    '                               |       \   /       |
                    '                               |  m=2    X   m=2   |       the centre is vertex 0
                    '                               |       /   \       |
                    '                               |     /       \     |
                    '                               |   /    m=1    \   |
                    '                               | /       m=4     \ |
                    '                      vertex 1 +-------------------+ vertex 2
                    '
                    '
                    '-----------------------------------------------------------------
                    ' Scan each triangle in the box
                    For m = 1 To 4
                        Dim m1 As Int32
                        Dim m2 As Int32
                        Dim m3 As Int32
                        m1 = m
                        m2 = 0

                        ' Triangle m uses corner m, the centre and the next corner, wrapping from
                        ' 4 back to 1.
                        If m <> 4 Then
                            m3 = m + 1
                        Else
                            m3 = 1
                        End If
                        ' castab maps the three signs, shifted to 0..2 by adding 1, to a case.
                        ' Case 0 means no segment, 1 to 3 an edge between two vertices on the
                        ' level, 4 to 6 a vertex on the level to the opposite edge, and 7 to 9 a
                        ' segment between two edges.
                        Select Case castab(sh(m1) + 1, sh(m2) + 1, sh(m3) + 1)
                            Case 1
                                x1 = xh(m1)
                                y1 = yh(m1)
                                x2 = xh(m2)
                                y2 = yh(m2)
                            Case 2
                                x1 = xh(m2)
                                y1 = yh(m2)
                                x2 = xh(m3)
                                y2 = yh(m3)
                            Case 3
                                x1 = xh(m3)
                                y1 = yh(m3)
                                x2 = xh(m1)
                                y2 = yh(m1)
                            Case 4
                                x1 = xh(m1)
                                y1 = yh(m1)
                                x2 = xintsect(m2, m3)
                                y2 = yintsect(m2, m3)
                            Case 5
                                x1 = xh(m2)
                                y1 = yh(m2)
                                x2 = xintsect(m3, m1)
                                y2 = yintsect(m3, m1)
                            Case 6
                                x1 = xh(m3)
                                y1 = yh(m3)
                                x2 = xintsect(m1, m2)
                                y2 = yintsect(m1, m2)
                            Case 7
                                x1 = xintsect(m1, m2)
                                y1 = yintsect(m1, m2)
                                x2 = xintsect(m2, m3)
                                y2 = yintsect(m2, m3)
                            Case 8
                                x1 = xintsect(m2, m3)
                                y1 = yintsect(m2, m3)
                                x2 = xintsect(m3, m1)
                                y2 = yintsect(m3, m1)
                            Case 9
                                x1 = xintsect(m3, m1)
                                y1 = yintsect(m3, m1)
                                x2 = xintsect(m1, m2)
                                y2 = yintsect(m1, m2)
                            ' Continue For here moves to the next triangle without calling the
                            ' renderer.
                            Case 0
                                Continue For
                        End Select
                        ' Finally draw the line
                        renderer(x1, y1, x2, y2, z(k))
                    Next
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Receives each segment's end points in the units of x and y, with the level it belongs to.
    ''' </summary>
    Public Delegate Sub RendererDelegate(x1 As Double, y1 As Double, x2 As Double, y2 As Double, z As Double)
End Class
