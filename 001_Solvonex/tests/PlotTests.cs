using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using Solvonex.Classes;
using Solvonex.Instrumentation.Plotting;
using Solvonex.Types;
using Xunit;
using static Solvonex.Tests.TestSupport;

namespace Solvonex.Tests
{
	/// <summary>
	/// The plot and its tool bar, on a form built as the host's FormPlotInputA designer builds it.
	/// </summary>
	public class PlotTests
	{
		#region Test form
		/// <summary>
		/// The plot and tool bar of FormPlotInputA, set up in the same order and with the same
		/// values as its designer code (the tool bar has no images here).
		/// </summary>
		private class PlotForm : Form
		{
			public Plot Plot = new Plot();
			public PlotToolBarStandard ToolBar = new PlotToolBarStandard();
			public PlotToolBarButton[] Buttons = new PlotToolBarButton[21];

			public PlotForm()
			{
				PlotAnnotationText annotation = new PlotAnnotationText();
				PlotChannelTrace channel1 = new PlotChannelTrace();
				PlotChannelTrace channel2 = new PlotChannelTrace();
				PlotChannelTrace channel3 = new PlotChannelTrace();
				PlotDataCursorXY cursor = new PlotDataCursorXY();
				PlotDataView view = new PlotDataView();
				PlotLabelBasic label = new PlotLabelBasic();
				PlotLegendBasic legend = new PlotLegendBasic();
				PlotXAxis xAxis = new PlotXAxis();
				PlotYAxis yAxis = new PlotYAxis();
				for (int i = 0; i < Buttons.Length; i++) Buttons[i] = new PlotToolBarButton();
				SuspendLayout();

				Plot.LoadingBegin();
				annotation.ClippingStyle = PlotClippingStyle.ClipToDataView;
				annotation.Enabled = true;
				annotation.Name = "Annotation 1";
				annotation.Text = "Max Value";
				annotation.TitleText = "Annotation 1";
				annotation.UserCanMove = true;
				annotation.UserCanSize = true;
				Plot.Annotations.Add(annotation);
				channel1.Color = Color.Lime;
				channel1.Name = "Channel 1";
				channel1.TitleText = "Input A";
				channel2.Color = Color.Blue;
				channel2.Name = "Channel 2";
				channel2.TitleText = "Low Threshold";
				channel3.Color = Color.Yellow;
				channel3.Name = "Channel 3";
				channel3.TitleText = "High Threshold";
				Plot.Channels.Add(channel1);
				Plot.Channels.Add(channel2);
				Plot.Channels.Add(channel3);
				cursor.Hint.Fill.Pen.Color = SystemColors.InfoText;
				cursor.Name = "Data-Cursor 1";
				cursor.TitleText = "Data-Cursor 1";
				Plot.DataCursors.Add(cursor);
				view.DockOrder = 0;
				view.Name = "Data-View 1";
				view.TitleText = "Data-View 1";
				Plot.DataViews.Add(view);
				Plot.Dock = DockStyle.Fill;
				label.DockDataViewName = "";
				label.DockOrder = 0;
				label.Name = "Label 1";
				label.TitleText = "Label 1";
				Plot.Labels.Add(label);
				legend.DockOrder = 0;
				legend.Name = "Legend 1";
				legend.TitleText = "Legend 1";
				Plot.Legends.Add(legend);
				Plot.Location = new Point(0, 0);
				Plot.Name = "PlotInputA";
				Plot.Size = new Size(824, 517);
				Plot.TabIndex = 0;
				xAxis.Color = Color.White;
				xAxis.DockOrder = 0;
				xAxis.Name = "X-Axis 1";
				xAxis.ScaleDisplay.TextFormatting.Style = TextFormatDoubleStyle.Time;
				xAxis.ScaleRange.Span = 0.0069444444452528794;
				xAxis.Title.Text = "";
				xAxis.Title.Visible = true;
				Plot.XAxes.Add(xAxis);
				yAxis.Color = Color.White;
				yAxis.DockOrder = 0;
				yAxis.Name = "Y-Axis 1";
				yAxis.ScaleDisplay.TextFormatting.DateTimeFormat = "";
				((TextFormatDouble)yAxis.ScaleDisplay.TextFormatting).PrecisionStyle = PrecisionStyle.FixedPlaces;
				yAxis.ScaleRange.Span = 10;
				yAxis.Title.Text = "Y-Axis 1";
				Plot.YAxes.Add(yAxis);
				Plot.LoadingEnd();

				ToolBar.LoadingBegin();
				ToolBar.Appearance = ToolBarAppearance.Flat;
				ToolBar.Buttons.AddRange(Buttons);
				ToolBar.DropDownArrows = true;
				ToolBar.Location = new Point(0, 0);
				ToolBar.Name = "PlotToolBarStandard1";
				ToolBar.Plot = Plot;
				ToolBar.ShowToolTips = true;
				ToolBar.Size = new Size(824, 28);
				ToolBar.TabIndex = 1;
				ToolBar.LoadingEnd();

				PlotToolBarCommandStyle separator = PlotToolBarCommandStyle.None;
				object[][] settings =
				{
					new object[] { null, "Tracking Resume" },
					new object[] { PlotToolBarCommandStyle.TrackingPause, "Tracking Pause" },
					new object[] { separator, null },
					new object[] { PlotToolBarCommandStyle.AxesScroll, "Axes Scroll" },
					new object[] { PlotToolBarCommandStyle.AxesZoom, "Axes Zoom" },
					new object[] { separator, null },
					new object[] { PlotToolBarCommandStyle.ZoomOut, "Zoom-Out" },
					new object[] { PlotToolBarCommandStyle.ZoomIn, "Zoom-In" },
					new object[] { separator, null },
					new object[] { PlotToolBarCommandStyle.PointerSelect, "Select" },
					new object[] { PlotToolBarCommandStyle.PointerZoom, "Zoom-Box" },
					new object[] { PlotToolBarCommandStyle.PointerDataCursors, "Data-Cursor" },
					new object[] { separator, null },
					new object[] { PlotToolBarCommandStyle.EditMode, "Edit" },
					new object[] { separator, null },
					new object[] { PlotToolBarCommandStyle.CopyToClipboard, "Copy to Clipboard" },
					new object[] { PlotToolBarCommandStyle.Save, "Save" },
					new object[] { separator, null },
					new object[] { PlotToolBarCommandStyle.Print, "Print" },
					new object[] { PlotToolBarCommandStyle.PrintPreview, "Preview" },
					new object[] { PlotToolBarCommandStyle.PrintPageSetup, "Page Setup" },
				};
				for (int i = 0; i < Buttons.Length; i++)
				{
					PlotToolBarButton button = Buttons[i];
					button.LoadingBegin();
					if (settings[i][0] != null) button.Command = (PlotToolBarCommandStyle)settings[i][0];
					if (settings[i][1] == null)
					{
						button.Enabled = false;
						button.Style = ToolBarButtonStyle.Separator;
					}
					else
					{
						button.ImageIndex = i;
						button.ToolTipText = (string)settings[i][1];
					}
					button.LoadingEnd();
				}
				Buttons[0].Enabled = false;
				Buttons[3].Pushed = true;
				Buttons[9].Pushed = true;

				ClientSize = new Size(824, 517);
				Controls.Add(ToolBar);
				Controls.Add(Plot);
				Text = "Plot Input A";
				ResumeLayout(false);
			}

