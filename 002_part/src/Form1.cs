using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Imaging;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
namespace 变换图像
{
	public partial class Form1 : Form
	{
		private IContainer components;
		private Button _Button2, _Button3, _Button4;
		private Panel _Panel1, _Panel2;
		private Bitmap pic1, pic2;
		private int flag;

		[STAThread]
		public static void Main()
		{
			Application.Run(new Form1());
		}

		public Form1()
		{
			// Load is wired before InitializeComponent, so Form1_Load runs only after the panels
			// exist.
			Load += new EventHandler(Form1_Load);
			flag = 0;
			InitializeComponent();
		}

		[DebuggerNonUserCode]
		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				IContainer container = components;
				if (container != null)
				{
					container.Dispose();
				}
			}
			base.Dispose(disposing);
		}

		internal virtual Button Button2
		{
			get
			{
				return _Button2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// Each setter detaches the handler from the old control before attaching it to the
				// new one, so reassignment never leaves duplicate or stale subscriptions.
				EventHandler value2 = Button2_Click;
				Button button = _Button2;
				if (button != null)
				{
					button.Click -= value2;
				}
				_Button2 = value;
				button = _Button2;
				if (button != null)
				{
					button.Click += value2;
				}
			}
		}

		internal virtual Button Button3
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler value2 = Button3_Click;
				Button button = _Button3;
				if (button != null)
				{
					button.Click -= value2;
				}
				_Button3 = value;
				button = _Button3;
				if (button != null)
				{
					button.Click += value2;
				}
			}
			get
			{
				return _Button3;
			}
		}

		internal virtual Button Button4
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler value2 = Button4_Click;
				Button button = _Button4;
				if (button != null)
				{
					button.Click -= value2;
				}
				_Button4 = value;
				button = _Button4;
				if (button != null)
				{
					button.Click += value2;
				}
			}
			get
			{
				return _Button4;
			}
		}

		internal virtual Panel Panel1
		{
			get
			{
				return _Panel1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				PaintEventHandler value2 = Panel1_Paint1;
				Panel panel = _Panel1;
				if (panel != null)
				{
					panel.Paint -= value2;
				}
				_Panel1 = value;
				panel = _Panel1;
				if (panel != null)
				{
					panel.Paint += value2;
				}
			}
		}

		internal virtual Panel Panel2
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				PaintEventHandler value2 = Panel2_Paint;
				Panel panel = _Panel2;
				if (panel != null)
				{
					panel.Paint -= value2;
				}
				_Panel2 = value;
				panel = _Panel2;
				if (panel != null)
				{
					panel.Paint += value2;
				}
			}
			get
			{
				return _Panel2;
			}
		}

		private void InitializeComponent()
		{
			Button2 = new Button();
			Button3 = new Button();
			Button4 = new Button();
			Panel1 = new Panel();
			Panel2 = new Panel();
			SuspendLayout();
			Button button = Button2;
			Point location = new Point(88, 232);
			button.Location = location;
			Button2.Name = "Button2";
			button = Button2;
			Size size = new Size(64, 24);
			button.Size = size;
			Button2.TabIndex = 3;
			Button2.Text = "翻  转";
			button = Button3;
			location = new Point(216, 232);
			button.Location = location;
			Button3.Name = "Button3";
			button = Button3;
			size = new Size(64, 24);
			button.Size = size;
			Button3.TabIndex = 4;
			Button3.Text = "镜  像";
			button = Button4;
			location = new Point(328, 232);
			button.Location = location;
			Button4.Name = "Button4";
			button = Button4;
			size = new Size(56, 24);
			button.Size = size;
			Button4.TabIndex = 5;
			Button4.Text = "退  出";
			Panel1.BorderStyle = BorderStyle.Fixed3D;
			Panel panel = Panel1;
			location = new Point(24, 16);
			panel.Location = location;
			Panel1.Name = "Panel1";
			panel = Panel1;
			size = new Size(200, 184);
			panel.Size = size;
			Panel1.TabIndex = 10;
			Panel2.BorderStyle = BorderStyle.Fixed3D;
			panel = Panel2;
			location = new Point(248, 16);
			panel.Location = location;
			Panel2.Name = "Panel2";
			panel = Panel2;
			size = new Size(208, 184);
			panel.Size = size;
			Panel2.TabIndex = 11;
			AutoScaleBaseSize = new Size(5, 13);
			size = new Size(464, 286);
			ClientSize = size;
			Controls.Add(Panel2);
			Controls.Add(Panel1);
			Controls.Add(Button4);
			Controls.Add(Button3);
			Controls.Add(Button2);
			Name = "Form1";
			Text = "Form1";
			ResumeLayout(false);
		}

		private void Button2_Click(object sender, EventArgs e)
		{
			flag = 1;
			Panel2.Invalidate();
		}

		private void Button3_Click(object sender, EventArgs e)
		{
			flag = 2;
			Panel2.Invalidate();
		}

		private void Form1_Load(object sender, EventArgs e)
		{
			// Both panels are forced square at Panel1's width (200, giving 200x200); the paint
			// loops index pixels 0..width-1 in both directions and assume pic2 is exactly width by
			// width.
			Panel1.Height = Panel1.Width;
			Panel2.Width = Panel1.Width;
			Panel2.Height = Panel2.Width;
			// The file is resolved against the current working directory; if it is missing,
			// FromFile throws during Load.
			Image image = System.Drawing.Image.FromFile("Water lilies.jpg");
			pic1 = new Bitmap(image, Panel1.Width, Panel1.Height);
			image.Dispose();
			// pic2 starts as a copy of pic1, so the transforms change only the working copy and
			// Panel1 keeps the original.
			pic2 = new Bitmap(pic1);
		}

		private void Button4_Click(object sender, EventArgs e)
		{
			ProjectData.EndApp();
		}

		private void Panel1_Paint1(object sender, PaintEventArgs e)
		{
			Graphics graphics = e.Graphics;
			graphics.DrawImage(pic1, 0, 0);
		}

		private void Panel2_Paint(object sender, PaintEventArgs e)
		{
			Color color = default(Color);
			Graphics graphics = e.Graphics;
			int width = Panel2.Width;
			// flag is reset to 0 below, so a repaint from resizing, uncovering or minimizing only
			// clears the panel; the image is redrawn only right after a button press.
			switch (flag)
			{
			case 1:
				{
					Bitmap image = new Bitmap(width, width);
					int num = checked(width - 1);
					for (int i = 0; i <= num; i++)
					{
						int num2 = checked(width - 1);
						for (int j = 0; j <= num2; j++)
						{
							color = pic2.GetPixel(i, j);
							// Row j moves to width-1-j: with width 200, row 0 goes to 199 and row
							// 199 to 0.
							image.SetPixel(i, checked(width - 1 - j), color);
						}
					}
					graphics.DrawImage(image, 0, 0);
					// The result replaces pic2, so each press transforms the previous result: two
					// flips restore the original orientation, and flip then mirror gives a
					// 180-degree rotation.
					pic2.Dispose();
					pic2 = image;
					break;
				}
			case 2:
				{
					Bitmap image = new Bitmap(width, width);
					int num = checked(width - 1);
					for (int k = 0; k <= num; k++)
					{
						int num2 = checked(width - 1);
						for (int l = 0; l <= num2; l++)
						{
							color = pic2.GetPixel(k, l);
							// Column k moves to width-1-k, mirroring left to right.
							image.SetPixel(checked(width - k - 1), l, color);
						}
					}
					graphics.DrawImage(image, 0, 0);
					pic2.Dispose();
					pic2 = image;
					break;
				}
			}
			flag = 0;
		}
	}
}
