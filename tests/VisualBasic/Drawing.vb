<Assembly: CollectionBehavior(DisableTestParallelization:=True, MaxParallelThreads:=1)>

' Shows a form, presses one of its buttons as a user would and reads back from the screen what
' the form then shows in its picture box.
Module Drawing
    Function Press(ByVal form As Form, ByVal button As String) As Bitmap
        form.Show()
        Application.DoEvents()
        CType(form.Controls(button), Button).PerformClick()
        Application.DoEvents()
        Threading.Thread.Sleep(200)
        Dim box As Control = form.Controls("PictureBox1")
        Dim shot As New Bitmap(box.ClientSize.Width, box.ClientSize.Height)
        Using g As Graphics = Graphics.FromImage(shot)
            g.CopyFromScreen(box.PointToScreen(Point.Empty), Point.Empty, shot.Size)
        End Using
        Return shot
    End Function

    ' Checks that green lines are drawn inside the figure's bounds and nowhere outside them.
    Sub AssertFigure(ByVal shown As Bitmap, ByVal bounds As Rectangle)
        Dim inside, outside As Integer
        For y As Integer = 0 To shown.Height - 1
            For x As Integer = 0 To shown.Width - 1
                Dim c As Color = shown.GetPixel(x, y)
                If c.G > c.R + 40 AndAlso c.G > c.B + 40 Then
                    If bounds.Contains(x, y) Then inside += 1 Else outside += 1
                End If
            Next
        Next
        Assert.True(inside > 500, "green inside: " & inside)
        Assert.Equal(0, outside)
        Assert.Equal(Color.White.ToArgb(), shown.GetPixel(shown.Width - 5, shown.Height - 5).ToArgb())
    End Sub
End Module
