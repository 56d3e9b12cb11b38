Public Class SolidTests
    <Fact>
    Public Sub PyramidDrawsItsWireframe()
        Using form As New 绘制三维图形.Form1()
            ' Apex at (250, 180); the base, eight sides of radius 100, lies 160 above it.
            AssertFigure(Press(form, "Button1"), Rectangle.FromLTRB(145, 0, 355, 185))
        End Using
    End Sub

    <Fact>
    Public Sub SurfaceDrawsItsRows()
        Using form As New 绘制三维图形.Form1()
            ' Rows across the box from left to right, slanted, with a peak 170 high at (240, 70).
            AssertFigure(Press(form, "Button2"), Rectangle.FromLTRB(0, 65, 515, 290))
        End Using
    End Sub

    <Fact>
    Public Sub SphereDrawsItsWireframe()
        Using form As New 绘制三维图形.Form1()
            ' Centred on (200, 150): 120 wide and 100 high, tilted by 45 degrees.
            AssertFigure(Press(form, "Button3"), Rectangle.FromLTRB(78, 26, 322, 274))
        End Using
    End Sub
End Class
