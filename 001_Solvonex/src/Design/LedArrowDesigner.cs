/*
 * Adjusts the design-time surface of LedArrow: after the base ControlDesigner fills its lists,
 * inherited Control properties and events are removed so they no longer show in the property grid.
 */
using System.Collections.Generic;
using System.ComponentModel.Design;
using System.Windows.Forms.Design;
using Solvonex.Instrumentation.Professional;

namespace Solvonex.Design{
	public class LedArrowDesigner: ControlDesigner{
		#region Filter Methods
		protected override void PostFilterProperties(System.Collections.IDictionary properties) {
			// The base call must come first, so that its entries exist before they are removed.
			// IDictionary.Remove leaves the dictionary unchanged when a key is absent.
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

		/// <summary>
		/// Also hides the keyboard, focus and validation events, matching the TabStop, TabIndex and
		/// CausesValidation properties hidden above.
		/// </summary>
		protected override void PostFilterEvents(System.Collections.IDictionary events) {
			base.PostFilterEvents(events);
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
		#endregion
	}
}
