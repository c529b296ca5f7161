/*
 * Ties the three-way rocker switch to its design-time editor. Unlike the lever and two-way rocker,
 * it declares no mouse-control style. Its DefaultProperty names MouseWheelEnabled, which this
 * class does not declare itself.
 */
using System.ComponentModel;
using Solvonex.Design;
using Solvonex.Types;

namespace Solvonex.Classes
{
    /// <summary>
    /// Controls the properties for mouse and keyboard events.
    /// </summary>
    [Description("Controls the properties for mouse and keyboard events."),
    DefaultProperty("MouseWheelEnabled")]
    public sealed class UIControlSwitchRocker3Way : Solvonex.Classes.UIControl
    {
        // METHODS - PROTECTED
        protected override PlugInStandard GetPlugIn()
        {
            return new UIControlSwitchRocker3WayEditorPlugIn();
        }

        protected override string GetPlugInTitle()
        {
            return "UI Control";
        }

        public UIControlSwitchRocker3Way()
        {
            DoCreate();
        }
    }
}
