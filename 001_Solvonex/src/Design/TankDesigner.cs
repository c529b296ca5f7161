/*
 * Design-time designer attached to Tank through its Designer attribute. It hides inherited Control
 * properties and events that the tank does not use, so they never reach the designer's property
 * grid and event list.
 */
using System.ComponentModel.Design;
using System.Windows.Forms.Design;
using System.Collections;

namespace Solvonex.Design
{
	/// <summary>
	/// Summary description for TankDesigner.
	/// </summary>
	public class TankDesigner : ControlDesigner
	{
		public TankDesigner()
		{
		}

		protected override void PostFilterProperties(IDictionary properties)
		{
			// The base filtering runs first and these removals act on its result;
			// IDictionary.Remove leaves the dictionary unchanged when a key is absent, so a name
			// that is not present is harmless.
			base.PostFilterProperties (properties);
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
			// Keyboard, focus and validation events are removed together with their related
			// properties, so the designer shows no input behaviour for the control.
			base.PostFilterEvents (events);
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
