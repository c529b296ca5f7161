using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Windows.Forms;

using Solvonex.Classes;
using Solvonex.Types;

namespace Solvonex.Instrumentation.Plotting
{
	/// <summary>
	/// A plot of channels against time. Labels are docked above the data view, legends right of
	/// it, X axes below and Y axes left of it; each channel is drawn as a line through its points
	/// against the first X axis (the points' times as OLE Automation dates) and the first Y axis.
	/// While tracking, the X axes follow the newest point. The commands of a PlotToolBarStandard
	/// (DoCommand) pause and resume tracking, zoom the axes, choose what a drag on an axis or in
	/// the data view does, switch the edit mode in which annotations are moved and sized, and copy,
	/// save and print the plot.
	/// </summary>
	public class Plot : ControlBase
	{
		#region Fields
		private PlotObjectCollection<PlotAnnotationText> m_Annotations;
		private PlotObjectCollection<PlotChannelTrace> m_Channels;
		private PlotObjectCollection<PlotDataCursorXY> m_DataCursors;
		private PlotObjectCollection<PlotDataView> m_DataViews;
		private PlotObjectCollection<PlotLabelBasic> m_Labels;
		private PlotObjectCollection<PlotLegendBasic> m_Legends;
		private PlotObjectCollection<PlotXAxis> m_XAxes;
		private PlotObjectCollection<PlotYAxis> m_YAxes;

		private bool m_Tracking = true;
		private double m_NewestX = double.NaN;
		private PlotToolBarCommandStyle m_AxesMode = PlotToolBarCommandStyle.AxesScroll;
		private PlotToolBarCommandStyle m_PointerMode = PlotToolBarCommandStyle.PointerSelect;
		private bool m_EditMode;
		private PrintDocument m_PrintDocument;

		// The data view of the last drawing; axes, labels, legends and annotations keep theirs in Bounds.
		private Rectangle m_DataRectangle;

		// What a drag moves: an annotation, an axis, or this plot for the data view.
		private object m_DragObject;
		private bool m_DragSize;
		private Point m_DragStart;
		private Point m_DragLast;
		private Rectangle m_ZoomBox;
		private Point m_CursorPoint;
		private bool m_CursorShown;

		// Tick steps of a time axis, in seconds.
		private static readonly double[] TimeSteps = { 1, 2, 5, 10, 15, 30, 60, 120, 300, 600, 900, 1800, 3600, 7200, 10800, 21600, 43200, 86400 };
		#endregion

		#region Events
		/// <summary>
		/// Raised when tracking, a mode or the edit mode changes.
		/// </summary>
		internal event EventHandler ModeChanged;
		#endregion

		#region Constructor
		public Plot()
		{
			DoCreate();
		}

		protected override void CreateObjects()
		{
			m_Annotations = new PlotObjectCollection<PlotAnnotationText>(this);
			m_Channels = new PlotObjectCollection<PlotChannelTrace>(this);
			m_DataCursors = new PlotObjectCollection<PlotDataCursorXY>(this);
			m_DataViews = new PlotObjectCollection<PlotDataView>(this);
			m_Labels = new PlotObjectCollection<PlotLabelBasic>(this);
			m_Legends = new PlotObjectCollection<PlotLegendBasic>(this);
			m_XAxes = new PlotObjectCollection<PlotXAxis>(this);
			m_YAxes = new PlotObjectCollection<PlotYAxis>(this);
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			BackColor = Color.Black;
			ForeColor = Color.White;
		}

		protected override Size GetDefaultSize()
		{
			return new Size(400, 250);
		}
		#endregion

