/*
 * Animates one picture in a small Windows Forms window. A 200 ms timer, started when the form
 * loads, moves PictureBox1 diagonally on each tick and swaps its image in turn among three hidden
 * picture boxes. Those boxes serve only as image holders for frames loaded from the form's
 * resources. The tick handler keeps its position and frame counter in fields between ticks.
 */
using System;
using System.ComponentModel;
using System.Drawing;

namespace 动画效果;

public class Form1 : System.Windows.Forms.Form
{

    /// <summary>
    /// Tick counter that only increases from its default of 0, so n % 3 is always 0, 1 or 2.
    /// </summary>
    private int n;
    private int ret;
    /// <summary>
    /// Current location of PictureBox1, starting at the default (0, 0).
    /// </summary>
    private Point p;

    [STAThread]
    public static void Main()
    {
        System.Windows.Forms.Application.Run(new Form1());
    }

    public Form1()
    {
        base.Load += Form1_Load;
        InitializeComponent();
    }

    protected override void Dispose(bool disposing)
    {
        if (disposing)
        {
            if (components is not null)
            {
                components.Dispose();
            }
        }

        base.Dispose(disposing);
    }

    private System.Windows.Forms.PictureBox _PictureBox1;

    internal virtual System.Windows.Forms.PictureBox PictureBox1
    {
        get
        {
            return _PictureBox1;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            _PictureBox1 = value;
        }
    }

    private System.Windows.Forms.PictureBox _PictureBox2;

    internal virtual System.Windows.Forms.PictureBox PictureBox2
    {
        get
        {
            return _PictureBox2;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            _PictureBox2 = value;
        }
    }

    private System.Windows.Forms.PictureBox _PictureBox3;

    internal virtual System.Windows.Forms.PictureBox PictureBox3
    {
        get
        {
            return _PictureBox3;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            _PictureBox3 = value;
        }
    }

    private System.Windows.Forms.Timer _Timer1;

    internal virtual System.Windows.Forms.Timer Timer1
    {
        get
        {
            return _Timer1;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            // Detaching from the old timer before attaching to the new one keeps a replaced timer
            // from still driving Timer1_Tick.
            if (_Timer1 is not null)
            {
                _Timer1.Tick -= Timer1_Tick;
            }

            _Timer1 = value;
            if (_Timer1 is not null)
            {
                _Timer1.Tick += Timer1_Tick;
            }
        }
    }

    private System.Windows.Forms.PictureBox _PictureBox4;

    internal virtual System.Windows.Forms.PictureBox PictureBox4
    {
        get
        {
            return _PictureBox4;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            _PictureBox4 = value;
        }
    }

    private System.ComponentModel.IContainer components;
    [System.Diagnostics.DebuggerStepThrough()]

    private void InitializeComponent()
    {
        components = new System.ComponentModel.Container();
        System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(Form1));
        PictureBox1 = new System.Windows.Forms.PictureBox();
        PictureBox2 = new System.Windows.Forms.PictureBox();
        PictureBox3 = new System.Windows.Forms.PictureBox();
        Timer1 = new System.Windows.Forms.Timer(components);
        PictureBox4 = new System.Windows.Forms.PictureBox();
        SuspendLayout();
        // 
        // PictureBox1
        // 
        PictureBox1.Image = (System.Drawing.Image)resources.GetObject("PictureBox1.Image");
        PictureBox1.Location = new System.Drawing.Point(96, 24);
        PictureBox1.Name = "PictureBox1";
        PictureBox1.Size = new System.Drawing.Size(88, 72);
        PictureBox1.TabIndex = 0;
        PictureBox1.TabStop = false;
        // 
        // PictureBox2
        // 
        PictureBox2.Image = (System.Drawing.Image)resources.GetObject("PictureBox2.Image");
        PictureBox2.Location = new System.Drawing.Point(24, 80);
        PictureBox2.Name = "PictureBox2";
        PictureBox2.Size = new System.Drawing.Size(72, 64);
        PictureBox2.TabIndex = 1;
        PictureBox2.TabStop = false;
        PictureBox2.Visible = false;
        // 
        // PictureBox3
        // 
        PictureBox3.Image = (System.Drawing.Image)resources.GetObject("PictureBox3.Image");
        PictureBox3.Location = new System.Drawing.Point(200, 56);
        PictureBox3.Name = "PictureBox3";
        PictureBox3.Size = new System.Drawing.Size(72, 80);
        PictureBox3.TabIndex = 2;
        PictureBox3.TabStop = false;
        PictureBox3.Visible = false;
        // 
        // Timer1
        // 
        Timer1.Interval = 200;
        // 
        // PictureBox4
        // 
        PictureBox4.Image = (System.Drawing.Image)resources.GetObject("PictureBox4.Image");
        PictureBox4.Location = new System.Drawing.Point(112, 144);
        PictureBox4.Name = "PictureBox4";
        PictureBox4.Size = new System.Drawing.Size(88, 64);
        PictureBox4.TabIndex = 3;
        PictureBox4.TabStop = false;
        PictureBox4.Visible = false;
        // 
        // Form1
        // 
        AutoScaleBaseSize = new System.Drawing.Size(5, 13);
        ClientSize = new System.Drawing.Size(292, 266);
        Controls.Add(PictureBox4);
        Controls.Add(PictureBox3);
        Controls.Add(PictureBox2);
        Controls.Add(PictureBox1);
        Name = "Form1";
        Text = "动画";
        ResumeLayout(false);
    }

    private void Form1_Load(object sender, EventArgs e)
    {
        // Ticks begin here, after InitializeComponent has already set Interval to 200.
        Timer1.Enabled = true;
    }

    private void Timer1_Tick(object sender, EventArgs e)
    {
        // The wrap test runs before the step. A coordinate therefore goes 10, 20, ..., 110, and on
        // the next tick 110 is reset to 0 and then becomes 10. Both coordinates start equal and
        // move together, so the path is a repeating diagonal.
        if (p.X > 100)
            p.X = 0;
        if (p.Y > 100)
            p.Y = 0;
        p.X = checked(p.X + 10);
        p.Y = checked(p.Y + 10);

        PictureBox1.Location = p;

        // Frame order: n=0 uses PictureBox4, n=1 uses PictureBox2, and n=2 uses PictureBox3. It
        // then repeats.
        ret = n % 3;
        switch (ret)
        {
            case 0:
                {
                    PictureBox1.Image = PictureBox4.Image;
                    break;
                }
            case 1:
                {
                    PictureBox1.Image = PictureBox2.Image;
                    break;
                }
            case 2:
                {
                    PictureBox1.Image = PictureBox3.Image;
                    break;
                }
        }
        n = checked(n + 1);
    }
}
