/*
 * Shows an image file, scaled to a square, in the left panel, and a working copy in the right
 * panel that the two buttons flip vertically or mirror horizontally. Each transform is applied to
 * the previous result, so the effects add up. Load sizes the panels and builds both bitmaps. A
 * click only records the pending transform in flag and invalidates the right panel. That panel's
 * paint handler then performs the transform, draws it, replaces pic2 and clears flag.
 */
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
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
		/// <summary>
		/// 0 means nothing pending, 1 a vertical flip and 2 a horizontal mirror; Panel2_Paint reads
		/// it and then resets it to 0.
		/// </summary>
		private int flag;

		[STAThread]
		public static void Main()
		{
			Application.Run(new Form1());
		}

		public Form1()
		{
			Load += new EventHandler(Form1_Load);
			flag = 0;
			InitializeComponent();
		}

		[DebuggerNonUserCode]
		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				if (components != null)
				{
					components.Dispose();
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
				// Detaching the handler from the old control before attaching it to the new one
				// keeps a single Click subscription per button.
				if (_Button2 != null)
				{
					_Button2.Click -= Button2_Click;
				}
				_Button2 = value;
				if (_Button2 != null)
				{
					_Button2.Click += Button2_Click;
				}
			}
		}

		internal virtual Button Button3
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (_Button3 != null)
				{
					_Button3.Click -= Button3_Click;
				}
				_Button3 = value;
				if (_Button3 != null)
				{
					_Button3.Click += Button3_Click;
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
				if (_Button4 != null)
				{
					_Button4.Click -= Button4_Click;
				}
				_Button4 = value;
				if (_Button4 != null)
				{
					_Button4.Click += Button4_Click;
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
				if (_Panel1 != null)
				{
					_Panel1.Paint -= Panel1_Paint;
				}
				_Panel1 = value;
				if (_Panel1 != null)
				{
					_Panel1.Paint += Panel1_Paint;
				}
			}
		}

		internal virtual Panel Panel2
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (_Panel2 != null)
				{
					_Panel2.Paint -= Panel2_Paint;
				}
				_Panel2 = value;
				if (_Panel2 != null)
				{
					_Panel2.Paint += Panel2_Paint;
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
			Button2.Location = new Point(88, 232);
			Button2.Name = "Button2";
			Button2.Size = new Size(64, 24);
			Button2.TabIndex = 3;
			Button2.Text = "翻  转";
			Button3.Location = new Point(216, 232);
			Button3.Name = "Button3";
			Button3.Size = new Size(64, 24);
			Button3.TabIndex = 4;
			Button3.Text = "镜  像";
			Button4.Location = new Point(328, 232);
			Button4.Name = "Button4";
			Button4.Size = new Size(56, 24);
			Button4.TabIndex = 5;
			Button4.Text = "退  出";
			Panel1.BorderStyle = BorderStyle.Fixed3D;
			Panel1.Location = new Point(24, 16);
			Panel1.Name = "Panel1";
			Panel1.Size = new Size(200, 184);
			Panel1.TabIndex = 10;
			Panel2.BorderStyle = BorderStyle.Fixed3D;
			Panel2.Location = new Point(248, 16);
			Panel2.Name = "Panel2";
			Panel2.Size = new Size(208, 184);
			Panel2.TabIndex = 11;
			AutoScaleBaseSize = new Size(5, 13);
			ClientSize = new Size(464, 286);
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
			// Both panels become squares of Panel1's width, because Panel2_Paint walks width by
			// width pixels of pic2, which has Panel1's size; with a width of 200, pic1, pic2 and
			// Panel2 are all 200 by 200.
			Panel1.Height = Panel1.Width;
			Panel2.Width = Panel1.Width;
			Panel2.Height = Panel2.Width;
			// The path is relative to the working directory, and loading throws if the file is
			// absent.
			Image image = System.Drawing.Image.FromFile("Water lilies.jpg");
			pic1 = new Bitmap(image, Panel1.Width, Panel1.Height);
			image.Dispose();
			pic2 = new Bitmap(pic1);
		}

		private void Button4_Click(object sender, EventArgs e)
		{
			ProjectData.EndApp();
		}

		private void Panel1_Paint(object sender, PaintEventArgs e)
		{
			e.Graphics.DrawImage(pic1, 0, 0);
		}

		private void Panel2_Paint(object sender, PaintEventArgs e)
		{
			Graphics graphics = e.Graphics;
			int width = Panel2.Width;
			switch (flag)
			{
			case 1:
				{
					Bitmap image = new Bitmap(width, width);
					for (int i = 0; i < width; i++)
					{
						for (int j = 0; j < width; j++)
						{
							// Row j moves to row width-1-j, so with a width of 200, row 0 becomes
							// 199 and row 199 becomes 0.
							image.SetPixel(i, checked(width - 1 - j), pic2.GetPixel(i, j));
						}
					}
					graphics.DrawImage(image, 0, 0);
					// The new bitmap becomes the source for the next transform, so the old one is
					// released.
					pic2.Dispose();
					pic2 = image;
					break;
				}
			case 2:
				{
					Bitmap image = new Bitmap(width, width);
					for (int k = 0; k < width; k++)
					{
						for (int l = 0; l < width; l++)
						{
							// Column k moves to column width-1-k, while rows stay in place.
							image.SetPixel(checked(width - k - 1), l, pic2.GetPixel(k, l));
						}
					}
					graphics.DrawImage(image, 0, 0);
					pic2.Dispose();
					pic2 = image;
					break;
				}
			}
			// Any later repaint with flag at 0 skips both cases and draws nothing into the panel.
			flag = 0;
		}
	}
}
