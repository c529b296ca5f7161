/*
 * Draws a compass scale around a center point: each visible tick gets a radial line, and its text
 * is placed farther out along the same angle. Each property setter calls PropertyUpdateDefault
 * first and raises DoPropertyChange only when the value really changes. TextFont and TextForeColor
 * fall back to the owning control's font and fore color when unset, except while GettingDefault is
 * set. Painting comes in through the interface method, which forwards to the private Draw. Draw
 * measures the widest label once, so every label sits at the same distance from the center.
 */
namespace Solvonex.Classes {
	using System;
	using System.Drawing;
	using System.Drawing.Design;
	using System.ComponentModel;
	using Solvonex.Design;
	using Solvonex.Design.Plugin;
	using Solvonex.Design.Converter;

	/// <summary>
	/// Controls the scale display layout properties.
	/// </summary>
	[DescriptionAttribute("Controls the scale display layout properties.")]
	[DefaultProperty("Visible")]
	public sealed class ScaleDisplayCompass : SubClassBase, Interfaces.IScaleDisplayCompass{
		#region GraphicalControlEditor Section
		/// <summary>
		/// Supplies the editor page that the graphical editor shows for this object, under the
		/// title from GetPlugInTitle.
		/// </summary>
		protected override PlugInStandard GetPlugIn() {
			return new ScaleDisplayCompassEditorPlugIn();
		}
    
		protected override string GetPlugInTitle() {
			return "Scale Display";
		}
		#endregion

		/// <summary>
		/// This explicit implementation is the only way outside code can reach the private Draw.
		/// </summary>
		void Solvonex.Interfaces.IScaleDisplayCompass.Draw(PaintArgs p, System.Drawing.Point centerPoint, double radius, CompassTickCollection ticks){
			Draw(p, centerPoint, radius, ticks);
		}
		#region Member Variables
		int m_MarginInner;
		int m_MarginOuter;
		/// <summary>
		/// A null font means "use the owning control's font", as resolved by TextFont.
		/// </summary>
		Font m_TextFont;
		/// <summary>
		/// Color.Empty means "use the owning control's fore color", as resolved by TextForeColor.
		/// </summary>
		Color m_TextForeColor;
		int m_TextMargin;
		int m_TickLength;
		int m_TickThickness;
		Color m_TickColor;
		#endregion

 		public ScaleDisplayCompass() : base() {
			DoCreate();
		}

		#region Property MarginInner
		private bool ShouldSerializeMarginInner() {
			return PropertyShouldSerialize("MarginInner");
		}
          
		void ResetMarginInner() {
			PropertyReset("MarginInner");
		}

		[
			DescriptionAttribute("")
		]
		public int MarginInner {
			get {
				return m_MarginInner;
			}
			set {      
				// PropertyUpdateDefault runs before the comparison, so it sees every assigned
				// value, even one equal to the current value.
				PropertyUpdateDefault( "MarginInner", value );
				if ( MarginInner != value ) {
					m_MarginInner = value;
					DoPropertyChange(this, "MarginInner");
				}
			}
		}
		#endregion

		#region Property MarginOuter
		private bool ShouldSerializeMarginOuter() {
			return PropertyShouldSerialize("MarginOuter");
		}
          
		void ResetMarginOuter() {
			PropertyReset("MarginOuter");
		}

		[
			DescriptionAttribute("")
		]
		public int MarginOuter {
			get {
				return m_MarginOuter;
			}
			set {      
				PropertyUpdateDefault( "MarginOuter", value );
				if ( MarginOuter != value ) {
					m_MarginOuter = value;
					DoPropertyChange(this, "MarginOuter");
				}
			}
		}
		#endregion

		#region Property TextFont
		private bool ShouldSerializeTextFont() {
			return PropertyShouldSerialize("TextFont");
		}

		void ResetTextFont() {
			PropertyReset("TextFont");
		}

		/// <summary>
		/// The font used on the scale text.
		/// </summary>
		[
			DescriptionAttribute("")
		]
		[
			DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Visible)
		]
		public Font TextFont {
			get {
				// While GettingDefault is set, the raw field is returned, so an unset font stays
				// null instead of showing the control's font.
				if (GettingDefault) {
					return m_TextFont;
				}

				// With no ControlBase attached, an unset font returns null.
				if (m_TextFont == null && ControlBase != null) {
					return ControlBase.Font; 
				} else {
					return m_TextFont; 
				}
			}
			set {
				PropertyUpdateDefault( "TextFont", value );
				// The comparison uses the effective font, which may be the fallback. If
				// GPFunctions.Equals reports the control's font equal to the value, assigning it
				// while unset stores nothing and raises no change.
				if ( ! GPFunctions.Equals(TextFont, value) ) {
					m_TextFont = value;
					DoPropertyChange(this, "TextFont");
				}
			}
		}
		#endregion
       
		#region Property TextForeColor
		private bool ShouldSerializeTextForeColor() {
			return PropertyShouldSerialize("TextForeColor");
		}

		void ResetTextForeColor() {
			PropertyReset("TextForeColor");
		}

