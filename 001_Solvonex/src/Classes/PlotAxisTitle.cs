/*
 * Holds an axis title's text and whether it is shown, as a sub-object whose property sets go
 * through the base class's default tracking and change notice.
 */
using System.ComponentModel;

namespace Solvonex.Classes
{
	/// <summary>
	/// The title written along a plot axis.
	/// </summary>
	public class PlotAxisTitle : SubClassBase
	{
		#region Fields
		private string m_Text;
		#endregion

		#region Constructor
		public PlotAxisTitle()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Text = "";
			Visible = true;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeText() { return PropertyShouldSerialize("Text"); }
		private void ResetText() { PropertyReset("Text"); }
		/// <summary>
		/// The title; empty shows none.
		/// </summary>
		[Description("The title; empty shows none.")]
		public string Text
		{
			get { return m_Text; }
			set
			{
				// This runs before the equality check, so even an unchanged value reaches the
				// default tracking; only a real change calls DoPropertyChange.
				PropertyUpdateDefault("Text", value);
				if (m_Text != value)
				{
					m_Text = value;
					DoPropertyChange(this, "Text");
				}
			}
		}

		private bool ShouldSerializeVisible() { return PropertyShouldSerialize("Visible"); }
		private void ResetVisible() { PropertyReset("Visible"); }
		/// <summary>
		/// Whether the title is shown.
		/// </summary>
		[Description("Whether the title is shown.")]
		public bool Visible
		{
			// Visible keeps no field of its own; it reads and writes the base's VisibleInternal.
			get { return VisibleInternal; }
			set { VisibleInternal = value; }
		}
		#endregion
	}
}
