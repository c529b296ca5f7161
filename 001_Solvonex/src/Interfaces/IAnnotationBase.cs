using System.Drawing;
using Solvonex.Classes;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// An item of an ObjectCanvas: placed by the canvas's scale and drawn by the canvas.
	/// </summary>
	public interface IAnnotationBase
	{
		/// <summary>The scale that turns the item's position into pixels; null when it leaves the canvas.</summary>
		ScaleAnnotation Scale { set; }
		void Draw(PaintArgs p, Color grabHandleDisabledColor);
	}
}