		/// <summary>
		/// The color of the scales text.
		/// </summary>
		[
			RefreshProperties(RefreshProperties.All)
		]
		[
			DescriptionAttribute("")
		]
		public Color TextForeColor {
			get {
				if (GettingDefault) {
					return m_TextForeColor;
				}

				// Color.Empty is treated as unset and replaced by the control's fore color when a
				// ControlBase exists.
				if (m_TextForeColor == Color.Empty && ControlBase != null) {
					return ControlBase.ForeColor; 
				} else {
					return m_TextForeColor; 
				}
				
			}
			set {
				PropertyUpdateDefault( "TextForeColor", value );
				// As with TextFont, this compares against the effective color, so assigning the
				// fallback color while unset changes nothing.
				if (TextForeColor != value) {
					m_TextForeColor = value;
					DoPropertyChange(this, "TextForeColor");
				}
			}
		}
		#endregion

		#region Property TextMargin
		private bool ShouldSerializeTextMargin() {
			return PropertyShouldSerialize("TextMargin");
		}
          
		void ResetTextMargin() {
			PropertyReset("TextMargin");
		}

		[
			DescriptionAttribute("")
		]
		public int TextMargin {
			get {
				return m_TextMargin;
			}
			set {      
				PropertyUpdateDefault( "TextMargin", value );
				if ( TextMargin != value ) {
					m_TextMargin = value;
					DoPropertyChange(this, "TextMargin");
				}
			}
		}
		#endregion

		#region Property TickLength
		private bool ShouldSerializeTickLength() {
			return PropertyShouldSerialize("TickLength");
		}
          
		void ResetTickLength() {
			PropertyReset("TickLength");
		}

		[
			DescriptionAttribute("")
		]
		public int TickLength {
			get {
				return m_TickLength;
			}
			set {      
				PropertyUpdateDefault( "TickLength", value );
				if ( TickLength != value ) {
					m_TickLength = value;
					DoPropertyChange(this, "TickLength");
				}
			}
		}
		#endregion

		#region Property TickThickness
		private bool ShouldSerializeTickThickness() {
			return PropertyShouldSerialize("TickThickness");
		}
          
		void ResetTickThickness() {
			PropertyReset("TickThickness");
		}

		[
			DescriptionAttribute("")
		]
		public int TickThickness {
			get {
				return m_TickThickness;
			}
			set {      
				PropertyUpdateDefault( "TickThickness", value );
				if ( TickThickness != value ) {
					m_TickThickness = value;
					DoPropertyChange(this, "TickThickness");
				}
			}
		}
		#endregion

		#region Property TickColor
		private bool ShouldSerializeTickColor() {
			return PropertyShouldSerialize("TickColor");
		}
          
		void ResetTickColor() {
			PropertyReset("TickColor");
		}

		[
			DescriptionAttribute("")
		]
		public Color TickColor {
			get {
				return m_TickColor;
			}
			set {      
				PropertyUpdateDefault( "TickColor", value );
				if ( TickColor != value ) {
					m_TickColor = value;
					DoPropertyChange(this, "TickColor");
				}
			}
		}
		#endregion

		/// <summary>
		/// Returns the largest label diagonal so the width covers a label at any rotation. For
		/// example, a 30 by 40 text box gives 50, and the cast truncates it. An empty collection
		/// returns 0.
		/// </summary>
		public int GetMaxTextWidth(PaintArgs p, CompassTickCollection ticks)
		{   
			int MaxWidth = 0;

			foreach (CompassTick i in ticks)
			{			
				Size size = p.Graphics.MeasureString(i.Text, TextFont);
				MaxWidth = System.Math.Max(MaxWidth, (int)Math2.Hypotenuse(size.Width, size.Height));
			}

			return MaxWidth;
		}


		private void Draw(PaintArgs p, Point centerPoint, double radius, CompassTickCollection ticks)
		{
			// Centering both ways makes textPoint the middle of the label.
			DrawStringFormat format = DrawStringFormat.GenericTypographic;
			format.LineAlignment = StringAlignment.Center;
			format.Alignment = StringAlignment.Center;
			
			int MaxWidth = GetMaxTextWidth(p, ticks);

			foreach (CompassTick i in ticks)
			{
				if (i.Visible)
				{
					// Each tick angle is shifted by -90 degrees before rotation, so a tick at 90
					// is passed to Math2 as 0.
					float Angle = (float)i.Angle - 90;
                    
					// The tick starts MarginInner beyond the given radius.
					double PointRadius = radius + MarginInner;
					Point p1 = Math2.ToRotatedPoint(Angle, PointRadius, centerPoint);
					Point p2 = Math2.ToRotatedPoint(Angle, PointRadius + TickLength, centerPoint);

					p.Graphics.DrawLine(p.Graphics.Pen(TickColor, TickThickness), p1, p2);

					// Example: with radius 100, MarginInner 5, TickLength 10, TextMargin 3 and
					// MaxWidth 40, the tick runs from 105 to 115 and the label centers at 115 + 3
					// + 20 = 138. Integer division turns a MaxWidth of 41 into 20.
					PointRadius += TickLength + TextMargin + MaxWidth / 2;
					Point textPoint = Math2.ToRotatedPoint(Angle, PointRadius, centerPoint);
					
					p.Graphics.DrawString(i.Text, TextFont, p.Graphics.Brush(TextForeColor), textPoint, format);
				}
			}
		}		
	}
}
