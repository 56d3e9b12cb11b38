using System;
using System.Drawing;
using System.Windows.Forms;
using Xunit;

public class BlindsTests
{
    [Fact]
    public void TheBlindsOpenToTheWholePicture()
    {
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory;
        using (var form = new 百叶窗效果.Form1())
        {
            form.Show();
            Control panel = form.Controls["Panel1"];
            Ui.PumpUntil(() => panel.BackgroundImage == null);
            // A repaint, as when the window is uncovered, draws on the plain background.
            panel.Refresh();
            Bitmap shown = Ui.Shown(panel);
            using (var picture = new Bitmap(Image.FromFile("sunset.jpg"), panel.Width, panel.Height))
                for (int y = 0; y < shown.Height; y++)
                    for (int x = 0; x < shown.Width; x++)
                    {
                        // The scaled picture's outermost pixels are part transparent.
                        Color expected = picture.GetPixel(x, y);
                        if (expected.A == 255)
                            Assert.True(Ui.Is(expected, shown.GetPixel(x, y)), $"pixel {x}, {y}");
                    }
        }
    }
}
