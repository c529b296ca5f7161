/*
 * Declares the control's two value events, each kept in a private delegate field. The main part of
 * the class raises them when any pointer's value is about to change and after it has changed, with
 * the control as sender.
 */
namespace Solvonex.Instrumentation.Professional {
    using System.Drawing;
    using System.ComponentModel;
    using System.Drawing.Design;
    using System.Runtime.CompilerServices;
    using Solvonex.Classes;
    using Solvonex.Interfaces;
    using Solvonex;
    using Solvonex.Design;

    [Description("SlidingScale")]
    [LicenseProviderAttribute(typeof(SolvonexLicenseProviderPro))]
    [ToolboxBitmapAttribute(typeof(ToolboxBitmaps.Access), "SlidingScale.bmp")]
    [DesignerAttribute(typeof(Solvonex.Design.SlidingScaleDesigner))]
    [DesignerCategoryAttribute("code")]
    [DefaultPropertyAttribute("Name")]
    [DefaultEventAttribute("ValueChanged")]
    public partial class SlidingScale : ControlBase {

        [CategoryAttribute("Solvonex")]
        public event Solvonex.Delegates.ValueDoubleEventHandler ValueChanged {
            // Synchronized accessors lock on the control instance, so concurrent subscribe and
            // unsubscribe calls cannot lose a handler.
            [MethodImpl(MethodImplOptions.Synchronized)]add { m_ValueChanged += value; }
            [MethodImpl(MethodImplOptions.Synchronized)]remove { m_ValueChanged -= value; }
        }
        /// <summary>
        /// Stays null while no handler is attached, which is why OnValueChanged tests it before
        /// invoking.
        /// </summary>
        private Solvonex.Delegates.ValueDoubleEventHandler m_ValueChanged;

        [CategoryAttribute("Solvonex")]
        public event Solvonex.Delegates.ValueDoubleEventHandler ValueBeforeChange {
            [MethodImpl(MethodImplOptions.Synchronized)]add { m_ValueBeforeChange += value; }
            [MethodImpl(MethodImplOptions.Synchronized)]remove { m_ValueBeforeChange -= value; }
        }
        /// <summary>
        /// Fed from each pointer value's Changing event through OnValueBeforeChange, so handlers
        /// run before the new value is stored.
        /// </summary>
        private Solvonex.Delegates.ValueDoubleEventHandler m_ValueBeforeChange;
    }
}
