/*
 * Hides the same six members as the three-way rocker designer. BackgroundImage, ImeMode,
 * RightToLeft, Text, Font and ForeColor are dropped from the design-time property list and their
 * Changed events from the event list, each only after the base class has filtered first.
 */
using System.Collections;
using System.Windows.Forms.Design;
using System.ComponentModel.Design;

namespace Solvonex.Design
{
	public class SwitchRockerDesigner : System.Windows.Forms.Design.ControlDesigner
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
