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
	public class ValueString : ValueBase<string>
	{
		#region Events
		/// <summary>Raised before the value changes; e.Value is the new value.</summary>
		public event ValueStringEventHandler Changing;
		/// <summary>Raised after the value changed; e.Value is the new value.</summary>
		public event ValueStringEventHandler Changed;

		protected override void OnChange(bool before, string value)
		{
			ValueStringEventHandler handler = before ? Changing : Changed;
			if (handler != null) handler(this, new ValueStringEventArgs(value));
		}
		#endregion

		#region Constructor
		public ValueString() : base("AsString")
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
			get { return StoredValue; }
			set { SetValue(value); }
		}
		#endregion
	}
}
