using System.Collections;
using System.Windows.Forms.Design;

namespace Solvonex.Design
{
	/// <summary>
	/// Design-time filter for the knob that hides the text, image and input-method members the
	/// knob does not use; its keyboard and focus members stay, since the keys turn the knob.
	/// </summary>
	public class KnobDesigner : ControlDesigner
	{
		protected override void PostFilterProperties(IDictionary properties)
		{
			base.PostFilterProperties(properties);
			properties.Remove("BackgroundImage");
			properties.Remove("ImeMode");
			properties.Remove("RightToLeft");
			properties.Remove("Text");
		}

		protected override void PostFilterEvents(IDictionary events)
		{
			base.PostFilterEvents(events);
			events.Remove("BackgroundImageChanged");
			events.Remove("ImeModeChanged");
			events.Remove("RightToLeftChanged");
			events.Remove("TextChanged");
		}
	}
}
