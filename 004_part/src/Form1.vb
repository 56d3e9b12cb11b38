' Draws two recursive fractal figures on PictureBox1 through the shared Graphics field g, which
' each button click disposes and recreates. Button1 fills the direction tables dx/dy with setdata
' and then recurses through snow, which draws one spoked hexagon per node with Sixth. Button2
' draws a central circle and recurses through circle, which rings each circle with ten smaller
' ones. setdata must run before snow, because snow and Sixth both read dx/dy.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Text


Public Class Form1

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化

    End Sub

    Dim pen1 As Pen = New Pen(Color.Green, 0.4)
    Dim g As Graphics
    Const Max As Integer = 20, pi As Double = 3.1415926
    ''' <summary>
    ''' Index 0 is a zero offset for the center, and indices 1..n are unit sin/cos directions, so n
    ''' must stay at or below Max.
    ''' </summary>
    Dim dx(Max), dy(Max) As Double
    '生成6边的雪花
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If g IsNot Nothing Then g.Dispose()
        g = PictureBox1.CreateGraphics
        PictureBox1.Refresh()
        Call setdata(6)
        Call snow(200.0, 180.0, 6, 6, 80.0, 0.34)
    End Sub
    Private Sub Sixth(ByVal x, ByVal y, ByVal n, ByVal s)
        Dim i, k, y0, x0, y1, x1 As Integer
        For i = 0 To n
            ' For n=6 this draws 7 segments: center to vertex 1 (since dx(0)=dy(0)=0), then 1-2
            ' through 5-6, then 6 back to 1 to close the hexagon.
            If i = n Then
                k = 1
            Else
                k = i + 1
            End If
            x0 = Int(x + dx(i) * s) - 50
            y0 = Int(y + dy(i) * s) - 55
            x1 = Int(x + dx(k) * s) - 50
            y1 = Int(y + dy(k) * s) - 55
            g.DrawLine(pen1, x0, y0, x1, y1)

        Next i
    End Sub
    Private Sub snow(ByVal x, ByVal y, ByVal n, ByVal i, ByVal s, ByVal r)
        Dim j As Integer, a As Double, o As Integer
        Dim b, c As Double
        If i > 0 Then
            ' Children sit at all n+1 points, including j=0 at the node's own center. For depth 6
            ' that gives 7^6 leaves, and the scale shrinks to 80*0.34^6 ≈ 0.12.
            For j = 0 To n
                b = x + dx(j) * s
                c = y + dy(j) * s
                o = i - 1
                a = s * r
                Call snow(b, c, n, o, a, r)
            Next j
        End If
        Call Sixth(x, y, n, s)
    End Sub
    Private Sub setdata(ByVal n)
        Dim i As Integer
        Dim dga As Double
        dx(0) = 0 : dy(0) = 0
        dga = 2 * pi / n
        For i = 1 To n
            dx(i) = Math.Sin(i * dga)
            dy(i) = Math.Cos(i * dga)
        Next i
    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        PictureBox1.Refresh()
        If g IsNot Nothing Then g.Dispose()
        g = PictureBox1.CreateGraphics

        Const rsize = 500, xx = 200, yy = 150
        Dim sr, sc As Double
        Dim cs As Single
        Dim r As Single
        Dim c As Single, n As Integer
        sr = 0.8
        sc = 0.2
        cs = 40
        n = 6
        ' r = 500*0.8/0.2 = 2000 and c = 2000/40 = 50, so the first circle has radius 50.
        r = rsize * (1 - sc) / (1 - sr)
        c = r / cs
        g.DrawEllipse(pen1, xx - c, yy - c, 2 * c, 2 * c)
        Call circle(xx, yy, c, n + 1)
    End Sub
    Private Sub circle(ByVal x, ByVal y, ByVal r, ByVal n)
        Dim sr, dc, nn As Single
        Dim i, k As Integer, ndx(100), ndy(100) As Single, di, dr As Double
        sr = 0.3 : dr = 2
        k = 10 : di = 2 * pi / k
        nn = n - 1
        dc = sr * r
        ' Children have 0.3 times the radius and sit 2 radii out. Starting from n=7, rings are
        ' drawn for n=7 down to 3 (radii 15 to about 0.12), and the recursion stops at n=2.
        If nn > 1 Then
            For i = 1 To k
                ndx(i) = dr * Math.Cos(i * di)
                ndy(i) = dr * Math.Sin(i * di)
                g.DrawEllipse(pen1, x + r * ndx(i) - dc, y + r * ndy(i) - dc, 2 * dc, 2 * dc)
                Call circle(x + r * ndx(i), y + r * ndy(i), dc, nn)
            Next i
        End If
    End Sub
End Class