			/// <summary>
			/// Clicks a tool bar button as the user would.
			/// </summary>
			public void ClickButton(int index)
			{
				Call(ToolBar, "OnButtonClick", new ToolBarButtonClickEventArgs(Buttons[index]));
			}
		}

		/// <summary>
		/// Feeds count readings a second apart, as FormPlotInputA.UpdatePlotInputA does: the input
		/// is red at or beyond the limits (10 and 50), lime between them.
		/// </summary>
		private static DateTime Feed(Plot plot, DateTime start, int count)
		{
			DateTime time = start;
			for (int i = 0; i < count; i++)
			{
				time = start.AddSeconds(i);
				double value = 30 + 30 * Math.Sin(i / 3.0);
				plot.Channels[0].Color = value <= 10 || value >= 50 ? Color.Red : Color.Lime;
				plot.Channels[0].AddXY(time, value);
				plot.Channels[1].AddXY(time, 10);
				plot.Channels[2].AddXY(time, 50);
			}
			return time;
		}
		#endregion

		[Fact]
		public void CommandSpellingsOfBothDesigners_AreOneValue()
		{
			Assert.Equal(PlotToolBarCommandStyle.TrackingPause, PlotToolBarCommandStyle.Pause);
			Assert.Equal(PlotToolBarCommandStyle.None, PlotToolBarCommandStyle.Undefined_Seperator);
			Assert.Equal(PlotToolBarCommandStyle.AxesScroll, PlotToolBarCommandStyle.Axes_Scroll);
			Assert.Equal(PlotToolBarCommandStyle.AxesZoom, PlotToolBarCommandStyle.Axes_Zoom);
			Assert.Equal(PlotToolBarCommandStyle.ZoomOut, PlotToolBarCommandStyle.Zoom_Out);
			Assert.Equal(PlotToolBarCommandStyle.ZoomIn, PlotToolBarCommandStyle.Zoom_In);
			Assert.Equal(PlotToolBarCommandStyle.PointerSelect, PlotToolBarCommandStyle.Select);
			Assert.Equal(PlotToolBarCommandStyle.PointerZoom, PlotToolBarCommandStyle.Zoom_Box);
			Assert.Equal(PlotToolBarCommandStyle.PointerDataCursors, PlotToolBarCommandStyle.DataCursor);
			Assert.Equal(PlotToolBarCommandStyle.EditMode, PlotToolBarCommandStyle.Edit);
			Assert.Equal(PlotToolBarCommandStyle.CopyToClipboard, PlotToolBarCommandStyle.Copy_To_Clipboard);
			Assert.Equal(PlotToolBarCommandStyle.PrintPreview, PlotToolBarCommandStyle.Print_Preview);
			Assert.Equal(PlotToolBarCommandStyle.PrintPageSetup, PlotToolBarCommandStyle.Page_Setup);
			// 16 commands, each one value.
			Assert.Equal(16, new HashSet<PlotToolBarCommandStyle>((PlotToolBarCommandStyle[])Enum.GetValues(typeof(PlotToolBarCommandStyle))).Count);
		}

