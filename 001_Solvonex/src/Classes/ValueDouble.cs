using System;
using System.ComponentModel;

using Solvonex.Delegates;

namespace Solvonex.Classes
{
	/// <summary>
	/// The double value of a control. Setting AsDouble to a new value raises Changing, stores it,
	/// raises Changed and lets the control repaint.
	/// </summary>
	[DefaultProperty("AsDouble")]
	public class ValueDouble : SubClassBase
	{
		#region Fields
		private double m_Value;
		#endregion

		#region Events
		/// <summary>Raised before the value changes; e.Value is the new value.</summary>
		public event ValueDoubleEventHandler Changing;
		/// <summary>Raised after the value changed; e.Value is the new value.</summary>
		public event ValueDoubleEventHandler Changed;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.ValueDoubleEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Value";
		}
		#endregion

		#region Constructor
		public ValueDouble()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			AsDouble = 0;
		}
		#endregion

		#region AsDouble
		private bool ShouldSerializeAsDouble() { return PropertyShouldSerialize("AsDouble"); }
		private void ResetAsDouble() { PropertyReset("AsDouble"); }
		/// <summary>
		/// The value.
		/// </summary>
		[Description("")]
		public double AsDouble
		{
			get
			{
				return m_Value;
			}
			set
			{
				PropertyUpdateDefault("AsDouble", value);
				if (m_Value != value)
				{
					if (Changing != null) Changing(this, new ValueDoubleEventArgs(value));
					m_Value = value;
					if (Changed != null) Changed(this, new ValueDoubleEventArgs(value));
					DoPropertyChange(this, "AsDouble");
				}
			}
		}
		#endregion

		public override string ToString()
		{
			return AsDouble.ToString();
		}
	}
}
