/*
 * Trims what the designer's Properties and Events windows show for the control it is attached to.
 * It removes background image, IME, right-to-left, text, tab order and validation entries, plus
 * keyboard and focus events. Both overrides let the base filtering run first and then remove keys.
 */
using System.Collections;
using System.Windows.Forms.Design;

namespace Solvonex.Design {
  /// <summary>
  /// Summary description for GaugeTubeDesigner.
  /// </summary>
  public class GaugeTubeDesigner : ControlDesigner {
    protected override void PostFilterProperties(IDictionary properties) {
      base.PostFilterProperties(properties);
      // IDictionary.Remove leaves the dictionary unchanged when a key is absent, so names that are
      // not present cause no error.
      properties.Remove("BackgroundImage");
      properties.Remove("ImeMode");
      properties.Remove("RightToLeft");
      properties.Remove("Text");
      properties.Remove("TabStop");
      properties.Remove("TabIndex");
      properties.Remove("CausesValidation");
    }

    protected override void PostFilterEvents(IDictionary events) {
      base.PostFilterEvents(events);
      events.Remove("BackgroundImageChanged");
    	events.Remove("ImeModeChanged");
    	events.Remove("RightToLeftChanged");
    	events.Remove("TextChanged");
    	events.Remove("TabStopChanged");
    	events.Remove("TabIndexChanged");
    	// Keyboard and focus events are hidden as well as the change events for the removed
    	// properties.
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