		[Fact]
		public void BothYRangePaths_ReachOneRange()
		{
			using (PlotForm form = new PlotForm())
			{
				PlotYAxis axis = form.Plot.YAxes[0];
				Assert.Same(axis.ScaleRange, axis.ScaleDisplay.ScaleRange);
				// FormPlotInputA's call, with limits 10 and 50; FormPlotInputB goes through axis.ScaleRange.
				form.Plot.YAxes[0].ScaleDisplay.ScaleRange.SetMinMax(10 * 0.8, 50 * 1.2);
				Assert.Equal(8, form.Plot.YAxes[0].ScaleRange.Min, 9);
				Assert.Equal(60, form.Plot.YAxes[0].ScaleRange.Max, 9);
			}
		}

		[Fact]
		public void ThirtyPointsOnThreeChannels_AreDrawnInTheirColours_AndSavedAsPng()
		{
			string fileName = Path.Combine(Path.GetTempPath(), "plot-" + Guid.NewGuid().ToString("N") + ".png");
			try
			{
				using (PlotForm form = new PlotForm())
				{
					form.Plot.YAxes[0].ScaleDisplay.ScaleRange.SetMinMax(8, 60);
					Feed(form.Plot, new DateTime(2024, 5, 1, 12, 0, 0), 30);
					foreach (PlotChannelTrace channel in form.Plot.Channels)
						Assert.Equal(30, ((List<double>)Get(channel, "XValues")).Count);

					Call(form.Plot, "SaveImage", fileName);
				}
				HashSet<int> colours = new HashSet<int>();
				using (Bitmap bitmap = new Bitmap(fileName))
				{
					Assert.Equal(System.Drawing.Imaging.ImageFormat.Png.Guid, bitmap.RawFormat.Guid);
					Assert.Equal(new Size(824, 517), bitmap.Size);
					for (int y = 0; y < bitmap.Height; y++)
						for (int x = 0; x < bitmap.Width; x++)
							colours.Add(bitmap.GetPixel(x, y).ToArgb());
				}
				// Input A in lime and, where it crossed the limits, red; the limits in blue and yellow.
				Assert.Contains(Color.Lime.ToArgb(), colours);
				Assert.Contains(Color.Red.ToArgb(), colours);
				Assert.Contains(Color.Blue.ToArgb(), colours);
				Assert.Contains(Color.Yellow.ToArgb(), colours);
			}
			finally
			{
				File.Delete(fileName);
			}
		}

