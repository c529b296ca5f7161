using System.Drawing;
using Solvonex.Types;

namespace Solvonex.Classes
{
  #region IndicatorLedArrow

  /// <summary>
  /// The drawing half of IndicatorLedArrow: the arrow fills r, its heads and body sharing the width
  /// as HeadSize and BodyLength do; a head is as tall as r and the body half as tall.
  /// </summary>
  public sealed partial class IndicatorLedArrow
  {
    #region Draw

    /// <summary>
    /// One head at the right end. For a 48x24 area with head 24 and body 24 the body runs from 0 to
    /// 24 and the head from 24 to the tip at 47.
    /// </summary>
    private void DrawSingleHead(PaintArgs p, iRectangle r, Brush brush)
    {
      int head = GetHeadLength(r, 1);
      int right = r.Right - 1;
      int bottom = r.Bottom - 1;
      int body = r.Height / 4;
      int neck = right - head;

      // Clockwise from the top left of the body, so DrawArrow can shade each edge by the way it
      // faces.
      DrawArrow(p, brush, new Point[] {
        new Point(r.Left, r.CenterY - body), new Point(neck, r.CenterY - body), new Point(neck, r.Top),
        new Point(right, r.CenterY),
        new Point(neck, bottom), new Point(neck, r.CenterY + body), new Point(r.Left, r.CenterY + body) });
    }

    /// <summary>
    /// A head at each end, pointing outwards. For a 72x24 area with head 24 and body 24 the left
    /// head runs from its tip at 0 to 24, the body to 47 and the right head to its tip at 71.
    /// </summary>
    private void DrawDualHead(PaintArgs p, iRectangle r, Brush brush)
    {
      int head = GetHeadLength(r, 2);
      int right = r.Right - 1;
      int bottom = r.Bottom - 1;
      int body = r.Height / 4;
      int leftNeck = r.Left + head;
      int rightNeck = right - head;

      DrawArrow(p, brush, new Point[] {
        new Point(r.Left, r.CenterY),
        new Point(leftNeck, r.Top), new Point(leftNeck, r.CenterY - body), new Point(rightNeck, r.CenterY - body), new Point(rightNeck, r.Top),
        new Point(right, r.CenterY),
        new Point(rightNeck, bottom), new Point(rightNeck, r.CenterY + body), new Point(leftNeck, r.CenterY + body), new Point(leftNeck, bottom) });
    }

    /// <summary>
    /// The length of one head: its share HeadSize / (heads * HeadSize + BodyLength) of the width,
    /// and at most the width divided among the heads.
    /// </summary>
    private int GetHeadLength(iRectangle r, int heads)
    {
      int headSize = System.Math.Max(0, HeadSize);
      int total = heads * headSize + System.Math.Max(0, BodyLength);
      if (total == 0) return r.Width / heads;
      return System.Math.Min(r.Width / heads, r.Width * headSize / total);
    }

    /// <summary>
    /// Fills the outline given clockwise, then edges it as BevelStyle says: Flat has no edge, Down
    /// is lit from the bottom right, the other styles from the top left.
    /// </summary>
    private void DrawArrow(PaintArgs p, Brush brush, Point[] points)
    {
      p.Graphics.FillPolygon(brush, points);
      if (BevelStyle == BevelStyle.Flat) return;

      Pen light = p.Graphics.Pen(Color.FromArgb(160, Color.White));
      Pen dark = p.Graphics.Pen(Color.FromArgb(160, Color.Black));
      for (int i = 0; i < points.Length; i++)
      {
        Point a = points[i];
        Point b = points[(i + 1) % points.Length];
        // Going clockwise, an edge faces up or left (towards the light) when it runs more to the
        // right than down.
        bool lit = (b.X - a.X) > (b.Y - a.Y);
        if (BevelStyle == BevelStyle.Down) lit = !lit;
        p.Graphics.DrawLine(lit ? light : dark, a.X, a.Y, b.X, b.Y);
      }
    }

    #endregion
  }

  #endregion
}
