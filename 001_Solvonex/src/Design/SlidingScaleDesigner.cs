/*
 * A control designer that trims the design-time property grid and event list. Each post-filter
 * override lets the base class build the full collection, then drops inherited entries for
 * background image, IME mode, right-to-left, text, tab order and validation, plus keyboard and
 * focus events.
 */
using System.Collections;
using System.ComponentModel.Design;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using Solvonex.Instrumentation.Professional;

namespace Solvonex.Design
{
	public class SlidingScaleDesigner : ControlDesigner
	{
		#region Inherited member

		protected override void PostFilterProperties(IDictionary properties)
		{
			// The base call comes first so the removals apply to the finished collection; removing
			// a key that is not present does nothing.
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
			events.Remove("Enter");
			events.Remove("Leave");
			events.Remove("CausesValidationChanged");
			events.Remove("Validating");
			events.Remove("Validated");
		}

		#endregion

	}

}
