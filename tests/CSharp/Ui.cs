using System;
using System.Drawing;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true, MaxParallelThreads = 1)]

// Drives the forms as a user would: lets their messages run, answers their dialogs and reads
// back from the screen what they show.
static class Ui
{
    public static void Pump(int milliseconds)
    {
        DateTime end = DateTime.Now.AddMilliseconds(milliseconds);
        while (DateTime.Now < end)
        {
            Application.DoEvents();
            Thread.Sleep(10);
        }
    }

    public static void PumpUntil(Func<bool> done)
    {
        DateTime end = DateTime.Now.AddSeconds(10);
        while (!done())
        {
            Assert.True(DateTime.Now < end, "timed out");
            Application.DoEvents();
            Thread.Sleep(10);
        }
    }

    // Once the next file dialog is open, types the file name (unless null) and presses the button.
    public static void Answer(string fileName, string button)
    {
        var timer = new System.Windows.Forms.Timer { Interval = 100 };
        timer.Tick += (sender, e) =>
        {
            Form dialog = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.Modal && f.Visible);
            if (dialog == null)
                return;
            timer.Dispose();
            var controls = dialog.Controls.Cast<Control>().ToList();
            if (fileName != null)
            {
                Control label = controls.First(c => c.Text == "File name:");
                controls.OfType<ComboBox>().First(c => c.Top == label.Top).Text = fileName;
            }
            controls.OfType<Button>().First(b => b.Text == button).PerformClick();
        };
        timer.Start();
    }

    public static Bitmap Shown(Control control)
    {
        Pump(200);
        var shot = new Bitmap(control.ClientSize.Width, control.ClientSize.Height);
        using (Graphics graphics = Graphics.FromImage(shot))
            graphics.CopyFromScreen(control.PointToScreen(Point.Empty), Point.Empty, shot.Size);
        return shot;
    }

    public static bool Is(Color expected, Color actual) => expected.ToArgb() == actual.ToArgb();
}
