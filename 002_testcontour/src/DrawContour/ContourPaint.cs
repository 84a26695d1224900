using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Windows.Forms;

namespace DrawContour
{
	// The contour plot control: the program sets its data, ResetData hands it to ContourPannel, which draws it.
	public class ContourPaint : UserControl
	{
		public double Xmin, Xmax, Ymin, Ymax;
		public int nCols, nRows;
		// GridPoint[ii, jj] lies at y = Ymin + ii*(Ymax-Ymin)/(nRows-1), x = Xmin + jj*(Xmax-Xmin)/(nCols-1).
		public double[,] GridPoint;
		// The levels, and a label for each; where a name is empty the label is the level's value.
		public double[] ContourValue;
		public string[] ContourNames;
		public ContourPannel ContourPannel = new ContourPannel();
		// When true, a double-click on the plot opens the settings dialog.
		public bool DBlClkSet;

		public ContourPaint()
		{
			ResizeRedraw = true;
		}

		// When true, a right-click on the plot opens a menu with 设置 and 复制.
		public bool Menu
		{
			get
			{
				return ContextMenuStrip != null;
			}
			set
			{
				ContextMenuStrip = null;
				if (value)
				{
					ContextMenuStrip = new ContextMenuStrip();
					ContextMenuStrip.Items.Add("设置", null, (s, e) => OpenSetDialog());
					ContextMenuStrip.Items.Add("复制", null, (s, e) => CopyEMF());
				}
			}
		}

		// Puts the display settings back to their initial state: every axis' title, scale and labels hidden.
		public void InitialPaint()
		{
			ContourPannel.Axes = new Axes();
		}

		public void ResetData()
		{
			ContourPannel p = ContourPannel;
			p.Xmin = Xmin;
			p.Xmax = Xmax;
			p.Ymin = Ymin;
			p.Ymax = Ymax;
			p.Grid = GridPoint;
			p.Values = ContourValue;
			p.Names = ContourNames;
			p.Contours.ReCalContour = true;
			Invalidate();
		}

		public void OpenSetDialog()
		{
			using (Form dialog = new Form { Text = "设置", Size = new Size(360, 480), StartPosition = FormStartPosition.CenterParent })
			{
				dialog.Controls.Add(new PropertyGrid { Dock = DockStyle.Fill, SelectedObject = ContourPannel });
				dialog.Controls.Add(new Button { Text = "确定", Dock = DockStyle.Bottom, DialogResult = DialogResult.OK });
				dialog.ShowDialog(this);
			}
			Invalidate();
		}

		// Draws the plot into an enhanced metafile and puts that on the clipboard.
		public void CopyEMF()
		{
			Metafile emf;
			using (Graphics g = CreateGraphics())
			{
				IntPtr hdc = g.GetHdc();
				emf = new Metafile(hdc, ClientRectangle, MetafileFrameUnit.Pixel, EmfType.EmfPlusDual);
				g.ReleaseHdc(hdc);
			}
			using (Graphics g = Graphics.FromImage(emf))
			{
				ContourPannel.Draw(g, ClientRectangle, Font);
			}
			Clipboard.SetData(DataFormats.EnhancedMetafile, emf);
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			base.OnPaint(e);
			ContourPannel.Draw(e.Graphics, ClientRectangle, Font);
		}

		protected override void OnDoubleClick(EventArgs e)
		{
			base.OnDoubleClick(e);
			if (DBlClkSet)
			{
				OpenSetDialog();
			}
		}
	}
}
