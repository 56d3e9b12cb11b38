''' <summary>
''' Draws three wireframe figures into PictureBox1 with one shared green pen, one figure per button:
''' Button1 rotates a ring of points and outlines quadrilaterals, Button2 draws a bell-shaped
''' surface, and Button3 draws a sphere. Each handler first clears the box with Refresh, then
''' computes 3D points, projects them to 2D with fixed offsets and draws line segments through GDI+.
''' Button1 works through the shared fields x, y and z. roty and rotx rotate those fields in place,
''' and linzuiti turns them into a connected polyline, with flag and point1 carrying the previous
''' point between calls. Button2 and Button3 keep their geometry in locals and reuse the field g,
''' disposing the previous Graphics first.
''' </summary>
Public Class Form1
    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    Private g As Graphics
    Private pen1 As New Pen(Color.Green, 0.5!)
    Const PI As Double = 3.14159
    ''' <summary>
    ''' flag stays 0 until linzuiti's first call, and while it is 0 the next point becomes the start
    ''' of the polyline.
    ''' </summary>
    Dim flag As Int16
    Dim col, r, h, hl, n, n1 As Int16
    Dim x, y, z, cx, cy, cz, thx, thy, thz As Single
    Dim ed, od, eh As Int16
    Dim point1, point2, point3, point4, point5 As Point '三维图象的坐标（放大100倍）

    Shared Sub Main()
        Application.Run(New Form1)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Static arrays keep their contents between clicks; f4 to f6 receive the rotated ring at
        ' indices 1 to 9.
        Static f1(9) As Object
        Static f2(9) As Object
        Static f3(9) As Object
        Static f4(9) As Object
        Static f5(9) As Object
        Static f6(9) As Object
        h = 160
        thy = 0.2
        col = 0
        n1 = 1
        r = 100
        n = 8
        thx = 0.2
        PictureBox1.Refresh()
        flag = 0
        f1(0) = h
        f2(0) = h
        f3(0) = h
        n1 = 1
        ' The +0.1 lets the Single loop still reach 2π, so with n = 8 it yields 9 angles, the last
        ' one repeating the first and closing the ring.
        For ang As Single = 0 To 2 * PI + 0.1 Step 2 * PI / n
            Me.x = r * Math.Cos(ang)
            y = -h
            z = r * Math.Sin(ang)
            ' roty runs before rotx, so the combined rotation depends on this order.
            Call roty()
            Call rotx()
            f4(n1) = Me.x
            f5(n1) = y
            f6(n1) = z
            n1 = n1 + 1
        Next
        ' Each pass feeds four corners to linzuiti, which links every corner to the previous one,
        ' so consecutive quadrilaterals are joined by a connecting edge.
        For n1 = 1 To n
            x = f1(n1)
            y = f2(n1)
            Call linzuiti()
            x = f1(n1 + 1)
            y = f2(n1 + 1)
            Call linzuiti()
            x = f4(n1 + 1)
            y = f5(n1 + 1)
            Call linzuiti()
            x = f4(n1)
            y = f5(n1)
            Call linzuiti()
        Next
    End Sub
    ''' <summary>
    ''' Shifts the point by (250, 180) into the box and draws from the previous point to it. On the
    ''' first call flag is 0, so that segment has zero length and only sets the start. A new
    ''' Graphics is created and disposed for every segment.
    ''' </summary>
    Sub linzuiti()
        Dim x1, y1 As Single
        x1 = x + 250
        y1 = y + 180
        If (flag = 0) Then
            point1.X = x1
            point1.Y = y1
        End If
        flag = 1
        point2.X = x1
        point2.Y = y1
        g = PictureBox1.CreateGraphics()
        g.DrawLine(pen1, point1, point2)
        g.Dispose()
        point1 = point2
    End Sub
    ''' <summary>
    ''' Rotates (y, z) about the x axis by thx radians; the old values are copied first because both
    ''' outputs need both inputs.
    ''' </summary>
    Private Sub rotx()
        Dim y0, z0 As Single
        y0 = y : z0 = z
        y = y0 * Math.Cos(thx) - z0 * Math.Sin(thx)
        z = y0 * Math.Sin(thx) + z0 * Math.Cos(thx)

    End Sub

    ''' <summary>
    ''' Mixes z and x using angle thy; at thy = 0 it simply swaps them.
    ''' </summary>
    Private Sub roty()
        Dim x0, z0 As Single
        z0 = z : x0 = x
        x = z0 * Math.Cos(thy) - x0 * Math.Sin(thy)
        z = z0 * Math.Sin(thy) + x0 * Math.Cos(thy)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim x1, y1 As Int32
        Dim r, t, a As Single
        Dim q1, q2, h, h1, h2 As Single
        Dim xa, xb, ya, yb, c As Int32
        Dim xbeg, xend, ybeg, yend, xdelta, ydelta, e1, i As Int32
        PictureBox1.Refresh()
        If g IsNot Nothing Then g.Dispose()
        g = PictureBox1.CreateGraphics()
        ' a sets the oblique shift of each row: row h moves right by h*q2*cos(π/16).
        a = PI / 16
        xbeg = -3
        xend = 3
        xdelta = xend - xbeg
        ybeg = -9
        yend = 9
        ydelta = yend - ybeg
        xa = 140 : xb = 600 : ya = 360 : yb = 100
        ' Pixels per unit: q1 = 460/6 ≈ 76.7 along x and q2 = 260/18 ≈ 14.4 along y.
        q1 = (xb - xa) / xdelta
        q2 = (ya - yb) / ydelta
        c = 170 : e1 = 6 : i = 6
        ' Rows run from h = -3 to 3 in steps of 1/q2 ≈ 0.069, about one pixel apart; columns step
        ' by 2/q1 ≈ 0.026.
        For h = ybeg + 6 To yend - 6 Step 1 / q2
            For h1 = xbeg To xend Step 1 / q1 * 2
                h2 = c * Math.Exp(-h1 * h1 / e1 * e1 - h * h / i * i)
                ' Example: h1 = -3 gives t = -230 + 140 + 160 = 70.
                t = h1 * q1 + xa + 160
                r = ya - (h * q2)
                x1 = Int(t + h * q2 * Math.Cos(a))
                y1 = r - h2
                y1 = y1 - 100
                ' The first column of each row only sets the start point, so rows are not
                ' connected to each other.
                If h1 = -3 Then
                    point1.X = x1 - 60
                    point1.Y = y1 - 20
                Else
                    point2.X = x1 - 60
                    point2.Y = y1 - 20
                    g.DrawLine(pen1, point1, point2)
                    point1 = point2
                End If
            Next
        Next
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim r, xa, ya, za, sita, delta, x2, y2 As Single
        Dim i, R1 As Int32
        Dim x1(600) As Int32, y1(600) As Int32
        PictureBox1.Refresh()
        If g IsNot Nothing Then g.Dispose()
        g = PictureBox1.CreateGraphics()

        ' Depth za is folded into height through sin(delta), and x is stretched by 1.2.
        delta = PI / 4 '旋转角
        R1 = 100 '球半径
        ' First ring at latitude -π/2+0.1; r steps by 0.2 from 0 to 6.2, giving 32 points stored
        ' at x1/y1 indices 1 to 32.
        i = 1
        sita = -PI / 2 + 0.1
        For r = 0 To 2 * PI Step 0.2
            xa = R1 * Math.Cos(sita) * Math.Sin(r)
            ya = R1 * Math.Sin(sita)
            za = R1 * Math.Cos(sita) * Math.Cos(r)
            x2 = xa * 1.2
            y2 = ya - za * Math.Sin(delta)
            x1(i) = x2 + 200
            y1(i) = 150 - y2
            i = i + 1
        Next
        point1.X = x1(1)
        point1.Y = y1(1)
        ' For each higher latitude, point1→point2 draws along the ring, while point3→point4 joins
        ' each point to the same position on the previous ring, read from x1/y1 before being
        ' overwritten.
        For sita = -PI / 2 + 0.2 To PI / 2 Step 0.2
            i = 1
            For r = 0 To 2 * PI Step 0.2
                xa = R1 * Math.Cos(sita) * Math.Sin(r)
                ya = R1 * Math.Sin(sita)
                za = R1 * Math.Cos(sita) * Math.Cos(r)
                '透视到二维坐标中
                x2 = xa * 1.2
                y2 = ya - za * Math.Sin(delta)
                point2.X = x2 + 200
                point2.Y = 150 - y2
                g.DrawLine(pen1, point1, point2)
                point1 = point2
                point3.X = x1(i)
                point3.Y = y1(i)
                point4.X = x2 + 200
                point4.Y = 150 - y2
                g.DrawLine(pen1, point3, point4)
                point3 = point4
                x1(i) = x2 + 200
                y1(i) = 150 - y2
                i = i + 1
            Next
            ' Recomputes the r = 0 point and draws from the ring's last point to it, closing the
            ' ring because r stops at 6.2, short of 2π.
            r = 0
            xa = R1 * Math.Cos(sita) * Math.Sin(r)
            ya = R1 * Math.Sin(sita)
            za = R1 * Math.Cos(sita) * Math.Cos(r)
            x2 = xa * 1.2
            y2 = ya - za * Math.Sin(delta)
            point5.X = x2 + 200
            point5.Y = 150 - y2
            g.DrawLine(pen1, point4, point5)
            point4 = point5
        Next


    End Sub
End Class
