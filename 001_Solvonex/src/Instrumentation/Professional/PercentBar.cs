/*
 * Draws a vertical bar split into stacked colored segments, one per item, each as tall as its
 * share of the whole, beside a legend that lists the items. The bar and legend are centered
 * horizontally as a pair, with the legend starting at the bar's right edge. In auto-size mode the
 * control's size is derived from the legend's required size plus BarWidth. In manual mode the
 * opposite happens: BarWidth becomes whatever inner width the legend leaves over. Changes to the
 * legend, its columns and formats, the items or the font feed back into DoAutoSize so the two stay
 * consistent.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using Solvonex.Classes;
using Solvonex.Interfaces;
using Solvonex.Types;
using Solvonex.Design;


namespace Solvonex.Instrumentation.Professional
{
  [ToolboxBitmap ( typeof ( ToolboxBitmaps.Access ), "PercentBar.bmp" )]
  [DefaultEvent ( "Click" ), Description ( "PercentBar" )]
  [DefaultProperty ( "Name" ), DesignerCategory ( "code" )]
  [Designer ( typeof ( PercentBarDesigner ) )]
  [LicenseProvider ( typeof ( SolvonexLicenseProviderPro ) )]
  public class PercentBar : ControlBase
  {
    private PercentItemCollection m_Items;
    private PercentLegend m_Legend;
    private PercentDisplayDrawStyle m_DrawStyle;
    private Int32 m_BarWidth;

    protected override PlugInStandard GetPlugIn () { return new PercentBarEditorPlugIn ( ); }
    protected override string GetPlugInTitle () { return "Percent Bar"; }

    public PercentBar ()  
    {
      // The license is validated before DoCreate builds the sub-objects.
      m_License = LicenseManager.Validate ( typeof ( PercentBar ), this );
      DoCreate ( );
    }

    ~PercentBar ()
    {
      Dispose (false);
    }

    protected override void CreateObjects ()
    {
      // The item collection receives this control as its owner; the legend is registered as a
      // sub-class so its own properties take part in change handling.
      m_Items = new PercentItemCollection ( this );
      m_Legend = new PercentLegend ( );

      
      AddSubClass ( Legend );
    }


    protected override void SetComponentDefaults ()
    {
      Items.Reset ( );
    }


    /// <summary>
    /// Base defaults come first so the border and legend values below override them.
    /// </summary>
    protected override void SetDefaults ()
    {
      base.SetDefaults ( );

      BarWidth = 40;
      DrawStyle = PercentDisplayDrawStyle.BevelVertical;

      Border.Style = BorderStyleControl.Beveled;
      Border.ThicknessDesired = 15;
      Border.Margin = 10;

      Legend.ColumnValue.Format.PrecisionStyle = PrecisionStyle.Precision;
      Legend.ColumnValue.Format.Precision = 2;
      Legend.ColumnValue.Format.UnitsText = "";
      Legend.ColumnValue.Margin = 1;
      Legend.ColumnValue.WidthMin = 6;
      Legend.ColumnValue.Visible = false;


      Legend.ColumnPercent.Format.PrecisionStyle = PrecisionStyle.Precision;
      Legend.ColumnPercent.Format.Precision = 2;
      Legend.ColumnPercent.Format.UnitsText = "%";
      Legend.ColumnPercent.Margin = 1;
      Legend.ColumnPercent.WidthMin = 6;
      Legend.ColumnPercent.Visible = false;

      Legend.Visible = true;
      Legend.Margin = 3;
      // TitleMargin copies ColumnValue.Margin, so it must follow that assignment to pick up 1
      // rather than an earlier value.
      Legend.TitleMargin = Legend.ColumnValue.Margin;
      Legend.RowSpacing = 0.5;
      Legend.ForeColor = Color.Empty;
      Legend.Font = null;
    }


    public override void LoadingBegin()
    {
      base.LoadingBegin();
      // Items are emptied at the start of loading, so the loaded items are added to an empty
      // collection.
      Items.Clear ( );
    }



    protected override Size GetDefaultSize ()
    {
      return new Size(159,101);
    }



    /// <summary>
    /// Only the legend's measured size and BarWidth decide the result; innerWidth and innerHeight
    /// are not used. A legend of 100x80 with BarWidth 40 gives 140x80. The temporary Graphics is
    /// disposed after measuring.
    /// </summary>
    protected override Size CalculateAutoSize ( int innerWidth, int innerHeight )
    {
      Graphics g = CreateGraphics ( );
      PaintArgs p = new PaintArgs(g, InnerRectangle, Color.Empty);
      Size textSize = (Legend as IPercentLegend).GetRequiredSize(p, Items);
      g.Dispose ( );


      return ( new Size ( textSize.Width + BarWidth, textSize.Height ) );
    }

    protected override void ManualSizeFixup ( int innerWidth, int innerHeight )
    {
      Graphics g = CreateGraphics();
      PaintArgs p = new PaintArgs(g, InnerRectangle, Color.Empty);

      Size textSize = (Legend as IPercentLegend).GetRequiredSize(p, Items);

      // Inner width 139 with a legend 100 wide gives BarWidth 39. A legend as wide as the area or
      // wider gives zero or less, and DoPaint then draws no segments.
      BarWidth = innerWidth - textSize.Width;
      g.Dispose ( );
    }




    protected override void PropertyChangedHook(Object sender, String propertyName)
    {
      // Each check is independent. Any change from the legend, its two columns or their formats,
      // any item, the collection itself, or this control's Font re-runs the auto-size.
      if ( sender == Legend ) DoAutoSize ( );
      if ( sender == Legend.ColumnPercent ) DoAutoSize ( );
      if ( sender == Legend.ColumnValue ) DoAutoSize ( );
      if ( sender == Legend.ColumnPercent.Format ) DoAutoSize ( );
      if ( sender == Legend.ColumnValue.Format ) DoAutoSize ( );
      if ( sender is PercentItem ) DoAutoSize ( );
      if ( sender == Items ) DoAutoSize ( );

      if (sender == this && propertyName == "Font") DoAutoSize();

      base.PropertyChangedHook ( sender, propertyName );
    }




    // Items
    private Boolean ShouldSerializeItems ()      { return ( true ); }
		/// <summary>
		/// Items are always serialized, since ShouldSerializeItems returns true. A reset goes
		/// through Items.Reset.
		/// </summary>
		private void    ResetItems           ()      { Items.Reset ( );}
		[Category("Solvonex"), DesignerSerializationVisibility ( DesignerSerializationVisibility.Content )]
    [Description("")]
    public PercentItemCollection Items  
    {
      get
      {
        return ( m_Items );
      }
    }

    
    // Legend
    private Boolean ShouldSerializeLegend ()      { return ( ( Legend as ISubClassBase ).ShouldSerialize ( ) ); }
		private void    ResetLegend           ()      { ( Legend as ISubClassBase ).ResetToDefault ( );}
		[Category("Solvonex"), DesignerSerializationVisibility ( DesignerSerializationVisibility.Content ), Description("Legend properties")]
    public PercentLegend  Legend
    {
      get
      {
        return ( m_Legend );
      }
    }




    // BarWidth
    private Boolean ShouldSerializeBarWidth ()      { return ( PropertyShouldSerialize ( "BarWidth" ) ); }
		private void    ResetBarWidth           ()      { PropertyReset ( "BarWidth" ); }
		[Category("Solvonex"), Description("")]
    public Int32 BarWidth
    {
      get
      {
        return ( m_BarWidth ); // Return current value.
      }
      set
      {
        // The default is recorded on every assignment. On a real change, auto-size runs before
        // listeners are notified.
        PropertyUpdateDefault ( "BarWidth", value ); // Need to do this always.

        if ( BarWidth != value )
        {
          m_BarWidth = value;
          DoAutoSize ( );
          DoPropertyChange ( this, "BarWidth" );
        }
      }
    }



    
    // DrawStyle
    private Boolean ShouldSerializeDrawStyle ()      { return ( PropertyShouldSerialize ( "DrawStyle" ) ); }
		private void    ResetDrawStyle           ()      { PropertyReset ( "DrawStyle" ); }
		[Category("Solvonex"), Description("")]
    public PercentDisplayDrawStyle  DrawStyle
    {
      get
      {
        return ( m_DrawStyle ); // Return current value.
      }
      set
      {
        PropertyUpdateDefault ( "DrawStyle", value ); // Need to do this always.

        if ( m_DrawStyle != value )
        {
          m_DrawStyle = value;
          DoPropertyChange ( this, "DrawStyle" );
        }
      }
    }



    protected override void DoPaint ( PaintArgs p )
    {
      Int32 innerHeight = p.Height;
      Size legendSize = (Legend as IPercentLegend).GetRequiredSize ( p, Items ); // Need width of legend to find bar location.
      Rectangle legendRectangle;
      Int32 drawHeight;
      Brush b;
      
      iRectangle r = new iRectangle(p.DrawRectangle);

  
      // The bar and legend are centered as one block. For example, Width 159, BarWidth 40 and
      // legend width 80 give an offset of (159-40-80)/2 = 19.
      r.Left = p.Left + ((p.Width - BarWidth - legendSize.Width)/2);
      r.Width = BarWidth;

      // The legend area starts at the bar's right edge and is given the remaining width p.Width -
      // BarWidth.
      legendRectangle = new Rectangle(r.Right, p.Top, p.Width - r.Width, p.Height);
  
      if(BarWidth > 0)
      {
        foreach(PercentItem s in Items)
        {
          // Segment height is truncated: a 100 px area and a share of 0.333 give 33 px. Segments
          // stack downward because r moves down by each drawn height.
          r.Height = (int) (innerHeight*Items.GetItemPercent(s));

          // Zero-height segments are skipped, so they create no brush and do not move the stacking
          // position.
          if ( r.Height != 0 )
          {
            if ( DrawStyle == PercentDisplayDrawStyle.BevelVertical )
            {
              // A horizontal gradient (angle 0) from a darkened tone to the item color, with a
              // triangular blend peaking at 0.5. The full color falls in the middle of the segment
              // and the darker tone at both edges, giving a bevel look.
              b = new System.Drawing.Drawing2D.LinearGradientBrush(r.Rectangle, iColors.Darken1(s.Color), s.Color, 0.0f);
              ( b as System.Drawing.Drawing2D.LinearGradientBrush).SetBlendTriangularShape(.5f, 1.0f);
            }
            else
              b = new SolidBrush(s.Color);
  
            p.Graphics.FillRectangle(b, r.Rectangle);
            // A new brush is made for each segment and disposed right after filling it.
            b.Dispose();
            r.OffsetY(r.Height);
          }
        }
      }
    
      (Legend as IPercentLegend).Draw(p, Items, legendRectangle);
    }
  }


}
