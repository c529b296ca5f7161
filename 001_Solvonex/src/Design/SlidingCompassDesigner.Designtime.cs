/*
 * Hides members from the Properties and Events lists of the designed control at design time,
 * leaving the control's runtime behaviour unchanged. Each method lets the base class filter first
 * and then removes entries by name.
 */
using System.Collections;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using Solvonex.Instrumentation.Professional;

namespace Solvonex.Design
{
	/// <summary>
	/// Summary description for SlidingCompassDesigner.
	/// </summary>
	public class SlidingCompassDesigner : ControlDesigner
	{
		protected override void PostFilterProperties(IDictionary properties)
		{
            base.PostFilterProperties(properties);
			// Removing a name that the dictionary lacks leaves it unchanged without an exception,
			// so the list may name members that are absent.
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
	}
}
