/*
 * Holds a panel's title settings (text, font, fore color, visibility, margin) plus a horizontal
 * text layout sub-object, and measures and paints the title for its owner through the explicit
 * IPanelTitle members. Measuring and painting share one rule: the title's height is the text
 * height plus a top margin of TextMargin times the font's "A" height. Each value setter records
 * the value with PropertyUpdateDefault, then raises DoPropertyChange only when the value really
 * changed. GetPlugIn supplies the design-time editor for this object.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using Solvonex.Interfaces;
using Solvonex.Design;

namespace Solvonex.Classes
{
  

  [DefaultProperty ( "Text" ), Description("Controls the panel's title layout properties.")]
  public sealed class PanelTitle : SubClassBase, IPanelTitle
  {
    #region protected property overloads override
    protected override PlugInStandard GetPlugIn () { return new PanelTitleEditorPlugIn ( ); }
    protected override string GetPlugInTitle () { return "Panel Title"; }
    #endregion


    private String        m_Text;
    private TextLayoutHorizontal m_TextLayout;
    private Double        m_TextMargin;
    /// <summary>
    /// Explicit interface members forward to the private GetHeight and Draw, so the owner reaches
    /// measuring and painting only through IPanelTitle.
    /// </summary>
    int    IPanelTitle.GetHeight ( PaintArgs p ) { return GetHeight ( p ); }
    void   IPanelTitle.Draw    ( PaintArgs p, int marginEdge ) { Draw ( p, marginEdge ); }

    public PanelTitle()  
    {   
      
      DoCreate ( );
    }



    /// <summary>
    /// Base objects are created first. The layout field must be assigned before AddSubClass,
    /// because the TextLayout getter only returns m_TextLayout.
    /// </summary>
    protected override void CreateObjects ()
    {
      base.CreateObjects ( );
      m_TextLayout = new TextLayoutHorizontal ( );
      AddSubClass ( TextLayout );
    }

    /// <summary>
    /// Serialization and reset of the layout are delegated to the sub-object's own ISubClassBase
    /// logic instead of per-property tracking.
    /// </summary>
    private Boolean ShouldSerializeTextLayout ()        { return ( m_TextLayout as ISubClassBase ).ShouldSerialize ( ); }
    private void    ResetTextLayout           ()        { ( m_TextLayout as ISubClassBase ).ResetToDefault ( );}
    [DesignerSerializationVisibility ( DesignerSerializationVisibility.Content ), Description("Contains the properties for text.")]
    public TextLayoutHorizontal
                    TextLayout         { get { return ( m_TextLayout );} }






    
    private Boolean ShouldSerializeText ()        { return ( PropertyShouldSerialize ( "Text" ) ); }
    private void    ResetText           ()        { PropertyReset ( "Text" );}


    [Description("Contains the properties for text.")]
    public String Text
    {
      set
      {
        // The default is updated before the equality test, so it is recorded even when the
        // assigned value equals the current one.
        PropertyUpdateDefault ( "Text", value ); // Need to do this always.

        if ( Text != value )
        {
          m_Text = value;
          DoPropertyChange ( this, "Text" );
        }
      }
      get
      {
        return ( m_Text );  // Get current value.
      }
    }

    private Boolean ShouldSerializeFont ()        { return ( PropertyShouldSerialize ( "Font" ) ); }
    private void    ResetFont           ()        { PropertyReset ( "Font" );}

    [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), RefreshProperties(RefreshProperties.All)]
    public Font Font
    {
      set
      {
        // Font and ForeColor only forward to the base storage; these wrappers add the designer
        // attributes and the ShouldSerialize/Reset pair.
        base.Font = value;
      }
      get
      {
        return base.Font;
      }
    }


    private Boolean ShouldSerializeForeColor ()        { return ( PropertyShouldSerialize ( "ForeColor" ) ); }
    private void    ResetForeColor           ()        { PropertyReset ( "ForeColor" );}

    [Description(""), DesignerSerializationVisibility ( DesignerSerializationVisibility.Visible )]
    public Color ForeColor
    {
      set
      {
        base.ForeColor = value;
      }
      get
      {
        return ( base.ForeColor );
      }
    }










    private Boolean ShouldSerializeVisible ()        { return ( PropertyShouldSerialize ( "Visible" ) ); }
    private void    ResetVisible           ()        { PropertyReset ( "Visible" );}
    [Description("")]
    public Boolean Visible 
    {
      get
      {
        // Visibility is kept in the base class's VisibleInternal rather than in a field here.
        return ( base.VisibleInternal );
      }
      set
      {
        base.VisibleInternal = value;
      }
    }

    private Boolean ShouldSerializeTextMargin ()        { return ( PropertyShouldSerialize ( "TextMargin" ) ); }
    private void    ResetTextMargin           ()        { PropertyReset ( "TextMargin" );}
    [Description("")]
    public Double TextMargin  
    {
      set
      {
        // Same pattern as Text: record the default, then store and notify only on a real change.
        PropertyUpdateDefault ( "TextMargin", value);

        if ( TextMargin != value )
        {
          m_TextMargin = value;
          DoPropertyChange ( this, "TextMargin" );
        }
      }
      get
      {
        return ( m_TextMargin ); // Get current value.
      }
    }





    private int GetTextHeight(PaintArgs p)
    {
      // Empty text is measured as "A", so a blank title still reserves one line of height instead
      // of collapsing.
      if(Text.Length == 0)
        return (TextLayout as ITextLayoutHorizontal).GetRequiredSize("A", Font, p.Graphics).Height;

      return (TextLayout as ITextLayoutHorizontal).GetRequiredSize(Text, Font, p.Graphics).Height;
    }

    private int GetMarginHeight(PaintArgs p)
    {
      // The margin scales with the font: "A" measuring 15 px with TextMargin 0.5 gives (int)7.5 =
      // 7 px, with the fraction truncated.
      return (int) (p.Graphics.MeasureString("A", Font).Height*TextMargin);
    }


    private int GetHeight ( PaintArgs p )
    {
      
      // With text 15 px high and a 7 px margin, the reported height is 22. This does not check
      // Visible.
      return GetTextHeight(p) + GetMarginHeight(p);	
    }



    private void Draw ( PaintArgs p, int marginEdge )
    { 
      // A hidden title paints nothing, though GetHeight still reports its full height.
      if ( ! Visible ) return;

      // The text sits below the top margin and is inset by marginEdge on both sides. For example,
      // Width 200 with marginEdge 10 gives x = Left + 10 and width 180.
      Rectangle textRectangle = new Rectangle(p.Left + marginEdge, p.Top + GetMarginHeight(p), p.Width - 2*marginEdge, GetTextHeight(p));

      (TextLayout as ITextLayoutHorizontal).Draw(p.Graphics, Font, p.Graphics.Brush(ForeColor), Text, textRectangle);
    }
  }

}
