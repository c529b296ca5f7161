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
	public class ValueDateTime : ValueBase<DateTime>
	{
		#region Events
		/// <summary>Raised before the value changes; e.Value is the new value.</summary>
		public event ValueDateTimeEventHandler Changing;
		/// <summary>Raised after the value changed; e.Value is the new value.</summary>
		public event ValueDateTimeEventHandler Changed;

		protected override void OnChange(bool before, DateTime value)
		{
			ValueDateTimeEventHandler handler = before ? Changing : Changed;
			if (handler != null) handler(this, new ValueDateTimeEventArgs(value));
		}
		#endregion

		#region Constructor
		public ValueDateTime() : base("AsDateTime")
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
			get { return StoredValue; }
			set { SetValue(value); }
		}
		#endregion
	}
}
