/*
 * Adjusts what the Windows Forms designer exposes for a SpectrumDisplay by removing inherited
 * control properties and events from the designer's lists after the base designer has built them.
 */
using System.Drawing;
using System.Collections;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Windows.Forms;
using System.Windows.Forms.Design;

namespace Solvonex.Design
{
    /// <summary>
    /// Designer class for <see cref="Solvonex.Instrumentation.Professional.SpectrumDisplay"/> components.
    /// </summary>
    public class SpectrumDisplayDesigner : ControlDesigner
    {
        /// <summary>
        /// Constructor.
        /// </summary>
        public SpectrumDisplayDesigner()
        {
        }

        /// <summary>
        /// Modifies the properties that are passed into the designer.
        /// </summary>
        /// <param name="properties"></param>
        protected override void PostFilterProperties(IDictionary properties)
        {
            // Runs the base filter first so the entries exist before removal; IDictionary.Remove
            // ignores names that are absent. Text, font, fore colour, background image, tab order,
            // input method, right-to-left and validation settings drop out of the property grid.
            base.PostFilterProperties(properties);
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

        /// <summary>
        /// Modifies the events that are passed into the designer.
        /// </summary>
        /// <param name="events"></param>
        protected override void PostFilterEvents(IDictionary events)
        {
            // Removes the matching change events plus keyboard, focus-entry and validation events,
            // so the events list no longer offers them.
            base.PostFilterEvents(events);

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
