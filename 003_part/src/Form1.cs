/*
 * A window with one top-level menu lets the user load an image file into a picture box that fills
 * the client area, change how that picture is scaled, save it to a chosen path, and quit. Each
 * menu item is held behind a property whose setter moves the item's Click handler onto the new
 * item, so the assignments in InitializeComponent are what connect the handlers. The handlers all
 * share the one PictureBox and the two file dialogs. Open and Save act only when their modal
 * dialog returns OK, and the three display items change only SizeMode, leaving the loaded Image in
 * place.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

namespace 打开保存图像
{
	public partial class Form1 : System.Windows.Forms.Form
	{

		/// <summary>
		/// Windows Forms and the common file dialogs need a single-threaded apartment;
		/// OpenFileDialog.ShowDialog throws ThreadStateException on a thread that is not STA.
		/// </summary>
		[STAThread]
		public static void Main()
		{
			// Run shows the form and blocks in the message loop until the form closes, so every
			// menu handler runs on this thread.
			Application.Run(new Form1());
		}

		public Form1()
		{

			//This call is required by the Windows Form Designer.
			InitializeComponent();

			//Add any initialization after the InitializeComponent() call

		}

		//Form overrides dispose to clean up the component list.
		protected override void Dispose(bool disposing)
		{
			// disposing is true only for an explicit Dispose call, not when called from a
			// finalizer, so managed components are released only in that case.
			if (disposing)
			{
				// Guards the case where no container was ever created for components.
				if (!(components == null))
				{
					components.Dispose();
				}
			}
			base.Dispose(disposing);
		}
        #region Members
            private System.ComponentModel.IContainer components;
            private System.Windows.Forms.PictureBox _PictureBox1;
            private System.Windows.Forms.OpenFileDialog _OpenFileDialog1;
            private System.Windows.Forms.SaveFileDialog _SaveFileDialog1;
            private System.Windows.Forms.MainMenu _MainMenu1;
            private System.Windows.Forms.MenuItem _MenuItem1;
            private System.Windows.Forms.MenuItem _MenuItem2;
            private System.Windows.Forms.MenuItem _MenuItem3;
            private System.Windows.Forms.MenuItem _MenuItem4;
            private System.Windows.Forms.MenuItem _MenuItem5;
            private System.Windows.Forms.MenuItem _MenuItem6;
            private System.Windows.Forms.MenuItem _MenuItem7;

            /// <summary>
            /// No handler is wired here because the form handles no PictureBox events; handlers
            /// only change its SizeMode and Image.
            /// </summary>
            internal virtual System.Windows.Forms.PictureBox PictureBox1 
            {
               get 
               {
                  return _PictureBox1;
               }
               // Synchronized on an instance member locks on the form itself for the duration of
               // the setter.
               [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
               set 
               {
                  _PictureBox1 = value;
               }
            }

            internal virtual System.Windows.Forms.OpenFileDialog OpenFileDialog1 
            {
               get 
               {
                  return _OpenFileDialog1;
               }
               [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
               set 
               {
                  _OpenFileDialog1 = value;
               }
            }

            internal virtual System.Windows.Forms.SaveFileDialog SaveFileDialog1 
            {
               [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
               set 
               {
                  _SaveFileDialog1 = value;
               }
               get 
               {
                  return _SaveFileDialog1;
               }
            }

            internal virtual System.Windows.Forms.MainMenu MainMenu1 
            {
               [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
               set 
               {
                  _MainMenu1 = value;
               }
               get 
               {
                  return _MainMenu1;
               }
            }

            internal virtual System.Windows.Forms.MenuItem MenuItem1 
            {
               [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
               set 
               {
                  _MenuItem1 = value;
               }
               get 
               {
                  return _MenuItem1;
               }
            }

            internal virtual System.Windows.Forms.MenuItem MenuItem2 
            {
               get 
               {
                  return _MenuItem2;
               }
               [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
               set 
               {
                  // The handler is detached from the outgoing item first, so a replaced item no
                  // stops firing MenuItem2_Click; assigning the same item twice removes then
                  // re-adds, leaving exactly one subscription.
                  if (_MenuItem2 != null)
                  {
                     _MenuItem2.Click -= new System.EventHandler(MenuItem2_Click);
                  }
                  _MenuItem2 = value;
                  if (_MenuItem2 != null)
                  {
                     _MenuItem2.Click += new System.EventHandler(MenuItem2_Click);
                  }
               }
            }

            internal virtual System.Windows.Forms.MenuItem MenuItem3 
            {
               get 
               {
                  return _MenuItem3;
               }
               [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
               set 
               {
                  if (_MenuItem3 != null)
                  {
                     _MenuItem3.Click -= new System.EventHandler(MenuItem3_Click);
                  }
                  _MenuItem3 = value;
                  if (_MenuItem3 != null)
                  {
                     _MenuItem3.Click += new System.EventHandler(MenuItem3_Click);
                  }
               }
            }

            internal virtual System.Windows.Forms.MenuItem MenuItem4 
            {
               get 
               {
                  return _MenuItem4;
               }
               [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
               set 
               {
                  if (_MenuItem4 != null)
                  {
                     _MenuItem4.Click -= new System.EventHandler(MenuItem4_Click);
                  }
                  _MenuItem4 = value;
                  if (_MenuItem4 != null)
                  {
                     _MenuItem4.Click += new System.EventHandler(MenuItem4_Click);
                  }
               }
            }

            internal virtual System.Windows.Forms.MenuItem MenuItem5 
            {
               [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
               set 
               {
                  if (_MenuItem5 != null)
                  {
                     _MenuItem5.Click -= new System.EventHandler(MenuItem5_Click);
                  }
                  _MenuItem5 = value;
                  if (_MenuItem5 != null)
                  {
                     _MenuItem5.Click += new System.EventHandler(MenuItem5_Click);
                  }
               }
               get 
               {
                  return _MenuItem5;
               }
            }

            internal virtual System.Windows.Forms.MenuItem MenuItem6 
            {
               get 
               {
                  return _MenuItem6;
               }
               [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
               set 
               {
                  if (_MenuItem6 != null)
                  {
                     _MenuItem6.Click -= new System.EventHandler(MenuItem6_Click);
                  }
                  _MenuItem6 = value;
                  if (_MenuItem6 != null)
                  {
                     _MenuItem6.Click += new System.EventHandler(MenuItem6_Click);
                  }
               }
            }

            internal virtual System.Windows.Forms.MenuItem MenuItem7 
            {
               get 
               {
                  return _MenuItem7;
               }
               [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
               set 
               {
                  if (_MenuItem7 != null)
                  {
                     _MenuItem7.Click -= new System.EventHandler(MenuItem7_Click);
                  }
                  _MenuItem7 = value;
                  if (_MenuItem7 != null)
                  {
                     _MenuItem7.Click += new System.EventHandler(MenuItem7_Click);
                  }
               }
            }
        #endregion  
        #region Private Methods
		/// <summary>
		/// Because every field is set through its property, menu items 2 through 7 receive their
		/// Click handlers during these assignments, before the form is shown.
		/// </summary>
		private void InitializeComponent()
		{

			this.PictureBox1 = new System.Windows.Forms.PictureBox();
			this.OpenFileDialog1 = new System.Windows.Forms.OpenFileDialog();
			this.SaveFileDialog1 = new System.Windows.Forms.SaveFileDialog();
			this.MainMenu1 = new System.Windows.Forms.MainMenu();
			this.MenuItem1 = new System.Windows.Forms.MenuItem();
			this.MenuItem2 = new System.Windows.Forms.MenuItem();
			this.MenuItem5 = new System.Windows.Forms.MenuItem();
			this.MenuItem6 = new System.Windows.Forms.MenuItem();
			this.MenuItem7 = new System.Windows.Forms.MenuItem();
			this.MenuItem3 = new System.Windows.Forms.MenuItem();
			this.MenuItem4 = new System.Windows.Forms.MenuItem();
			this.SuspendLayout();
			//
			//PictureBox1
			//
			this.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.PictureBox1.Location = new System.Drawing.Point(0, 0);
			this.PictureBox1.Name = "PictureBox1";
			this.PictureBox1.Size = new System.Drawing.Size(292, 266);
			this.PictureBox1.TabIndex = 0;
			this.PictureBox1.TabStop = false;
			//
			//OpenFileDialog1
			//
			this.OpenFileDialog1.Filter = "BMP(*.bmp)|*.bmp";
			//
			//SaveFileDialog1
			//
			this.SaveFileDialog1.Filter = "BMP(*.bmp)|*.bmp";
			//
			//MainMenu1
			//
			this.MainMenu1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] { this.MenuItem1 });
			//
			//MenuItem1
			//
			this.MenuItem1.Index = 0;
			this.MenuItem1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] { this.MenuItem2, this.MenuItem5, this.MenuItem6, this.MenuItem7, this.MenuItem3, this.MenuItem4 });
			this.MenuItem1.Text = "文件";
			//
			//MenuItem2
			//
			this.MenuItem2.Index = 0;
			this.MenuItem2.Text = "打开";
			//
			//MenuItem5
			//
			this.MenuItem5.Index = 1;
			this.MenuItem5.Text = "伸缩图像";
			//
			//MenuItem6
			//
			this.MenuItem6.Index = 2;
			this.MenuItem6.Text = "居中显示";
			//
			//MenuItem7
			//
			this.MenuItem7.Index = 3;
			this.MenuItem7.Text = "复位";
			//
			//MenuItem3
			//
			this.MenuItem3.Index = 4;
			this.MenuItem3.Text = "保存";
			//
			//MenuItem4
			//
			this.MenuItem4.Index = 5;
			this.MenuItem4.Text = "退出";
			//
			//Form1
			//
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(292, 266);
			this.Controls.Add(this.PictureBox1);
			this.Menu = this.MainMenu1;
			this.Name = "Form1";
			this.Text = "打开保存";
			this.ResumeLayout(false);

		}

		/// <summary>
		/// StretchImage scales the picture to the box's current size on both axes independently, so
		/// the aspect ratio is not kept.
		/// </summary>
		private void MenuItem5_Click(object sender, System.EventArgs e)
		{
			PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
		}

		/// <summary>
		/// CenterImage shows the picture at its own size centered in the box, clipping the edges
		/// when it is larger than the box.
		/// </summary>
		private void MenuItem6_Click(object sender, System.EventArgs e)
		{
			PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
		}

		/// <summary>
		/// Normal puts the picture at its own size in the top-left corner, which undoes either of
		/// the two modes above.
		/// </summary>
		private void MenuItem7_Click(object sender, System.EventArgs e)
		{
			PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Normal;
		}

		private void MenuItem2_Click(object sender, System.EventArgs e)
		{
			// Cancelling the dialog leaves the shown picture as it is.
			if (OpenFileDialog1.ShowDialog() != System.Windows.Forms.DialogResult.OK)
			{
				return;
			}
			// FromFile decodes whatever file was chosen; a file it cannot decode raises an
			// exception out of this handler.
			PictureBox1.Image = System.Drawing.Image.FromFile(OpenFileDialog1.FileName);
		}

		private void MenuItem3_Click(object sender, System.EventArgs e)
		{
			System.Drawing.Image saveImage = PictureBox1.Image;
		    // With || the dialog is shown first and the null check comes after, so the Save dialog
		    // still appears when no image is loaded and the choice is then ignored.
		    if (SaveFileDialog1.ShowDialog() != System.Windows.Forms.DialogResult.OK || saveImage == null)
		    {
		        return;
		    }
			// The one-argument Save picks the encoder from the image's own format rather than from
			// the extension typed in the dialog.
			saveImage.Save(SaveFileDialog1.FileName);
		}

		private void MenuItem4_Click(object sender, System.EventArgs e)
		{
            // This call comes from the Microsoft.VisualBasic assembly, so the project must
            // reference it; it ends the application directly rather than closing the form.
            Microsoft.VisualBasic.CompilerServices.ProjectData.EndApp();
		}
        #endregion
	} // End of Class Form1
} // End of Namespace 打开保存图像
