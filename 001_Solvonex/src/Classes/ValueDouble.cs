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
	public class ValueDouble : ValueBase<double>
	{
		#region Events
		/// <summary>Raised before the value changes; e.Value is the new value.</summary>
		public event ValueDoubleEventHandler Changing;
		/// <summary>Raised after the value changed; e.Value is the new value.</summary>
		public event ValueDoubleEventHandler Changed;

		protected override void OnChange(bool before, double value)
		{
			ValueDoubleEventHandler handler = before ? Changing : Changed;
			if (handler != null) handler(this, new ValueDoubleEventArgs(value));
		}
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.ValueDoubleEditorPlugIn();
		}
		#endregion

		#region Constructor
		public ValueDouble() : base("AsDouble")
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
			get { return StoredValue; }
			set { SetValue(value); }
		}
		#endregion
	}
}