		#region Properties
		/// <summary>Texts shown over the data view.</summary>
		[Description("Texts shown over the data view."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public PlotObjectCollection<PlotAnnotationText> Annotations
		{
			get { return m_Annotations; }
		}

		/// <summary>The channels plotted.</summary>
		[Description("The channels plotted."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public PlotObjectCollection<PlotChannelTrace> Channels
		{
			get { return m_Channels; }
		}

		/// <summary>The data cursors; the first is moved in the data-cursor pointer mode.</summary>
		[Description("The data cursors."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public PlotObjectCollection<PlotDataCursorXY> DataCursors
		{
			get { return m_DataCursors; }
		}

		/// <summary>The data views; the channels are drawn in the first.</summary>
		[Description("The data views."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public PlotObjectCollection<PlotDataView> DataViews
		{
			get { return m_DataViews; }
		}

		/// <summary>Labels docked above the data view.</summary>
		[Description("Labels docked above the data view."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public PlotObjectCollection<PlotLabelBasic> Labels
		{
			get { return m_Labels; }
		}

		/// <summary>Legends docked right of the data view.</summary>
		[Description("Legends docked right of the data view."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public PlotObjectCollection<PlotLegendBasic> Legends
		{
			get { return m_Legends; }
		}

		/// <summary>Horizontal axes, docked below the data view.</summary>
		[Description("Horizontal axes, docked below the data view."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public PlotObjectCollection<PlotXAxis> XAxes
		{
			get { return m_XAxes; }
		}

		/// <summary>Vertical axes, docked left of the data view.</summary>
		[Description("Vertical axes, docked left of the data view."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public PlotObjectCollection<PlotYAxis> YAxes
		{
			get { return m_YAxes; }
		}

		/// <summary>
		/// Whether the X axes follow the newest point.
		/// </summary>
		internal bool Tracking
		{
			get { return m_Tracking; }
			set
			{
				if (m_Tracking == value) return;
				m_Tracking = value;
				if (m_Tracking) Track();
				OnModeChanged();
			}
		}

		/// <summary>What a drag on an axis does: AxesScroll or AxesZoom.</summary>
		internal PlotToolBarCommandStyle AxesMode
		{
			get { return m_AxesMode; }
		}

		/// <summary>What a drag in the data view does: PointerSelect, PointerZoom or PointerDataCursors.</summary>
		internal PlotToolBarCommandStyle PointerMode
		{
			get { return m_PointerMode; }
		}

		/// <summary>Whether annotations can be moved and sized with the mouse.</summary>
		internal bool EditMode
		{
			get { return m_EditMode; }
		}
		#endregion

		#region Tracking and commands
		private void OnModeChanged()
		{
			if (ModeChanged != null) ModeChanged(this, EventArgs.Empty);
			CodeInvalidate(this);
		}

		/// <summary>
		/// A channel got a point at x; called from the thread that added it.
		/// </summary>
		internal void PointAdded(double x)
		{
			if (double.IsNaN(m_NewestX) || x > m_NewestX) m_NewestX = x;
			if (m_Tracking) Track();
			CodeInvalidate(this);
		}

		/// <summary>
		/// Puts the newest point at the right end of each X axis.
		/// </summary>
		private void Track()
		{
			if (double.IsNaN(m_NewestX)) return;
			foreach (PlotXAxis axis in m_XAxes) axis.ScaleRange.Min = m_NewestX - axis.ScaleRange.Span;
		}

		/// <summary>
		/// Runs a tool bar command.
		/// </summary>
		internal void DoCommand(PlotToolBarCommandStyle command)
		{
			switch (command)
			{
				case PlotToolBarCommandStyle.TrackingResume:
					Tracking = true;
					break;
				case PlotToolBarCommandStyle.TrackingPause:
					Tracking = false;
					break;
				case PlotToolBarCommandStyle.AxesScroll:
				case PlotToolBarCommandStyle.AxesZoom:
					m_AxesMode = command;
					OnModeChanged();
					break;
				case PlotToolBarCommandStyle.PointerSelect:
				case PlotToolBarCommandStyle.PointerZoom:
				case PlotToolBarCommandStyle.PointerDataCursors:
					m_PointerMode = command;
					m_CursorShown = false;
					OnModeChanged();
					break;
				case PlotToolBarCommandStyle.ZoomOut:
					Zoom(2);
					break;
				case PlotToolBarCommandStyle.ZoomIn:
					Zoom(0.5);
					break;
				case PlotToolBarCommandStyle.EditMode:
					m_EditMode = !m_EditMode;
					OnModeChanged();
					break;
				case PlotToolBarCommandStyle.CopyToClipboard:
					// The clipboard keeps the picture, so it is not disposed here.
					Clipboard.SetImage(ToBitmap());
					break;
				case PlotToolBarCommandStyle.Save:
					using (SaveFileDialog dialog = new SaveFileDialog())
					{
						dialog.Filter = "PNG image (*.png)|*.png|Bitmap image (*.bmp)|*.bmp";
						dialog.DefaultExt = "png";
						if (dialog.ShowDialog(this) == DialogResult.OK) SaveImage(dialog.FileName);
					}
					break;
				case PlotToolBarCommandStyle.Print:
					using (PrintDialog dialog = new PrintDialog())
					{
						dialog.Document = PrintDocument;
						if (dialog.ShowDialog(this) == DialogResult.OK) PrintDocument.Print();
					}
					break;
				case PlotToolBarCommandStyle.PrintPreview:
					using (PrintPreviewDialog dialog = new PrintPreviewDialog())
					{
						dialog.Document = PrintDocument;
						dialog.ShowDialog(this);
					}
					break;
				case PlotToolBarCommandStyle.PrintPageSetup:
					using (PageSetupDialog dialog = new PageSetupDialog())
					{
						dialog.Document = PrintDocument;
						dialog.ShowDialog(this);
					}
					break;
			}
		}

		/// <summary>
		/// Multiplies the span of every axis by factor about its middle.
		/// </summary>
		private void Zoom(double factor)
		{
			foreach (PlotXAxis axis in m_XAxes) ZoomRange(axis.ScaleRange, factor);
			foreach (PlotYAxis axis in m_YAxes) ZoomRange(axis.ScaleRange, factor);
			if (m_Tracking) Track();
		}

		private static void ZoomRange(PlotScaleRange range, double factor)
		{
			double middle = range.Min + range.Span / 2;
			range.SetMinMax(middle - range.Span * factor / 2, middle + range.Span * factor / 2);
		}
		#endregion

		#region Image and printing
		/// <summary>
		/// Saves the plot as a picture: a bitmap for a ".bmp" file, otherwise PNG. The file is
		/// opened through a FileStream, as other files are: the native image writer does not take
		/// the backslash paths that the file APIs take under MONO_IOMAP.
		/// </summary>
		internal void SaveImage(string fileName)
		{
			ImageFormat format = string.Equals(Path.GetExtension(fileName), ".bmp", StringComparison.OrdinalIgnoreCase) ? ImageFormat.Bmp : ImageFormat.Png;
			using (Bitmap bitmap = ToBitmap())
			using (FileStream stream = File.Create(fileName))
			{
				bitmap.Save(stream, format);
			}
		}

		/// <summary>
		/// The plot drawn on a bitmap of the control's size.
		/// </summary>
		private Bitmap ToBitmap()
		{
			Bitmap bitmap = new Bitmap(Math.Max(1, Width), Math.Max(1, Height));
			using (Graphics g = Graphics.FromImage(bitmap))
			{
				Draw(new PaintArgs(g, new Rectangle(0, 0, bitmap.Width, bitmap.Height), BackColor));
			}
			// The next paint lays the plot out on the screen again.
			CodeInvalidate(this);
			return bitmap;
		}

		/// <summary>
		/// The document that prints the plot within the page margins; kept, so that the page
		/// setup holds.
		/// </summary>
		private PrintDocument PrintDocument
		{
			get
			{
				if (m_PrintDocument == null)
				{
					m_PrintDocument = new PrintDocument();
					m_PrintDocument.PrintPage += new PrintPageEventHandler(PrintDocument_PrintPage);
				}
				return m_PrintDocument;
			}
		}

		private void PrintDocument_PrintPage(object sender, PrintPageEventArgs e)
		{
			Draw(new PaintArgs(e.Graphics, e.MarginBounds, BackColor));
			CodeInvalidate(this);
		}
		#endregion

		#region Drawing
		/// <summary>
		/// Draws the plot below any bar docked at the top of the same parent that lies over it
		/// (the tool bar of a form whose plot fills it).
		/// </summary>
		protected override void DoPaint(PaintArgs p)
		{
			Rectangle r = p.DrawRectangle;
			if (Parent != null && p.Rotation == RotationQuad.Rot0)
			{
				foreach (Control control in Parent.Controls)
				{
					if (control == this || !control.Visible || control.Dock != DockStyle.Top || !control.Bounds.IntersectsWith(Bounds)) continue;
					int covered = control.Bottom - Top;
					if (covered > r.Top)
					{
						r.Height -= covered - r.Top;
						r.Y = covered;
					}
				}
			}
			Draw(new PaintArgs(p.Graphics.Graphics, r, p.BackColor));
		}

		/// <summary>
		/// Draws the whole plot in p.DrawRectangle and keeps the layout for the mouse.
		/// </summary>
		private void Draw(PaintArgs p)
		{
			GraphicsAPI api = p.Graphics;
			Graphics g = api.Graphics;
			Font font = Font;
			int textHeight = font.Height;
			Rectangle r = p.DrawRectangle;
			api.FillRectangle(api.Brush(BackColor), r);
			r.Inflate(-4, -4);

			// The bands, from the outside in: labels at the top, legends right, X axes at the
			// bottom, Y axes left; what is left is the data view.
			foreach (PlotLabelBasic label in Docked(m_Labels))
			{
				label.Bounds = new Rectangle(r.Left, r.Top, r.Width, textHeight + 4);
				DrawText(g, label.TitleText, font, api.Brush(ForeColor), label.Bounds, StringAlignment.Center, StringAlignment.Center);
				r.Y += textHeight + 4;
				r.Height -= textHeight + 4;
			}
			foreach (PlotLegendBasic legend in Docked(m_Legends))
			{
				int width = 0;
				foreach (PlotChannelTrace channel in m_Channels) width = Math.Max(width, api.MeasureString(channel.TitleText, font).Width);
				width += 2 * textHeight + 8;
				legend.Bounds = new Rectangle(r.Right - width, r.Top, width, r.Height);
				r.Width -= width;
			}
			foreach (PlotXAxis axis in Docked(m_XAxes))
			{
				int height = 6 + textHeight + (ShowsTitle(axis) ? textHeight : 0);
				axis.Bounds = new Rectangle(0, r.Bottom - height, 0, height);
				r.Height -= height;
			}
			foreach (PlotYAxis axis in Docked(m_YAxes))
			{
				TextFormatDouble format = axis.ScaleDisplay.TextFormatting;
				int width = 8 + Math.Max(api.MeasureString(format.GetText(axis.ScaleRange.Min), font).Width, api.MeasureString(format.GetText(axis.ScaleRange.Max), font).Width) + (ShowsTitle(axis) ? textHeight + 2 : 0);
				axis.Bounds = new Rectangle(r.Left, 0, width, 0);
				r.X += width;
				r.Width -= width;
			}
			Rectangle data = r;
			m_DataRectangle = data;
			foreach (PlotXAxis axis in m_XAxes) axis.Bounds = new Rectangle(data.Left, axis.Bounds.Top, data.Width, axis.Bounds.Height);
			foreach (PlotYAxis axis in m_YAxes) axis.Bounds = new Rectangle(axis.Bounds.Left, data.Top, axis.Bounds.Width, data.Height);
			if (data.Width < 2 || data.Height < 2) return;

			PlotXAxis xAxis = m_XAxes.Count > 0 ? m_XAxes[0] : null;
			PlotYAxis yAxis = m_YAxes.Count > 0 ? m_YAxes[0] : null;

			// The data view: grid at the ticks of the first axes, frame, channels.
			if (m_DataViews.Count > 0)
			{
				m_DataViews[0].Bounds = data;
				Pen grid = api.Pen(Color.FromArgb(64, 64, 64), DashStyle.Custom, 1, 2);
				if (xAxis != null) foreach (double value in Ticks(api, xAxis, font)) g.DrawLine(grid, (float)ToPixel(xAxis, value), data.Top, (float)ToPixel(xAxis, value), data.Bottom - 1);
				if (yAxis != null) foreach (double value in Ticks(api, yAxis, font)) g.DrawLine(grid, data.Left, (float)ToPixel(yAxis, value), data.Right - 1, (float)ToPixel(yAxis, value));
				api.DrawRectangle(api.Pen(Color.Gray), new Rectangle(data.Left, data.Top, data.Width - 1, data.Height - 1));

				if (xAxis != null && yAxis != null)
				{
					GraphicsState state = g.Save();
					g.SetClip(data, CombineMode.Intersect);
					foreach (PlotChannelTrace channel in m_Channels) DrawTrace(api, channel, xAxis, yAxis);
					g.Restore(state);
				}
			}

			// The axes: line, ticks, labels and title.
			foreach (PlotAxis axis in m_XAxes.Cast<PlotAxis>().Concat(m_YAxes.Cast<PlotAxis>()))
			{
				bool horizontal = axis is PlotXAxis;
				Rectangle b = axis.Bounds;
				Pen pen = api.Pen(axis.Color);
				Brush brush = api.Brush(axis.Color);
				TextFormatDouble format = axis.ScaleDisplay.TextFormatting;
				if (horizontal) g.DrawLine(pen, b.Left, b.Top, b.Right - 1, b.Top);
				else g.DrawLine(pen, b.Right - 1, b.Top, b.Right - 1, b.Bottom - 1);
				foreach (double value in Ticks(api, axis, font))
				{
					float pixel = (float)ToPixel(axis, value);
					string text = format.GetText(value);
					if (horizontal)
					{
						g.DrawLine(pen, pixel, b.Top, pixel, b.Top + 4);
						DrawText(g, text, font, brush, new RectangleF(pixel - 100, b.Top + 5, 200, textHeight), StringAlignment.Center, StringAlignment.Near);
					}
					else
					{
						g.DrawLine(pen, b.Right - 5, pixel, b.Right - 1, pixel);
						DrawText(g, text, font, brush, new RectangleF(b.Left, pixel - textHeight, b.Width - 6, 2 * textHeight), StringAlignment.Far, StringAlignment.Center);
					}
				}
				if (!ShowsTitle(axis)) continue;
				if (horizontal)
				{
					DrawText(g, axis.Title.Text, font, brush, new RectangleF(b.Left, b.Bottom - textHeight, b.Width, textHeight), StringAlignment.Center, StringAlignment.Near);
				}
				else
				{
					GraphicsState state = g.Save();
					g.TranslateTransform(b.Left, b.Top + b.Height / 2f);
					g.RotateTransform(-90);
					DrawText(g, axis.Title.Text, font, brush, new RectangleF(-b.Height / 2f, 0, b.Height, textHeight), StringAlignment.Center, StringAlignment.Near);
					g.Restore(state);
				}
			}

			// The legends: a line in the channel's colour and its title, one channel a row.
			foreach (PlotLegendBasic legend in m_Legends)
			{
				int y = legend.Bounds.Top;
				foreach (PlotChannelTrace channel in m_Channels)
				{
					int x = legend.Bounds.Left + 4;
					g.DrawLine(api.Pen(channel.Color, 2), x, y + textHeight / 2, x + textHeight, y + textHeight / 2);
					g.DrawString(channel.TitleText, font, api.Brush(ForeColor), x + textHeight + 4, y);
					y += textHeight + 2;
				}
			}

			// The annotations; in edit mode those the user may change get a dashed frame, and a
			// grip at the lower right corner when they can be sized.
			foreach (PlotAnnotationText annotation in m_Annotations)
			{
				if (!annotation.Enabled) continue;
				Rectangle box = annotation.Area;
				box.Offset(data.Location);
				annotation.Bounds = box;
				GraphicsState state = g.Save();
				if (annotation.ClippingStyle == PlotClippingStyle.ClipToDataView) g.SetClip(data, CombineMode.Intersect);
				DrawText(g, annotation.Text, font, api.Brush(ForeColor), box, StringAlignment.Near, StringAlignment.Center);
				if (m_EditMode && (annotation.UserCanMove || annotation.UserCanSize))
				{
					g.DrawRectangle(api.Pen(ForeColor, DashStyle.Custom, 3, 2), box.Left, box.Top, box.Width - 1, box.Height - 1);
					if (annotation.UserCanSize) g.FillRectangle(api.Brush(ForeColor), box.Right - 5, box.Bottom - 5, 5, 5);
				}
				g.Restore(state);
			}

			// The data cursor: cross lines through the trace point nearest to it and a hint with
			// the point's channel, X and Y.
			PlotChannelTrace found;
			double foundX, foundY;
			if (m_PointerMode == PlotToolBarCommandStyle.PointerDataCursors && m_CursorShown && m_DataCursors.Count > 0 && xAxis != null && yAxis != null
				&& FindPoint(m_CursorPoint, xAxis, yAxis, out found, out foundX, out foundY))
			{
				float px = (float)ToPixel(xAxis, foundX);
				float py = (float)ToPixel(yAxis, foundY);
				Pen cross = api.Pen(ForeColor, DashStyle.Custom, 3, 2);
				g.DrawLine(cross, data.Left, py, data.Right - 1, py);
				g.DrawLine(cross, px, data.Top, px, data.Bottom - 1);
				string text = found.TitleText + "\n" + xAxis.ScaleDisplay.TextFormatting.GetText(foundX) + "\n" + yAxis.ScaleDisplay.TextFormatting.GetText(foundY);
				Size size = api.MeasureString(text, font);
				Rectangle hint = new Rectangle((int)px + 8, (int)py + 8, size.Width + 8, size.Height + 6);
				if (hint.Right > data.Right) hint.X = (int)px - 8 - hint.Width;
				if (hint.Bottom > data.Bottom) hint.Y = (int)py - 8 - hint.Height;
				PlotFill fill = m_DataCursors[0].Hint.Fill;
				api.FillRectangle(api.Brush(fill.Color), hint);
				fill.Pen.Draw(p, hint);
				g.DrawString(text, font, api.Brush(fill.Pen.Color), hint.Left + 4, hint.Top + 3);
			}

			if (!m_ZoomBox.IsEmpty) g.DrawRectangle(api.Pen(ForeColor, DashStyle.Custom, 3, 2), m_ZoomBox);
		}

		/// <summary>
		/// Draws the points of a channel in view as lines, each segment in the colour of the point
		/// it leads to.
		/// </summary>
		private void DrawTrace(GraphicsAPI api, PlotChannelTrace channel, PlotXAxis xAxis, PlotYAxis yAxis)
		{
			double xMin = xAxis.ScaleRange.Min;
			double xMax = xAxis.ScaleRange.Max;
			List<PointF> run = new List<PointF>();
			Color runColor = Color.Empty;
			lock (channel.SyncRoot)
			{
				List<double> xs = channel.XValues;
				List<double> ys = channel.YValues;
				List<Color> colors = channel.Colors;
				for (int i = 0; i < xs.Count; i++)
				{
					// Points out of view are skipped, except those next to a point in view.
					bool before = xs[i] < xMin && (i + 1 == xs.Count || xs[i + 1] < xMin);
					bool after = xs[i] > xMax && (i == 0 || xs[i - 1] > xMax);
					if (before || after)
					{
						DrawRun(api, run, runColor);
						run.Clear();
						continue;
					}
					PointF point = new PointF((float)ToPixel(xAxis, xs[i]), (float)ToPixel(yAxis, ys[i]));
					if (run.Count > 0 && colors[i] != runColor)
					{
						PointF join = run[run.Count - 1];
						DrawRun(api, run, runColor);
						run.Clear();
						run.Add(join);
					}
					runColor = colors[i];
					run.Add(point);
				}
			}
			DrawRun(api, run, runColor);
		}

		private static void DrawRun(GraphicsAPI api, List<PointF> run, Color color)
		{
			if (run.Count > 1) api.Graphics.DrawLines(api.Pen(color), run.ToArray());
			else if (run.Count == 1) api.Graphics.FillRectangle(api.Brush(color), run[0].X - 1, run[0].Y - 1, 3, 3);
		}

		private static void DrawText(Graphics g, string text, Font font, Brush brush, RectangleF r, StringAlignment alignment, StringAlignment lineAlignment)
		{
			using (StringFormat format = new StringFormat())
			{
				format.Alignment = alignment;
				format.LineAlignment = lineAlignment;
				g.DrawString(text, font, brush, r, format);
			}
		}

		private static bool ShowsTitle(PlotAxis axis)
		{
			return axis.Title.Visible && !string.IsNullOrEmpty(axis.Title.Text);
		}

		/// <summary>
		/// The objects of a band in the order they are laid out from the outside in: highest
		/// DockOrder first, and of equal DockOrder the first added nearest the data view.
		/// </summary>
		private static List<T> Docked<T>(PlotObjectCollection<T> collection) where T : PlotDockObject
		{
			return collection.Cast<T>().Reverse().OrderByDescending(item => item.DockOrder).ToList();
		}

		/// <summary>
		/// The values at which an axis has ticks: round numbers, or for a time axis round times,
		/// spaced so that the labels do not run into each other.
		/// </summary>
		private List<double> Ticks(GraphicsAPI api, PlotAxis axis, Font font)
		{
			List<double> ticks = new List<double>();
			PlotScaleRange range = axis.ScaleRange;
			TextFormatDouble format = axis.ScaleDisplay.TextFormatting;
			bool horizontal = axis is PlotXAxis;
			int pixels = horizontal ? m_DataRectangle.Width : m_DataRectangle.Height;
			if (range.Span <= 0 || pixels <= 0 || double.IsNaN(range.Span) || double.IsInfinity(range.Span)) return ticks;

			int spacing = horizontal ? api.MeasureString(format.GetText(range.Max), font).Width + 20 : 2 * font.Height;
			double step = range.Span * spacing / pixels;
			bool time = format.Style == TextFormatDoubleStyle.Time;
			double seconds = step * 86400;
			if (time && seconds <= TimeSteps[TimeSteps.Length - 1])
			{
				step = TimeSteps.First(s => s >= seconds) / 86400;
			}
			else
			{
				double power = Math.Pow(10, Math.Floor(Math.Log10(step)));
				double fraction = step / power;
				step = (fraction <= 1 ? 1 : fraction <= 2 ? 2 : fraction <= 5 ? 5 : 10) * power;
			}
			if (!(step > 0)) return ticks;
			for (double n = Math.Ceiling(range.Min / step); n * step <= range.Max + step / 1000; n++) ticks.Add(n * step);
			return ticks;
		}

		/// <summary>
		/// The pixel of a value on an axis in the data view of the last drawing.
		/// </summary>
		private double ToPixel(PlotAxis axis, double value)
		{
			PlotScaleRange range = axis.ScaleRange;
			double fraction = range.Span == 0 ? 0 : (value - range.Min) / range.Span;
			if (range.Reverse) fraction = 1 - fraction;
			if (axis is PlotXAxis) return m_DataRectangle.Left + fraction * (m_DataRectangle.Width - 1);
			return m_DataRectangle.Bottom - 1 - fraction * (m_DataRectangle.Height - 1);
		}

		/// <summary>
		/// The value on an axis at a pixel of the data view.
		/// </summary>
		private double ToValue(PlotAxis axis, double pixel)
		{
			PlotScaleRange range = axis.ScaleRange;
			double fraction;
			if (axis is PlotXAxis) fraction = (pixel - m_DataRectangle.Left) / Math.Max(1, m_DataRectangle.Width - 1);
			else fraction = (m_DataRectangle.Bottom - 1 - pixel) / Math.Max(1, m_DataRectangle.Height - 1);
			if (range.Reverse) fraction = 1 - fraction;
			return range.Min + fraction * range.Span;
		}

		/// <summary>
		/// The trace point in view nearest to a pixel, of any channel.
		/// </summary>
		private bool FindPoint(Point point, PlotXAxis xAxis, PlotYAxis yAxis, out PlotChannelTrace channel, out double x, out double y)
		{
			channel = null;
			x = y = 0;
			double best = double.MaxValue;
			foreach (PlotChannelTrace trace in m_Channels)
			{
				lock (trace.SyncRoot)
				{
					for (int i = 0; i < trace.XValues.Count; i++)
					{
						if (trace.XValues[i] < xAxis.ScaleRange.Min || trace.XValues[i] > xAxis.ScaleRange.Max) continue;
						double dx = ToPixel(xAxis, trace.XValues[i]) - point.X;
						double dy = ToPixel(yAxis, trace.YValues[i]) - point.Y;
						if (dx * dx + dy * dy >= best) continue;
						best = dx * dx + dy * dy;
						channel = trace;
						x = trace.XValues[i];
						y = trace.YValues[i];
					}
				}
			}
			return channel != null;
		}
		#endregion

		#region Mouse
		/// <summary>
		/// Starts a drag: in edit mode on an annotation the user may change (its lower right
		/// corner sizes it), else on an axis, else in the data view.
		/// </summary>
		protected override void InternalOnMouseLeft(MouseEventArgs e)
		{
			m_DragObject = null;
			m_DragSize = false;
			m_DragStart = m_DragLast = e.Location;
			if (m_EditMode)
			{
				foreach (PlotAnnotationText annotation in m_Annotations)
				{
					Rectangle box = annotation.Bounds;
					if (!annotation.Enabled || !box.Contains(e.Location)) continue;
					bool corner = e.X >= box.Right - 6 && e.Y >= box.Bottom - 6;
					if (annotation.UserCanSize && corner)
					{
						m_DragObject = annotation;
						m_DragSize = true;
					}
					else if (annotation.UserCanMove)
					{
						m_DragObject = annotation;
						m_DragSize = false;
					}
				}
			}
			if (m_DragObject == null)
			{
				foreach (PlotAxis axis in m_XAxes.Cast<PlotAxis>().Concat(m_YAxes.Cast<PlotAxis>()))
				{
					if (axis.Bounds.Contains(e.Location)) m_DragObject = axis;
				}
			}
			if (m_DragObject == null && m_DataViews.Count > 0 && m_DataRectangle.Contains(e.Location)) m_DragObject = this;
			IsMouseDown = true;
			InternalOnMouseMove(e);
		}

		/// <summary>
		/// Carries a drag on: moves or sizes the annotation; scrolls or zooms the axis as AxesMode
		/// says; in the data view draws the zoom box or moves the data cursor as PointerMode says.
		/// </summary>
		protected override void InternalOnMouseMove(MouseEventArgs e)
		{
			if (!IsMouseDown || m_DragObject == null) return;
			int dx = e.X - m_DragLast.X;
			int dy = e.Y - m_DragLast.Y;
			m_DragLast = e.Location;

			PlotAnnotationText annotation = m_DragObject as PlotAnnotationText;
			PlotAxis axis = m_DragObject as PlotAxis;
			if (annotation != null)
			{
				Rectangle area = annotation.Area;
				if (m_DragSize) area.Size = new Size(Math.Max(10, area.Width + dx), Math.Max(10, area.Height + dy));
				else area.Offset(dx, dy);
				annotation.Area = area;
			}
			else if (axis != null)
			{
				// Pixels moved toward the axis's Max, and the pixels of its whole span.
				bool horizontal = axis is PlotXAxis;
				double moved = horizontal ? dx : -dy;
				double length = Math.Max(1, (horizontal ? m_DataRectangle.Width : m_DataRectangle.Height) - 1);
				PlotScaleRange range = axis.ScaleRange;
				if (range.Reverse) moved = -moved;
				if (moved == 0) return;
				if (m_AxesMode == PlotToolBarCommandStyle.AxesZoom)
				{
					ZoomRange(range, Math.Pow(1.01, -moved));
					if (horizontal && m_Tracking) Track();
				}
				else
				{
					if (horizontal) Tracking = false;
					range.Min -= moved * range.Span / length;
				}
			}
			else
			{
				switch (m_PointerMode)
				{
					case PlotToolBarCommandStyle.PointerZoom:
						m_ZoomBox = Rectangle.Intersect(Rectangle.FromLTRB(Math.Min(m_DragStart.X, e.X), Math.Min(m_DragStart.Y, e.Y), Math.Max(m_DragStart.X, e.X), Math.Max(m_DragStart.Y, e.Y)), m_DataRectangle);
						CodeInvalidate(this);
						break;
					case PlotToolBarCommandStyle.PointerDataCursors:
						m_CursorPoint = e.Location;
						m_CursorShown = true;
						CodeInvalidate(this);
						break;
				}
			}
		}

		/// <summary>
		/// Ends a drag; a zoom box sets the ranges of all axes to the box and pauses tracking.
		/// </summary>
		protected override void InternalOnMouseUp(MouseEventArgs e)
		{
			if (m_DragObject == this && m_PointerMode == PlotToolBarCommandStyle.PointerZoom && m_ZoomBox.Width > 4 && m_ZoomBox.Height > 4)
			{
				Tracking = false;
				foreach (PlotXAxis axis in m_XAxes) SetRange(axis, m_ZoomBox.Left, m_ZoomBox.Right - 1);
				foreach (PlotYAxis axis in m_YAxes) SetRange(axis, m_ZoomBox.Bottom - 1, m_ZoomBox.Top);
			}
			m_ZoomBox = Rectangle.Empty;
			m_DragObject = null;
			IsMouseDown = false;
		}

		private void SetRange(PlotAxis axis, int pixel1, int pixel2)
		{
			double value1 = ToValue(axis, pixel1);
			double value2 = ToValue(axis, pixel2);
			axis.ScaleRange.SetMinMax(Math.Min(value1, value2), Math.Max(value1, value2));
		}
		#endregion
	}
}
