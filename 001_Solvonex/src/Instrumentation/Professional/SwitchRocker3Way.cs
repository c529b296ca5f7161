/*
 * Draws a three-position rocker switch whose numeric value lives in a Stepper. Mouse presses on
 * the top or bottom half, arrow keys and wheel notches start and stop steps in one direction. The
 * stepper's Changing and Changed events are raised again as this control's own events. DoPaint
 * rebuilds four rectangles from the current direction on each paint, and mouse hit-testing reads
 * those same rectangles, so a click depends on the last paint. A designer plug-in edits a few
 * top-level properties and passes the value, switch, stepper, UI control, outline and border
 * objects to sub-editors in a fixed order.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Drawing.Drawing2D;
using System.ComponentModel;
using System.ComponentModel.Design;
using Microsoft.Win32;
using Solvonex.Types;
using Solvonex.Classes;
using Solvonex.Interfaces;
using Solvonex.Design;
using Solvonex.Delegates;

namespace Solvonex.Instrumentation.Professional
{
	[Description("Solvonex Switch Rocker 3 Way")]
	[LicenseProvider(typeof(SolvonexLicenseProviderPro))]
	[DefaultProperty("Name")]
	[DefaultEvent("ValueChanged")]
	[DesignerCategory("code")]
	[Designer(typeof(SwitchRocker3WayDesigner))]
	[ToolboxBitmapAttribute(typeof(ToolboxBitmaps.Access),"SwitchRocker3Way.bmp")]
	public class SwitchRocker3Way : ControlBase
	{
		// private sub class variables
		DirectionState			m_State;
		/// <summary>
		/// Holds the value and the auto-repeat; Dispose releases it.
		/// </summary>
		Stepper					m_Stepper;
		/// <summary>
		/// The same object as m_Stepper, seen through IStepper; every StartStep and StopStep call
		/// goes through this field.
		/// </summary>
		IStepper				I_Stepper;
		PointerSwitchRocker3Way	m_Switch;
		Outline					m_Outline;
		/// <summary>
		/// When not None, DoPaint draws this state in place of m_State; AnimationTimerHandler sets
		/// it back to None.
		/// </summary>
		DirectionState			m_KeepState;		// this is used for mouse scroll wheel, to simulate a button press
		UIControlSwitchRocker3Way	m_UIControl;

		/// <summary>
		/// Raised with this control as the sender after the stepper's value has changed; the event
		/// args are passed on unchanged.
		/// </summary>
		[Category("Solvonex")]
		public event ValueDoubleEventHandler ValueChanged;
		/// <summary>
		/// Raised from the stepper value's Changing event, before the new value is in place.
		/// </summary>
		[Category("Solvonex")]
		public event ValueDoubleEventHandler ValueBeforeChange;

		protected override PlugInStandard GetPlugIn()
		{
			return new SwitchRocker3WayEditorPlugIn();
		}
		//
		// Returns the PlugIn Title
		//
		protected override string GetPlugInTitle()
		{
			return "Switch Rocker 3-Way";
		}
		//
		// Constructor
		//
		public SwitchRocker3Way() : base()
		{
			// LicenseManager.Validate throws a LicenseException when no license can be granted, so
			// construction stops before DoCreate runs.
			m_License = LicenseManager.Validate(typeof(SwitchRocker3Way),this);
			DoCreate();
		}

		~SwitchRocker3Way()
		{
			// Passing false leaves the stepper alone, because other managed objects may already be
			// finalized.
			Dispose(false);
		}

		protected override void Dispose(bool disposing)
		{
			// The stepper's repeater has to be released before base cleanup, only when disposing;
			// the null check stops a second call from disposing it twice.
			if (disposing && m_Stepper != null)
			{
				m_Stepper.Dispose();
				m_Stepper = null;
			}
			base.Dispose(disposing);
		}
		//
		// Called by base class to create the class objects
		//
		protected override void CreateObjects()
		{
			m_Switch = new PointerSwitchRocker3Way();	// create before AddSubClass
			// The Switch, Stepper, Outline and UIControl getters return their fields, so each
			// field must be assigned before its getter is passed to AddSubClass, or null would be
			// registered.
			AddSubClass(Switch);
			m_Stepper = new Stepper();
			AddSubClass(Stepper);
			// Every input handler steps through this alias, so it must be set before any mouse or
			// key event arrives.
			I_Stepper = m_Stepper;
			m_Outline = new Outline();
			AddSubClass(Outline);
			m_UIControl = new UIControlSwitchRocker3Way();	// create before AddSubClass
			AddSubClass(UIControl);

			// Both handlers forward to the public events. The Value setter writes into
			// Stepper.Value, so code that sets Value reaches these handlers too.
			Stepper.Value.Changing += new ValueDoubleEventHandler(OnValueBeforeChange);
			Stepper.Value.Changed += new ValueDoubleEventHandler(OnValueChanged);
		}
		//
		// Sets the Defaults for the control
		//
		protected override void SetDefaults()
		{
			base.SetDefaults();

			// Clearing both states makes the switch paint in its resting position.
			m_State = DirectionState.None;
			m_KeepState = DirectionState.None;

			// Stepper defaults: one unit per step, not reversed, with auto-repeat on while a
			// direction is held.
			m_Stepper.RepeaterInterval = 50;
			m_Stepper.RepeaterInitialDelay = 500;
			m_Stepper.Reversed = false;
			m_Stepper.StepSize = 1.0;
			m_Stepper.RepeaterEnabled = true;

			Outline.Thickness = 2;
			Outline.Color = Color.Black;

			// DoPaint derives the light, dark and flat face shades from this color.
			Switch.Color = Color.Empty;

			UIControl.MouseWheelEnabled = true;
			UIControl.KeyboardEnabled = true;
			UIControl.FocusRectangleShow = true;
		}
		//
		// Override IFormat Special Offset for Rotation
		//
		protected override int SpecialOffset
		{
			get
			{
				// The outline's thickness, 2 by default, serves as the offset.
				return Outline.Thickness;
			}
		}
		//
		// Override IControl Calculate Default Size
		//
		protected override Size GetDefaultSize()
		{
			// Taller than wide, because DoPaint splits the face into top and bottom halves at
			// CenterY.
			return new Size(28,52);
		}
		//
		// Value
		//
		bool ShouldSerializeValue() {return Value.ShouldSerialize();}
		void ResetValue() {Value.ResetToDefault();}
		[Category("Solvonex")]
		[Description("Indicates the value of the switch position")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public ValueDouble Value
		{
			get {return Stepper.Value;}
			// Only the number is copied into the stepper's own ValueDouble, so that instance and
			// its event subscriptions stay in place; passing null throws a NullReferenceException.
			set {Stepper.Value.AsDouble = value.AsDouble;}
		}
		//
		// Switch
		//
		bool ShouldSerializeSwitch() {return Switch.ShouldSerialize();}
		void ResetSwitch() {Switch.ResetToDefault();}
		[Category("Solvonex")]
		[Description("Switch properties")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public PointerSwitchRocker3Way	Switch {get {return m_Switch;}}
		//
		// UIControl
		//
		bool ShouldSerializeUIControl() {return UIControl.ShouldSerialize();}
		void ResetUIControl() {UIControl.ResetToDefault();}
		[Category("Solvonex")]
		[Description("UIControl properties")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public UIControlSwitchRocker3Way	UIControl {get {return m_UIControl;}}

		//
		// Outline
		//
		bool ShouldSerializeOutline() {return Outline.ShouldSerialize();}
		void ResetOutline() {Outline.ResetToDefault();}
		[Category("Solvonex")]
		[Description("Outline properties")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public Outline Outline	{get{return m_Outline;}}
		//
		// Stepper
		//
		bool ShouldSerializeStepper() {return Stepper.ShouldSerialize();}
		void ResetStepper() {Stepper.ResetToDefault();}
		[Category("Solvonex")]
		[Description("Contains the properties for controlling the stepping rate of the switch when held down.")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public Stepper Stepper	{get {return m_Stepper;}}
		//
		// State
		//
		[Category("Solvonex")]
		[Description("Specifies the state of the switch.")]
		[Browsable(false)]
		public DirectionState State	{get {return m_State;}}


		private void OnValueChanged(object sender, ValueDoubleEventArgs e)
		{
			if (ValueChanged != null)
			{
				ValueChanged(this,e);
			}
		}

		private void OnValueBeforeChange(object sender, ValueDoubleEventArgs e)
		{
			if (ValueBeforeChange != null)
			{
				ValueBeforeChange(this,e);
			}
		}


		// overrides mouse
		protected override void InternalOnMouseLeft(MouseEventArgs e)
		{
			// The hit test uses the rectangles from the last paint. A press outside both halves,
			// such as on the outline, starts nothing and leaves IsMouseDown false, but the control
			// still takes focus.
			m_State = GetCursorState(e.X,e.Y);
			if (m_State != DirectionState.None)
			{
				IsMouseDown = true;
				I_Stepper.StartStep(m_State);
			}
			// Taking focus lets the arrow keys work afterwards and lets DoPaint draw the focus
			// rectangle.
			Focus();
		}

		protected override void InternalOnMouseUp(MouseEventArgs e)
		{
			if (IsMouseDown == false) return;                      // a none clicked switch being captured and let go of
			// The half under the cursor at release is what goes to StopStep, so it can differ from
			// the pressed half if the cursor moved; m_State is cleared either way.
			DirectionState	SWState = GetCursorState(e.X,e.Y);
			IsMouseDown = false;
			I_Stepper.StopStep(SWState);
			m_State = DirectionState.None;
		}

		// make sure the keyboard arrows are let go off
		protected override void OnLostFocus(System.EventArgs e)
		{
			base.OnLostFocus(e);
			m_State = DirectionState.None;								// nothing should be down now
			IsKeyDown = false;
			// Key-up messages go elsewhere once focus leaves, so any held keyboard or mouse step
			// is released here.
			I_Stepper.StopStep(m_State);
		}

		// Inherited mouse wheel support
		protected override	void	InternalOnMouseWheel(MouseEventArgs e)
		{
			if (UIControl.MouseWheelEnabled == false) return;

			// A positive Delta, such as one notch of 120, makes one immediate start/stop pair, a
			// single step up; any other Delta steps down once.
			if (e.Delta > 0)
			{
				I_Stepper.StartStep(DirectionState.Increasing);
				I_Stepper.StopStep(DirectionState.Increasing);
				// DoPaint shows the pressed look until the timer fires and AnimationTimerHandler
				// clears this state.
				m_KeepState = DirectionState.Increasing;
				AnimationTimerCreate(50);
				return;
			}
			I_Stepper.StartStep(DirectionState.Decreasing);
			I_Stepper.StopStep(DirectionState.Decreasing);
			m_KeepState = DirectionState.Decreasing;
			AnimationTimerCreate(50);
		}

		// Keyboard Inputs
		protected override bool IsInputKey(Keys keyData)
		{
			// Returning true for an arrow key makes WinForms deliver it to the key handlers
			// instead of moving focus. keyData includes modifier keys, so Shift+Left falls to the
			// base method. With the keyboard disabled, every key goes to normal navigation.
			if (UIControl.KeyboardEnabled == false) return false;
			switch(keyData)
			{
				case Keys.Left : return true;
				case Keys.Right : return true;
				case Keys.Down : return true;
				case Keys.Up : return true;
				default: return base.IsInputKey(keyData);
			}
		}

		protected override	void	InternalOnKeyDown(KeyEventArgs e)
		{
			if (UIControl.KeyboardEnabled == false) return;
			if (IsKeyDown == true) return;				// ignore repeat calls

			// Left and Down both decrease and Right and Up both increase, matching the top half of
			// the face, which is the increasing half.
			if ((e.KeyCode == Keys.Left) || (e.KeyCode == Keys.Down))
			{
				IsKeyDown = true;
				m_State = DirectionState.Decreasing;
				I_Stepper.StartStep(DirectionState.Decreasing);
				return;
			}
			if ((e.KeyCode == Keys.Right) || (e.KeyCode == Keys.Up))
			{
				IsKeyDown = true;
				m_State = DirectionState.Increasing;
				I_Stepper.StartStep(DirectionState.Increasing);
				return;
			}
		}

		protected override	void	InternalOnKeyUp(KeyEventArgs e)
		{
			if (UIControl.KeyboardEnabled == false) return;
			// Only one key is tracked at a time. Only the key-up of an arrow clears IsKeyDown, so
			// another key released meanwhile leaves the step running until the arrow is let go.
			if (IsKeyDown == false) return;				// ignore repeat calls

			if ((e.KeyCode == Keys.Left) || (e.KeyCode == Keys.Down))
			{
				IsKeyDown = false;
				I_Stepper.StopStep(DirectionState.Decreasing);
				m_State = DirectionState.None;
				return;
			}
			if ((e.KeyCode == Keys.Right) || (e.KeyCode == Keys.Up))
			{
				IsKeyDown = false;
				I_Stepper.StopStep(DirectionState.Increasing);
				m_State = DirectionState.None;
				return;
			}
		}

		protected DirectionState GetCursorState(int x, int y)
		{
			// Decreasing is tested first. Rectangle bottoms are exclusive, so a y exactly at
			// CenterY falls in DecRect: with Top 0 and CenterY 26, y=26 decreases and y=25
			// increases. Before the first paint all four rectangles are empty, and every point
			// returns None.
			if ((m_DecShadowRect.Contains(x,y)==true) || (m_DecRect.Contains(x,y)==true)) return DirectionState.Decreasing;
			if ((m_IncShadowRect.Contains(x,y)==true) || (m_IncRect.Contains(x,y)==true)) return DirectionState.Increasing;
			return DirectionState.None;
		}

		protected override	void	AnimationTimerHandler(System.Object sender)
		{
			// This runs before the base handler and ends the wheel's brief pressed look.
			m_KeepState = DirectionState.None;
			base.AnimationTimerHandler(sender);
		}

		/// <summary>
		/// DoPaint writes these rectangles and GetCursorState reads them.
		/// </summary>
		Rectangle	m_IncShadowRect,m_DecShadowRect,m_DecRect,m_IncRect;

		protected override void DoPaint(PaintArgs p)
		{
			int		BarHalf;

			// Width of the bevel strip at each end, in pixels.
			BarHalf = 3;

			Outline.Draw(p,p.DrawRectangle);
			iColors.FaceColorLight = iColors.Lighten3(Switch.Color);
			iColors.FaceColorDark = iColors.Darken2(Switch.Color);
			iColors.FaceColorFlat = Switch.Color;
			DirectionState	KeyState;
			// A wheel press still pending takes priority over the mouse or keyboard state.
			if (m_KeepState != DirectionState.None)
			{
				KeyState = m_KeepState;
			}
			else
			{
				KeyState = m_State;
			}
			if (KeyState == DirectionState.None)
			{
				// Resting look: a 3-pixel shadow strip at the top, a light top half, a shadow
				// bottom half and a light 3-pixel strip at the bottom. The +1 on Right and Bottom
				// makes FromLTRB include the last column and row. With Top 0, CenterY 26 and
				// Bottom 51, the bands cover y 0–3, 3–26, 26–49 and 49–52.
				m_IncShadowRect = Rectangle.FromLTRB(p.Left,p.Top,p.Right+1,p.Top + BarHalf);
				m_IncRect = Rectangle.FromLTRB(p.Left,p.Top+BarHalf,p.Right+1,p.CenterY);
				m_DecRect = Rectangle.FromLTRB(p.Left,p.CenterY,p.Right+1,p.Bottom+1-BarHalf);
				m_DecShadowRect = Rectangle.FromLTRB(p.Left,p.Bottom+1-BarHalf,p.Right+1,p.Bottom+1);

				p.Graphics.FillRectangle(p.Graphics.Brush(iColors.ToFaceColor(FaceReference.Shadow,p.Rotation,false)),m_IncShadowRect);
				p.Graphics.FillRectangle(p.Graphics.Brush(iColors.ToFaceColor(FaceReference.Light,p.Rotation,false)),m_IncRect);
				p.Graphics.FillRectangle(p.Graphics.Brush(iColors.ToFaceColor(FaceReference.Shadow,p.Rotation,false)),m_DecRect);
				p.Graphics.FillRectangle(p.Graphics.Brush(iColors.ToFaceColor(FaceReference.Light,p.Rotation,false)),m_DecShadowRect);
			}
			if (KeyState == DirectionState.Increasing)
			{
				// Increasing look: the top half is drawn flat from the very top, and the bottom
				// strip doubles to 6 pixels. With Bottom 51, DecRect covers y 26–46 and
				// DecShadowRect covers 46–52.
				m_IncShadowRect = Rectangle.FromLTRB(p.Left,p.Top,p.Right+1,0);
				m_IncRect = Rectangle.FromLTRB(p.Left,p.Top,p.Right+1,p.CenterY);
				m_DecRect = Rectangle.FromLTRB(p.Left,p.CenterY,p.Right+1,p.Bottom+1-(2*BarHalf));
				m_DecShadowRect = Rectangle.FromLTRB(p.Left,p.Bottom+1-(2*BarHalf),p.Right+1,p.Bottom+1);

				p.Graphics.FillRectangle(p.Graphics.Brush(iColors.ToFaceColor(FaceReference.Flat,p.Rotation,false)),m_IncRect);
				p.Graphics.FillRectangle(p.Graphics.Brush(iColors.ToFaceColor(FaceReference.Shadow,p.Rotation,false)),m_DecRect);
				p.Graphics.FillRectangle(p.Graphics.Brush(iColors.ToFaceColor(FaceReference.Light,p.Rotation,false)),m_DecShadowRect);
			}
			if (KeyState == DirectionState.Decreasing)
			{
				// Decreasing look, mirrored: a 6-pixel top strip, and the bottom half is drawn
				// flat down to the last row.
				m_IncShadowRect = Rectangle.FromLTRB(p.Left,p.Top,p.Right+1,p.Top + (2*BarHalf));
				m_IncRect = Rectangle.FromLTRB(p.Left,p.Top+(2*BarHalf),p.Right+1,p.CenterY);
				m_DecRect = Rectangle.FromLTRB(p.Left,p.CenterY,p.Right+1,p.Bottom+1);
				m_DecShadowRect = Rectangle.FromLTRB(p.Left,p.Top,p.Right+1,0);

				p.Graphics.FillRectangle(p.Graphics.Brush(iColors.ToFaceColor(FaceReference.Shadow,p.Rotation,false)),m_IncShadowRect);
				p.Graphics.FillRectangle(p.Graphics.Brush(iColors.ToFaceColor(FaceReference.Light,p.Rotation,false)),m_IncRect);
				p.Graphics.FillRectangle(p.Graphics.Brush(iColors.ToFaceColor(FaceReference.Flat,p.Rotation,false)),m_DecRect);
			}

			if ((UIControl.FocusRectangleShow == true) && (Focused == true))
			{
				Rectangle	r = p.DrawRectangle;
				// Grows the rectangle by half the outline thickness plus one on each side, 2
				// pixels for the default thickness of 2, so the focus rectangle sits outside the
				// outline.
				r.Inflate(Outline.Thickness/2+1,Outline.Thickness/2+1);
				p.Graphics.DrawFocusRectangle(iRectangle.ToPenRectangle(r),Outline.Color);
			}
		}
	}
}

namespace Solvonex.Design
{
	/// <summary>
	/// Editor page hosted by the designer; GetPlugIn returns a new instance for each request.
	/// </summary>
	[DesignerCategory("Form")]
	[ToolboxItem(false)]
	public class SwitchRocker3WayEditorPlugIn : Solvonex.Design.PlugInStandard
	{

// Windows Form Designer generated code
	private System.ComponentModel.Container components = null;

	public SwitchRocker3WayEditorPlugIn() : base()
	{
		// This call is required by the Windows Form Designer.
		InitializeComponent();
	}

	protected override void Dispose(bool disposing)
	{
		if (disposing)
		{
			if (components != null)
			{
				components.Dispose();
			}
		}
		base.Dispose(disposing);
	}
        
	// Required method for Designer support - do not modify 
	// the contents of this method with the code editor.
		
	private Solvonex.Design.Plugin.EditorControls.FocusLabel label6;
    private Solvonex.Design.Plugin.EditorControls.ComboBox RotationComboBox;
    private Solvonex.Design.Plugin.EditorControls.FocusLabel label1;
    private Solvonex.Design.Plugin.EditorControls.CheckBox AutoSizeCheckBox;
    private Solvonex.Design.Plugin.EditorControls.ColorPicker BackColorPicker;
    private Solvonex.Design.Plugin.EditorControls.EditBox NameTextBox;
    private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel1;
    private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel3;
    private Solvonex.Design.Plugin.EditorControls.EditBox UpdateFrameRateTextBox;
    private Solvonex.Design.Plugin.EditorControls.FocusLabel focusLabel2;
	/// <summary>
	/// Each FocusLabel's FocusControl links it to an editor field. PropertyName names the property
	/// of the edited control that the field reads and writes. Layout stays suspended until every
	/// child is added and is then resumed without an immediate layout pass.
	/// </summary>
	private void InitializeComponent()
	{
            label6 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            RotationComboBox = new Solvonex.Design.Plugin.EditorControls.ComboBox();
            label1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            BackColorPicker = new Solvonex.Design.Plugin.EditorControls.ColorPicker();
            AutoSizeCheckBox = new Solvonex.Design.Plugin.EditorControls.CheckBox();
            NameTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
            focusLabel1 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            focusLabel3 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            UpdateFrameRateTextBox = new Solvonex.Design.Plugin.EditorControls.EditBox();
            focusLabel2 = new Solvonex.Design.Plugin.EditorControls.FocusLabel();
            SuspendLayout();
            label6.LoadingBegin();
            label6.FocusControl = this.RotationComboBox;
            label6.Location = new System.Drawing.Point(79, 114);
            label6.Name = "label6";
            label6.Size = new System.Drawing.Size(49, 15);
            label6.Text = "Rotation";
            label6.UpdateFrameRate = 50D;
            label6.LoadingEnd();
            // RotationComboBox
            this.RotationComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.RotationComboBox.Location = new System.Drawing.Point(128, 112);
            this.RotationComboBox.Name = "RotationComboBox";
            this.RotationComboBox.PropertyName = "Rotation";
            this.RotationComboBox.Size = new System.Drawing.Size(136, 21);
            this.RotationComboBox.TabIndex = 2;
            // label1
            label1.LoadingBegin();
            label1.FocusControl = this.BackColorPicker;
            label1.Location = new System.Drawing.Point(67, 83);
            label1.Name = "label1";
            label1.Size = new System.Drawing.Size(61, 15);
            label1.Text = "Back Color";
            label1.UpdateFrameRate = 50D;
            label1.LoadingEnd();
            // BackColorPicker
            this.BackColorPicker.Location = new System.Drawing.Point(128, 80);
            this.BackColorPicker.Name = "BackColorPicker";
            this.BackColorPicker.PropertyName = "BackColor";
            this.BackColorPicker.Size = new System.Drawing.Size(136, 21);
            this.BackColorPicker.TabIndex = 1;
            // AutoSizeCheckBox
            this.AutoSizeCheckBox.Location = new System.Drawing.Point(280, 112);
            this.AutoSizeCheckBox.Name = "AutoSizeCheckBox";
            this.AutoSizeCheckBox.PropertyName = "AutoSize";
            this.AutoSizeCheckBox.TabIndex = 3;
            this.AutoSizeCheckBox.Text = "Auto Size";
            // NameTextBox
            NameTextBox.LoadingBegin();
            this.NameTextBox.Location = new System.Drawing.Point(128, 8);
            this.NameTextBox.Name = "NameTextBox";
            this.NameTextBox.PropertyName = "Value";
            this.NameTextBox.Size = new System.Drawing.Size(136, 20);
            this.NameTextBox.TabIndex = 0;
            NameTextBox.LoadingEnd();
            // focusLabel1
            focusLabel1.LoadingBegin();
            focusLabel1.FocusControl = this.NameTextBox;
            focusLabel1.Location = new System.Drawing.Point(92, 10);
            focusLabel1.Name = "focusLabel1";
            focusLabel1.Size = new System.Drawing.Size(36, 15);
            focusLabel1.Text = "Value";
            focusLabel1.UpdateFrameRate = 50D;
            focusLabel1.LoadingEnd();
            // focusLabel3
            focusLabel3.LoadingBegin();
            focusLabel3.FocusControl = this.UpdateFrameRateTextBox;
            focusLabel3.FocusControlAlignment = Solvonex.Types.AlignmentQuadSide.Right;
            focusLabel3.Location = new System.Drawing.Point(168, 146);
            focusLabel3.Name = "focusLabel3";
            focusLabel3.Size = new System.Drawing.Size(60, 15);
            focusLabel3.Text = "(Max = 50)";
            focusLabel3.UpdateFrameRate = 50D;
            focusLabel3.LoadingEnd();
            // UpdateFrameRateTextBox
            UpdateFrameRateTextBox.LoadingBegin();
            this.UpdateFrameRateTextBox.Location = new System.Drawing.Point(128, 144);
            this.UpdateFrameRateTextBox.Name = "UpdateFrameRateTextBox";
            this.UpdateFrameRateTextBox.PropertyName = "UpdateFrameRate";
            this.UpdateFrameRateTextBox.Size = new System.Drawing.Size(40, 20);
            this.UpdateFrameRateTextBox.TabIndex = 4;
            UpdateFrameRateTextBox.LoadingEnd();
            // focusLabel2
            focusLabel2.LoadingBegin();
            focusLabel2.FocusControl = this.UpdateFrameRateTextBox;
            focusLabel2.Location = new System.Drawing.Point(24, 146);
            focusLabel2.Name = "focusLabel2";
            focusLabel2.Size = new System.Drawing.Size(104, 15);
            focusLabel2.Text = "Update Frame Rate";
            focusLabel2.UpdateFrameRate = 50D;
            focusLabel2.LoadingEnd();
            // SwitchRocker3WayEditorPlugIn
            Controls.Add(this.focusLabel3);
            Controls.Add(this.UpdateFrameRateTextBox);
            Controls.Add(this.focusLabel2);
            Controls.Add(this.NameTextBox);
            Controls.Add(this.focusLabel1);
            Controls.Add(this.AutoSizeCheckBox);
            Controls.Add(this.label1);
            Controls.Add(this.BackColorPicker);
            Controls.Add(label6);
            Controls.Add(this.RotationComboBox);
            Name = "SwitchRocker3WayEditorPlugIn";
            Size = new System.Drawing.Size(552, 224);
            Title = "Switch Rocker 3-Way Editor";
            ResumeLayout(false);
        }

        /// <summary>
        /// The order of these calls fixes the SubPlugIns indexes that SetSubPlugInsValue relies on;
        /// reordering one list without the other hands objects to the wrong editors.
        /// </summary>
        public override void CreateSubPlugIns()
		{
            AddSubPlugIn(new Solvonex.Design.ValueDoubleEditorPlugIn(), "Value",false);
            AddSubPlugIn(new Solvonex.Design.PointerSwitchRocker3WayEditorPlugIn(), "Switch",false);
            AddSubPlugIn(new Solvonex.Design.StepperEditorPlugIn(), "Stepper",false);
            AddSubPlugIn(new Solvonex.Design.UIControlSwitchRocker3WayEditorPlugIn(), "UI Control",false);
            AddSubPlugIn(new Solvonex.Design.OutlineEditorPlugIn(), "Outline",false);
            AddSubPlugIn(new Solvonex.Design.BorderControlEditorPlugIn(), "Border",false);
		}

		public override void SetSubPlugInsValue()
		{
            // The "as" cast yields null when Value is not a SwitchRocker3Way, and the member
            // access then throws a NullReferenceException.
            SubPlugIns[0].Value = (Value as Solvonex.Instrumentation.Professional.SwitchRocker3Way).Value;
            SubPlugIns[1].Value = (Value as Solvonex.Instrumentation.Professional.SwitchRocker3Way).Switch;
            SubPlugIns[2].Value = (Value as Solvonex.Instrumentation.Professional.SwitchRocker3Way).Stepper;
            SubPlugIns[3].Value = (Value as Solvonex.Instrumentation.Professional.SwitchRocker3Way).UIControl;
            SubPlugIns[4].Value = (Value as Solvonex.Instrumentation.Professional.SwitchRocker3Way).Outline;
            SubPlugIns[5].Value = (Value as Solvonex.Instrumentation.Professional.SwitchRocker3Way).Border;
		}
	}
}
