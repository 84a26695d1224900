/*
 * Hosts a DrawContour.ContourPaint control that fills the form below a menu strip, and feeds it an
 * 11×11 grid of random values over 0–1000 on both axes with four contour levels. The constructor
 * subscribes Load and then builds the controls in InitializeComponent. Load fills the data first
 * and only then runs SetPropety, which initialises painting and styles the axes. The Refresh menu
 * item refills the grid and resets the control. The save, copy and settings items pass their work
 * to the control. Handlers are attached inside property setters, so the assignments in
 * InitializeComponent are what wire the events.
 */
using Microsoft.VisualBasic;
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using DrawContour;

namespace testcontour
{
[Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	public class Form1 : System.Windows.Forms.Form
	{
		
		//Form 重写 Dispose，以清理组件列表。
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			// The container is disposed only on an explicit Dispose (disposing true) and only when
			// it exists, while the base call always runs so the form releases its own handle and
			// child controls.
			if ((disposing && components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}
		
		//Windows 窗体设计器所必需的
		private System.ComponentModel.IContainer components;
		
		//注意: 以下过程是 Windows 窗体设计器所必需的
		//可以使用 Windows 窗体设计器修改它。
		//不要使用代码编辑器修改它。
		[System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Form1));
			ContourPaint1 = new DrawContour.ContourPaint();
			MenuStrip1 = new System.Windows.Forms.MenuStrip();
			文件FToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			打开OToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			保存SToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
			退出XToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			编辑EToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			复制CToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			toolStripSeparator3 = new System.Windows.Forms.ToolStripSeparator();
			刷新数据ToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			ToolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
			设置SToolStripMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
			帮助HToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			内容CToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			toolStripSeparator5 = new System.Windows.Forms.ToolStripSeparator();
			关于AToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			MenuStrip1.SuspendLayout();
			this.SuspendLayout();
			//
			//ContourPaint1
			//
			ContourPaint1.DBlClkSet = true;
			this.ContourPaint1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.ContourPaint1.Location = new System.Drawing.Point(0, 0);
			ContourPaint1.Menu = true;
			this.ContourPaint1.Name = "ContourPaint1";
			this.ContourPaint1.Size = new System.Drawing.Size(616, 517);
			this.ContourPaint1.TabIndex = 0;
			//
			//MenuStrip1
			//
			this.MenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
			this.文件FToolStripMenuItem,
			this.编辑EToolStripMenuItem,
			this.帮助HToolStripMenuItem});
			this.MenuStrip1.Location = new System.Drawing.Point(0, 0);
			this.MenuStrip1.Name = "MenuStrip1";
			this.MenuStrip1.Size = new System.Drawing.Size(616, 24);
			this.MenuStrip1.TabIndex = 2;
			this.MenuStrip1.Text = "MenuStrip1";
			//
			//文件FToolStripMenuItem
			//
			this.文件FToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
			this.打开OToolStripMenuItem,
			this.保存SToolStripMenuItem,
			this.toolStripSeparator1,
			this.退出XToolStripMenuItem});
			this.文件FToolStripMenuItem.Name = "文件FToolStripMenuItem";
			this.文件FToolStripMenuItem.Size = new System.Drawing.Size(59, 20);
			this.文件FToolStripMenuItem.Text = "文件(&F)";
			//
			//打开OToolStripMenuItem
			//
			this.打开OToolStripMenuItem.Image = (System.Drawing.Image)resources.GetObject("打开OToolStripMenuItem.Image");
			this.打开OToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta;
			this.打开OToolStripMenuItem.Name = "打开OToolStripMenuItem";
			this.打开OToolStripMenuItem.Size = new System.Drawing.Size(112, 22);
			this.打开OToolStripMenuItem.Text = "打开(&O)";
			//
			//保存SToolStripMenuItem
			//
			this.保存SToolStripMenuItem.Image = (System.Drawing.Image)resources.GetObject("保存SToolStripMenuItem.Image");
			this.保存SToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta;
			this.保存SToolStripMenuItem.Name = "保存SToolStripMenuItem";
			this.保存SToolStripMenuItem.Size = new System.Drawing.Size(112, 22);
			this.保存SToolStripMenuItem.Text = "保存(&S)";
			//
			//toolStripSeparator1
			//
			this.toolStripSeparator1.Name = "toolStripSeparator1";
			this.toolStripSeparator1.Size = new System.Drawing.Size(109, 6);
			//
			//退出XToolStripMenuItem
			//
			this.退出XToolStripMenuItem.Name = "退出XToolStripMenuItem";
			this.退出XToolStripMenuItem.Size = new System.Drawing.Size(112, 22);
			this.退出XToolStripMenuItem.Text = "退出(&X)";
			//
			//编辑EToolStripMenuItem
			//
			this.编辑EToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
			this.复制CToolStripMenuItem,
			this.toolStripSeparator3,
			this.刷新数据ToolStripMenuItem,
			this.ToolStripSeparator2,
			this.设置SToolStripMenuItem1});
			this.编辑EToolStripMenuItem.Name = "编辑EToolStripMenuItem";
			this.编辑EToolStripMenuItem.Size = new System.Drawing.Size(59, 20);
			this.编辑EToolStripMenuItem.Text = "编辑(&E)";
			//
			//复制CToolStripMenuItem
			//
			this.复制CToolStripMenuItem.Image = (System.Drawing.Image)resources.GetObject("复制CToolStripMenuItem.Image");
			this.复制CToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta;
			this.复制CToolStripMenuItem.Name = "复制CToolStripMenuItem";
			this.复制CToolStripMenuItem.Size = new System.Drawing.Size(136, 22);
			this.复制CToolStripMenuItem.Text = "复制(&C)";
			//
			//toolStripSeparator3
			//
			this.toolStripSeparator3.Name = "toolStripSeparator3";
			this.toolStripSeparator3.Size = new System.Drawing.Size(133, 6);
			//
			//刷新数据ToolStripMenuItem
			//
			this.刷新数据ToolStripMenuItem.Name = "刷新数据ToolStripMenuItem";
			this.刷新数据ToolStripMenuItem.Size = new System.Drawing.Size(136, 22);
			this.刷新数据ToolStripMenuItem.Text = "刷新数据(&R)";
			//
			//ToolStripSeparator2
			//
			this.ToolStripSeparator2.Name = "ToolStripSeparator2";
			this.ToolStripSeparator2.Size = new System.Drawing.Size(133, 6);
			//
			//设置SToolStripMenuItem1
			//
			this.设置SToolStripMenuItem1.Name = "设置SToolStripMenuItem1";
			this.设置SToolStripMenuItem1.Size = new System.Drawing.Size(136, 22);
			this.设置SToolStripMenuItem1.Text = "设置(&S)";
			//
			//帮助HToolStripMenuItem
			//
			this.帮助HToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
			this.内容CToolStripMenuItem,
			this.toolStripSeparator5,
			this.关于AToolStripMenuItem});
			this.帮助HToolStripMenuItem.Name = "帮助HToolStripMenuItem";
			this.帮助HToolStripMenuItem.Size = new System.Drawing.Size(59, 20);
			this.帮助HToolStripMenuItem.Text = "帮助(&H)";
			//
			//内容CToolStripMenuItem
			//
			this.内容CToolStripMenuItem.Name = "内容CToolStripMenuItem";
			this.内容CToolStripMenuItem.Size = new System.Drawing.Size(130, 22);
			this.内容CToolStripMenuItem.Text = "帮助(&H)";
			//
			//toolStripSeparator5
			//
			this.toolStripSeparator5.Name = "toolStripSeparator5";
			this.toolStripSeparator5.Size = new System.Drawing.Size(127, 6);
			//
			//关于AToolStripMenuItem
			//
			this.关于AToolStripMenuItem.Name = "关于AToolStripMenuItem";
			this.关于AToolStripMenuItem.Size = new System.Drawing.Size(130, 22);
			this.关于AToolStripMenuItem.Text = "关于(&A)...";
			//
			//Form1
			//
			this.AutoScaleDimensions = new System.Drawing.SizeF(6.0f, 12.0f);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(616, 517);
			this.Controls.Add(this.MenuStrip1);
			this.Controls.Add(this.ContourPaint1);
			this.Name = "Form1";
			this.Text = "Form1";
			MenuStrip1.ResumeLayout(false);
			MenuStrip1.PerformLayout();
			this.ResumeLayout(false);
			this.PerformLayout();
		}
		
		/// <summary>
		/// Plain backing field: ContourPaint1 has no handlers to rewire, so its setter only stores
		/// the reference.
		/// </summary>
		private DrawContour.ContourPaint withEventsField_ContourPaint1;
		internal virtual DrawContour.ContourPaint ContourPaint1 {
			get {
				return withEventsField_ContourPaint1;
			}
			// MethodImplOptions.Synchronized on an instance setter locks on the form instance for
			// the duration of the assignment.
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				withEventsField_ContourPaint1 = value;
			}
		}
		private System.Windows.Forms.MenuStrip withEventsField_MenuStrip1;
		internal virtual System.Windows.Forms.MenuStrip MenuStrip1 {
			get {
				return withEventsField_MenuStrip1;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				// The handler is removed from the old strip before the field changes and added to
				// the new one after, so replacing the strip never leaves a stale or doubled
				// subscription. A null value simply clears it.
				if (withEventsField_MenuStrip1 != null) {
					withEventsField_MenuStrip1.ItemClicked -= MenuStrip1_ItemClicked;
				}
				withEventsField_MenuStrip1 = value;
				if (withEventsField_MenuStrip1 != null) {
					withEventsField_MenuStrip1.ItemClicked += MenuStrip1_ItemClicked;
				}
			}
		}
		private System.Windows.Forms.ToolStripMenuItem _文件FToolStripMenuItem;
		internal virtual System.Windows.Forms.ToolStripMenuItem 文件FToolStripMenuItem {
			get {
				return _文件FToolStripMenuItem;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_文件FToolStripMenuItem = value;
			}
		}
		private System.Windows.Forms.ToolStripMenuItem _打开OToolStripMenuItem;
		internal virtual System.Windows.Forms.ToolStripMenuItem 打开OToolStripMenuItem {
			get {
				return _打开OToolStripMenuItem;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_打开OToolStripMenuItem = value;
			}
		}
		private System.Windows.Forms.ToolStripMenuItem withEventsField_保存SToolStripMenuItem;
		internal virtual System.Windows.Forms.ToolStripMenuItem 保存SToolStripMenuItem {
			get {
				return withEventsField_保存SToolStripMenuItem;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				// Same detach-then-attach pattern as MenuStrip1: assigning the item in
				// InitializeComponent is what connects its Click to the PNG export.
				if (withEventsField_保存SToolStripMenuItem != null) {
					withEventsField_保存SToolStripMenuItem.Click -= 保存SToolStripMenuItem_Click;
				}
				withEventsField_保存SToolStripMenuItem = value;
				if (withEventsField_保存SToolStripMenuItem != null) {
					withEventsField_保存SToolStripMenuItem.Click += 保存SToolStripMenuItem_Click;
				}
			}
		}
		private System.Windows.Forms.ToolStripSeparator _toolStripSeparator1;
		internal virtual System.Windows.Forms.ToolStripSeparator toolStripSeparator1 {
			get {
				return _toolStripSeparator1;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_toolStripSeparator1 = value;
			}
		}
		private System.Windows.Forms.ToolStripMenuItem _退出XToolStripMenuItem;
		internal virtual System.Windows.Forms.ToolStripMenuItem 退出XToolStripMenuItem {
			get {
				return _退出XToolStripMenuItem;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_退出XToolStripMenuItem = value;
			}
		}
		private System.Windows.Forms.ToolStripMenuItem _编辑EToolStripMenuItem;
		internal virtual System.Windows.Forms.ToolStripMenuItem 编辑EToolStripMenuItem {
			get {
				return _编辑EToolStripMenuItem;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_编辑EToolStripMenuItem = value;
			}
		}
		private System.Windows.Forms.ToolStripMenuItem withEventsField_复制CToolStripMenuItem;
		internal virtual System.Windows.Forms.ToolStripMenuItem 复制CToolStripMenuItem {
			get {
				return withEventsField_复制CToolStripMenuItem;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				if (withEventsField_复制CToolStripMenuItem != null) {
					withEventsField_复制CToolStripMenuItem.Click -= 复制CToolStripMenuItem_Click;
				}
				withEventsField_复制CToolStripMenuItem = value;
				if (withEventsField_复制CToolStripMenuItem != null) {
					withEventsField_复制CToolStripMenuItem.Click += 复制CToolStripMenuItem_Click;
				}
			}
		}
		private System.Windows.Forms.ToolStripSeparator _toolStripSeparator3;
		internal virtual System.Windows.Forms.ToolStripSeparator toolStripSeparator3 {
			get {
				return _toolStripSeparator3;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_toolStripSeparator3 = value;
			}
		}
		private System.Windows.Forms.ToolStripMenuItem withEventsField_刷新数据ToolStripMenuItem;
		internal virtual System.Windows.Forms.ToolStripMenuItem 刷新数据ToolStripMenuItem {
			get {
				return withEventsField_刷新数据ToolStripMenuItem;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				if (withEventsField_刷新数据ToolStripMenuItem != null) {
					withEventsField_刷新数据ToolStripMenuItem.Click -= 刷新数据ToolStripMenuItem_Click;
				}
				withEventsField_刷新数据ToolStripMenuItem = value;
				if (withEventsField_刷新数据ToolStripMenuItem != null) {
					withEventsField_刷新数据ToolStripMenuItem.Click += 刷新数据ToolStripMenuItem_Click;
				}
			}
		}
		private System.Windows.Forms.ToolStripSeparator _ToolStripSeparator2;
		internal virtual System.Windows.Forms.ToolStripSeparator ToolStripSeparator2 {
			get {
				return _ToolStripSeparator2;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_ToolStripSeparator2 = value;
			}
		}
		private System.Windows.Forms.ToolStripMenuItem withEventsField_设置SToolStripMenuItem1;
		internal virtual System.Windows.Forms.ToolStripMenuItem 设置SToolStripMenuItem1 {
			get {
				return withEventsField_设置SToolStripMenuItem1;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				if (withEventsField_设置SToolStripMenuItem1 != null) {
					withEventsField_设置SToolStripMenuItem1.Click -= 设置SToolStripMenuItem1_Click;
				}
				withEventsField_设置SToolStripMenuItem1 = value;
				if (withEventsField_设置SToolStripMenuItem1 != null) {
					withEventsField_设置SToolStripMenuItem1.Click += 设置SToolStripMenuItem1_Click;
				}
			}
		}
		private System.Windows.Forms.ToolStripMenuItem _帮助HToolStripMenuItem;
		internal virtual System.Windows.Forms.ToolStripMenuItem 帮助HToolStripMenuItem {
			get {
				return _帮助HToolStripMenuItem;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_帮助HToolStripMenuItem = value;
			}
		}
		private System.Windows.Forms.ToolStripMenuItem _内容CToolStripMenuItem;
		internal virtual System.Windows.Forms.ToolStripMenuItem 内容CToolStripMenuItem {
			get {
				return _内容CToolStripMenuItem;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_内容CToolStripMenuItem = value;
			}
		}
		private System.Windows.Forms.ToolStripSeparator _toolStripSeparator5;
		internal virtual System.Windows.Forms.ToolStripSeparator toolStripSeparator5 {
			get {
				return _toolStripSeparator5;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_toolStripSeparator5 = value;
			}
		}
		private System.Windows.Forms.ToolStripMenuItem _关于AToolStripMenuItem;
		internal virtual System.Windows.Forms.ToolStripMenuItem 关于AToolStripMenuItem {
			get {
				return _关于AToolStripMenuItem;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set {
				_关于AToolStripMenuItem = value;
			}
		}
		[System.Diagnostics.DebuggerNonUserCode()]
		public Form1() : base()
		{
			// Subscribing before InitializeComponent is safe because Load only fires when the form
			// is first shown, after every control has been created.
			Load += ContourTest_Load;
			//此调用是由窗体设计器所必需的。
			InitializeComponent();
		}
		private void ContourTest_Load(System.Object sender, System.EventArgs e)
		{
			// Data is loaded before SetPropety, so the grid, bounds and contour levels are already
			// in place when InitialPaint and ResetData run.
			intialData();
			this.SetPropety();
		}
		private void 刷新数据ToolStripMenuItem_Click(System.Object sender, System.EventArgs e)
		{
			// Refills the grid and levels, then calls ResetData so the control takes the new
			// values. intialData already repaints once, and the final Refresh repaints after the
			// reset.
			intialData();
			this.ContourPaint1.ResetData();
			Refresh();
		}
		private void intialData()
		{
			// Bounds and node counts are set first because the grid array below is sized from
			// nRows and nCols.
			this.ContourPaint1.Xmin = 0;
			this.ContourPaint1.Xmax = 1000;
			this.ContourPaint1.nCols = 11;
			this.ContourPaint1.Ymin = 0;
			this.ContourPaint1.Ymax = 1000;
			this.ContourPaint1.nRows = 11;
			//重新初始化网格点
			this.ContourPaint1.GridPoint = new double[this.ContourPaint1.nRows, this.ContourPaint1.nCols];
			int ii;
			int jj;
			for (ii = 0; ii <= this.ContourPaint1.nRows - 1; ii++)
			{
				for (jj = 0; jj <= this.ContourPaint1.nCols - 1; jj++)
				{
					// VBMath.Rnd returns a Single in [0, 1), so every node value lies in that
					// range. Without Randomize, each run starts the same sequence, and a later
					// refresh continues it, which gives a different grid.
					this.ContourPaint1.GridPoint[ii, jj] = Microsoft.VisualBasic.VBMath.Rnd();
				}
			}

			// Both arrays hold four entries. The name entries stay null because nothing is
			// assigned to them here.
			this.ContourPaint1.ContourNames = new string[4];
			this.ContourPaint1.ContourValue = new double[4];

			for (ii = 0; ii <= 3; ii++)
			{
				// Levels step by 0.2 from ii = 0 to 3, giving 0.2, 0.4, 0.6 and 0.8, all inside
				// the [0, 1) range of the random grid.
				this.ContourPaint1.ContourValue[ii] = 0.2 + ii * 0.2;
			}

			// The flag is set only after the grid and levels have been replaced, and the Refresh
			// that follows repaints the control with them.
			this.ContourPaint1.ContourPannel.Contours.ReCalContour = true;
			Refresh();
		}
		private void 设置SToolStripMenuItem1_Click(System.Object sender, System.EventArgs e)
		{
			// The settings dialog belongs to the control, so the form only forwards the menu
			// click.
			this.ContourPaint1.OpenSetDialog();
		}
		private void 复制CToolStripMenuItem_Click(System.Object sender, System.EventArgs e)
		{
			// Copying is delegated entirely to the control's CopyEMF method.
			this.ContourPaint1.CopyEMF();
		}

		//初始绘图设置
		void SetPropety()
		{
			// Initialise painting first, then reset data, and only then adjust the axis objects
			// under ContourPannel.Axes.
			this.ContourPaint1.InitialPaint();
			this.ContourPaint1.ResetData();
			//显示左侧轴标题
			this.ContourPaint1.ContourPannel.Axes.LeftAxis.AxisTitle.TitleVisible = true;
			//显示下方坐标轴轴标题
			this.ContourPaint1.ContourPannel.Axes.BottomAxis.AxisTitle.TitleVisible = true;
			//设置左侧轴标题
			this.ContourPaint1.ContourPannel.Axes.LeftAxis.AxisTitle.TitleName = "Y轴";
			//设置下方坐标轴轴标题
			this.ContourPaint1.ContourPannel.Axes.BottomAxis.AxisTitle.TitleName = "X轴";
			//设置左侧坐标轴间隔
			this.ContourPaint1.ContourPannel.Axes.LeftAxis.MainAxisScale.Increase = 500;
			//显示左侧坐标轴刻度
			this.ContourPaint1.ContourPannel.Axes.LeftAxis.MainAxisScale.ScaleVisible = true;
			//设置下方坐标轴间隔
			this.ContourPaint1.ContourPannel.Axes.BottomAxis.MainAxisScale.Increase = 500;
			//显示下方坐标轴刻度
			this.ContourPaint1.ContourPannel.Axes.BottomAxis.MainAxisScale.ScaleVisible = true;
			//设置右侧坐标轴间隔
			this.ContourPaint1.ContourPannel.Axes.RightAxis.MainAxisScale.Increase = 500;
			//不显示右侧坐标轴刻度
			this.ContourPaint1.ContourPannel.Axes.RightAxis.MainAxisScale.ScaleVisible = false;
			//设置上方坐标轴间隔
			this.ContourPaint1.ContourPannel.Axes.TopAxis.MainAxisScale.Increase = 500;
			//不显示上方坐标轴刻度
			this.ContourPaint1.ContourPannel.Axes.TopAxis.MainAxisScale.ScaleVisible = false;
			//设置左侧坐标轴标签可见
			this.ContourPaint1.ContourPannel.Axes.LeftAxis.AxisLabel.LabelVisible = true;
			//设置下侧坐标轴标签可见
			this.ContourPaint1.ContourPannel.Axes.BottomAxis.AxisLabel.LabelVisible = true;
			// Repaint so the axis titles, ticks and labels set above appear at once.
			Refresh();
		}

		/// <summary>
		/// Attached through the MenuStrip1 setter but empty, so menu actions come only from the
		/// per-item Click handlers.
		/// </summary>
		private void MenuStrip1_ItemClicked(System.Object sender, System.Windows.Forms.ToolStripItemClickedEventArgs e)
		{
		}

		private void 保存SToolStripMenuItem_Click(System.Object sender, System.EventArgs e)
		{
			// The using block disposes the dialog on every path. The filter offers PNG only.
			using (SaveFileDialog dialog = new SaveFileDialog { Filter = "PNG|*.png" })
			{
				// Any result other than OK, such as Cancel or closing the dialog, returns without
				// creating a bitmap or writing a file.
				if (dialog.ShowDialog(this) != DialogResult.OK)
				{
					return;
				}
				// The bitmap matches the control's outer Width and Height, and DrawToBitmap
				// renders into the ClientRectangle area. Both the bitmap and the dialog are
				// disposed after the save.
				using (System.Drawing.Bitmap bmp = new System.Drawing.Bitmap(ContourPaint1.Width, ContourPaint1.Height))
				{
					ContourPaint1.DrawToBitmap(bmp, ContourPaint1.ClientRectangle);
					// The chosen path is overwritten in PNG format. An I/O error from Save is not
					// caught here and propagates out of the click handler.
					bmp.Save(dialog.FileName, System.Drawing.Imaging.ImageFormat.Png);
				}
			}
		}
	}
}
