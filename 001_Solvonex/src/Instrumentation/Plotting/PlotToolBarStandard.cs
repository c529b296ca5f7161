using System;
using System.ComponentModel;
using System.Windows.Forms;

using Solvonex.Classes;
using Solvonex.Types;

namespace Solvonex.Instrumentation.Plotting
{
	/// <summary>
	/// A tool bar whose PlotToolBarButtons run their Command on Plot. The mode buttons act as
	/// radio buttons in two groups (axes scroll/zoom; select/zoom box/data cursor); the edit
	/// button shows the edit mode pushed; of the two tracking buttons only the one that changes
	/// the tracking state is enabled.
	/// </summary>
	public class PlotToolBarStandard : ToolBar
	{
		#region Fields
		private Plot m_Plot;
		private bool m_Loading;
		#endregion

		#region Loading
		/// <summary>
		/// Called before the designer's code sets the properties.
		/// </summary>
		public void LoadingBegin()
		{
			m_Loading = true;
		}

		/// <summary>
		/// Called once the properties are set. The buttons' commands are set after this and are
		/// read at each click.
		/// </summary>
		public void LoadingEnd()
		{
			m_Loading = false;
		}
		#endregion

		#region Properties
		/// <summary>
		/// The plot the buttons act on; they show its state at once.
		/// </summary>
		[Description("The plot the buttons act on.")]
		public Plot Plot
		{
			get { return m_Plot; }
			set
			{
				if (m_Plot == value) return;
				if (m_Plot != null) m_Plot.ModeChanged -= new EventHandler(Plot_ModeChanged);
				m_Plot = value;
				if (m_Plot != null) m_Plot.ModeChanged += new EventHandler(Plot_ModeChanged);
				// While loading the buttons have no commands yet; the designer's code sets their state.
				if (m_Plot != null && !m_Loading) Plot_ModeChanged(m_Plot, EventArgs.Empty);
			}
		}
		#endregion

		#region Commands
		/// <summary>
		/// Runs the command of a clicked PlotToolBarButton.
		/// </summary>
		protected override void OnButtonClick(ToolBarButtonClickEventArgs e)
		{
			base.OnButtonClick(e);
			PlotToolBarButton button = e.Button as PlotToolBarButton;
			if (button == null || button.Style == ToolBarButtonStyle.Separator || m_Plot == null) return;
			m_Plot.DoCommand(button.Command);
		}

		/// <summary>
		/// Shows the plot's tracking state, modes and edit mode on the buttons.
		/// </summary>
		private void Plot_ModeChanged(object sender, EventArgs e)
		{
			if (InvokeRequired)
			{
				if (IsHandleCreated) BeginInvoke(new EventHandler(Plot_ModeChanged), sender, e);
				return;
			}
			foreach (ToolBarButton item in Buttons)
			{
				PlotToolBarButton button = item as PlotToolBarButton;
				if (button == null || button.Style == ToolBarButtonStyle.Separator) continue;
				switch (button.Command)
				{
					case PlotToolBarCommandStyle.TrackingResume:
						button.Enabled = !m_Plot.Tracking;
						break;
					case PlotToolBarCommandStyle.TrackingPause:
						button.Enabled = m_Plot.Tracking;
						break;
					case PlotToolBarCommandStyle.EditMode:
						button.Pushed = m_Plot.EditMode;
						break;
					case PlotToolBarCommandStyle.AxesScroll:
					case PlotToolBarCommandStyle.AxesZoom:
						button.Pushed = m_Plot.AxesMode == button.Command;
						break;
					case PlotToolBarCommandStyle.PointerSelect:
					case PlotToolBarCommandStyle.PointerZoom:
					case PlotToolBarCommandStyle.PointerDataCursors:
						button.Pushed = m_Plot.PointerMode == button.Command;
						break;
				}
			}
		}
		#endregion
	}
}
