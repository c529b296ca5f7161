using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;

namespace Solvonex.Classes
{
	/// <summary>
	/// A channel of a plot: a series of points drawn as a line. Each point keeps the Color the
	/// channel had when it was added, so a colour change shows from that point on. Points may be
	/// added from any thread; the oldest are dropped beyond MaxPoints.
	/// </summary>
	public class PlotChannelTrace : PlotObject
	{
		#region Fields
		/// <summary>The most points a channel keeps.</summary>
		internal const int MaxPoints = 20000;

		private readonly object m_Lock = new object();
		private List<double> m_X = new List<double>();
		private List<double> m_Y = new List<double>();
		private List<Color> m_Colors = new List<Color>();
		#endregion

		#region Constructor
		public PlotChannelTrace()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Color = Color.Lime;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeColor() { return PropertyShouldSerialize("Color"); }
		private void ResetColor() { PropertyReset("Color"); }
		/// <summary>
		/// The colour of the points added from now on, and of the channel in the legend.
		/// </summary>
		[Description("The colour of the points added from now on, and of the channel in the legend.")]
		public new Color Color
		{
			get { return base.Color; }
			set { base.Color = value; }
		}

		/// <summary>
		/// Held while the points are read or changed.
		/// </summary>
		internal object SyncRoot
		{
			get { return m_Lock; }
		}

		/// <summary>
		/// The X values (OLE Automation dates), the Y values and the colours of the points, oldest
		/// first; read them holding SyncRoot.
		/// </summary>
		internal List<double> XValues
		{
			get { return m_X; }
		}

		internal List<double> YValues
		{
			get { return m_Y; }
		}

		internal List<Color> Colors
		{
			get { return m_Colors; }
		}
		#endregion

		#region Methods
		/// <summary>
		/// Adds a point at time x with value y; the plot follows it when tracking.
		/// </summary>
		public void AddXY(DateTime x, double y)
		{
			double value = x.ToOADate();
			lock (m_Lock)
			{
				m_X.Add(value);
				m_Y.Add(y);
				m_Colors.Add(Color);
				if (m_X.Count > MaxPoints)
				{
					// Dropped in blocks, so that the lists are not shifted for every point.
					int count = m_X.Count - MaxPoints + MaxPoints / 20;
					m_X.RemoveRange(0, count);
					m_Y.RemoveRange(0, count);
					m_Colors.RemoveRange(0, count);
				}
			}
			if (Plot != null) Plot.PointAdded(value);
		}
		#endregion
	}
}
