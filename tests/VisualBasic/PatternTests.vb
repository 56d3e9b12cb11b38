Public Class PatternTests
    <Fact>
    Public Sub HexagonDrawsTheSnowflake()
        Using form As New 曲线图案.Form1()
            ' Centred on (150, 125); each level is 0.34 the size of the last, from 80.
            AssertFigure(Press(form, "Button1"), Rectangle.FromLTRB(25, 0, 275, 250))
        End Using
    End Sub

    <Fact>
    Public Sub CircleDrawsTheRingOfCircles()
        Using form As New 曲线图案.Form1()
            ' Centred on (200, 150): a ring of radius 100, rings of 30 around it, and so on.
            AssertFigure(Press(form, "Button2"), Rectangle.FromLTRB(55, 5, 345, 295))
        End Using
    End Sub
End Class
