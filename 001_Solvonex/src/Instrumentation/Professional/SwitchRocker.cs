/*
 * Two-state rocker control whose boolean Value is toggled by mouse click, mouse wheel or the space
 * key. CreateObjects builds the value, switch, indicator, outline and UI-control sub-objects and
 * registers each with AddSubClass. The value's Changing and Changed events are re-raised as
 * ValueBeforeChange and ValueChanged. Mouse input works in two steps: a press sets IsMouseDown
 * only when it lands in a hit rectangle, and a release toggles only if that flag was set and the
 * release also hits.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Drawing.Design;
using System.Windows.Forms;
using System.ComponentModel;
using Solvonex;
using Solvonex.Delegates;
using Solvonex.Design;
using Solvonex.Interfaces;
using Solvonex.Classes;
using Solvonex.Types;

namespace Solvonex.Instrumentation.Professional
{
	[Description("Solvonex Switch Rocker]")]
	[DesignerAttribute(typeof(Solvonex.Design.SwitchRockerDesigner))]
	[LicenseProvider(typeof(SolvonexLicenseProviderPro))]
	[DesignerCategory("code")]
	[DefaultEvent("ValueChanged")]
	[ToolboxBitmap(typeof(ToolboxBitmaps.Access), "SwitchRocker.bmp")]
	[DefaultProperty("Name")]
	public partial class SwitchRocker : ControlBase
	{
		#region Variables
		private IndicatorSwitchRocker m_Indicator;
		private PointerSwitchRocker m_Switch;
		private UIControlSwitchRocker m_UIControl;
		private Outline m_Outline;

		/// <summary>
		/// These are the hit-test areas read by the mouse handlers. A point in the shadow rectangle
		/// always counts; under ClickDestination, whether the decrement and increment areas count
		/// depends on the current value.
		/// </summary>
		private Rectangle m_ShadowRect;
		private Rectangle m_DecRect;
		private Rectangle m_IncRect;
		private Rectangle m_IndicatorRect;

		private ValueBoolean m_Value;
		
		#endregion
		#region GetPlugIn, GetPlugInTitle
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.SwitchRockerEditorPlugIn();
		}
		protected override String GetPlugInTitle()
		{
			return "Switch Rocker";
		}
		#endregion
		#region Events
		[Category("Solvonex")]
		public event ValueBooleanEventHandler ValueChanged;
		[Category("Solvonex")]
		public event ValueBooleanEventHandler ValueBeforeChange;
		#endregion
		#region Constructor & Destructor
		public SwitchRocker()
			: base()
		{
			// The license is validated before DoCreate, so no sub-objects are built for a use that
			// fails validation; a failed Validate throws LicenseException.
			m_License = LicenseManager.Validate(typeof(Solvonex.Instrumentation.Professional.SwitchRocker), this);
			DoCreate();
		}

		~SwitchRocker()
		{
			Dispose(false);
		}
		#endregion
		#region CreateObjects, SetDefaults, GetDefaultSize()
		protected override void CreateObjects()
		{
			m_Value = new ValueBoolean();
			AddSubClass(Value);

			m_Switch = new PointerSwitchRocker();
			AddSubClass(Switch);

			m_Indicator = new IndicatorSwitchRocker();
			AddSubClass(Indicator);

			m_Outline = new Solvonex.Classes.Outline();
			AddSubClass(Outline);

			m_UIControl = new UIControlSwitchRocker();
			AddSubClass(UIControl);

			// These handlers are subscribed only here. The Value setter copies AsBoolean into this
			// same instance instead of replacing it, so they stay attached for the control's
			// lifetime.
			Value.Changing += new ValueBooleanEventHandler(OnValueBeforeChange);
			Value.Changed += new ValueBooleanEventHandler(OnValueChanged);
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();

			Indicator.Height = 20;
			Indicator.MarginOffset = 2;
			Indicator.MarginSides = 2;
			Indicator.ColorInactiveAuto = true;
			Indicator.ColorActive = Color.Lime;
			Indicator.ColorInactive = iColors.ToOffColor(Color.Lime);

			Outline.Thickness = 2;
			Outline.Color = Color.Black;

			Switch.Color = Color.Empty;
			Switch.Bevel.MarginEdge = 3;
			Switch.Bevel.Style = BevelStyle.Bump;
			Switch.Bevel.Thickness = BevelThickness.Normal;
			Switch.Bevel.Visible = true;

			UIControl.MouseWheelEnabled = true;
			UIControl.KeyboardEnabled = true;
			UIControl.FocusRectangleShow = true;
			UIControl.MouseControlStyle = MouseControlStyleSwitchRocker.ClickToToggle;
		}

		protected override Size GetDefaultSize()
		{
			return new Size(28, 52);
		}

		/// <summary>
		/// The offset is tied to the outline thickness: with the default Thickness of 2 it is 2,
		/// and changing Outline.Thickness changes it too.
		/// </summary>
		protected override Int32 SpecialOffset
		{
			get
			{
				return Outline.Thickness;
			}
		}
		#endregion
		#region Value
		#region ShouldSerialize, Reset
		private Boolean ShouldSerializeValue()
		{
			return Value.ShouldSerialize();
		}

		private void ResetValue()
		{
			Value.ResetToDefault();
		}
		#endregion

		[Category("Solvonex")]
		[Description("Indicates the value of the switch position")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public ValueBoolean Value
		{
			get
			{
				return m_Value;
			}

			// Assigning another ValueBoolean copies only its AsBoolean. The other object is not
			// kept, so later changes to it do not reach this control.
			set
			{
				m_Value.AsBoolean = value.AsBoolean;
			}
		}
		#endregion
		#region UIControl
		#region ShouldSerialize, Reset
		private Boolean ShouldSerializeUIControl()
		{
			return UIControl.ShouldSerialize();
		}
		
		private void ResetUIControl()
		{
			UIControl.ResetToDefault();
		}
		#endregion

		/// <summary>
		/// UIControl properties
		/// </summary>
		[Category("Solvonex")]
		[Description("UIControl properties")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public UIControlSwitchRocker UIControl
		{
			get
			{
				return m_UIControl;
			}
		}
		#endregion
		#region Switch
		#region ShouldSerialize, Reset
		private Boolean ShouldSerializeSwitch()
		{
			return Switch.ShouldSerialize();
		}
		
		private void ResetSwitch()
		{
			Switch.ResetToDefault();
		}
		#endregion
		/// <summary>
		/// Switch properties
		/// </summary>
		[Category("Solvonex")]
		[Description("Switch properties")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public PointerSwitchRocker Switch
		{
			get
			{
				return m_Switch;
			}
		}
		#endregion
		#region Outline
		#region ShouldSerialize, Reset
		private Boolean ShouldSerializeOutline()
		{
			return Outline.ShouldSerialize();
		}
		
		private void ResetOutline()
		{
			Outline.ResetToDefault();
		}
		#endregion
		/// <summary>
		/// Outline properties
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[Category("Solvonex")]
		[Description("Outline properties")]
		public Outline Outline
		{
			get
			{
				return m_Outline;
			}
		}
		#endregion
		#region Indicator
		#region ShouldSerialize, Reset
		private Boolean ShouldSerializeIndicator()
		{
			return Indicator.ShouldSerialize();
		}
		
		private void ResetIndicator()
		{
			Indicator.ResetToDefault();
		}
		#endregion
		/// <summary>
		/// Indicator properties
		/// </summary>
		[Category("Solvonex")]
		[Description("Indicator properties")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public IndicatorSwitchRocker Indicator
		{
			get
			{
				return m_Indicator;
			}
		}
		#endregion
		#region Events (Sub Classes and own)
		#region OnValueChanged
		/// <summary>
		/// Re-raises the event with this control as sender and passes the same args through; with
		/// no subscribers, nothing happens.
		/// </summary>
		private void OnValueChanged(object sender, ValueBooleanEventArgs e)
		{
			if (ValueChanged != null)
				ValueChanged(this, e);

		}
		#endregion
		#region OnValueBeforeChange
		private void OnValueBeforeChange(object sender, ValueBooleanEventArgs e)
		{
			if (ValueBeforeChange != null)
				ValueBeforeChange(this, e);
		}
		#endregion
		#endregion
		#region User Input

		/// <summary>
		/// A press on the shadow area always counts. Under ClickDestination, the decrement area
		/// counts only while Value is true and the increment area only while it is false. Under
		/// other styles, such as the default ClickToToggle, either area counts. Example: with Value
		/// false under ClickDestination, a press in m_DecRect outside the shadow area leaves handle
		/// false.
		/// </summary>
		protected override void InternalOnMouseLeft(MouseEventArgs e)
		{
			Boolean handle;

			if (UIControl.MouseControlStyle == MouseControlStyleSwitchRocker.ClickDestination)
			{
				handle = false;

				if (Value.AsBoolean && m_DecRect.Contains(e.X, e.Y))
					handle = true;

				if (!Value.AsBoolean && m_IncRect.Contains(e.X, e.Y))
					handle = true;

				if (m_ShadowRect.Contains(e.X, e.Y))
					handle = true;
			}
			else
			{
				handle = false;

				if (m_DecRect.Contains(e.X, e.Y))
					handle = true;

				if (m_IncRect.Contains(e.X, e.Y))
					handle = true;

				if (m_ShadowRect.Contains(e.X, e.Y))
					handle = true;
			}

			if (handle)
				IsMouseDown = true;

			// Focus is taken even when the press misses every area, so keyboard toggling works
			// after any click.
			this.Focus();
		}

		protected override void InternalOnMouseUp(MouseEventArgs e)
		{
			{
				// The release is ignored if no press was accepted, or if a space key-down cleared
				// the flag.
				if (!IsMouseDown)
					return;

				IsMouseDown = false;

				Boolean handle;

				// The release is hit-tested with the same rules as the press, using the value at
				// release time. Pressing inside an area and releasing outside every area leaves
				// Value unchanged.
				if (UIControl.MouseControlStyle == MouseControlStyleSwitchRocker.ClickDestination)
				{
					handle = false;

					if (Value.AsBoolean && m_DecRect.Contains(e.X, e.Y))
						handle = true;

					if (!Value.AsBoolean && m_IncRect.Contains(e.X, e.Y))
						handle = true;

					if (m_ShadowRect.Contains(e.X, e.Y))
						handle = true;

					if (handle)
						Value.AsBoolean = !Value.AsBoolean;
				}
				else
				{
					handle = false;

					if (m_DecRect.Contains(e.X, e.Y))
						handle = true;

					if (m_IncRect.Contains(e.X, e.Y))
						handle = true;

					if (m_ShadowRect.Contains(e.X, e.Y))
						handle = true;

					if (handle)
						Value.AsBoolean = !Value.AsBoolean;
				}
			}
		}

		protected override void InternalOnMouseWheel(MouseEventArgs e)
		{
			if (UIControl.MouseWheelEnabled == false)
				return;

			// Scrolling sets the value rather than toggling it: a Delta of 120 gives true, while
			// -120 or 0 gives false.
			Value.AsBoolean = e.Delta > 0;
		}

		protected override void InternalOnKeyDown(KeyEventArgs e)
		{
			if (UIControl.KeyboardEnabled == false)
				return;

			if (e.KeyCode == Keys.Space)
			{
				IsKeyDown = true;
				// Clearing IsMouseDown cancels a pending mouse press, so the next mouse release
				// will not toggle as well.
				IsMouseDown = false;
			}
		}

		protected override void InternalOnKeyUp(KeyEventArgs e)
		{
			if (UIControl.KeyboardEnabled == false)
				return;

			if (IsKeyDown == false)
				return;

			// Once Space is down, the flags are cleared on the release of any key, but only a
			// Space release toggles. Pressing Space and then releasing another key first drops the
			// pending toggle.
			IsKeyDown = false;
			IsMouseDown = false;

			if (e.KeyCode == Keys.Space)
			{
				Value.AsBoolean = !Value.AsBoolean;
			}
		}
		#endregion
	}
}
