using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using System.ComponentModel;



using Solvonex.Classes;
using Solvonex.Interfaces;
using Solvonex.Instrumentation.Professional;
using Solvonex.Delegates;

using System.Windows.Forms.Design;
using System.ComponentModel.Design;
using System.ComponentModel.Design.Serialization;

namespace Solvonex.Instrumentation.Professional
{
    [ToolboxBitmap(typeof(Solvonex.Instrumentation.Professional.ToolboxBitmaps.Access), "SwitchLever.bmp")]
    [Description("Solvonex Switch Toggle")]
    [LicenseProvider(typeof(SolvonexLicenseProviderPro))]
    [DefaultEvent("ValueChanged")]
    [DefaultProperty("Name")]
    [DesignerCategory("code")]
    [Designer(typeof(Solvonex.Design.SwitchLeverDesigner))]
    public partial class SwitchLever : Solvonex.Classes.ControlBase
    {
        #region Plugin

        protected override Solvonex.Design.PlugInStandard GetPlugIn()
        {
            return new Solvonex.Design.SwitchLeverEditorPlugIn();
        }

        protected override string GetPlugInTitle()
        {
            return "Switch Lever";
        }

        #endregion



        #region Private Variables

        /// <summary>
        /// internal switch graphic rectangle.
        /// </summary>
        private Rectangle m_SwitchRect;

        /// <summary>
        /// internal switch destination graphic rectangle.
        /// </summary>
        private Rectangle m_SwitchDestRect;

        /// <summary>
        /// switch properties.
        /// </summary>
        private PointerSwitchLever m_Switch;

        /// <summary>
        /// control object.
        /// </summary>
        private UIControlSwitchLever m_UIControl;

        private ValueBoolean m_Value;

        #endregion



        #region Events

        /// <summary>
        /// Called anytime the value is changed.
        /// </summary>
        [Category("Solvonex")]
        public event ValueBooleanEventHandler ValueChanged;

        /// <summary>
        /// Called just before any of the selected values are changed.
        /// </summary>
        [Category("Solvonex")]
        public event ValueBooleanEventHandler ValueBeforeChange;

        #endregion



        #region Constructors

        /// <summary>
        /// Constructor
        /// </summary>
        public SwitchLever()
            : base()
        {
            // Validation runs before DoCreate, so an unlicensed use fails before any subclasses
            // are built.
            m_License = LicenseManager.Validate(typeof(SwitchLever), this);
            DoCreate();
        }

        /// <summary>
        /// Destructor, clean up resources.
        /// </summary>
        ~SwitchLever()
        {           
            // The finalizer calls Dispose(false), so Dispose must tolerate running on the
            // finalizer thread and after an earlier explicit call.
            Dispose(false);
        }

        #endregion



        #region Methods

        /// <summary>
        /// Internal create all the subclasses.
        /// </summary>
        protected override void CreateObjects()
        {           
            // Value, Switch and UIControl must exist before the getters below are used; they are
            // created here and registered with AddSubClass so the base class handles their changes
            // and serialization.
            m_Value = new ValueBoolean();
            AddSubClass(Value);

            m_Switch = new PointerSwitchLever();
            AddSubClass(Switch);

            m_UIControl = new UIControlSwitchLever();
            AddSubClass(UIControl);

            // The handlers re-raise the sub-object events with this control as the sender.
            Value.Changing += new ValueBooleanEventHandler(OnValueBeforeChange);
            Value.Changed += new ValueBooleanEventHandler(OnValueChanged);
        }

        /// <summary>
        /// set up defaults.
        /// </summary>
        protected override void SetDefaults()
        {
            // Base defaults go first so the switch-specific values below override them.
            base.SetDefaults();

            // An Empty colour is set as the default for both lever and base.
            Switch.ColorLever = Color.Empty;
            Switch.ColorBase = Color.Empty;

            UIControl.MouseControlStyle = Types.MouseControlStyleSwitchLever.ClickToToggle;
            UIControl.MouseWheelEnabled = true;
            UIControl.KeyboardEnabled = true;
            UIControl.FocusRectangleShow = true;
        }

