/*
 * Shows a string, placed and drawn by the TextLayout that DisplayBase makes. Unlike DisplayDouble,
 * it adds no formatting object and does not override ValueText.
 */
#region namespace Solvonex.Instrumentation.Standard

namespace Solvonex.Instrumentation.Standard
{
	#region Imports

	using System;
	using System.ComponentModel;

	using Solvonex.Classes;
	using Solvonex.Delegates;

	#endregion

	#region public class DisplayString

	/// <summary>
	/// Shows a text, placed by TextLayout.
	/// </summary>
	[DesignerCategoryAttribute("code"),
	DescriptionAttribute("DisplayString"),
	DefaultEvent("ValueChanged"),
	DefaultProperty("Name")]
	public class DisplayString : DisplayBase<ValueString, string>
	{
		protected override string GetPlugInTitle()
		{
			return "Display String";
		}

		#region public events

		/// <summary>
		/// An event that occurs when the Value has changed.
		/// </summary>
		[Category("Solvonex")]
		public event ValueStringEventHandler ValueChanged;

		#endregion

		#region public constructor and destructor

		/// <summary>
		/// Default constructor
		/// </summary>
		public DisplayString() : base()
		{
			DoCreate();
		}
		#endregion

		#region public methods

		protected override void CreateObjects()
		{
			base.CreateObjects();

			// Changes to Value are raised again as ValueChanged, with this control as the sender
			// and the same event arguments.
			Value.Changed += new ValueStringEventHandler(OnValueChanged);
		}
		#endregion

		#region private methods

		private void OnValueChanged(object sender, ValueStringEventArgs e)
		{
			// ValueChanged is null while nothing is subscribed, and this check keeps the raise
			// from throwing then.
			if(ValueChanged != null)
				ValueChanged(this, e);
		}

		#endregion
	}
	#endregion
}
#endregion
