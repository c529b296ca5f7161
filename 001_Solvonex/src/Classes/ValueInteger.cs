using System;
using System.ComponentModel;

using Solvonex.Delegates;

namespace Solvonex.Classes
{
	/// <summary>
	/// The whole-number value of a control. Setting AsInteger to a new value raises Changing,
	/// stores it, raises Changed and lets the control repaint.
	/// </summary>
	[DefaultProperty("AsInteger")]
	public class ValueInteger : SubClassBase
	{
		#region Fields
		private int m_Value;
		#endregion

		#region Events
		/// <summary>Raised before the value changes; e.Value is the new value.</summary>
		public event ValueIntegerEventHandler Changing;
		/// <summary>Raised after the value changed; e.Value is the new value.</summary>
		public event ValueIntegerEventHandler Changed;
		#endregion

		#region Plug-in
		protected override string GetPlugInTitle()
		{
			return "Value";
		}
		#endregion

		#region Constructor
		public ValueInteger()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			AsInteger = 0;
		}
		#endregion

		#region AsInteger
		private bool ShouldSerializeAsInteger() { return PropertyShouldSerialize("AsInteger"); }
		private void ResetAsInteger() { PropertyReset("AsInteger"); }
		/// <summary>
		/// The value.
		/// </summary>
		[Description("")]
		public int AsInteger
		{
			get
			{
				return m_Value;
			}
			set
			{
				PropertyUpdateDefault("AsInteger", value);
				if (m_Value != value)
				{
					if (Changing != null) Changing(this, new ValueIntegerEventArgs(value));
					m_Value = value;
					if (Changed != null) Changed(this, new ValueIntegerEventArgs(value));
					DoPropertyChange(this, "AsInteger");
				}
			}
		}
		#endregion

		public override string ToString()
		{
			return AsInteger.ToString();
		}
	}
}