        /// <summary>
        /// Get the default size of the control.
        /// </summary>
        /// <returns>Returns the default size of the control.</returns>
        protected override System.Drawing.Size GetDefaultSize()
        {
            // A tall, narrow default of 28 by 52 pixels.
            return new System.Drawing.Size(28, 52);
        }        

        #endregion



        #region Properties

        #region Switch

        /// <summary>
        /// Set to true if the property should be serialized.
        /// </summary>
        /// <returns>Returns true if the property should be serialized.</returns>
        private bool ShouldSerializeSwitch()
        {
            return ((ISubClassBase)Switch).ShouldSerialize();
        }

        /// <summary>
        /// Reset the property to its default value.
        /// </summary>
        private void ResetSwitch()
        {
            ((ISubClassBase)Switch).ResetToDefault();
        }

        /// <summary>
        /// Switch Properties.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [Description("Switch Properties.")]
        [Category("Solvonex")]
        public PointerSwitchLever Switch
        {
            get
            {
                return m_Switch;
            }
        }

        #endregion

        #region UIControl

        /// <summary>
        /// Set to true if the property should be serialized.
        /// </summary>
        /// <returns>Returns true if the property should be serialized.</returns>
        private bool ShouldSerializeUIControl()
        {
            return ((ISubClassBase)UIControl).ShouldSerialize();
        }

        /// <summary>
        /// Reset the property to its default value.
        /// </summary>
        private void ResetUIControl()
        {
            ((ISubClassBase)UIControl).ResetToDefault();
        }

