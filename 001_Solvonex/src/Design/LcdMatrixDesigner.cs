/*
 * Hides chosen inherited properties and events of the control from the design surface by removing
 * their names from the dictionaries the designer builds. Each override calls the base filter first
 * and removes its entries afterward.
 */
using System.Collections;

namespace Solvonex.Design
{
    public class LcdMatrixDesigner : System.Windows.Forms.Design.ControlDesigner
    {
        /// <summary>
        /// Removes these names from the designer's property list, including the tab order and
        /// validation settings, so they cannot be set in the property grid.
        /// </summary>
        protected override void PostFilterProperties(System.Collections.IDictionary properties)
        {
            base.PostFilterProperties(properties);
            properties.Remove("BackgroundImage");
            properties.Remove("ImeMode");
            properties.Remove("RightToLeft");
            properties.Remove("ForeColor");
            properties.Remove("TabStop");
            properties.Remove("TabIndex");
            properties.Remove("CausesValidation");
        }

        /// <summary>
        /// Removes the matching change events, along with the keyboard, focus and validation
        /// events, from the designer's event list.
        /// </summary>
        protected override void PostFilterEvents(System.Collections.IDictionary events)
        {
            base.PostFilterEvents(events);
            events.Remove("BackgroundImageChanged");
            events.Remove("ImeModeChanged");
            events.Remove("RightToLeftChanged");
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
};
