/*
 * Holds the appearance settings of an LED arrow indicator and paints it from a boolean value. Each
 * of the four properties stores into a private field, passes the assigned value to
 * PropertyUpdateDefault and raises DoPropertyChange only when the value differs. The private
 * ShouldSerialize/Reset pairs follow the designer naming convention and forward to the base by
 * property name. Painting enters through the explicit IIndicatorLedArrow.Draw, picks a brush from
 * the state color and dispatches on Style, while GetPlugIn supplies IndicatorLedArrowEditorPlugIn
 * as the design-time editor.
 */
using System.ComponentModel;
using System.Drawing;
using Solvonex.Classes.Themes;
using Solvonex.Converters;
using Solvonex.Design;
using Solvonex.Interfaces;
using Solvonex.Types;
using Solvonex.Collections;

namespace Solvonex.Classes
{
  #region IndicatorLedArrow

  [DefaultProperty("Style"), Description("Contains the properties that control the appearance for the led arrow.")]
  public sealed partial class IndicatorLedArrow : Indicator, IIndicatorLedArrow
  {
    #region Members

    /// <summary>
    /// Backing fields returned as-is by the getters; setters write them only when the new value
    /// differs from the current one.
    /// </summary>
    private int m_BodyLength;
    private int m_HeadSize;
    private LedArrowStyle m_Style;
    private BevelStyle m_BevelStyle;

    #endregion

    #region Overrides

    #region GetPlugIn, GetPlugInTitle

    protected override PlugInStandard GetPlugIn()
    {
      // A new editor instance is built on every call; its controls reach this class's properties
      // through their PropertyName strings.
      return new IndicatorLedArrowEditorPlugIn();
    }

    protected override string GetPlugInTitle()
    {
      return "Indicator";
    }

    #endregion

    #endregion

    #region Interface

    void IIndicatorLedArrow.Draw(PaintArgs p, iRectangle r, ValueBoolean value)
    {
      // Callers holding the interface reach the private Draw only through this forwarder.
      Draw(p, r, value);
    }

    #endregion

    #region Constructor

    public IndicatorLedArrow()
      : base()
    {
      // Runs only after the base Indicator constructor has completed.
      DoCreate();
    }

    #endregion

    #region Property: BevelStyle

    private bool ShouldSerializeBevelStyle()
    {
      return PropertyShouldSerialize("BevelStyle");
    }

    private void ResetBevelStyle()
    {
      PropertyReset("BevelStyle");
    }

    [Description("Specifies the indicator color when the switch value is true.")]
    public BevelStyle BevelStyle
    {
      get
      {
        return m_BevelStyle;
      }
      set
      {
        // Called before the equality test, so it runs even when the value is unchanged;
        // DoPropertyChange fires only on a real change, e.g. assigning the same BevelStyle twice
        // raises one notification.
        PropertyUpdateDefault("BevelStyle", value);
        if (BevelStyle != value) {
          m_BevelStyle = value;
          DoPropertyChange(this, "BevelStyle");
        }
      }
    }

    #endregion

    #region Property: BodyLength

    private bool ShouldSerializeBodyLength()
    {
      return PropertyShouldSerialize("BodyLength");
    }

    private void ResetBodyLength()
    {
      PropertyReset("BodyLength");
    }

    [Description("Specifies the indicator color when the switch value is true.")]
    public int BodyLength
    {
      get
      {
        return m_BodyLength;
      }
      set
      {
        PropertyUpdateDefault("BodyLength", value);
        // No range check is made, so zero or negative lengths are stored as given.
        if (BodyLength != value) {
          m_BodyLength = value;
          DoPropertyChange(this, "BodyLength");
        }
      }
    }

    #endregion

    #region Property: HeadSize

    private bool ShouldSerializeHeadSize()
    {
      return PropertyShouldSerialize("HeadSize");
    }

    private void ResetHeadSize()
    {
      PropertyReset("HeadSize");
    }

    [Description("Specifies the indicator color when the switch value is true.")]
    public int HeadSize
    {
      get
      {
        return m_HeadSize;
      }
      set
      {
        PropertyUpdateDefault("HeadSize", value);
        if (HeadSize != value) {
          m_HeadSize = value;
          DoPropertyChange(this, "HeadSize");
        }
      }
    }

    #endregion

    #region Property: Style

    private bool ShouldSerializeStyle()
    {
      return PropertyShouldSerialize("Style");
    }

    private void ResetStyle()
    {
      PropertyReset("Style");
    }

    [Description("Specifies the indicator color when the switch value is true.")]
    public LedArrowStyle Style
    {
      get
      {
        return m_Style;
      }
      set
      {
        PropertyUpdateDefault("Style", value);
        if (Style != value) {
          m_Style = value;
          DoPropertyChange(this, "Style");
        }
      }
    }

    #endregion

    #region Draw

    private void Draw(PaintArgs p, iRectangle r, ValueBoolean value)
    {
      // The boolean state of value alone selects the color handed to the brush.
      Brush brush = p.Graphics.Brush(GetStateColor(value.AsBoolean));

      // A Style other than SingleHead or DualHead draws nothing, although the brush is still
      // created.
      if (Style == LedArrowStyle.SingleHead) {
        DrawSingleHead(p, r, brush);
      }
      else if (Style == LedArrowStyle.DualHead) {
        DrawDualHead(p, r, brush);
      }
    }

    #endregion
  }

  #endregion
}