        /// <summary>
        /// UIControl Properties.
        /// </summary>
        [Category("Solvonex")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [Description("UIControl Properties.")]
        public UIControlSwitchLever UIControl
        {
            get
            {
                return m_UIControl;
            }
        }

        #endregion

        #region Value

        /// <summary>
        /// Set to true if the property should be serialized.
        /// </summary>
        /// <returns>Returns true if the property should be serialized.</returns>
        private bool ShouldSerializeValue()
        {
            return ((ISubClassBase)Value).ShouldSerialize();
        }

        /// <summary>
        /// Reset the property to its default value.
        /// </summary>
        private void ResetValue()
        {
            ((ISubClassBase)Value).ResetToDefault();
        }

        /// <summary>
        /// Value Properties
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [Description("Value Properties")]
        [Category("Solvonex")]
        public ValueBoolean Value
        {
            get
            {
                return m_Value;
            }
            set
            {
                // Only the boolean is copied into the existing object; the instance stays the same
                // so its event wiring is kept. A null value throws here.
                m_Value.AsBoolean = value.AsBoolean;
            }
        }

        #endregion

        #endregion



        /// <summary>
        /// Called when the left mouse button has been pressed.
        /// </summary>
        /// <param name="e">Mouse event arguments.</param>
        protected override void InternalOnMouseLeft(MouseEventArgs e)
        {
            // Each mouse style decides which area a press must start in: the destination only,
            // either rectangle, or the lever only for dragging.
            bool mouseDown = false;
            if (UIControl.MouseControlStyle == Types.MouseControlStyleSwitchLever.ClickDestination)
            {
                if (m_SwitchDestRect.Contains(e.X, e.Y))
                {
                    mouseDown = true;
                }
            }
            else if (UIControl.MouseControlStyle == Types.MouseControlStyleSwitchLever.ClickToToggle)
            {
                if (m_SwitchRect.Contains(e.X, e.Y) ||
                    m_SwitchDestRect.Contains(e.X, e.Y))
                {
                    mouseDown = true;
                }
            }
            else if (UIControl.MouseControlStyle == Types.MouseControlStyleSwitchLever.DragToDestination)
            {
                if (m_SwitchRect.Contains(e.X, e.Y))
                {
                    mouseDown = true;
                }
            }

            if (mouseDown)
            {
                IsMouseDown = true;
            }

            // Focus is taken on any left click, even outside the hit areas, so the space bar works
            // afterwards.
            Focus();
        }

        /// <summary>
        /// Called when the mouse has moved over the control.
        /// </summary>
        /// <param name="e">Mouse event arguments.</param>
        protected override void InternalOnMouseMove(MouseEventArgs e)
        {
            if (!IsMouseDown)
            {
                return;
            }

            // While dragging, the value toggles when a move event lands inside the destination
            // rectangle. The rectangles follow the value at once, so further moves within the
            // same half do not flip it back.
            if (UIControl.MouseControlStyle == Types.MouseControlStyleSwitchLever.DragToDestination)
            {
                if (m_SwitchDestRect.Contains(e.X, e.Y))
                {
                    Value.AsBoolean = !Value.AsBoolean;
                }
            }
        }

        /// <summary>
        /// Called when the mouse has been release over the control.
        /// </summary>
        /// <param name="e">Mouse event arguments.</param>
        protected override void InternalOnMouseUp(MouseEventArgs e)
        {
            if (!IsMouseDown)
            {
                return;
            }

            // The press is cleared before the checks, so a release outside the hit areas cancels
            // the click.
            IsMouseDown = false;

            // DragToDestination has no branch here because its toggle happens during the move.
            if (UIControl.MouseControlStyle == Types.MouseControlStyleSwitchLever.ClickDestination)
            {
                if (m_SwitchDestRect.Contains(e.X, e.Y))
                {
                    Value.AsBoolean = !Value.AsBoolean;
                }
            }
            else if (UIControl.MouseControlStyle == Types.MouseControlStyleSwitchLever.ClickToToggle)
            {
                if (m_SwitchRect.Contains(e.X, e.Y) ||
                    m_SwitchDestRect.Contains(e.X, e.Y))
                {
                    Value.AsBoolean = !Value.AsBoolean;
                }
            }
        }

        /// <summary>
        /// Called when the mouse wheel has been moved over the control.
        /// </summary>
        /// <param name="e">Mouse event arguments.</param>
        protected override void InternalOnMouseWheel(MouseEventArgs e)
        {
            if (!UIControl.MouseWheelEnabled)
            {
                return;
            }

            // Wheel up sets the value true and anything else sets it false; a zero delta also
            // counts as false. This sets the value directly and does not toggle.
            if (e.Delta > 0)
            {
                Value.AsBoolean = true;
            }
            else
            {
                Value.AsBoolean = false;
            }
        }

        /// <summary>
        /// Called when a key as been pressed down.
        /// </summary>
        /// <param name="e">Key event arguments.</param>
        protected override void InternalOnKeyDown(KeyEventArgs e)
        {
            if (!UIControl.KeyboardEnabled)
            {
                return;
            }

            if (e.KeyCode == System.Windows.Forms.Keys.Space)
            {
                // A space press cancels any mouse press in progress, so the mouse and keyboard
                // cannot both act on one gesture.
                IsKeyDown = true;
                IsMouseDown = false;
            }
        }

        /// <summary>
        /// Called when a key as been pressed.
        /// </summary>
        /// <param name="e">Key event arguments.</param>
        protected override void InternalOnKeyUp(KeyEventArgs e)
        {
            if (!UIControl.KeyboardEnabled)
            {
                return;
            }

            // A key release toggles only after a matching key-down was seen while the keyboard was
            // enabled.
            if (!IsKeyDown)
            {
                return;
            }

            IsKeyDown = false;
            IsMouseDown = false;

            // Both flags are already cleared whichever key was released; only Space toggles.
            if (e.KeyCode == System.Windows.Forms.Keys.Space)
            {
                Value.AsBoolean = !Value.AsBoolean;
            }
        }

        /// <summary>
        /// Caled anytime the value is changed.
        /// </summary>
        /// <param name="sender">Sender object.</param>
        /// <param name="e">Value transfer object.</param>
        private void OnValueChanged(object sender, ValueBooleanEventArgs e)
        {
            // Re-raised with this control as sender instead of the inner ValueBoolean.
            if (ValueChanged != null)
            {
                ValueChanged(this, e);
            }
        }

        /// <summary>
        /// Called just before any of the values are changed.
        /// </summary>
        /// <param name="sender">Sender object.</param>
        /// <param name="e">Value transfer object.</param>
        private void OnValueBeforeChange(object sender, ValueBooleanEventArgs e)
        {
            if (ValueBeforeChange != null)
            {
                ValueBeforeChange(this, e);
            }
        }
    }
}
