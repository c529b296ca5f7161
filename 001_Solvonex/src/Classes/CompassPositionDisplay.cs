/*
 * Paints a round shaded dial face at a centre and radius given at draw time, and can also draw the
 * current value as centred text formatted by an owned TextFormatDouble object. Each property
 * setter first records the value through PropertyUpdateDefault and then raises DoPropertyChange
 * only when the value differs. Each ShouldSerialize/Reset pair hands off to the base class's
 * property tracking. Text font and colour fall back to the owning control's Font and ForeColor
 * while unset, except when defaults are being read. Drawing is reachable only through the explicit
 * ICompassPositionDisplay.Draw, which forwards to the private Draw.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design.Serialization;
using System.Drawing;
using System.Drawing.Design;
using System.Drawing.Drawing2D;
using System.Xml.Serialization;
using Solvonex.Design;
using Solvonex.Interfaces;

namespace Solvonex.Classes {
#region CompassPositionDisplay Class

  /// <summary>
  /// Controls the CompassPositionDisplay apperance.
  /// </summary>
  [DefaultProperty("Visible")]
  [Description("Controls the Position Display apperance.")]
  public sealed class CompassPositionDisplay : SubClassBase, ICompassPositionDisplay {
    #region Variables

    private int m_Radius;
    private bool m_TextVisible;
    private TextFormatDouble m_TextFormat;
    private Font m_TextFont;
    private Color m_TextForeColor;

    #endregion

    #region Overridden Methods

    protected override PlugInStandard GetPlugIn() {
      return new CompassPositionDisplayEditorPlugIn();
    }

    protected override string GetPlugInTitle() {
      return "Compass Position Display";
    }

    /// <summary>
    /// This is an explicit interface implementation, so callers need an ICompassPositionDisplay
    /// reference to reach the private Draw.
    /// </summary>
    void ICompassPositionDisplay.Draw(PaintArgs p, Point centerPoint, double value) {
      Draw(p, centerPoint, value);
    }

    #endregion

    #region Public methods

    public CompassPositionDisplay() {
      DoCreate();
    }

    #endregion

    #region Internal Methods


    /// <summary>
    /// The format object is created here and registered as a child through AddSubClass. Draw and
    /// the TextFormat serialization helpers depend on m_TextFormat having been set here.
    /// </summary>
    protected override void CreateObjects() {
      base.CreateObjects();
      m_TextFormat = new TextFormatDouble();
      AddSubClass((ISubClassBase)TextFormat);
    }

    #endregion

    #region Serialization/Default

    private bool ShouldSerializeRadius() {
      return PropertyShouldSerialize("Radius");
    }

    private void ResetRadius() {
      PropertyReset("Radius");
    }

    #endregion

    #region Properties

    [Description("")]
    public int Radius {
      get { return m_Radius; }
      set {
        // PropertyUpdateDefault is called before the equality check, so it sees every assignment,
        // even one equal to the current value.
        PropertyUpdateDefault("Radius", value);
        if (Radius != value) {
          m_Radius = value;
          DoPropertyChange(this, "Radius");
        }
      }
    }

    private bool ShouldSerializeBackColor() {
      return PropertyShouldSerialize("BackColor");
    }

    private void ResetBackColor() {
      PropertyReset("BackColor");
    }

    /// <summary>
    /// Redeclared with new so this class can give BackColor its own ShouldSerialize/Reset pair,
    /// while the value is still kept by the base. Draw darkens it to get the frame colour.
    /// </summary>
    public new Color BackColor {
      get { return base.BackColor; }
      set { base.BackColor = value; }
    }

    /// <summary>
    /// Whether TextFormat is serialized, and how it is reset, is decided by the sub-object's own
    /// tracked state.
    /// </summary>
    private bool ShouldSerializeTextFormat() {
      return ((ISubClassBase)TextFormat).ShouldSerialize();
    }

    private void ResetTextFormat() {
      ((ISubClassBase)TextFormat).ResetToDefault();
    }

    /// <summary>
    /// Content visibility makes the designer write out the members of this read-only object instead
    /// of trying to replace the object itself.
    /// </summary>
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
    [Description("")]
    public TextFormatDouble TextFormat {
      get { return m_TextFormat; }
    }

    private bool ShouldSerializeTextVisible() {
      return PropertyShouldSerialize("TextVisible");
    }

    private void ResetTextVisible() {
      PropertyReset("TextVisible");
    }

    [Description("")]
    public bool TextVisible {
      get { return m_TextVisible; }
      set {
        PropertyUpdateDefault("TextVisible", value);
        if (TextVisible != value) {
          m_TextVisible = value;
          DoPropertyChange(this, "TextVisible");
        }
      }
    }

    private bool ShouldSerializeTextFont() {
      return PropertyShouldSerialize("TextFont");
    }

    private void ResetTextFont() {
      PropertyReset("TextFont");
    }

    [Description("")]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
    public Font TextFont {
      get {
        // While GettingDefault is set, the raw field is returned, even when null, so the control's
        // font does not leak into the recorded default.
        if(GettingDefault)return m_TextFont;
        if(m_TextFont == null && ControlBase != null)return ControlBase.Font;
        return m_TextFont;
      }
      set {
        PropertyUpdateDefault("TextFont", value);
        // The comparison uses the getter's effective font. While the field is null, assigning a
        // font that GPFunctions.Equals reports equal to the inherited control font leaves
        // m_TextFont unset.
        if(!GPFunctions.Equals(TextFont, value)){
          m_TextFont = value;
          DoPropertyChange(this, "TextFont");
        }
      }
    }

    private bool ShouldSerializeTextForeColor() {
      return PropertyShouldSerialize("TextForeColor");
    }

    private void ResetTextForeColor() {
      PropertyReset("TextForeColor");
    }

    [Description("")]
    public Color TextForeColor {
      get {
        if(GettingDefault)return m_TextForeColor;
        // Color.Empty means unset. For example, with no colour assigned and a control ForeColor of
        // Black, this returns Black.
        if(m_TextForeColor == Color.Empty && ControlBase != null)return ControlBase.ForeColor;
        return m_TextForeColor;
      }
      set {
        PropertyUpdateDefault("TextForeColor", value);
        // As with TextFont, assigning the inherited colour while the field is unset compares equal
        // and stores nothing.
        if(TextForeColor != value) {
          m_TextForeColor = value;
          DoPropertyChange(this, "TextForeColor");
        }
      }
    }

    #endregion

    /// <summary>
    /// The bounding square has a side of 2*Radius and is centred on centerPoint. For example,
    /// centre (100,100) with Radius 40 gives the rectangle (60,60,80,80).
    /// </summary>
    private void Draw(PaintArgs p, Point centerPoint, double value) {
      Rectangle R = new Rectangle(centerPoint.X - Radius, centerPoint.Y - Radius, Radius*2, Radius*2);

      #region Draw Frame

      // The face is filled with a radial gradient from white at the highlight to a darkened
      // BackColor at the edge, then outlined in that same darkened colour.
      Color darkColor = iColors.Darken1(this.BackColor);

      GraphicsPath path = new GraphicsPath();
      path.AddEllipse(R);
      PathGradientBrush Brush = new PathGradientBrush(path);
      Brush.CenterColor = Color.White;
      Brush.SurroundColors = new Color[] { darkColor };
      // The highlight sits at 67% of the radius along 225 degrees minus p.RotationAngle. With
      // Radius 40 it lies 26.8 pixels from the centre.
      float angle = 225 - p.RotationAngle;
      Brush.CenterPoint = Math2.ToRotatedPoint(angle, Radius * 0.67f, centerPoint);
      p.Graphics.FillPath(Brush, path);
      // GDI+ brushes and paths hold native resources, so they are disposed as soon as the fill is
      // done.
      Brush.Dispose();
      path.Dispose();

      p.Graphics.DrawEllipse(p.Graphics.Pen(darkColor), R);

      #endregion

      #region Draw TextTexts

      // The frame is already drawn at this point; hiding the text skips only the label.
      if(!TextVisible) return;

      string SString = m_TextFormat.GetText(value);

      // The text is centred by subtracting half its measured size from the centre. For example, a
      // 30x14 measurement at (100,100) is drawn at (85,93).
      Size Size = p.Graphics.MeasureString(SString, TextFont, false);

      R = new Rectangle(centerPoint.X - Size.Width / 2, centerPoint.Y - Size.Height / 2, Size.Width + 5, Size.Height + 1);

      p.Graphics.DrawString(SString, TextFont, p.Graphics.Brush(TextForeColor), centerPoint.X - Size.Width / 2, centerPoint.Y - Size.Height / 2);

      #endregion
    }
  }

  #endregion
}
