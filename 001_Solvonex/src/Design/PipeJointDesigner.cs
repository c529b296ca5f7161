/*
 * Design-time designer that trims what the property grid and event list show for a control. After
 * the base filtering has run, it removes text, font, background-image, input-method,
 * right-to-left, tab-order and validation members. It also drops the key, focus and validation
 * events. Only the designer's view changes; the control's own members stay as they are.
 */
using System.Collections;
using System.ComponentModel.Design;
using System.Windows.Forms.Design;

namespace Solvonex.Design
{
    public class PipeJointDesigner : ControlDesigner
    {
        protected override void PostFilterProperties(System.Collections.IDictionary properties)
        {
            base.PostFilterProperties(properties);
            // These removals run after base.PostFilterProperties, so they act on the final set; a
            // name that is not present is skipped by IDictionary.Remove.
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


        protected override void PostFilterEvents(System.Collections.IDictionary events)
        {
            base.PostFilterEvents(events);
            events.Remove("BackgroundImageChanged");
            events.Remove("ImeModeChanged");
            events.Remove("RightToLeftChanged");
            events.Remove("TextChanged");
            events.Remove("FontChanged");
            events.Remove("ForeColorChanged");
            events.Remove("TabStopChanged");
            events.Remove("TabIndexChanged");
            // Key and focus events are also removed, in line with the removal of TabStop and
            // TabIndex above.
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
