/*
 * Holds the size, spacing and colors of an LCD matrix cell and derives the cell pitch from them.
 * Every public setting follows one pattern. The setter first passes the new value to
 * PropertyUpdateDefault, then stores it and calls DoPropertyChange only if it differs from the
 * current value. The paired ShouldSerialize and Reset methods pass the property name to the base
 * class. Width, Height, PixelSize and GetCharacterPixelSize are read-only sums and products of
 * Size and the two spacings.
 */
using System.Drawing;
using System.ComponentModel;
using Solvonex.Design;

namespace Solvonex.Classes
{
  [Description( "Defines the LCDMatrix cell characteristics." )]
  public class LcdCellSettings : SubClassBase
  {
    int m_Size;
    int m_SpacingHorizontal;
    int m_SpacingVertical;
    Color m_ColorOn;
    Color m_ColorOff;
    bool m_ShowOffCells;

    protected override PlugInStandard GetPlugIn()
    { return new LcdCellSettingsEditorPlugIn(); }

    protected override string GetPlugInTitle()
    { return "Lcd Cell Settings"; }

    public LcdCellSettings()
    {
      DoCreate();
    }

    //------------------------------------------------
    private bool ShouldSerializeSize()
    { return PropertyShouldSerialize( "Size" ); }

    /// <summary>
    /// Designers and property grids find ShouldSerializeX and ResetX methods by name through
    /// reflection, so these two decide whether Size is saved and how it resets. Each method passes
    /// the property name as a string, so that string must match the property name exactly.
    /// </summary>
    private void ResetSize()
    { PropertyReset( "Size" ); }

    [Category( "Solvonex" )]
    [Description( "" )]
    public int Size
    {
      get { return m_Size; }
      set
      {
        // This runs before the comparison, so the base class sees every assigned value, even one
        // equal to the current value.
        PropertyUpdateDefault( "Size" , value );
        // An unchanged value skips both the store and DoPropertyChange, so repeated equal
        // assignments raise no change.
        if( Size != value )
        {
          m_Size = value;
          DoPropertyChange( this , "Size" );
        }
      }
    }

    //------------------------------------------------
    private bool ShouldSerializeSpacingHorizontal()
    { return PropertyShouldSerialize( "SpacingHorizontal" ); }

    private void ResetSpacingHorizontal()
    { PropertyReset( "SpacingHorizontal" ); }

    [Category( "Solvonex" )]
    [Description( "" )]
    [RefreshProperties( RefreshProperties.All )]
    public int SpacingHorizontal
    {
      get { return m_SpacingHorizontal; }
      set
      {
        PropertyUpdateDefault( "SpacingHorizontal" , value );
        if( SpacingHorizontal != value )
        {
          m_SpacingHorizontal = value;
          DoPropertyChange( this , "SpacingHorizontal" );
        }
      }
    }

    //------------------------------------------------
    private bool ShouldSerializeSpacingVertical()
    { return PropertyShouldSerialize( "SpacingVertical" ); }

    private void ResetSpacingVertical()
    { PropertyReset( "SpacingVertical" ); }

    [Category( "Solvonex" )]
    [Description( "" )]
    public int SpacingVertical
    {
      get { return m_SpacingVertical; }
      set
      {
        PropertyUpdateDefault( "SpacingVertical" , value );
        if( SpacingVertical != value )
        {
          m_SpacingVertical = value;
          DoPropertyChange( this , "SpacingVertical" );
        }
      }
    }

    //------------------------------------------------
    private bool ShouldSerializeColorOn()
    { return PropertyShouldSerialize( "ColorOn" ); }

    private void ResetColorOn()
    { PropertyReset( "ColorOn" ); }

    [Category( "Solvonex" )]
    [Description( "" )]
    public Color ColorOn
    {
      get { return m_ColorOn; }
      set
      {
        PropertyUpdateDefault( "ColorOn" , value );
        // Color equality compares the name and known-color state as well as ARGB, so a named color
        // and an ARGB color with the same value count as different and trigger a change.
        if( ColorOn != value )
        {
          m_ColorOn = value;
          DoPropertyChange( this , "ColorOn" );
        }
      }
    }

    //------------------------------------------------
    private bool ShouldSerializeColorOff()
    { return PropertyShouldSerialize( "ColorOff" ); }

    private void ResetColorOff()
    { PropertyReset( "ColorOff" ); }

    [Category( "Solvonex" )]
    [Description( "" )]
    public Color ColorOff
    {
      get { return m_ColorOff; }
      set
      {
        PropertyUpdateDefault( "ColorOff" , value );
        if( ColorOff != value )
        {
          m_ColorOff = value;
          DoPropertyChange( this , "ColorOff" );
        }
      }
    }

    //------------------------------------------------
    private bool ShouldSerializeShowOffCells()
    { return PropertyShouldSerialize( "ShowOffCells" ); }

    private void ResetShowOffCells()
    { PropertyReset( "ShowOffCells" ); }

    [Category( "Solvonex" )]
    [Description( "" )]
    [RefreshProperties( RefreshProperties.All )]
    public bool ShowOffCells
    {
      get { return m_ShowOffCells; }
      set
      {
        PropertyUpdateDefault( "ShowOffCells" , value );
        if( ShowOffCells != value )
        {
          m_ShowOffCells = value;
          DoPropertyChange( this , "ShowOffCells" );
        }
      }
    }

    //------------------------------------------------
    [Description( "" )]
    [Browsable( false )]
    public int Width
    { get { return Size + SpacingHorizontal; } }

    /// <summary>
    /// Height is the vertical pitch of one cell and Width the horizontal pitch: with Size 3,
    /// SpacingHorizontal 1 and SpacingVertical 2, Width is 4 and Height is 5.
    /// </summary>
    [Description( "" )]
    [Browsable( false )]
    public int Height
    { get { return Size + SpacingVertical; } }

    /// <summary>
    /// Multiplies a character's cell count by the cell pitch: a 5 by 7 character set with the
    /// example above gives 5*4 = 20 by 7*5 = 35. Each cell's trailing spacing is included.
    /// </summary>
    [Description( "" )]
    public Size GetCharacterPixelSize( Size characterSetSize )
    {
      return new Size(
        characterSetSize.Width * ( Size + SpacingHorizontal ) ,
        characterSetSize.Height * ( Size + SpacingVertical ) );

    }

    /// <summary>
    /// The same pitch as Width and Height combined into one Size, (4, 5) in the example. Unlike
    /// those two, it is visible in property grids.
    /// </summary>
    [Description( "" )]
    public Size PixelSize
    {
      get
      {
        return new Size(
          Size + SpacingHorizontal ,
          Size + SpacingVertical );
      }
    }
  }
}
