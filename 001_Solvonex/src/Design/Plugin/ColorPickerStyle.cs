namespace Solvonex.Design.Plugin.EditorControls
{
	/// <summary>
	/// How a ColorPicker shows its colour.
	/// </summary>
	public enum ColorPickerStyle
	{
		/// <summary>A swatch beside the colour's name.</summary>
		Standard,
		/// <summary>The colour's name written in the colour, for text colours.</summary>
		TextColor
	}
}
