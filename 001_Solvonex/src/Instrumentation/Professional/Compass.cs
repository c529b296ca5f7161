/*
 * A round instrument control that draws a bezel ring, a filled face, a central position display, a
 * tick scale and pointers. The central display shows the first pointer's value as a normalized
 * angle. Auto sizing and manual sizing use the same layout sum in opposite directions. Auto size
 * derives the width from the position display radius plus the bezel, margins, tick length and
 * widest tick text; manual sizing solves that sum for the radius. Value events from each pointer
 * in the collection are re-raised as the control's ValueChanged and ValueBeforeChange.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

using Solvonex.Interfaces;
using Solvonex.Controls;
using Solvonex.Helpers;
using Solvonex.Classes;
using Solvonex.Types;
using Solvonex.Design;

namespace Solvonex.Instrumentation.Professional
	{
	[ToolboxBitmap(typeof(ToolboxBitmaps.Access), "Compass.bmp")]
	[Description("Compass")]
	[LicenseProvider(typeof(SolvonexLicenseProviderPro))]
	[DesignerCategory("code")]
	[DefaultProperty("Name")]
	[DefaultEvent("ValueChanged")]
	[Designer(typeof(CompassDesigner))]
	public class Compass : ControlBase
		{
		private CompassTickCollection m_Ticks; // Subclasses List.
		private PointerCompassCollection m_Pointers; // Subclasses List.
		private ScaleDisplayCompass m_ScaleDisplay; // Subclass.
		private CompassPositionDisplay m_PositionDisplay; // Subclass.
		private BevelThick m_Bezel; // Subclass.
		/// <summary>
		/// Color.Empty here means the face follows BackColor; see the FaceColor getter.
		/// </summary>
		private Color m_FaceColor;
		
		[Category("Solvonex")]
		public event Delegates.ValueDoubleEventHandler ValueChanged;
		[Category("Solvonex")]
		public event Delegates.ValueDoubleEventHandler ValueBeforeChange;

		protected override PlugInStandard GetPlugIn()
			{
			return new CompassEditorPlugIn();
			}

		protected override string GetPlugInTitle()
			{
			return "Compass";
			}
		
		public Compass()
			{
			// The license is validated before DoCreate builds the sub-objects.
			m_License = LicenseManager.Validate(typeof(Compass), this);
			DoCreate();
			}

		~Compass()
			{
			Dispose(false);
			}

		protected override void CreateObjects()
			{
			m_ScaleDisplay = new ScaleDisplayCompass();
			AddSubClass(ScaleDisplay);
			m_PositionDisplay = new CompassPositionDisplay();
			AddSubClass(PositionDisplay);
			m_Bezel = new BevelThick();
			AddSubClass(m_Bezel);
			
			m_Ticks = new CompassTickCollection(this);

			// The added and removed handlers wire or unwire each pointer's Value events, so
			// pointers added after this point also forward to ValueChanged and ValueBeforeChange.
			m_Pointers = new PointerCompassCollection(this);
			m_Pointers.ObjectAdded += new Delegates.AddRemoveObjectEventHandler(m_Pointers_ObjectAdded);
			m_Pointers.ObjectRemoved += new Delegates.AddRemoveObjectEventHandler(m_Pointers_ObjectRemoved);
			}

		protected override void SetComponentDefaults()
			{
			Ticks.Reset();
			Pointers.Reset();
			}

		protected override void SetDefaults()
			{
			base.SetDefaults();
			// ForeColor and FaceColor go through their property setters, so the values assigned
			// here pass through PropertyUpdateDefault.
			ForeColor = Color.Empty;
			FaceColor = Color.Navy;

				ScaleDisplay.MarginInner = 3;
				ScaleDisplay.MarginOuter = 3;
				ScaleDisplay.TextFont = null;
				ScaleDisplay.TextForeColor = Color.White;
				ScaleDisplay.TextMargin = 2;
				ScaleDisplay.TickLength = 6;
				ScaleDisplay.TickThickness = 2;
				ScaleDisplay.TickColor = Color.Aqua;
				PositionDisplay.Radius = 22;
				PositionDisplay.BackColor = Color.Empty;
				PositionDisplay.TextVisible = true;
				PositionDisplay.TextFont = null;
				PositionDisplay.TextForeColor = Color.Empty;
				PositionDisplay.TextFormat.Precision = 1;
					PositionDisplay.TextFormat.PrecisionStyle = PrecisionStyle.Fixed;
					PositionDisplay.TextFormat.UnitsText = "°";

				Bezel.Thickness = 6;
				Bezel.Color = Color.Empty;
				Bezel.Style = BevelStyle.WINDOWRAISEDINNER;
			}

		protected override Size GetDefaultSize()
			{
			return new Size(132, 132);
			}

		protected override void InternalSetBoundsCore(int x, int y, int width, int height, BoundsSpecified specified)
			{
			// Height is replaced with width, so the control stays square: a request for 200x100
			// becomes 200x200.
			base.InternalSetBoundsCore (x, y, width, width, specified);
			}

		protected override Size CalculateAutoSize(int innerWidth, int innerHeight)
			{
			// Returning Size.Empty during loading skips the text measurement, which needs a
			// Graphics from the control.
			if(Loading)
					{
					return Size.Empty;
					}

			// The Graphics is only used to measure the widest tick label and is disposed before
			// the size is computed.
			Graphics graphics = this.CreateGraphics();
			PaintArgs p = new PaintArgs(graphics, InnerRectangle, Color.Empty);
			int textWidth = ScaleDisplay.GetMaxTextWidth(p, Ticks);
			graphics.Dispose();
			// The sum covers one radius from the center to the outer edge, doubled for the
			// diameter. For example, with ActualThickness 6, Radius 22, margins 3 and 3,
			// TextMargin 2, TickLength 6 and text width 10, the sum is 52 and the width is 104.
			int width = (Bezel.ActualThickness + PositionDisplay.Radius + ScaleDisplay.MarginInner + ScaleDisplay.MarginOuter + ScaleDisplay.TextMargin + ScaleDisplay.TickLength + textWidth) * 2;
			return new Size(width, width);
			}

		protected override void ManualSizeFixup(int innerWidth, int innerHeight)
			{
			Graphics graphics = this.CreateGraphics();
			PaintArgs p = new PaintArgs(graphics, InnerRectangle, Color.Empty);
			int textWidth = ScaleDisplay.GetMaxTextWidth(p, Ticks);
			graphics.Dispose();

			// This is the inverse of CalculateAutoSize. With innerWidth 132 and the same parts (6,
			// 3, 3, 2, 6, 10), the radius is 66 − 30 = 36; integer division drops an odd pixel.
			this.PositionDisplay.Radius = innerWidth / 2 - Bezel.ActualThickness - ScaleDisplay.MarginInner - ScaleDisplay.MarginOuter - ScaleDisplay.TextMargin - ScaleDisplay.TickLength - textWidth;
			base.ManualSizeFixup(innerWidth, innerHeight);
			}

		protected override void PropertyChangedHook(object sender, String propertyName)
			{
			// Changes to the scale, position display and bezel all alter the layout sum, so each
			// of them re-runs auto sizing.
			if (sender == ScaleDisplay)
				{
				DoAutoSize(); // in case tick length changed...
				}

			if (sender == PositionDisplay)
				{
				DoAutoSize();
				}

			if(sender == Bezel)
				{
				DoAutoSize();
				}
			
			// The control's own Font counts only when this instance is the sender.
			if((sender == this) && (propertyName == "Font"))
				{
				DoAutoSize();
				}
			base.PropertyChangedHook(sender, propertyName);
			}

		#region ------------------------ Subclasses and Collections / Properties --------------------------
		Boolean ShouldSerializeValue()
			{ return (Value != null) && ((ISubClassBase)Value).ShouldSerialize(); }

		void ResetValue()
			{ if (Value != null) ((ISubClassBase)Value).ResetToDefault(); }

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Category("Solvonex")]
		[Description("")]
		public ValueDouble Value
			{
			get 
				{ 
				// Value proxies the first pointer; with no pointers the getter returns null and
				// the setter does nothing.
				if(Pointers.Count > 0)
					return Pointers[0].Value;
				return null;
				}
			set 
				{ 
				if(Pointers.Count > 0)
					Pointers[0].Value = value;
				}
			}

		Boolean ShouldSerializeScaleDisplay()
			{ return ((ISubClassBase)ScaleDisplay).ShouldSerialize(); }

		void ResetScaleDisplay()
			{ ((ISubClassBase)ScaleDisplay).ResetToDefault(); }

		[Category("Solvonex")]
		[Description("")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public ScaleDisplayCompass ScaleDisplay
			{
			get { return m_ScaleDisplay; }
			}

		Boolean ShouldSerializePositionDisplay()
			{ return ((ISubClassBase)PositionDisplay).ShouldSerialize(); }

		void ResetPositionDisplay()
			{ ((ISubClassBase)PositionDisplay).ResetToDefault(); }

		[Category("Solvonex")]
		[Description("")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public CompassPositionDisplay PositionDisplay
			{
			get { return m_PositionDisplay; }
			}

		/// <summary>
		/// The collections are serialized whenever they are non-empty, with no comparison against
		/// their reset contents.
		/// </summary>
		Boolean ShouldSerializeTicks()
			{ return (Ticks.Count != 0); }

		void ResetTicks()
			{ Ticks.Reset(); }

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[Category("Solvonex")]
		[Description("")]
		public CompassTickCollection Ticks
			{
			get { return m_Ticks; }
			}

		Boolean ShouldSerializePointers()
			{ return (Pointers.Count != 0); }

		void ResetPointers()
			{ Pointers.Reset(); }

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[Category("Solvonex")]
		[Description("")]
		public PointerCompassCollection Pointers
			{
			get { return m_Pointers; }
			}

		Boolean ShouldSerializeBezel()
			{ return ((ISubClassBase)Bezel).ShouldSerialize(); }

		void ResetBezel()
			{ ((ISubClassBase)Bezel).ResetToDefault(); }

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[Description("Bezel properties")]
		public BevelThick Bezel
			{
			get { return m_Bezel; }
			}

		Boolean ShouldSerializeFaceColor() 
			{ return PropertyShouldSerialize("FaceColor"); } 

		void ResetFaceColor()
			{ PropertyReset("FaceColor"); }

		[Description("")]
		[Category("Solvonex")]
		[RefreshProperties(RefreshProperties.Repaint)]
		public Color FaceColor
			{
			get
				{
				// While defaults are being read, the raw field is returned, so Color.Empty is
				// recorded rather than BackColor.
				if (GettingDefault)
					return m_FaceColor;
				if (m_FaceColor == Color.Empty)
					return BackColor;
				return m_FaceColor;
				}
			set
				{
				// The comparison uses the getter, which can return BackColor. For example, if the
				// field is Empty and BackColor is Navy, setting Navy stores nothing and the face
				// keeps following BackColor.
				PropertyUpdateDefault("FaceColor", value);

				if(this.FaceColor != value)
					{
					m_FaceColor = value;
					DoPropertyChange(this, "FaceColor");
					}
				}
			}
		#endregion

		private void m_Pointers_ObjectAdded(object sender, ObjectEventArgs e)
			{
				(e.Object as PointerCompass).Value.Changing += new Delegates.ValueDoubleEventHandler(OnValueBeforeChange);
				(e.Object as PointerCompass).Value.Changed += new Delegates.ValueDoubleEventHandler(OnValueChanged);
			}

		private void m_Pointers_ObjectRemoved(object sender, ObjectEventArgs e)
			{
				(e.Object as PointerCompass).Value.Changing -= new Delegates.ValueDoubleEventHandler(OnValueBeforeChange);
				(e.Object as PointerCompass).Value.Changed -= new Delegates.ValueDoubleEventHandler(OnValueChanged);
			}

		private void OnValueChanged(Object sender, ValueDoubleEventArgs e)
			{
			// The event is re-raised with the compass as sender instead of the pointer's value.
			if (ValueChanged != null)
				ValueChanged(this, e);
			}

		private void OnValueBeforeChange(Object sender, ValueDoubleEventArgs e)
			{
			if(ValueBeforeChange != null)
				ValueBeforeChange(this, e);
			}
		#region --------------------------- Paint stuff ------------------------
		protected override void DoPaint(PaintArgs p)
			{
			// Drawing order sets the layering: bezel, face, position display, scale, then the
			// pointers on top.
			p.Graphics.SmoothingMode = SmoothingMode.AntiAlias;
			Rectangle r = p.DrawRectangle;
			Point center = p.CenterPoint;
			((IBevelThick)Bezel).Draw(p, r, ShapeBasic.Ellipse, BackColor);
			// A negative inflate shrinks the rectangle by the bezel thickness on every side, so
			// the face fills only the area inside the bezel.
			r.Inflate(-Bezel.ActualThickness, -Bezel.ActualThickness);
			p.Graphics.FillEllipse(p.Graphics.Brush(FaceColor), r);
			// With no pointers the position display is drawn at angle 0.
			if(this.Value != null)
				((ICompassPositionDisplay)PositionDisplay).Draw(p, center, Math2.AngleNormalized(this.Value.AsDouble));
			else
				((ICompassPositionDisplay)PositionDisplay).Draw(p, center, Math2.AngleNormalized(0));
			((IScaleDisplayCompass)ScaleDisplay).Draw(p, center, PositionDisplay.Radius, this.Ticks);
			foreach(IPointerCompass pointer in Pointers)
				{
				// The scale and pointers are both positioned from PositionDisplay.Radius, so
				// changing that radius moves them too.
				pointer.Draw(p, center, PositionDisplay.Radius);
				}
			}
		#endregion
		}
	}
