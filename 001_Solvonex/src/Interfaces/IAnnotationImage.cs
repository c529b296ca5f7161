using System.Windows.Forms;

namespace Solvonex.Interfaces
{
	/// <summary>
	/// An image item of an ObjectCanvas, given the canvas's image lists.
	/// </summary>
	public interface IAnnotationImage
	{
		void SetImageListSmall(ImageList imageList);
		void SetImageListLarge(ImageList imageList);
	}
}
