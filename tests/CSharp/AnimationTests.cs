using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Xunit;

public class AnimationTests
{
    [Fact]
    public void EachTickStepsThePictureAndShowsTheNextFrame()
    {
        using (var form = new 动画效果.Form1())
        {
            // Away from the screen's corner, so that the wrap must not follow the form's position.
            form.StartPosition = FormStartPosition.Manual;
            form.Location = new Point(400, 300);
            form.Show();
            var box = (PictureBox)form.Controls["PictureBox1"];
            Image[] frames = new[] { "PictureBox4", "PictureBox2", "PictureBox3" }
                .Select(name => ((PictureBox)form.Controls[name]).Image).ToArray();
            Assert.All(frames, Assert.NotNull);

            Point last = box.Location;
            for (int tick = 0; ; tick++)
            {
                Ui.PumpUntil(() => box.Location != last);
                Point now = box.Location;
                Assert.Same(frames[tick % 3], box.Image);
                if (tick < 3)
                    Assert.Equal(new Point(10 * (tick + 1), 10 * (tick + 1)), now);
                else if (now.X < last.X)
                {
                    // It wraps back once it has passed 100 px, still inside the window.
                    Assert.InRange(last.X, 101, 110);
                    Assert.Equal(10, now.X);
                    break;
                }
                else
                    Assert.Equal(last.X + 10, now.X);
                last = now;
            }
        }
    }
}
