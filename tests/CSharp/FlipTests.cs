using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Windows.Forms;
using Xunit;

public class FlipTests
{
    // The picture: white, with its top-left quarter red; scaled into the 200 x 200 panels.
    static 变换图像.Form1 Start()
    {
        string folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName;
        using (var picture = new Bitmap(100, 100))
        {
            using (Graphics graphics = Graphics.FromImage(picture))
            {
                graphics.Clear(Color.White);
                graphics.FillRectangle(Brushes.Red, 0, 0, 50, 50);
            }
            picture.Save(Path.Combine(folder, "Water lilies.jpg"), ImageFormat.Png);
        }
        Environment.CurrentDirectory = folder;
        var form = new 变换图像.Form1();
        form.Show();
        return form;
    }

    static void Press(Form form, string button, bool topLeftRed, bool topRightRed, bool bottomLeftRed, bool bottomRightRed)
    {
        ((Button)form.Controls[button]).PerformClick();
        Bitmap shown = Ui.Shown(form.Controls["Panel2"]);
        Assert.Equal(topLeftRed, Ui.Is(Color.Red, shown.GetPixel(50, 50)));
        Assert.Equal(topRightRed, Ui.Is(Color.Red, shown.GetPixel(150, 50)));
        Assert.Equal(bottomLeftRed, Ui.Is(Color.Red, shown.GetPixel(50, 150)));
        Assert.Equal(bottomRightRed, Ui.Is(Color.Red, shown.GetPixel(150, 150)));
    }

    [Fact]
    public void StartShowsThePictureScaledIntoTheLeftPanel()
    {
        using (Form form = Start())
        {
            Bitmap shown = Ui.Shown(form.Controls["Panel1"]);
            Assert.True(Ui.Is(Color.Red, shown.GetPixel(10, 10)));
            Assert.True(Ui.Is(Color.Red, shown.GetPixel(90, 90)));
            Assert.True(Ui.Is(Color.White, shown.GetPixel(110, 90)));
            Assert.True(Ui.Is(Color.White, shown.GetPixel(90, 110)));
            Assert.True(Ui.Is(Color.White, shown.GetPixel(150, 150)));
        }
    }

    [Fact]
    public void FlipTurnsTheLastResultUpsideDown()
    {
        using (Form form = Start())
        {
            Press(form, "Button2", false, false, true, false);
            Press(form, "Button2", true, false, false, false);
        }
    }

    [Fact]
    public void MirrorTurnsTheLastResultLeftToRight()
    {
        using (Form form = Start())
        {
            Press(form, "Button3", false, true, false, false);
            Press(form, "Button2", false, false, false, true);
        }
    }
}
