using System;
using System.ComponentModel;

using Solvonex.Delegates;

namespace Solvonex.Classes
{
	/// <summary>
	/// The text value of a control. Setting AsString to a new value raises Changing, stores it,
	/// raises Changed and lets the control repaint.
	/// </summary>
	[DefaultProperty("AsString")]
	public class ValueString : SubClassBase
	{
		#region Fields
		private string m_Value;
		#endregion

		#region Events
		/// <summary>Raised before the value changes; e.Value is the new value.</summary>
		public event ValueStringEventHandler Changing;
		/// <summary>Raised after the value changed; e.Value is the new value.</summary>
		public event ValueStringEventHandler Changed;
		#endregion

		#region Plug-in
		protected override string GetPlugInTitle()
		{
			return "Value";
		}
		#endregion

		#region Constructor
		public ValueString()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			AsString = "";
		}
		#endregion

		#region AsString
		private bool ShouldSerializeAsString() { return PropertyShouldSerialize("AsString"); }
		private void ResetAsString() { PropertyReset("AsString"); }
		/// <summary>
		/// The value.
		/// </summary>
		[Description("")]
		public string AsString
		{
			get
			{
				return m_Value;
			}
			set
			{
				PropertyUpdateDefault("AsString", value);
				if (m_Value != value)
				{
					if (Changing != null) Changing(this, new ValueStringEventArgs(value));
					m_Value = value;
					if (Changed != null) Changed(this, new ValueStringEventArgs(value));
					DoPropertyChange(this, "AsString");
				}
			}
		}
		#endregion

		public override string ToString()
		{
			return AsString;
		}
	}
}
