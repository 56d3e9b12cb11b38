/*
 * Shows an image with a venetian-blind reveal. On load, the panel's size is recorded and the image
 * is shown scaled as the background. Each paint clears that background and copies the image onto a
 * blank bitmap in ten passes of rows. The canvas is drawn after each pass, with a spin delay in
 * between.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
namespace 百叶窗效果
{
	//================百叶窗效果=======================
	public class Form1 : System.Windows.Forms.Form
	{
		private System.ComponentModel.IContainer components;
		private System.Windows.Forms.Panel _Panel1;
		private int h;
		private int w;
		System.Drawing.Image image;
		private System.Drawing.Bitmap pic1;
		private System.Drawing.Bitmap pic2;
		public static void Main()
		{
			System.Windows.Forms.Application.Run(new 百叶窗效果.Form1());
		}

		public Form1()
		{
			Load += new System.EventHandler(Form1_Load);
			//
			// Windows Form 设计器支持所必需的
			//
			InitializeComponent();
		}

		//窗体释放资源时，清理所有正在使用的资源。
		protected override void Dispose( bool disposing )
		{
			if( disposing )
				if (components != null) 
				{
					components.Dispose();
				}
			base.Dispose( disposing );
		}

		internal virtual System.Windows.Forms.Panel Panel1
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// The old panel's Paint handler is removed before the new panel is wired, so
				// swapping panels never leaves two handlers.
				if (!(_Panel1 == null))
				{
					_Panel1.Paint -= new System.Windows.Forms.PaintEventHandler(Panel1_Paint);
				}
				_Panel1 = value;
				if (!(_Panel1 == null))
				{
					_Panel1.Paint += new System.Windows.Forms.PaintEventHandler(Panel1_Paint);
				}
			}
			get
			{
				return _Panel1;
			}
		}

		private void InitializeComponent()
		{
			this.Panel1 = new System.Windows.Forms.Panel();
			this.SuspendLayout();
			// 
			// Panel1
			// 
			this.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Panel1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.Panel1.Location = new System.Drawing.Point(0, 0);
			this.Panel1.Name = "Panel1";
			this.Panel1.Size = new System.Drawing.Size(292, 266);
			this.Panel1.TabIndex = 0;
			// 
			// Form1
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(292, 266);
			this.Controls.Add(this.Panel1);
			this.Name = "Form1";
			this.Text = "百叶窗";
			this.ResumeLayout(false);

		}

		private void Form1_Load(object sender, System.EventArgs e)
		{
			// These sizes fix the dimensions of every bitmap built in Panel1_Paint.
			h = Panel1.Height;
			w = Panel1.Width;
			image = System.Drawing.Image.FromFile("sunset.jpg");
			Panel1.BackgroundImage = new System.Drawing.Bitmap(image, w, h);
		}

		private void Panel1_Paint(object sender, System.Windows.Forms.PaintEventArgs e)
		{
			Graphics Gra = e.Graphics;
			Panel1.BackgroundImage = null;

			pic1?.Dispose();
			pic2?.Dispose();
			pic1 = new System.Drawing.Bitmap(image, w, h);
			pic2 = new System.Drawing.Bitmap(w, h);
			int k;
			// Pass k copies rows k, k+10, k+20 and so on, so ten passes cover every row; with
			// h=266, pass 0 copies 27 rows.
			for (k = 0; k <= 9; k++)
			{
				int i;
				for (i = k; i <= (h - 1); i += 10)
				{
					int l;
					for (l = 0; l <= (w - 1); l++)
					{
						pic2.SetPixel(l, i, pic1.GetPixel(l, i));
					}
				}
				Gra.DrawImage(pic2, 0, 0);
				zhanting();
			}
		}
		private void zhanting()
		{
			int i;
			// This empty loop only spends time, so each pass stays visible before the next.
			for (i = 0; i <= 100000000; i++)
			{
			}
		}
	}
}
