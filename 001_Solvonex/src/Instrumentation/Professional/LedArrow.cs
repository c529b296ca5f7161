/*
 * Implements an arrow-shaped LED control. Its on/off state is a ValueBoolean and its shape is an
 * IndicatorLedArrow, and both are registered as sub-objects at creation. Size and geometry are
 * kept in step both ways: changes to the indicator's HeadSize, BodyLength or Style re-run
 * auto-size, and a manual resize recomputes head and body from the inner size. An optional blinker
 * timer, used only outside design mode, flips the same Value object. Painting hands the draw
 * rectangle and the current value to the indicator.
 */
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using Solvonex.Design;
using Solvonex.Classes;
using Solvonex.Delegates;
using Solvonex.Interfaces;
using Solvonex.Types;

namespace Solvonex.Instrumentation.Professional{
	[Designer(typeof(Solvonex.Design.LedArrowDesigner))]
	[DefaultProperty("Name")]
	[DefaultEvent("ValueChanged")]
	[LicenseProvider(typeof(SolvonexLicenseProviderPro))]
	[Description("LedArrow")]
	[DesignerCategory("code")]
	[ToolboxBitmapAttribute(typeof(ToolboxBitmaps.Access), "LedArrow.bmp")]
	public class LedArrow: ControlBase{
		#region Private Variables
		private IndicatorLedArrow m_Indicator;
		private ValueBoolean m_Value;
		private bool m_BlinkerEnabled;
		private int m_BlinkerRate;
		#endregion
		#region Constructors, Destructor and Create Routine
		public LedArrow(){
			// The license is validated before DoCreate builds the sub-objects and applies
			// defaults.
			m_License = LicenseManager.Validate(typeof(Solvonex.Instrumentation.Professional.LedArrow), this);
			DoCreate();
		}
	
		/// <summary>
		/// The finalizer calls Dispose(false), which only releases unmanaged state; managed resources
		/// are released when the owner disposes the control.
		/// </summary>
		~LedArrow(){
			Dispose(false);
		}
	
		/// <summary>
		/// Value and Indicator must exist before SetDefaults runs, since SetDefaults writes to
		/// Indicator. Value's Changing and Changed are re-raised as this control's events.
		/// </summary>
		protected override void CreateObjects(){
			m_Value = new ValueBoolean();
			AddSubClass(Value);
			
			m_Indicator = new IndicatorLedArrow();
			AddSubClass(Indicator);
			
			Value.Changing += new ValueBooleanEventHandler(OnValueBeforeChange);
			Value.Changed += new ValueBooleanEventHandler(OnValueChanged);
		}
	
		protected override void SetDefaults(){
			base.SetDefaults();
			
			// With a 24 head and a 24 body, a single-head arrow auto-sizes to 48x24, the same as
			// GetDefaultSize.
			Indicator.BodyLength = 24;
			Indicator.HeadSize = 24;
			Indicator.Style = LedArrowStyle.SingleHead;
			Indicator.BevelStyle = BevelStyle.Standard;
			Indicator.ColorInactiveAuto = true;
			Indicator.ColorActive = Color.Lime;
			// The inactive color is derived from the same Lime used for the active color.
			Indicator.ColorInactive = Classes.iColors.ToOffColor(Color.Lime);
			
			// The blinker starts disabled, so the rate assignment that follows creates no timer.
			BlinkerEnabled = false;
			BlinkerRate = 500;
		}
	
		#endregion
		#region GetPlugInXXXXX
		protected override PlugInStandard GetPlugIn() {return new Solvonex.Design.LedArrowEditorPlugIn();}
		protected override string GetPlugInTitle() {return "Led Arrow";}
		#endregion
		#region Layout-Related Methods
		protected override Size GetDefaultSize(){
			return new Size(48, 24);
		}

		/// <summary>
		/// The inner size is ignored. Single head: width = 24 + 24 = 48. Dual head: width = 2*24 +
		/// 24 = 72. The height is always HeadSize.
		/// </summary>
		protected override Size CalculateAutoSize(int innerWidth, int innerHeight) {
		    if (Indicator.Style == LedArrowStyle.SingleHead) {
		        return new Size(Indicator.HeadSize + Indicator.BodyLength, Indicator.HeadSize);
		    }
		    return new Size((2 * Indicator.HeadSize) + Indicator.BodyLength, Indicator.HeadSize);
		}

		/// <summary>
		/// Inverse of CalculateAutoSize. HeadSize is set first because BodyLength is computed from
		/// the new head. An inner size of 60x20 gives head 20 and body 40 for a single head, or
		/// body 20 for a dual head.
		/// </summary>
		protected override void ManualSizeFixup(int innerWidth, int innerHeight) {
			if (Indicator.Style == LedArrowStyle.SingleHead) {
				Indicator.HeadSize = innerHeight;
				Indicator.BodyLength = innerWidth - Indicator.HeadSize;
			}
			else {
				Indicator.HeadSize = innerHeight;
				Indicator.BodyLength = innerWidth - 2 * Indicator.HeadSize;
			}
		    base.ManualSizeFixup(innerWidth, innerHeight);
		}

		protected override void PropertyChangedHook(object sender, string propertyName){
			// Only these three Indicator properties re-run auto-size; every change still reaches
			// the base hook.
			if ((sender == Indicator) && (propertyName == "HeadSize")){
				DoAutoSize();
			}
			if ((sender == Indicator) && (propertyName == "BodyLength")){
				DoAutoSize();
			}
			if ((sender == Indicator) && (propertyName == "Style")){
				DoAutoSize();
			}
			base.PropertyChangedHook(sender, propertyName);
		}
		
