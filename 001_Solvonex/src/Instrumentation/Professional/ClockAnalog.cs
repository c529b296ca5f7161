using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using System.Drawing.Design;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using System.Globalization;
using Solvonex.Classes;
using Solvonex.Interfaces;
using Solvonex.Delegates;

namespace Solvonex.Instrumentation.Professional
{
	[DesignerCategory("code")]
	[Description("ClockAnalog")]
	[LicenseProviderAttribute(typeof(SolvonexLicenseProviderPro))]
	[DefaultProperty("Name")]
	[ToolboxBitmap(typeof(ToolboxBitmaps.Access), "ClockAnalog.bmp")]
	[DefaultEvent("ValueChanged")]
	[Designer(typeof(Solvonex.Design.ClockAnalogDesigner))]
	public class ClockAnalog : ControlBase
	{
		/// <summary>
		/// Created once in CreateObjects and never replaced; the Value setter copies into it, so
		/// the event handlers stay attached.
		/// </summary>
		private ValueDateTime m_Value;
		private bool m_AutoUpdate;
		private int m_BezelOuterThickness;
		private int m_BezelInnerThickness;
		private int m_HourHandSize;
		private int m_MinuteHandSize;
		private Color m_BezelColor;
		private Color m_FaceColor;
		private Color m_HourHandColor;
		private Color m_MinuteHandColor;
		private Color m_SecondHandColor;
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.ClockAnalogEditorPlugIn();
		}
		protected override string GetPlugInTitle()
		{
			return "Clock Analog";
		}
		[Category("Solvonex")]
		public event ValueDateTimeEventHandler ValueChanged;
		[Category("Solvonex")]
		public event ValueDateTimeEventHandler ValueBeforeChange;
		/// <summary>
		/// The license is validated before DoCreate, so an invalid license stops construction
		/// before any objects or defaults are set up.
		/// </summary>
		public ClockAnalog()
		{
			m_License = LicenseManager.Validate(typeof(ClockAnalog), this);
			DoCreate();
		}
		~ClockAnalog()
		{
			// Dispose of all used resources, the destructor should never be called in an application.
			// so if you see this destructor called during debug the app is not disposing of your controls.
			Dispose(false);
		}
		/// <summary>
		/// Value's Changing and Changed events are forwarded as ValueBeforeChange and ValueChanged
		/// with this control as the sender.
		/// </summary>
		protected override void CreateObjects()
		{
			m_Value = new ValueDateTime();
			AddSubClass(Value);
			Value.Changing += new ValueDateTimeEventHandler(OnValueBeforeChange);
			Value.Changed += new ValueDateTimeEventHandler(OnValueChanged);
		}
		/// <summary>
		/// The color properties are set to Empty here, so each one follows Color until it is given
		/// its own value.
		/// </summary>
		protected override void SetDefaults()
		{
			base.SetDefaults();
			// With the field starting false, this call differs from it and so starts the
			// half-second timer at construction.
			AutoUpdate = true;
			base.ForeColor = Color.White;
			BezelOuterThickness = 8;
			BezelInnerThickness = 2;
			HourHandSize = 4;
			MinuteHandSize = 4;
			Color = Color.Empty;
			BezelColor = Color.Empty;
			FaceColor = Color.Empty;
			HourHandColor = Color.Empty;
			SecondHandColor = Color.Empty;
			MinuteHandColor = Color.Empty;
		}
		protected override Size GetDefaultSize()
		{
			return new Size(128, 128);
		}
		#region Properties
		private bool ShouldSerializeValue()
		{
			return Value.ShouldSerialize();
		}
		private void ResetValue()
		{
			Value.ResetToDefault();
		}
		[Category("Solvonex")]
		[Description("")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public ValueDateTime Value
		{
			get
			{
				return m_Value;
			}
			// Only the time is copied, so the existing instance and its event wiring are kept; a
			// null value throws here.
			set
			{
				m_Value.AsDateTime = value.AsDateTime;
			}
		}
		private bool ShouldSerializeAutoUpdate() { return PropertyShouldSerialize("AutoUpdate"); }
		private void ResetAutoUpdate() { PropertyReset("AutoUpdate"); }
		[RefreshProperties(RefreshProperties.All)]
		[Category("Solvonex")]
		[Description("")]
		public bool AutoUpdate
		{
			get
			{
				return m_AutoUpdate;
			}
			set
			{
				// The default is recorded before the comparison, so it is updated even when the
				// value does not change.
				PropertyUpdateDefault("AutoUpdate", value);
				if (AutoUpdate != value)
				{
					m_AutoUpdate = value;
					DoPropertyChange(this, "AutoUpdate");
					// At 500 ms the timer runs twice per second, so a change of second is seen
					// within half a second.
					if (m_AutoUpdate)
						AnimationTimerCreate(500);
					else
						AnimationTimerDestroy();
				}
			}
		}
		private bool ShouldSerializeBezelOuterThickness() { return PropertyShouldSerialize("BezelOuterThickness"); }
		private void ResetBezelOuterThickness() { PropertyReset("BezelOuterThickness"); }		
		[Description("")]
		[Category("Solvonex")]
		[RefreshProperties(RefreshProperties.All)]
		public int BezelOuterThickness
		{
			get
			{
				return m_BezelOuterThickness;
			}
			set
			{
				PropertyUpdateDefault("BezelOuterThickness", value);
				if (BezelOuterThickness != value)
				{
					m_BezelOuterThickness = value;					
					DoPropertyChange(this, "BezelOuterThickness");
				}
			}
		}
		private bool ShouldSerializeBezelInnerThickness() { return PropertyShouldSerialize("BezelInnerThickness"); }
		private void ResetBezelInnerThickness() { PropertyReset("BezelInnerThickness"); }
		[Category("Solvonex")]
		[RefreshProperties(RefreshProperties.All)]
		[Description("")]
		public int BezelInnerThickness
		{
			get
			{
				return m_BezelInnerThickness;
			}
			set
			{
				PropertyUpdateDefault("BezelInnerThickness", value);
				if (BezelInnerThickness != value)
				{
					m_BezelInnerThickness = value;				
					DoPropertyChange(this, "BezelInnerThickness");
				}
			}
		}				
		private bool ShouldSerializeHourHandSize() { return PropertyShouldSerialize("HourHandSize"); }
		private void ResetHourHandSize() { PropertyReset("HourHandSize"); }
		[RefreshProperties(RefreshProperties.All)]
		[Category("Solvonex")]
		[Description("")]
		public int HourHandSize
		{
			get
			{
				return m_HourHandSize;
			}
			set
			{
				PropertyUpdateDefault("HourHandSize", value);
				if (HourHandSize != value)
				{
					m_HourHandSize = value;
					DoPropertyChange(this, "HourHandSize");
				}
			}
		}
		private bool ShouldSerializeMinuteHandSize() { return PropertyShouldSerialize("MinuteHandSize"); }
		private void ResetMinuteHandSize() { PropertyReset("MinuteHandSize"); }
		[RefreshProperties(RefreshProperties.All)]
		[Description("")]
		[Category("Solvonex")]
		public int MinuteHandSize
		{
			get
			{
				return m_MinuteHandSize;
			}
			set
			{
				PropertyUpdateDefault("MinuteHandSize", value);
				if (MinuteHandSize != value)
				{
					m_MinuteHandSize = value;
					DoPropertyChange(this, "MinuteHandSize");
				}
			}
		}
		private bool ShouldSerializeColor() { return PropertyShouldSerialize("Color"); }
		private void ResetColor() { PropertyReset("Color"); }
		[RefreshProperties(RefreshProperties.All)]
		[Category("Solvonex")]
		[Description("")]
		public new Color Color
		{
			get
			{
				return base.Color;
			}
			set
			{
				base.Color = value;
			}
		}

		private bool ShouldSerializeBezelColor() { return PropertyShouldSerialize("BezelColor"); }
		private void ResetBezelColor() { PropertyReset("BezelColor"); }
		[RefreshProperties(RefreshProperties.All)]
		[Category("Solvonex")]
		[Description("")]
		public Color BezelColor
		{
			get
			{
				// While the default is being read, the raw field is returned, so an Empty default
				// stays Empty and does not take on Color.
				if (GettingDefault)
				{
					return m_BezelColor;
				}
				// Empty means "use Color", so the bezel follows Color until it is given its own
				// color.
				if (m_BezelColor == Color.Empty)
					return Color;
				return m_BezelColor;
			}
			set
			{
				PropertyUpdateDefault("BezelColor", value);
				// This compares against the effective color, so setting the color Color already
				// supplies stores nothing and stays Empty.
				if (BezelColor != value)
				{
					m_BezelColor = value;
					DoPropertyChange(this, "BezelColor");
				}
			}
		}
		private bool ShouldSerializeFaceColor() { return PropertyShouldSerialize("FaceColor"); }
		private void ResetFaceColor() { PropertyReset("FaceColor"); }
		[Description("")]
		[Category("Solvonex")]
		[RefreshProperties(RefreshProperties.All)]
		public Color FaceColor
		{
			get
			{
				// Same rule as BezelColor: the raw field is returned while the default is read,
				// otherwise Empty falls back to Color.
				if (GettingDefault)
				{
					return m_FaceColor;
				}
				if (m_FaceColor == Color.Empty)
					return Color;
				return m_FaceColor;
			}
			set
			{
				PropertyUpdateDefault("FaceColor", value);
				if (FaceColor != value)
				{
					m_FaceColor = value;
					DoPropertyChange(this, "FaceColor");
				}
			}
		}
		private bool ShouldSerializeHourHandColor() { return PropertyShouldSerialize("HourHandColor"); }
		private void ResetHourHandColor() { PropertyReset("HourHandColor"); }
		[Category("Solvonex")]
		[Description("")]
		[RefreshProperties(RefreshProperties.All)]
		public Color HourHandColor
		{
			get
			{
				if (GettingDefault)
				{
					return m_HourHandColor;
				}
				if (m_HourHandColor == Color.Empty)
					return Color;
				return m_HourHandColor;
			}
			set
			{
				PropertyUpdateDefault("HourHandColor", value);
				if (HourHandColor != value)
				{
					m_HourHandColor = value;
					DoPropertyChange(this, "HourHandColor");
				}
			}
		}
		private bool ShouldSerializeMinuteHandColor() { return PropertyShouldSerialize("MinuteHandColor"); }
		private void ResetMinuteHandColor() { PropertyReset("MinuteHandColor"); }
		[Category("Solvonex")]
		[Description("")]
		[RefreshProperties(RefreshProperties.All)]
		public Color MinuteHandColor
		{
			get
			{
				if (GettingDefault)
				{
					return m_MinuteHandColor;
				}
				if (m_MinuteHandColor == Color.Empty)
					return Color;
				return m_MinuteHandColor;
			}
			set
			{
				PropertyUpdateDefault("MinuteHandColor", value);
				if (MinuteHandColor != value)
				{
					m_MinuteHandColor = value;
					DoPropertyChange(this, "MinuteHandColor");
				}
			}
		}
		private bool ShouldSerializeSecondHandColor() { return PropertyShouldSerialize("SecondHandColor"); }
		private void ResetSecondHandColor() { PropertyReset("SecondHandColor"); }
		[RefreshProperties(RefreshProperties.All)]
		[Category("Solvonex")]
		[Description("")]
		public Color SecondHandColor
		{
			get
			{
				if (GettingDefault)
				{
					return m_SecondHandColor;
				}
				if (m_SecondHandColor == Color.Empty)
					return Color;
				return m_SecondHandColor;
			}
			set
			{
				PropertyUpdateDefault("SecondHandColor", value);
				if (SecondHandColor != value)
				{
					m_SecondHandColor = value;
					DoPropertyChange(this, "SecondHandColor");
				}
			}
		}
		/// <summary>
		/// Passes this control as the sender in place of the Value object.
		/// </summary>
		private void OnValueChanged(object sender, ValueDateTimeEventArgs e)
		{
			if (ValueChanged != null)
				ValueChanged(this, e);
		}
		private void OnValueBeforeChange(object sender, ValueDateTimeEventArgs e)
		{
			if (ValueBeforeChange != null)
				ValueBeforeChange(this, e);
		}
		#endregion
		/// <summary>
		/// Draws a hand shaped like a teardrop: a half circle of radius size behind the center,
		/// joined by two straight lines to a point at radius along angle.
		/// </summary>
		private void DrawHand(PaintArgs p, Color color, Point centerPoint, double radius, int size, double angle)
		{
			Rectangle r = new Rectangle(centerPoint.X - size, centerPoint.Y - size, size * 2, size * 2);
			GraphicsPath path = new GraphicsPath();
			path.StartFigure();
			// The arc runs from angle+90 through 180 degrees, so it covers the side of the center
			// that faces away from the tip.
			path.AddArc(r, (float)(angle + 90), 180);
			Point p1 = Math2.ToRotatedPoint(angle - 90, size, centerPoint);
			Point p2 = Math2.ToRotatedPoint(angle, radius, centerPoint);
			path.AddLine(p1, p2);
			p1 = Math2.ToRotatedPoint(angle, radius, centerPoint);
			p2 = Math2.ToRotatedPoint(angle + 90, size, centerPoint);
			path.AddLine(p1, p2);
			path.CloseFigure();
			// The shading is lightest at the pivot and darker toward the edges.
			PathGradientBrush pb = new PathGradientBrush(path);
			pb.CenterColor = color;
			pb.SurroundColors = new Color[] { iColors.Darken2(color) };
			pb.CenterPoint = centerPoint;
			p.Graphics.FillPath(pb, path);
			pb.Dispose();
			path.Dispose();
		}
		/// <summary>
		/// Each tick writes the current time into Value, which raises ValueBeforeChange and
		/// ValueChanged.
		/// </summary>
		protected override void AnimationTimerHandler(object sender)
		{
			Value.AsDateTime = System.DateTime.Now;
		}
		protected override void DoPaint(PaintArgs p)
		{
			p.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
			Rectangle r1 = new Rectangle(p.Left, p.Top, p.Width, p.Height);
			// The ellipse is one pixel smaller than the bounds so that its right and bottom edges
			// are not clipped.
			Rectangle r2 = new Rectangle(p.Left, p.Top, p.Width - 1, p.Height - 1);

			Point centerPoint = p.CenterPoint;

			GraphicsPath path1 = new GraphicsPath();
			GraphicsPath path2 = new GraphicsPath();

			path1.AddRectangle(r1);
			path2.AddEllipse(r2);

			PathGradientBrush pgb = new PathGradientBrush(path1);
			pgb.CenterColor = Color.White;
			pgb.SurroundColors = new Color[] { iColors.Darken2(BezelColor) };
			float angle;
			// All three gradients put their center at the top-left corner, which lights every ring
			// from that side.
			pgb.CenterPoint = new Point(r1.Left, r1.Top);
			p.Graphics.FillPath(pgb, path2);
			pgb.Dispose();
			path1.Dispose();
			path2.Dispose();

			// Steps move inward: the outer bezel, then the inner bezel, then the face. Each one
			// shrinks by the thickness before it.
			r1.Inflate(-BezelOuterThickness, -BezelOuterThickness);
			r2.Inflate(-BezelOuterThickness, -BezelOuterThickness);

			path1 = new GraphicsPath();
			path2 = new GraphicsPath();

			path1.AddRectangle(r1);
			path2.AddEllipse(r2);

			pgb = new PathGradientBrush(path1);
			pgb.CenterColor = iColors.Darken3(BezelColor);
			pgb.SurroundColors = new Color[] { BezelColor };
			pgb.CenterPoint = new Point(r1.Left, r1.Top);
			p.Graphics.FillPath(pgb, path2);
			pgb.Dispose();
			path1.Dispose();
			path2.Dispose();

			r1.Inflate(-BezelInnerThickness, -BezelInnerThickness);
			r2.Inflate(-BezelInnerThickness, -BezelInnerThickness);

			path1 = new GraphicsPath();
			path2 = new GraphicsPath();

			path1.AddRectangle(r1);
			path2.AddEllipse(r2);

			pgb = new PathGradientBrush(path1);
			pgb.CenterColor = iColors.Darken2(FaceColor);
			pgb.SurroundColors = new Color[] { iColors.Darken3(FaceColor) };
			pgb.CenterPoint = new Point(r1.Left, r1.Top);
			p.Graphics.FillPath(pgb, path2);
			pgb.Dispose();
			path1.Dispose();
			path2.Dispose();

			Size size = p.Graphics.MeasureString(this.Font);
			int space = 5;
			// This is the radius for the numerals. Inside the bezels and a 5-pixel gap, half the
			// text's diagonal is also taken off so the numerals stay on the face. Example: width
			// 128 gives 64-8-2-5 = 49 before that subtraction.
			double radius = (p.WidthHalf - BezelOuterThickness - BezelInnerThickness - space) - Math2.Hypotenuse(size.Width, size.Height) / 2;

			DrawStringFormat format = new DrawStringFormat();
			format.LineAlignment = StringAlignment.Center;
			format.Alignment = StringAlignment.Center;

			for (int i = 1; i < 13; i++)
			{
				string value = i.ToString(System.Globalization.CultureInfo.CurrentCulture);
				// The 270-degree offset puts 12 at 630, which is the same angle as 270, the angle
				// the hands use for zero.
				angle = (i * 30) + 270;
				Point p1 = Math2.ToRotatedPoint(angle, radius, centerPoint);
				p.Graphics.DrawString(value, this.Font, p.Graphics.Brush(this.ForeColor), p1, format);
			}

			// Taking the hour modulo 12 puts 13:00 at the same position as 1:00.
			int hour = Value.AsDateTime.Hour % 12;
			int minute = Value.AsDateTime.Minute;
			int second = Value.AsDateTime.Second;

			// The hour hand also moves with the minutes and seconds. At 3:30:00 it sits at 270 +
			// 3.5*30 = 375, halfway between 3 and 4.
			angle = 270 + (hour + minute / 60f + second / 3600f) * 30;

			// The hour hand is 3/4 the length of the minute hand.
			DrawHand(p, HourHandColor, centerPoint, radius * 0.75, HourHandSize, angle);

			// The minute hand moves in whole-minute steps of 6 degrees and ignores the seconds.
			// For example, 20 minutes gives 390.
			angle = 270 + (minute * 6);

			DrawHand(p, MinuteHandColor, centerPoint, radius, MinuteHandSize, angle);
						
			angle = 270 + (second * 6);

			// The second hand is a plain line and does not use the teardrop shape.
			Point p2 = Math2.ToRotatedPoint(angle, radius, centerPoint);
			p.Graphics.DrawLine(p.Graphics.Pen(SecondHandColor), centerPoint, p2);
		}
	}
}
