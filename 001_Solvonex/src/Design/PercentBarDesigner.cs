/*
 * Designer for PercentBar that strips the listed inherited properties and events from what the
 * design surface exposes. The base filtering runs first, and the removals are applied to its
 * result. Keys absent from the dictionary are simply not removed.
 */
using System.Windows.Forms;
using System.Windows.Forms.Design;

namespace Solvonex.Design
{
  public class PercentBarDesigner : ControlDesigner
  {
    protected override void PostFilterProperties(System.Collections.IDictionary properties)
    {
      // The base call comes first so these removals act on the already filtered set instead of
      // being overwritten by it.
      base.PostFilterProperties(properties);
			properties.Remove("BackgroundImage");
			properties.Remove("ImeMode");
			properties.Remove("RightToLeft");
			properties.Remove("Text");
			properties.Remove("TabStop");
      properties.Remove("TabIndex");
      properties.Remove("CausesValidation");
    }


    protected override void PostFilterEvents(System.Collections.IDictionary events)
    {
      // Besides the text, IME and layout-direction events, keyboard, focus and validation events
      // are hidden as well.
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
