namespace Solvonex.Types
{
	/// <summary>
	/// Command of a plot tool bar button. Names that mean the same command share one value.
	/// </summary>
	public enum PlotToolBarCommandStyle
	{
		/// <summary>Resumes tracking: the X axes follow the newest point.</summary>
		TrackingResume = 0,
		/// <summary>Pauses tracking.</summary>
		TrackingPause = 1,
		/// <summary>Same as TrackingPause.</summary>
		Pause = TrackingPause,
		/// <summary>A drag on an axis scrolls it.</summary>
		AxesScroll = 2,
		/// <summary>Same as AxesScroll.</summary>
		Axes_Scroll = AxesScroll,
		/// <summary>A drag on an axis zooms it.</summary>
		AxesZoom = 3,
		/// <summary>Same as AxesZoom.</summary>
		Axes_Zoom = AxesZoom,
		/// <summary>Doubles the span of every axis.</summary>
		ZoomOut = 4,
		/// <summary>Same as ZoomOut.</summary>
		Zoom_Out = ZoomOut,
		/// <summary>Halves the span of every axis.</summary>
		ZoomIn = 5,
		/// <summary>Same as ZoomIn.</summary>
		Zoom_In = ZoomIn,
		/// <summary>A drag in the data view selects (in edit mode it moves or sizes an annotation).</summary>
		PointerSelect = 6,
		/// <summary>Same as PointerSelect.</summary>
		Select = PointerSelect,
		/// <summary>A drag in the data view draws a box that the axes then zoom to.</summary>
		PointerZoom = 7,
		/// <summary>Same as PointerZoom.</summary>
		Zoom_Box = PointerZoom,
		/// <summary>A drag in the data view moves the data cursor.</summary>
		PointerDataCursors = 8,
		/// <summary>Same as PointerDataCursors.</summary>
		DataCursor = PointerDataCursors,
		/// <summary>Turns the plot's edit mode on or off.</summary>
		EditMode = 9,
		/// <summary>Same as EditMode.</summary>
		Edit = EditMode,
		/// <summary>Copies the plot to the clipboard as an image.</summary>
		CopyToClipboard = 10,
		/// <summary>Same as CopyToClipboard.</summary>
		Copy_To_Clipboard = CopyToClipboard,
		/// <summary>Saves the plot as an image file.</summary>
		Save = 11,
		/// <summary>Prints the plot.</summary>
		Print = 12,
		/// <summary>Shows a print preview of the plot.</summary>
		PrintPreview = 13,
		/// <summary>Same as PrintPreview.</summary>
		Print_Preview = PrintPreview,
		/// <summary>Shows the page setup dialog.</summary>
		PrintPageSetup = 14,
		/// <summary>Same as PrintPageSetup.</summary>
		Page_Setup = PrintPageSetup,
		/// <summary>No command (a separator).</summary>
		None = 15,
		/// <summary>Same as None.</summary>
		Undefined_Seperator = None
	}
}
