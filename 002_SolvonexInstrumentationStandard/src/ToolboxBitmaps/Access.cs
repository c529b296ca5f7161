namespace Solvonex.Instrumentation.Standard.ToolboxBitmaps
{
	/// <summary>
	/// Marks where the toolbox bitmaps of the controls are embedded: each bitmap is a resource
	/// named after this namespace and the control.
	/// </summary>
	public class Access
	{
	}
}
