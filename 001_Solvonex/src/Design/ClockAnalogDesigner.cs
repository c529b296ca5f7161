using System.Collections;
using System.ComponentModel.Design;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using Solvonex.Instrumentation.Professional;
using Solvonex.Instrumentation;

namespace Solvonex.Design
{
	/// <summary>
	/// Design-time filter for the clock that hides text, keyboard, focus and validation members the
	/// clock does not use.
	/// </summary>
	public class ClockAnalogDesigner : ControlDesigner
	{
		protected override void PostFilterProperties(IDictionary properties)
		{
			base.PostFilterProperties(properties);
			properties.Remove("BackgroundImage");
			properties.Remove("ImeMode");
			properties.Remove("RightToLeft");
			properties.Remove("Text");
			properties.Remove("TabStop");
			properties.Remove("TabIndex");
			properties.Remove("CausesValidation");
		}
		protected override void PostFilterEvents(IDictionary events)
		{
			base.PostFilterEvents(events);
			events.Remove("BackgroundImageChanged");
			events.Remove("ImeModeChanged");
			events.Remove("RightToLeftChanged");
			events.Remove("TextChanged");
			events.Remove("TabStopChanged");
			events.Remove("TabIndexChanged");
			events.Remove("KeyDown");
			events.Remove("KeyUp");
			events.Remove("KeyPress");
			events.Remove("KeyPress");
			events.Remove("Enter");
			events.Remove("Leave");
			events.Remove("CausesValidationChanged");
			events.Remove("Validating");
			events.Remove("Validated");
		}
		/// <summary>
		/// Only top and bottom sizing are removed, so the clock can still be moved and resized from
		/// its left and right edges.
		/// </summary>
		public override SelectionRules SelectionRules
		{
			get
			{
				SelectionRules Result = base.SelectionRules;
				// Both bits are cleared from whatever the base allows, so the other sizing and
				// move rules pass through unchanged.
				Result &= ~SelectionRules.BottomSizeable;
				Result &= ~SelectionRules.TopSizeable;
				return Result;
			}
		}
	}
}
