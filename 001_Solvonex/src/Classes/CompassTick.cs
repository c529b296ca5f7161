/*
 * Holds one compass tick: a visible flag, an angle and a text label. Each assignment records a
 * default and raises a change notification only when the value differs. CreateObjects seeds a new
 * tick with angle 0, text "N" and visible. GetPlugIn supplies CompassTickEditorPlugIn for editing.
 */
using System.ComponentModel;
using System.ComponentModel.Design.Serialization;
using System.Drawing.Design;
using System.Drawing.Drawing2D;
using System.Xml.Serialization;

using Solvonex.Design;
using Solvonex.Interfaces;

namespace Solvonex.Classes {
  #region CompassTick Class

  /// <summary>
  /// Controls the CompassTick apperance.
  /// </summary>
  [DefaultProperty("Angle")]
  [TypeConverter(typeof(CollectionItemConverter))]
  public class CompassTick : SubClassBase {
    #region Variables

    private double m_Angle;
    private string m_Text;

    #endregion

    #region Overridden Methods

    protected override PlugInStandard GetPlugIn() {
      return new CompassTickEditorPlugIn();
    }

    protected override string GetPlugInTitle() {
      return "Compass Tick";
    }

    #endregion

    #region Public methods

    public CompassTick() {
      DoCreate();
    }

    #endregion

    #region Internal Methods

    protected override void CreateObjects() {
      base.CreateObjects();
      // The seed values go through the public setters, so each one passes through
      // PropertyUpdateDefault and DoPropertyChange like any later assignment.
      Angle = 0;
      Text = "N";
      Visible = true;
    }

    #endregion

    #region Serialization/Default

    private bool ShouldSerializeVisible() {
      return PropertyShouldSerialize("Visible");
    }

    private void ResetVisible() {
      PropertyReset("Visible");
    }

    /// <summary>
    /// The value is stored in the base's VisibleInternal; this property only makes it public and
    /// gives it its own serialization pair.
    /// </summary>
    public bool Visible {
      get{ return base.VisibleInternal; }
      set{ base.VisibleInternal = value; }
    }

    private bool ShouldSerializeAngle() {
      return PropertyShouldSerialize("Angle");
    }

    private void ResetAngle() {
      PropertyReset("Angle");
    }

    [Description("")]
    [Category("Solvonex")]
    public double Angle {
      get { return m_Angle; }
      set {
        PropertyUpdateDefault("Angle", value);
        // This is an exact double comparison, so any nonzero difference counts as a change.
        if (Angle != value) {
          m_Angle = value;
          DoPropertyChange(this, "Angle");
        }
      }
    }

    private bool ShouldSerializeText() {
      return PropertyShouldSerialize("Text");
    }

    private void ResetText() {
      PropertyReset("Text");
    }

    [Description("")]
    [Category("Solvonex")]
    public string Text {
      get { return m_Text; }
      set {
        PropertyUpdateDefault("Text", value);
        // The string != operator compares contents, so assigning an equal string raises nothing,
        // while null and "" count as different.
        if (Text != value) {
          m_Text = value;
          DoPropertyChange(this, "Text");
        }
      }
    }

    #endregion

    #region Overridden Methods

    /// <summary>
    /// For example, a tick with Text "NE" shows "Tick - NE", and null Text shows "Tick - ".
    /// </summary>
    public override string ToString() {
      return "Tick - " + Text;
    }

    #endregion
  }

  #endregion
}
