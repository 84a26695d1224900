using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;

namespace DrawContour
{
	// What the plot shows: the data that ContourPaint.ResetData hands over, the contour lines and the axes.
	public class ContourPannel
	{
		// Room between the control's edge and the plot's frame for ticks, labels and titles.
		internal const int Margin = 80;
		internal double Xmin, Xmax, Ymin, Ymax;
		internal double[,] Grid;
		internal double[] Values;
		internal string[] Names;

		public Contours Contours { get; } = new Contours();
		public Axes Axes { get; internal set; } = new Axes();

		public void Draw(Graphics g, Rectangle bounds, Font font)
		{
			RectangleF r = new RectangleF(bounds.X + Margin, bounds.Y + Margin, bounds.Width - 2 * Margin, bounds.Height - 2 * Margin);
			if (Contours.ReCalContour)
			{
				Contours.Calculate(this);
				Contours.ReCalContour = false;
			}
			Contours.Draw(g, font, p => new PointF(r.Left + (float)((p.X - Xmin) / (Xmax - Xmin)) * r.Width, r.Bottom - (float)((p.Y - Ymin) / (Ymax - Ymin)) * r.Height));
			g.DrawRectangle(Pens.Black, r.X, r.Y, r.Width, r.Height);
			DrawAxis(g, font, Axes.LeftAxis, r, 0);
			DrawAxis(g, font, Axes.BottomAxis, r, 1);
			DrawAxis(g, font, Axes.RightAxis, r, 2);
			DrawAxis(g, font, Axes.TopAxis, r, 3);
		}

		// side: 0 left, 1 bottom, 2 right, 3 top; ticks, labels and title go outward from that side of the frame.
		void DrawAxis(Graphics g, Font font, Axis axis, RectangleF r, int side)
		{
			bool vertical = side % 2 == 0;
			double min = vertical ? Ymin : Xmin, max = vertical ? Ymax : Xmax, step = axis.MainAxisScale.Increase;
			float dx = side == 0 ? -1 : side == 2 ? 1 : 0, dy = side == 3 ? -1 : side == 1 ? 1 : 0;
			float x0 = side == 2 ? r.Right : r.Left, y0 = side == 1 ? r.Bottom : r.Top;
			using (StringFormat format = new StringFormat { Alignment = Align(dx), LineAlignment = Align(dy) })
			{
				for (double v = min; step > 0 && v <= max + step * 1e-9; v += step)
				{
					float t = (float)((v - min) / (max - min));
					float x = vertical ? x0 : r.Left + t * r.Width, y = vertical ? r.Bottom - t * r.Height : y0;
					if (axis.MainAxisScale.ScaleVisible)
					{
						g.DrawLine(Pens.Black, x, y, x + 5 * dx, y + 5 * dy);
					}
					if (axis.AxisLabel.LabelVisible)
					{
						g.DrawString(v.ToString("G6"), font, Brushes.Black, x + 8 * dx, y + 8 * dy, format);
					}
				}
				if (axis.AxisTitle.TitleVisible)
				{
					g.DrawString(axis.AxisTitle.TitleName, font, Brushes.Black, (vertical ? x0 : r.Left + r.Width / 2) + 45 * dx, (vertical ? r.Top + r.Height / 2 : y0) + 35 * dy, format);
				}
			}
		}

		static StringAlignment Align(float d)
		{
			return d < 0 ? StringAlignment.Far : d > 0 ? StringAlignment.Near : StringAlignment.Center;
		}
	}

	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class Contours
	{
		// When true, the next paint computes the lines again from the grid; while false, the last lines are drawn again.
		public bool ReCalContour { get; set; }
		// Lines[k]: the segments of level k as pairs of points in the grid's coordinates; Labels[k]: its label.
		public List<PointF>[] Lines = new List<PointF>[0];
		public string[] Labels = new string[0];

		// Marching squares: each cell's edges that a level crosses, cut by linear interpolation, joined in pairs.
		public void Calculate(ContourPannel p)
		{
			double[,] z = p.Grid;
			int rows = z.GetLength(0), cols = z.GetLength(1);
			double dx = (p.Xmax - p.Xmin) / (cols - 1), dy = (p.Ymax - p.Ymin) / (rows - 1);
			Lines = new List<PointF>[p.Values.Length];
			Labels = new string[p.Values.Length];
			for (int k = 0; k < p.Values.Length; k++)
			{
				double level = p.Values[k];
				Labels[k] = string.IsNullOrEmpty(p.Names?[k]) ? level.ToString("G6") : p.Names[k];
				Lines[k] = new List<PointF>();
				for (int i = 0; i < rows - 1; i++)
				{
					for (int j = 0; j < cols - 1; j++)
					{
						// The cell's corners in turn round it; each edge runs from one corner to the next.
						int[,] c = { { i, j }, { i, j + 1 }, { i + 1, j + 1 }, { i + 1, j } };
						for (int e = 0; e < 4; e++)
						{
							int i1 = c[e, 0], j1 = c[e, 1], i2 = c[(e + 1) % 4, 0], j2 = c[(e + 1) % 4, 1];
							double a = z[i1, j1], b = z[i2, j2];
							if ((a < level) != (b < level))
							{
								double t = (level - a) / (b - a);
								Lines[k].Add(new PointF((float)(p.Xmin + (j1 + t * (j2 - j1)) * dx), (float)(p.Ymin + (i1 + t * (i2 - i1)) * dy)));
							}
						}
					}
				}
			}
		}

		internal void Draw(Graphics g, Font font, Func<PointF, PointF> toScreen)
		{
			for (int k = 0; k < Lines.Length; k++)
			{
				List<PointF> line = Lines[k];
				for (int n = 0; n + 1 < line.Count; n += 2)
				{
					g.DrawLine(Pens.Blue, toScreen(line[n]), toScreen(line[n + 1]));
				}
				if (line.Count > 0)
				{
					// The label stands once, on the middle segment of the level's lines.
					int m = line.Count / 4 * 2;
					PointF a = toScreen(line[m]), b = toScreen(line[m + 1]);
					g.DrawString(Labels[k], font, Brushes.Black, (a.X + b.X) / 2, (a.Y + b.Y) / 2);
				}
			}
		}
	}

	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class Axes
	{
		public Axis LeftAxis { get; } = new Axis();
		public Axis BottomAxis { get; } = new Axis();
		public Axis RightAxis { get; } = new Axis();
		public Axis TopAxis { get; } = new Axis();
	}

	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class Axis
	{
		public AxisTitle AxisTitle { get; } = new AxisTitle();
		public MainAxisScale MainAxisScale { get; } = new MainAxisScale();
		public AxisLabel AxisLabel { get; } = new AxisLabel();
	}

	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class AxisTitle
	{
		public bool TitleVisible { get; set; }
		public string TitleName { get; set; } = "";
	}

	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class MainAxisScale
	{
		// The step between ticks, from the axis' minimum.
		public double Increase { get; set; }
		public bool ScaleVisible { get; set; }
	}

	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class AxisLabel
	{
		public bool LabelVisible { get; set; }
	}
}
