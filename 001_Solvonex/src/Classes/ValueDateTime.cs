using System;
using System.ComponentModel;

using Solvonex.Delegates;

namespace Solvonex.Classes
{
	/// <summary>
	/// The DateTime value of a control. Setting AsDateTime to a new value raises Changing, stores it,
	/// raises Changed and lets the control repaint.
	/// </summary>
	[DefaultProperty("AsDateTime")]
	public class ValueDateTime : SubClassBase
	{
		#region Fields
		private DateTime m_Value;
		#endregion

		#region Events
		/// <summary>Raised before the value changes; e.Value is the new value.</summary>
		public event ValueDateTimeEventHandler Changing;
		/// <summary>Raised after the value changed; e.Value is the new value.</summary>
		public event ValueDateTimeEventHandler Changed;
		#endregion

		#region Plug-in
		protected override string GetPlugInTitle()
		{
			return "Value";
		}
		#endregion

		#region Constructor
		public ValueDateTime()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			AsDateTime = DateTime.MinValue;
		}
		#endregion

		#region AsDateTime
		private bool ShouldSerializeAsDateTime() { return PropertyShouldSerialize("AsDateTime"); }
		private void ResetAsDateTime() { PropertyReset("AsDateTime"); }
		/// <summary>
		/// The value.
		/// </summary>
		[Description("")]
		public DateTime AsDateTime
		{
			get
			{
				return m_Value;
			}
			set
			{
				PropertyUpdateDefault("AsDateTime", value);
				if (m_Value != value)
				{
					if (Changing != null) Changing(this, new ValueDateTimeEventArgs(value));
					m_Value = value;
					if (Changed != null) Changed(this, new ValueDateTimeEventArgs(value));
					DoPropertyChange(this, "AsDateTime");
				}
			}
		}
		#endregion

		public override string ToString()
		{
			return AsDateTime.ToString();
		}
	}
}
