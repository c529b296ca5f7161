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
	/// The plot and its tool bar, set up as a caller would: tracking, zoom, the mode buttons and Save.
	/// </summary>
	public class PlotTests
	{
		#region Setup
		/// <summary>
		/// A plot of two channels (lime, blue) against a time axis ten minutes wide and a y axis
		/// from 0 to 60.
		/// </summary>
		private static Plot NewPlot()
		{
			Plot plot = new Plot();
			plot.Size = new Size(400, 300);
			plot.DataViews.Add(new PlotDataView());
			PlotXAxis x = new PlotXAxis();
			x.ScaleDisplay.TextFormatting.Style = TextFormatDoubleStyle.Time;
			x.ScaleRange.Span = 10.0 / 24 / 60;
			plot.XAxes.Add(x);
			PlotYAxis y = new PlotYAxis();
			y.ScaleRange.SetMinMax(0, 60);
			plot.YAxes.Add(y);
			foreach (Color color in new[] { Color.Lime, Color.Blue })
			{
				PlotChannelTrace channel = new PlotChannelTrace();
				channel.Color = color;
				plot.Channels.Add(channel);
			}
			return plot;
		}

		/// <summary>A tool bar with a button for each command, attached to plot.</summary>
		private static PlotToolBarStandard NewToolBar(Plot plot, params PlotToolBarCommandStyle[] commands)
		{
			PlotToolBarStandard toolBar = new PlotToolBarStandard();
			foreach (PlotToolBarCommandStyle command in commands)
			{
				PlotToolBarButton button = new PlotToolBarButton();
				button.Command = command;
				toolBar.Buttons.Add(button);
			}
			toolBar.Plot = plot;
			return toolBar;
		}

		private static void ClickButton(PlotToolBarStandard toolBar, int index)
		{
			Call(toolBar, "OnButtonClick", new ToolBarButtonClickEventArgs(toolBar.Buttons[index]));
		}

		/// <summary>
		/// Adds count points a second apart: the first channel a wave, red where it reaches 50 or
		/// more, the second a line at 10. Returns the time of the last.
		/// </summary>
		private static DateTime Feed(Plot plot, DateTime start, int count)
		{
			DateTime time = start;
			for (int i = 0; i < count; i++)
			{
				time = start.AddSeconds(i);
				double value = 30 + 30 * Math.Sin(i / 3.0);
				plot.Channels[0].Color = value >= 50 ? Color.Red : Color.Lime;
				plot.Channels[0].AddXY(time, value);
				plot.Channels[1].AddXY(time, 10);
			}
			return time;
		}
		#endregion

		/// <summary>
		/// Save writes the plot as PNG, each point in the colour its channel had, also to a path with
		/// backslashes as the host builds its folders.
		/// </summary>
		[Fact]
		public void SaveImage_WritesThePointsInTheirColours()
		{
			string folder = Path.Combine(Path.GetTempPath(), "plot-" + Guid.NewGuid().ToString("N"));
			Directory.CreateDirectory(folder);
			try
			{
				using (Plot plot = NewPlot())
				{
					Feed(plot, new DateTime(2024, 5, 1, 12, 0, 0), 30);
					Call(plot, "SaveImage", folder + "\\plot.png");
				}
				HashSet<int> colours = new HashSet<int>();
				using (Bitmap bitmap = new Bitmap(Path.Combine(folder, "plot.png")))
				{
					Assert.Equal(System.Drawing.Imaging.ImageFormat.Png.Guid, bitmap.RawFormat.Guid);
					Assert.Equal(new Size(400, 300), bitmap.Size);
					for (int y = 0; y < bitmap.Height; y++)
						for (int x = 0; x < bitmap.Width; x++)
							colours.Add(bitmap.GetPixel(x, y).ToArgb());
				}
				Assert.Contains(Color.Lime.ToArgb(), colours);
				Assert.Contains(Color.Red.ToArgb(), colours);
				Assert.Contains(Color.Blue.ToArgb(), colours);
			}
			finally
			{
				Directory.Delete(folder, true);
			}
		}

		[Fact]
		public void Tracking_FollowsTheNewestPointUntilPaused()
		{
			using (Plot plot = NewPlot())
			using (PlotToolBarStandard toolBar = NewToolBar(plot, PlotToolBarCommandStyle.TrackingResume, PlotToolBarCommandStyle.TrackingPause))
			{
				PlotScaleRange x = plot.XAxes[0].ScaleRange;
				DateTime newest = Feed(plot, new DateTime(2024, 5, 1, 12, 0, 0), 30);
				Assert.Equal(newest.ToOADate(), x.Max, 9);
				Assert.Equal(10.0 / 24 / 60, x.Span, 12);

				// Pause: the axis stays; Resume is the button to press now.
				ClickButton(toolBar, 1);
				Feed(plot, newest.AddMinutes(1), 5);
				Assert.Equal(newest.ToOADate(), x.Max, 9);
				Assert.True(toolBar.Buttons[0].Enabled);
				Assert.False(toolBar.Buttons[1].Enabled);

				// Resume: the axis jumps to the newest point and follows it.
				ClickButton(toolBar, 0);
				Assert.Equal(newest.AddMinutes(1).AddSeconds(4).ToOADate(), x.Max, 9);
				DateTime later = Feed(plot, newest.AddMinutes(2), 3);
				Assert.Equal(later.ToOADate(), x.Max, 9);
			}
		}

		[Fact]
		public void ZoomInAndOut_HalveAndDoubleTheSpans()
		{
			using (Plot plot = NewPlot())
			using (PlotToolBarStandard toolBar = NewToolBar(plot, PlotToolBarCommandStyle.ZoomOut, PlotToolBarCommandStyle.ZoomIn))
			{
				double xSpan = plot.XAxes[0].ScaleRange.Span;
				ClickButton(toolBar, 1);
				Assert.Equal(xSpan / 2, plot.XAxes[0].ScaleRange.Span, 12);
				Assert.Equal(30, plot.YAxes[0].ScaleRange.Span, 9);
				Assert.Equal(30, plot.YAxes[0].ScaleRange.Min + plot.YAxes[0].ScaleRange.Span / 2, 9);

				ClickButton(toolBar, 0);
				ClickButton(toolBar, 0);
				Assert.Equal(xSpan * 2, plot.XAxes[0].ScaleRange.Span, 12);
				Assert.Equal(120, plot.YAxes[0].ScaleRange.Span, 9);
			}
		}

		/// <summary>
		/// The buttons show the plot's state from when the tool bar is attached: tracking, so only
		/// Pause is enabled, and the scroll and select modes pushed. The mode buttons then act as
		/// radio buttons in their two groups; Edit toggles.
		/// </summary>
		[Fact]
		public void ModeButtons_ShowThePlotsStateAndActAsRadioButtons()
		{
			using (Plot plot = NewPlot())
			using (PlotToolBarStandard toolBar = NewToolBar(plot, PlotToolBarCommandStyle.TrackingResume, PlotToolBarCommandStyle.TrackingPause,
				PlotToolBarCommandStyle.AxesScroll, PlotToolBarCommandStyle.AxesZoom, PlotToolBarCommandStyle.PointerSelect,
				PlotToolBarCommandStyle.PointerZoom, PlotToolBarCommandStyle.EditMode))
			{
				ToolBar.ToolBarButtonCollection buttons = toolBar.Buttons;
				Assert.False(buttons[0].Enabled);
				Assert.True(buttons[1].Enabled);
				Assert.True(buttons[2].Pushed);
				Assert.True(buttons[4].Pushed);

				ClickButton(toolBar, 5);
				Assert.False(buttons[4].Pushed);
				Assert.True(buttons[5].Pushed);
				Assert.True(buttons[2].Pushed);

				ClickButton(toolBar, 3);
				Assert.False(buttons[2].Pushed);
				Assert.True(buttons[3].Pushed);
				Assert.True(buttons[5].Pushed);

				ClickButton(toolBar, 6);
				Assert.True(buttons[6].Pushed);
				ClickButton(toolBar, 6);
				Assert.False(buttons[6].Pushed);
			}
		}
	}
}
