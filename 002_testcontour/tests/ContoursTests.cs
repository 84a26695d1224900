using System.Drawing;
using DrawContour;
using Xunit;

public class ContoursTests
{
	// z = row index over 3 rows and 2 columns, y from 0 to 20: level 0.5 is the line y = 5; level 5 misses the grid.
	static ContourPaint Plane()
	{
		ContourPaint c = new ContourPaint { Size = new Size(280, 280), Xmax = 10, Ymax = 20 };
		c.GridPoint = new double[,] { { 0, 0 }, { 1, 1 }, { 2, 2 } };
		c.ContourValue = new[] { 0.5, 5 };
		c.ContourNames = new[] { "", "top" };
		c.ResetData();
		return c;
	}

	[Fact]
	public void PlaneGivesOneStraightLinePerLevelItCrosses()
	{
		ContourPaint c = Plane();
		Bitmap bmp = Form1Tests.Render(c);
		Contours contours = c.ContourPannel.Contours;
		Assert.Equal(new[] { new PointF(10, 5), new PointF(0, 5) }, contours.Lines[0]);
		Assert.Empty(contours.Lines[1]);
		Assert.Equal(new[] { "0.5", "top" }, contours.Labels);
		// The plot spans 80..200 on both axes, y upward: y = 5 of 0..20 lies at row 170.
		Assert.Equal(Color.Blue.ToArgb(), bmp.GetPixel(140, 170).ToArgb());
		Assert.NotEqual(Color.Blue.ToArgb(), bmp.GetPixel(140, 110).ToArgb());
	}

	[Fact]
	public void LinesAreComputedAgainOnlyWhenReCalContourIsSet()
	{
		ContourPaint c = Plane();
		Contours contours = c.ContourPannel.Contours;
		Form1Tests.Render(c);
		var lines = contours.Lines;
		Assert.False(contours.ReCalContour);
		c.GridPoint[1, 0] = c.GridPoint[1, 1] = 0;
		Form1Tests.Render(c);
		Assert.Same(lines, contours.Lines);
		contours.ReCalContour = true;
		Form1Tests.Render(c);
		Assert.False(contours.ReCalContour);
		Assert.Equal(new[] { new PointF(10, 12.5f), new PointF(0, 12.5f) }, contours.Lines[0]);
	}
}
