using System.ComponentModel;
using System.Windows.Forms;
using Solvonex.Design.Plugin.EditorControls;

using Solvonex.Classes;

namespace Solvonex.Design
{
	/// <summary>
	/// <para>This control is used to define a pointer gauge's tube configuration at design time.</para>
	/// </summary>
	[DesignerCategory("Form")]
	[ToolboxItem(false)]
    public partial class PointerGaugeTubeEditorPlugIn : PlugInStandard
	{
		/// <summary> 
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		/// <summary>
		/// Controls the gauge's tube layout properties.
		/// </summary>
		public PointerGaugeTubeEditorPlugIn()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
		}
		/// <summary> 
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			// Only managed components are released on the disposing path; the base class is
			// disposed in either case.
			if (disposing)
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}

			base.Dispose( disposing );
		}
	}
}
