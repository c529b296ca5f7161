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
	public class ValueBoolean : ValueBase<bool>
	{
		#region Events
		/// <summary>Raised before the value changes; e.Value is the new value.</summary>
		public event ValueBooleanEventHandler Changing;
		/// <summary>Raised after the value changed; e.Value is the new value.</summary>
		public event ValueBooleanEventHandler Changed;

		protected override void OnChange(bool before, bool value)
		{
			ValueBooleanEventHandler handler = before ? Changing : Changed;
			if (handler != null) handler(this, new ValueBooleanEventArgs(value));
		}
		#endregion

		#region Constructor
		public ValueBoolean() : base("AsBoolean")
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
			get { return StoredValue; }
			set { SetValue(value); }
		}
		#endregion
	}
}
