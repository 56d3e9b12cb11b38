using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Windows.Forms;
using Xunit;

// Mono's file dialog makes thumbnails of the pictures in the folder it shows, on a thread of its
// own that can hang or crash the run when the dialog closes meanwhile; so each picture is deleted
// once it has been opened or checked, and no dialog shows one. The folder stays: the next dialog,
// in this run or the next, starts in it (and, where it is gone, fails on a missing ~/Desktop).
public class OpenSaveTests : IDisposable
{
    readonly string folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "OpenSaveTests")).FullName;

    public void Dispose() => Array.ForEach(Directory.GetFiles(folder), File.Delete);

    // Opens a 40 x 30 red .bmp through 文件 → 打开.
    void Open(Form form)
    {
        string path = Path.Combine(folder, "red.bmp");
        using (var picture = new Bitmap(40, 30))
        {
            using (Graphics graphics = Graphics.FromImage(picture))
                graphics.Clear(Color.Red);
            picture.Save(path, ImageFormat.Bmp);
        }
        Ui.Answer(path, "Open");
        Choose(form, 0);
        File.Delete(path);
    }

    static 打开保存图像.Form1 Start()
    {
        var form = new 打开保存图像.Form1();
        form.Show();
        return form;
    }

    // 文件 → the item at this place: 打开, 伸缩图像, 居中显示, 复位, 保存, 退出.
    static void Choose(Form form, int item) => form.Menu.MenuItems[0].MenuItems[item].PerformClick();

    static PictureBox Box(Form form) => (PictureBox)form.Controls["PictureBox1"];

    [Fact]
    public void OpenShowsTheChosenPictureAndCancelChangesNothing()
    {
        using (Form form = Start())
        {
            Ui.Answer(Path.Combine(folder, "red.bmp"), "Cancel");
            Choose(form, 0);
            Assert.Null(Box(form).Image);

            Open(form);
            Assert.Equal(new Size(40, 30), Box(form).Image.Size);
            Assert.True(Ui.Is(Color.Red, Ui.Shown(Box(form)).GetPixel(20, 15)));
        }
    }

    [Fact]
    public void StretchCentreAndResetChangeHowThePictureShows()
    {
        using (Form form = Start())
        {
            Open(form);
            PictureBox box = Box(form);
            Point middle = new Point(box.ClientSize.Width / 2, box.ClientSize.Height / 2);
            Point far = new Point(box.ClientSize.Width * 3 / 4, box.ClientSize.Height * 3 / 4);

            Choose(form, 1);
            Bitmap shown = Ui.Shown(box);
            Assert.True(Ui.Is(Color.Red, shown.GetPixel(10, 10)));
            Assert.True(Ui.Is(Color.Red, shown.GetPixel(far.X, far.Y)));

            Choose(form, 2);
            shown = Ui.Shown(box);
            Assert.False(Ui.Is(Color.Red, shown.GetPixel(10, 10)));
            Assert.True(Ui.Is(Color.Red, shown.GetPixel(middle.X, middle.Y)));
            Assert.False(Ui.Is(Color.Red, shown.GetPixel(far.X, far.Y)));

            Choose(form, 3);
            shown = Ui.Shown(box);
            Assert.True(Ui.Is(Color.Red, shown.GetPixel(10, 10)));
            Assert.False(Ui.Is(Color.Red, shown.GetPixel(middle.X, middle.Y)));
        }
    }

    [Fact]
    public void SaveWritesTheShownPictureUnlessCancelledOrEmpty()
    {
        string saved = Path.Combine(folder, "saved.bmp");
        using (Form form = Start())
        {
            Ui.Answer(saved, "Save");
            Choose(form, 4);
            Assert.False(File.Exists(saved));

            Open(form);
            Ui.Answer(saved, "Cancel");
            Choose(form, 4);
            Assert.False(File.Exists(saved));

            Ui.Answer(saved, "Save");
            Choose(form, 4);
        }
        using (var written = new Bitmap(saved))
        {
            Assert.Equal(new Size(40, 30), written.Size);
            Assert.True(Ui.Is(Color.Red, written.GetPixel(39, 29)));
        }
    }
}
