/*
 * Design-time designer attached to SwitchLever by its Designer attribute. It hides the inherited
 * background image, IME, right-to-left, text, font and fore color members from the property grid
 * and the event list.
 */
using System.Collections;
using System.Drawing;
using System.ComponentModel.Design;
using System.Windows.Forms.Design;

using Solvonex.Classes;
using Solvonex.Instrumentation.Professional;
using Solvonex.Delegates;

namespace Solvonex.Design
{
    public class SwitchLeverDesigner : ControlDesigner
    {
        protected override void PostFilterProperties(IDictionary properties)
		{
			// The base filter runs first so the removals act on the full set it builds.
			// IDictionary.Remove on an absent key leaves the dictionary unchanged.
			base.PostFilterProperties(properties);
			
			properties.Remove("BackgroundImage");
			properties.Remove("ImeMode");
			properties.Remove("RightToLeft");
			properties.Remove("Text");
			properties.Remove("Font");
			properties.Remove("ForeColor");
		}

		protected override void PostFilterEvents(IDictionary events)
		{
			base.PostFilterEvents (events);
			
			events.Remove("BackgroundImageChanged");
			events.Remove("ImeModeChanged");
			events.Remove("RightToLeftChanged");
			events.Remove("TextChanged");
			events.Remove("FontChanged");
			events.Remove("ForeColorChanged");
		}
    }
}
