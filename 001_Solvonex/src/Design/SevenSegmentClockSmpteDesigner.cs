/*
 * Trims what the Windows Forms designer offers for the clock control by removing entries from the
 * property and event tables after ControlDesigner has built them. The property list and the event
 * list are filtered separately, so keep each removed property's Changed event in step with it.
 */
using System.Collections;
using System.Windows.Forms.Design;

namespace Solvonex.Design
{
	/// <summary>
	/// Hides text, font, focus, keyboard and validation members in the designer, since the clock
	/// draws its own characters and takes no input.
	/// </summary>
	public class SevenSegmentClockSmpteDesigner : ControlDesigner
	{
		protected override void PostFilterProperties(IDictionary properties)
		{
			// The base call runs first so the removals act on the finished table.
			// IDictionary.Remove ignores a missing key, so absent names cause no error.
			base.PostFilterProperties(properties);
			properties.Remove("BackgroundImage");
			properties.Remove("ImeMode");
			properties.Remove("RightToLeft");
			properties.Remove("Text");
			properties.Remove("Font");
			properties.Remove("ForeColor");
			properties.Remove("TabStop");
			properties.Remove("TabIndex");
			properties.Remove("CausesValidation");
		}

		protected override void PostFilterEvents(IDictionary events)
		{
			base.PostFilterEvents(events);
			// All nine removed properties also lose their Changed event here. The key, focus and
			// validation events go too, although their properties stay.
			events.Remove("BackgroundImageChanged");
			events.Remove("ImeModeChanged");
			events.Remove("RightToLeftChanged");
			events.Remove("TextChanged");
			events.Remove("FontChanged");
			events.Remove("ForeColorChanged");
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
