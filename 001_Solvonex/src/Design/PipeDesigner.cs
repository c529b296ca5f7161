using System.Collections.Generic;
using System.ComponentModel.Design;
using System.Windows.Forms.Design;
using System.Collections;
using System.Windows.Forms;
using System.ComponentModel;

namespace Solvonex.Design
{
	/// <summary>
	/// Designer class for Pipe
	/// </summary>
	public class PipeDesigner : ControlDesigner
	{

		/// <summary>See base class</summary>
		/// <param name="properties">See base class</param>
		protected override void PostFilterProperties(IDictionary properties)
		{
			//
			// We do not Support the following properties - hide them
			//
			base.PostFilterProperties(properties);
			// The pipe paints only tube and flow, so text, font and image settings would have no
			// effect and are hidden from the property grid.
			properties.Remove("BackgroundImage");
			properties.Remove("ImeMode");
			properties.Remove("RightToLeft");
			properties.Remove("Text");
			properties.Remove("Font");
			properties.Remove("ForeColor");
			// Tab and validation properties are hidden because the pipe takes no keyboard focus in
			// the designer's view.
			properties.Remove("TabStop");
			properties.Remove("TabIndex");
			properties.Remove("CausesValidation");
			return;
		}
		/// <summary>See base class</summary>
		/// <param name="events">See base class</param>
		protected override void PostFilterEvents(IDictionary events)
		{
			//
			// We do not Support the following events - hide them
			//
			base.PostFilterEvents(events);
			// The change events of the hidden properties are removed too, so the events list
			// matches the properties list.
			events.Remove("BackgroundImageChanged");
			events.Remove("ImeModeChanged");
			events.Remove("RightToLeftChanged");
			events.Remove("TextChanged");
			events.Remove("FontChanged");
			events.Remove("ForeColorChanged");
			events.Remove("TabStopChanged");
			events.Remove("TabIndexChanged");
			// Key, focus and validation events are hidden because the pipe takes no input.
			events.Remove("KeyDown");
			events.Remove("KeyUp");
			events.Remove("KeyPress");
			events.Remove("Enter");
			events.Remove("Leave");
			events.Remove("CausesValidationChanged");
			events.Remove("Validating");
			events.Remove("Validated");
			return;
		}
	}
}
