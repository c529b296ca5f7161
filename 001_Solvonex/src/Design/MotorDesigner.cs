using System.Windows.Forms.Design;
using System.Drawing;
using System.Collections;

namespace Solvonex.Design
{
    /// <summary>
    /// The designer for the motor control.
    /// Provides all the designer view information.
    /// </summary>
    public class MotorDesigner : ControlDesigner
    {

        /// <summary>
        /// Handles the property filter.
        /// Removes all invalid properties from the property grid.
        /// </summary>
        /// <param name="properties">The dictionary of properties.</param>
        protected override void PostFilterProperties(IDictionary properties)
        {
            // The base filter runs first so the removals act on the complete list it produces;
            // reversing the order could let the base add entries back.
            base.PostFilterProperties(properties);
            // Removing a missing key from an IDictionary does nothing, so names absent on some
            // control types are harmless.
            properties.Remove("BackgroundImage");
            properties.Remove("ImeMode");
            properties.Remove("RightToLeft");
            // These properties are hidden only in the property grid; code can still set them at
            // run time.
            properties.Remove("Text");
            properties.Remove("Font");
            properties.Remove("ForeColor");
            properties.Remove("TabStop");
            properties.Remove("TabIndex");
            properties.Remove("CausesValidation");
        }

        /// <summary>
        /// Handles the event filter.
        /// Removes all events that are invalid from the property grid.
        /// </summary>
        /// <param name="events">The dictionary of events.</param>
        protected override void PostFilterEvents(IDictionary events)
        {
            // Base filtering first, then removals, matching the property filter order.
            base.PostFilterEvents(events);
            events.Remove("BackgroundImageChanged");
            events.Remove("ImeModeChanged");
            events.Remove("RightToLeftChanged");
            events.Remove("TextChanged");
            events.Remove("FontChanged");
            events.Remove("ForeColorChanged");
            events.Remove("TabStopChanged");
            events.Remove("TabIndexChanged");
            // Keyboard and focus events are hidden along with TabStop and TabIndex, consistent
            // with the control not taking part in tab navigation at design time.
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
