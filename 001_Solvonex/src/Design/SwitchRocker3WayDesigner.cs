/*
 * Hides six inherited Control members at design time. After the base filtering runs, it removes
 * BackgroundImage, ImeMode, RightToLeft, Text, Font and ForeColor from the property list and their
 * Changed events from the event list. Removing a key that is absent leaves the dictionary
 * unchanged.
 */
using System.Collections;
using System.Windows.Forms.Design;
using System.ComponentModel.Design;
using Solvonex;

namespace Solvonex.Design
{
	public class SwitchRocker3WayDesigner : System.Windows.Forms.Design.ControlDesigner
	{
		protected override void PostFilterProperties(IDictionary properties)
		{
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
			base.PostFilterEvents(events);
			events.Remove("BackgroundImageChanged");
			events.Remove("ImeModeChanged");
			events.Remove("RightToLeftChanged");
			events.Remove("TextChanged");
			events.Remove("FontChanged");
			events.Remove("ForeColorChanged");
		}
	}
}
