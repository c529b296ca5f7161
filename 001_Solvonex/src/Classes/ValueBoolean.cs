using System;
using System.ComponentModel;

using Solvonex.Delegates;

namespace Solvonex.Classes
{
	/// <summary>
	/// The bool value of a control. Setting AsBoolean to a new value raises Changing, stores it,
	/// raises Changed and lets the control repaint.
	/// </summary>
	[DefaultProperty("AsBoolean")]
	public class ValueBoolean : SubClassBase
	{
		#region Fields
		private bool m_Value;
		#endregion

		#region Events
		/// <summary>Raised before the value changes; e.Value is the new value.</summary>
		public event ValueBooleanEventHandler Changing;
		/// <summary>Raised after the value changed; e.Value is the new value.</summary>
		public event ValueBooleanEventHandler Changed;
		#endregion

		#region Plug-in
		protected override string GetPlugInTitle()
		{
			return "Value";
		}
		#endregion

		#region Constructor
		public ValueBoolean()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			AsBoolean = false;
		}
		#endregion

		#region AsBoolean
		private bool ShouldSerializeAsBoolean() { return PropertyShouldSerialize("AsBoolean"); }
		private void ResetAsBoolean() { PropertyReset("AsBoolean"); }
		/// <summary>
		/// The value.
		/// </summary>
		[Description("")]
		public bool AsBoolean
		{
			get
			{
				return m_Value;
			}
			set
			{
				PropertyUpdateDefault("AsBoolean", value);
				if (m_Value != value)
				{
					if (Changing != null) Changing(this, new ValueBooleanEventArgs(value));
					m_Value = value;
					if (Changed != null) Changed(this, new ValueBooleanEventArgs(value));
					DoPropertyChange(this, "AsBoolean");
				}
			}
		}
		#endregion

		public override string ToString()
		{
			return AsBoolean.ToString();
		}
	}
}
