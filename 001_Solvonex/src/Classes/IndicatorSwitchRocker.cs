/*
 * Holds the size and margin settings of a rocker-switch indicator for design-time editing. Height,
 * MarginOffset and MarginSides each keep a private field, pass the assigned value to
 * PropertyUpdateDefault, and call DoPropertyChange only when it differs. The ShouldSerialize/Reset
 * pairs forward to the base by property name. RefreshProperties.All on each property makes the
 * property grid requery every property after a change, and GetPlugIn provides
 * IndicatorSwitchRockerEditorPlugIn as the editor.
 */
using System.ComponentModel;
using System.Drawing.Drawing2D;
using Solvonex.Classes.Themes;
using Solvonex.Converters;
using Solvonex.Design;
using Solvonex.Interfaces;
using Solvonex.Types;
using Solvonex.Collections;

namespace Solvonex.Classes
{
  #region IndicatorSwitchRocker

  [Description("Contains the properties that control the appearance for the indicator.")]
  public sealed class IndicatorSwitchRocker : Indicator
  {
    #region Members

    /// <summary>
    /// Backing fields for the three public properties; no range check is applied, so negative
    /// values are stored as given.
    /// </summary>
    private int m_Height;
    private int m_MarginOffset;
    private int m_MarginSides;

    #endregion

    #region Overrides

    protected override PlugInStandard GetPlugIn()
    {
      // A fresh editor is created on each call.
      return new IndicatorSwitchRockerEditorPlugIn();
    }

    protected override string GetPlugInTitle()
    {
      return "Indicator";
    }

    #endregion

    #region Constructor

    public IndicatorSwitchRocker()
      : base()
    {
      // The base constructor has already run when DoCreate is called.
      DoCreate();
    }

    #endregion

    #region Property: Height

    private bool ShouldSerializeHeight()
    {
      // Found by the designer through the ShouldSerialize-plus-property-name convention to decide
      // whether Height is persisted.
      return PropertyShouldSerialize("Height");
    }

    private void ResetHeight()
    {
      PropertyReset("Height");
    }

    /// <summary>
    /// Specifies the indicator height in pixels.
    /// </summary>
    [Description("Specifies the indicator height in pixels."), RefreshProperties(RefreshProperties.All)]
    public int Height
    {
      get
      {
        return m_Height;
      }
      set
      {
        // Recorded even when the value is unchanged; only the test below suppresses redundant
        // change notifications.
        PropertyUpdateDefault("Height", value);
        if (Height != value) {
          m_Height = value;
          DoPropertyChange(this, "Height");
        }
      }
    }

    #endregion

    #region Property: X Offset

    private bool ShouldSerializeMarginOffset()
    {
      return PropertyShouldSerialize("MarginOffset");
    }

    private void ResetMarginOffset()
    {
      PropertyReset("MarginOffset");
    }

    /// <summary>
    /// Specifies the indicator's offset margin.
    /// </summary>
    [Description("Specifies the indicator's offset margin."), RefreshProperties(RefreshProperties.All)]
    public int MarginOffset
    {
      get
      {
        return m_MarginOffset;
      }
      set
      {
        PropertyUpdateDefault("MarginOffset", value);
        if (MarginOffset != value) {
          m_MarginOffset = value;
          DoPropertyChange(this, "MarginOffset");
        }
      }
    }

    #endregion

    #region Property: MarginSides

    private bool ShouldSerializeMarginSides()
    {
      return PropertyShouldSerialize("MarginSides");
    }

    private void ResetMarginSides()
    {
      PropertyReset("MarginSides");
    }

    /// <summary>
    /// Specifies the indicator's side margins.
    /// </summary>
    [Description("Specifies the indicator's side margins."), RefreshProperties(RefreshProperties.All)]
    public int MarginSides
    {
      get
      {
        return m_MarginSides;
      }
      set
      {
        PropertyUpdateDefault("MarginSides", value);
        if (MarginSides != value) {
          m_MarginSides = value;
          DoPropertyChange(this, "MarginSides");
        }
      }
    }

    #endregion
  }
  #endregion
}
