/*
 * Strips the inherited background image, font, foreground color, input-method, right-to-left and
 * text properties, and their change events, from what the designer shows for the valve control.
 */
using System.Collections;
using System.Drawing.Design;
using System.Windows.Forms.Design;

namespace Solvonex.Design
{
    public class ValveDesigner : ControlDesigner
    {
        protected override void PostFilterProperties(IDictionary properties)
        {
            // Base filtering runs first, so these removals apply to the final lists the designer
            // uses.
            base.PostFilterProperties(properties);
            properties.Remove("BackgroundImage");
            properties.Remove("Font");
            properties.Remove("ForeColor");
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
            events.Remove("FontChanged");
            events.Remove("ForeColorChanged");
        }

    }
}