		protected override void InternalSetBoundsCore(int x, int y, int width, int height, BoundsSpecified specified){
			// Except while rotating or auto-sizing, the width is raised to fit the heads plus 5
			// pixels. With HeadSize 24, a requested width of 40 becomes 53 for a dual head or 29
			// for a single head. The height is passed through unchanged.
			if (!Rotating && !AutoSizing){
				if ((Indicator.Style == LedArrowStyle.DualHead) && (width < 2 * Indicator.HeadSize + 5)){
					base.InternalSetBoundsCore(x, y, 2 * Indicator.HeadSize + 5, height, specified);
				} else if ((Indicator.Style == LedArrowStyle.SingleHead) && (width < Indicator.HeadSize + 5)){
					base.InternalSetBoundsCore(x, y, Indicator.HeadSize + 5, height, specified);
				}else{
					base.InternalSetBoundsCore(x, y, width, height, specified);
				}
			}else{
				base.InternalSetBoundsCore(x, y, width, height, specified);
			}
		}
		#endregion

		#region Indicator Property
		private bool ShouldSerializeIndicator() {
			// Serialization and reset of the sub-objects are delegated to each object's
			// ISubClassBase implementation.
			return ((ISubClassBase)Indicator).ShouldSerialize();
		}

		private void ResetIndicator() {
			((ISubClassBase)Indicator).ResetToDefault();
		}
		
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[Description("Contains the properties controlling the indicator.")]
		[Category("Solvonex")]
		public IndicatorLedArrow Indicator{
			get{return m_Indicator;}
		}
		#endregion
		#region Value Property
		private bool ShouldSerializeValue(){
			return ((ISubClassBase)Value).ShouldSerialize();
		}

		private void ResetValue() {
			((ISubClassBase)Value).ResetToDefault();
		}
		
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[Description("Value Properties")]
		[Category("Solvonex")]
		public ValueBoolean Value{
			get{return m_Value;}
			// Copies only AsBoolean into the existing object, so the instance from CreateObjects
			// keeps its Changing and Changed subscriptions.
			set{m_Value.AsBoolean = value.AsBoolean;}
		}
		#endregion
		#region Value Changed
		[Category("Solvonex")]
		public event ValueBooleanEventHandler ValueChanged ;
		[Category("Solvonex")]
		public event ValueBooleanEventHandler ValueBeforeChange ;
		
		/// <summary>
		/// Re-raises the event with this control as sender but keeps the original event arguments.
		/// </summary>
		private void OnValueChanged(object sender, ValueBooleanEventArgs e){
			if (ValueChanged != null) ValueChanged(this, e);
		}

		private void OnValueBeforeChange(object sender, ValueBooleanEventArgs e){
			if (ValueBeforeChange != null) ValueBeforeChange(this, e);
		}
		#endregion
		#region BlinkerEnabled Property
		private bool ShouldSerializeBlinkerEnabled() {
			return PropertyShouldSerialize("BlinkerEnabled");
		}

		private void ResetBlinkerEnabled() {
			PropertyReset("BlinkerEnabled");
		}
		[Category("Solvonex")]
		[Description("")]
		public bool BlinkerEnabled{
			get{return m_BlinkerEnabled;}
			set{
				PropertyUpdateDefault("BlinkerEnabled", value);
				if (BlinkerEnabled != value){
					m_BlinkerEnabled = value;
					DoPropertyChange(this, "BlinkerEnabled");
					// The timer runs only when the blinker is enabled at run time; disabling it,
					// or enabling it in the designer, destroys the timer.
					if (m_BlinkerEnabled && !Designing) AnimationTimerCreate(BlinkerRate);
					else AnimationTimerDestroy();
				}
			}
		}
		#endregion
		#region BlinkerRate Property
		private bool ShouldSerializeBlinkerRate() {
			return PropertyShouldSerialize("BlinkerRate");
		}

		private void ResetBlinkerRate() {
			PropertyReset("BlinkerRate");
		}
		[Category("Solvonex")]
		[Description("")]
		public int BlinkerRate{
			get{return m_BlinkerRate;}
			set{
				PropertyUpdateDefault("BlinkerRate", value);
				if (BlinkerRate != value){
					m_BlinkerRate = value;
					DoPropertyChange(this, "BlinkerRate");
					// A running blinker is restarted so that the new rate applies; while the
					// blinker is off, the rate is only stored.
					if (m_BlinkerEnabled && !Designing){
						AnimationTimerDestroy();
						AnimationTimerCreate(BlinkerRate);
					}
				}
			}
		}
		#endregion
		#region AnimationTimerHandler Method, OnAnimationTimerHandler
		protected override void AnimationTimerHandler(object sender){
			// Each tick inverts the value, so one full on-off cycle spans two timer intervals.
			Value.AsBoolean = !Value.AsBoolean;
		}
		#endregion

		/// <summary>
		/// Turns on antialiasing, then lets the indicator draw itself from the draw rectangle and
		/// the current value.
		/// </summary>
		protected override void DoPaint(PaintArgs p) {
			iRectangle r = new iRectangle(p.DrawRectangle);

			p.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
			((IIndicatorLedArrow)Indicator).Draw(p, r, Value);
		}
	}
}