		[Fact]
		public void Tracking_FollowsTheNewestPointUntilPaused()
		{
			using (PlotForm form = new PlotForm())
			{
				PlotScaleRange x = form.Plot.XAxes[0].ScaleRange;
				DateTime start = new DateTime(2024, 5, 1, 12, 0, 0);
				DateTime newest = Feed(form.Plot, start, 30);
				Assert.Equal(newest.ToOADate(), x.Max, 9);
				Assert.Equal(0.0069444444452528794, x.Span, 12);
				Assert.False(form.Buttons[0].Enabled);
				Assert.True(form.Buttons[1].Enabled);

				// Tracking Pause: the axis stays; Resume is the button to press now.
				form.ClickButton(1);
				Feed(form.Plot, newest.AddMinutes(1), 5);
				Assert.Equal(newest.ToOADate(), x.Max, 9);
				Assert.True(form.Buttons[0].Enabled);
				Assert.False(form.Buttons[1].Enabled);

				// Tracking Resume: the axis jumps to the newest point and follows it.
				form.ClickButton(0);
				Assert.Equal(newest.AddMinutes(1).AddSeconds(4).ToOADate(), x.Max, 9);
				DateTime later = Feed(form.Plot, newest.AddMinutes(2), 3);
				Assert.Equal(later.ToOADate(), x.Max, 9);
			}
		}

		[Fact]
		public void ZoomInAndOut_HalveAndDoubleTheSpans()
		{
			using (PlotForm form = new PlotForm())
			{
				form.Plot.YAxes[0].ScaleRange.SetMinMax(8, 60);
				double xSpan = form.Plot.XAxes[0].ScaleRange.Span;

				form.ClickButton(7);
				Assert.Equal(xSpan / 2, form.Plot.XAxes[0].ScaleRange.Span, 12);
				Assert.Equal(26, form.Plot.YAxes[0].ScaleRange.Span, 9);
				Assert.Equal(34, form.Plot.YAxes[0].ScaleRange.Min + form.Plot.YAxes[0].ScaleRange.Span / 2, 9);

				form.ClickButton(6);
				form.ClickButton(6);
				Assert.Equal(xSpan * 2, form.Plot.XAxes[0].ScaleRange.Span, 12);
				Assert.Equal(104, form.Plot.YAxes[0].ScaleRange.Span, 9);
			}
		}

		[Fact]
		public void ModeButtons_ActAsRadioButtons()
		{
			using (PlotForm form = new PlotForm())
			{
				form.ClickButton(10);
				Assert.False(form.Buttons[9].Pushed);
				Assert.True(form.Buttons[10].Pushed);
				Assert.False(form.Buttons[11].Pushed);
				Assert.True(form.Buttons[3].Pushed);

				form.ClickButton(4);
				Assert.False(form.Buttons[3].Pushed);
				Assert.True(form.Buttons[4].Pushed);
				Assert.True(form.Buttons[10].Pushed);

				form.ClickButton(13);
				Assert.True(form.Buttons[13].Pushed);
				form.ClickButton(13);
				Assert.False(form.Buttons[13].Pushed);
			}
		}
	}
}
