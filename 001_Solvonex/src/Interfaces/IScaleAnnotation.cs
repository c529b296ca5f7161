namespace Solvonex.Interfaces
{
	/// <summary>
	/// The pixel area of an ObjectCanvas's scale, set by the canvas before its items draw.
	/// </summary>
	public interface IScaleAnnotation
	{
		int PixelLeft { set; }
		int PixelTop { set; }
		int PixelWidth { set; }
		int PixelHeight { set; }
	}
}
