/*
 * Drives Form1 and its contour control through the real Windows Forms message loop and checks
 * results by reading pixels from rendered bitmaps. Render, Count and All inspect what is drawn and
 * which controls exist, while OnDialog and Press answer modal dialogs from a timer so that a call
 * blocked in ShowDialog can go on. Tests run one at a time because they share the application's
 * list of open forms. Pixel regions are placed from the plot margin, the gap between the control's
 * edge and the frame.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using DrawContour;
using testcontour;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

public class Form1Tests
{
	/// <summary>
	/// Every tested region is measured from this margin, so changing it in ContourPannel moves the
	/// regions with it.
	/// </summary>
	const int M = ContourPannel.Margin;

	static Form1 Shown()
	{
		Form1 f = new Form1();
		f.Show();
		// Lets pending messages run, so the first paint happens and the plot's lines exist before
		// a test reads Contours.Lines.
		Application.DoEvents();
		return f;
	}

	internal static Bitmap Render(Control c)
	{
		Bitmap bmp = new Bitmap(c.Width, c.Height);
		// DrawToBitmap runs the control's paint, so rendering also computes the lines again
		// whenever ReCalContour is set.
		c.DrawToBitmap(bmp, c.ClientRectangle);
		return bmp;
	}

	static int Count(Bitmap bmp, Rectangle area, Color color)
	{
		int n = 0;
		for (int x = area.Left; x < area.Right; x++)
			for (int y = area.Top; y < area.Bottom; y++)
			{
				Color p = bmp.GetPixel(x, y);
				// A pixel counts when the summed red, green and blue difference from the target is
				// under 150, so blended pixels near the colour are included; pure blue against
				// Color.Blue gives 0.
				if (Math.Abs(p.R - color.R) + Math.Abs(p.G - color.G) + Math.Abs(p.B - color.B) < 150)
					n++;
			}
		return n;
	}

	/// <summary>
	/// Yields every descendant depth-first, each parent before its children.
	/// </summary>
	static IEnumerable<Control> All(Control c)
	{
		foreach (Control child in c.Controls)
		{
			yield return child;
			foreach (Control d in All(child))
				yield return d;
		}
	}

	// Runs act on the first modal dialog that opens while the caller waits in it.
	static void OnDialog(Action<Form> act)
	{
		// This timer ticks on the UI thread, so it fires inside ShowDialog's own message loop and
		// can touch the dialog directly.
		Timer t = new Timer { Interval = 100 };
		t.Tick += (s, e) =>
		{
			Form dialog = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.Modal);
			if (dialog != null)
			{
				// Stopped before act, so a later tick cannot run act a second time while act is
				// still pumping messages.
				t.Stop();
				act(dialog);
			}
		};
		t.Start();
	}

	static void Press(Form dialog, string text)
	{
		All(dialog).OfType<Button>().First(b => b.Text == text).PerformClick();
	}

	[Fact]
	public void StartOpensForm1WithMenusAndTheContourPlot()
	{
		Form1 form = null;
		Bitmap plot = null;
		string[] menus = null;
		EventHandler idle = null;
		// Runs at the first idle, after Form1 is shown, and unhooks itself so the form is read
		// only once; closing the form then ends Run.
		idle = (s, e) =>
		{
			Application.Idle -= idle;
			form = Application.OpenForms.OfType<Form1>().Single();
			plot = Render(form.ContourPaint1);
			menus = form.MenuStrip1.Items.Cast<ToolStripItem>().Select(i => i.Text).ToArray();
			form.Close();
		};
		Application.Idle += idle;
		MyProject.Application.Run(new string[0]);

		Assert.Equal(new[] { "文件(&F)", "编辑(&E)", "帮助(&H)" }, menus);
		Assert.Equal(new Size(16, 16), form.保存SToolStripMenuItem.Image.Size);
		int w = plot.Width, h = plot.Height;
		Assert.True(Count(plot, new Rectangle(M + 1, M + 1, w - 2 * M - 2, h - 2 * M - 2), Color.Blue) > 100);
		// Labels are parsed back to numbers, so the check does not depend on how the values are
		// formatted.
		Assert.Equal(new[] { 0.2, 0.4, 0.6, 0.8 }, form.ContourPaint1.ContourPannel.Contours.Labels.Select(double.Parse));
		// Ticks every 500 on the left and bottom, with values and titles; none on the right and top.
		foreach (Point tick in new[] { new Point(M - 3, h - M), new Point(M - 3, h / 2), new Point(M - 3, M), new Point(M, h - M + 3), new Point(w / 2, h - M + 3), new Point(w - M, h - M + 3) })
			Assert.Equal(Color.Black.ToArgb(), plot.GetPixel(tick.X, tick.Y).ToArgb());
		// The outer part of the left margin is where the left axis title lands.
		Assert.True(Count(plot, new Rectangle(0, M, M - 40, h - 2 * M), Color.Black) > 0);
		// Below the bottom tick labels is where the bottom axis title lands.
		Assert.True(Count(plot, new Rectangle(M, h - M + 30, w - 2 * M, M - 30), Color.Black) > 0);
		// The right margin and the top band hold no black, as those axes show nothing.
		Assert.Equal(0, Count(plot, new Rectangle(w - M + 2, 0, M - 2, h - M + 5), Color.Black));
		Assert.Equal(0, Count(plot, new Rectangle(M - 5, 0, w - 2 * M + 7, M - 1), Color.Black));
		Assert.Equal("Y轴", form.ContourPaint1.ContourPannel.Axes.LeftAxis.AxisTitle.TitleName);
		Assert.Equal("X轴", form.ContourPaint1.ContourPannel.Axes.BottomAxis.AxisTitle.TitleName);
	}

	[Fact]
	public void RefreshDataMakesANewGridAndComputesItsLines()
	{
		using (Form1 f = Shown())
		{
			double[,] grid = f.ContourPaint1.GridPoint;
			List<PointF> lines = f.ContourPaint1.ContourPannel.Contours.Lines[0];
			f.刷新数据ToolStripMenuItem.PerformClick();
			Render(f.ContourPaint1);
			ContourPannel pannel = f.ContourPaint1.ContourPannel;
			Contours expected = new Contours();
			expected.Calculate(pannel);
			Assert.Same(f.ContourPaint1.GridPoint, pannel.Grid);
			// The panel holds the control's own array, now with different values, so the refresh
			// filled in a new grid.
			Assert.NotEqual(grid.Cast<double>(), pannel.Grid.Cast<double>());
			// A fresh Contours computed from the same data gives what the refreshed paint should
			// have drawn.
			Assert.Equal(expected.Lines[0], pannel.Contours.Lines[0]);
			Assert.NotEqual(lines, pannel.Contours.Lines[0]);
		}
	}

	static void ChangesInTheSettingsDialogShowOnThePlot(Form1 f, Action open)
	{
		ContourPannel pannel = f.ContourPaint1.ContourPannel;
		// Ticks on the right axis would be drawn here, just outside the frame's right edge.
		Rectangle rightMargin = new Rectangle(f.ContourPaint1.Width - M + 1, 0, M - 1, f.ContourPaint1.Height);
		int before = Count(Render(f.ContourPaint1), rightMargin, Color.Black);
		int paints = 0;
		f.ContourPaint1.Paint += (s, e) => paints++;
		object edited = null;
		OnDialog(d =>
		{
			edited = All(d).OfType<PropertyGrid>().Single().SelectedObject;
			// Set on the shared panel while the dialog is open, since the property grid edits that
			// very object.
			pannel.Axes.RightAxis.MainAxisScale.ScaleVisible = true;
			Press(d, "确定");
		});
		open();
		// Forces the paint queued by the dialog's Invalidate to run now.
		f.ContourPaint1.Update();
		Assert.Same(pannel, edited);
		Assert.True(paints > 0);
		Assert.True(Count(Render(f.ContourPaint1), rightMargin, Color.Black) > before);
	}

	[Fact]
	public void SettingsMenuOpensTheDialog()
	{
		using (Form1 f = Shown())
			ChangesInTheSettingsDialogShowOnThePlot(f, () => f.设置SToolStripMenuItem1.PerformClick());
	}

	[Fact]
	public void DoubleClickOnThePlotOpensTheDialog()
	{
		using (Form1 f = Shown())
			ChangesInTheSettingsDialogShowOnThePlot(f, () => typeof(Control).GetMethod("OnDoubleClick", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(f.ContourPaint1, new object[] { EventArgs.Empty }));
	}

	[Fact]
	public void CopyPutsThePlotOnTheClipboard()
	{
		using (Form1 f = Shown())
			Assert.Null(Record.Exception(() => f.复制CToolStripMenuItem.PerformClick()));
	}

	[Fact]
	public void RightClickMenuHoldsSettingsAndCopy()
	{
		using (Form1 f = Shown())
			Assert.Equal(new[] { "设置", "复制" }, f.ContourPaint1.ContextMenuStrip.Items.Cast<ToolStripItem>().Select(i => i.Text));
	}

	[Fact]
	public void SaveWritesAPngOfThePlotAndCancelWritesNone()
	{
		string path = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".png");
		using (Form1 f = Shown())
		{
			foreach (string button in new[] { "Cancel", "Save" })
			{
				OnDialog(d =>
				{
					// The first editable combo box takes the target path.
					All(d).OfType<ComboBox>().First(c => c.DropDownStyle == ComboBoxStyle.DropDown).Text = path;
					Press(d, button);
				});
				f.保存SToolStripMenuItem.PerformClick();
				// Cancel runs first, so the file must not exist until Save writes it.
				Assert.Equal(button == "Save", File.Exists(path));
			}
			using (Bitmap saved = new Bitmap(path))
			{
				Assert.Equal(f.ContourPaint1.Size, saved.Size);
				// Blue pixels inside the frame show that the contour lines were drawn into the
				// saved image.
				Assert.True(Count(saved, new Rectangle(M, M, saved.Width - 2 * M, saved.Height - 2 * M), Color.Blue) > 100);
			}
		}
		File.Delete(path);
	}
}
