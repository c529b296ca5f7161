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
	public class ValueInteger : ValueBase<int>
	{
		#region Events
		/// <summary>Raised before the value changes; e.Value is the new value.</summary>
		public event ValueIntegerEventHandler Changing;
		/// <summary>Raised after the value changed; e.Value is the new value.</summary>
		public event ValueIntegerEventHandler Changed;

		protected override void OnChange(bool before, int value)
		{
			ValueIntegerEventHandler handler = before ? Changing : Changed;
			if (handler != null) handler(this, new ValueIntegerEventArgs(value));
		}
		#endregion

		#region Constructor
		public ValueInteger() : base("AsInteger")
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
			get { return StoredValue; }
			set { SetValue(value); }
		}
		#endregion
	}
}
