using System.ComponentModel;
using System.Drawing;

using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	/// A text shown in a box over the data view. In the plot's edit mode the user can drag it
	/// (UserCanMove) and size it by its lower right corner (UserCanSize).
	/// </summary>
	public class PlotAnnotationText : PlotObject
	{
		#region Fields
		private PlotClippingStyle m_ClippingStyle;
		private string m_Text;
		private bool m_UserCanMove;
		private bool m_UserCanSize;
		private Rectangle m_Area = new Rectangle(10, 10, 100, 20);
		#endregion

		#region Constructor
		public PlotAnnotationText()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			ClippingStyle = PlotClippingStyle.ClipToPlot;
			Enabled = true;
			Text = "";
			UserCanMove = false;
			UserCanSize = false;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeClippingStyle() { return PropertyShouldSerialize("ClippingStyle"); }
		private void ResetClippingStyle() { PropertyReset("ClippingStyle"); }
		/// <summary>
		/// The area outside which the annotation is cut off.
		/// </summary>
		[Description("The area outside which the annotation is cut off.")]
		public PlotClippingStyle ClippingStyle
		{
			get { return m_ClippingStyle; }
			set
			{
				PropertyUpdateDefault("ClippingStyle", value);
				if (m_ClippingStyle != value)
				{
					m_ClippingStyle = value;
					DoPropertyChange(this, "ClippingStyle");
				}
			}
		}

		private bool ShouldSerializeEnabled() { return PropertyShouldSerialize("Enabled"); }
		private void ResetEnabled() { PropertyReset("Enabled"); }
		/// <summary>
		/// Whether the annotation is shown.
		/// </summary>
		[Description("Whether the annotation is shown.")]
		public bool Enabled
		{
			get { return EnabledInternal; }
			set { EnabledInternal = value; }
		}

		private bool ShouldSerializeText() { return PropertyShouldSerialize("Text"); }
		private void ResetText() { PropertyReset("Text"); }
		/// <summary>
		/// The text shown.
		/// </summary>
		[Description("The text shown.")]
		public string Text
		{
			get { return m_Text; }
			set
			{
				PropertyUpdateDefault("Text", value);
				if (m_Text != value)
				{
					m_Text = value;
					DoPropertyChange(this, "Text");
				}
			}
		}

		private bool ShouldSerializeUserCanMove() { return PropertyShouldSerialize("UserCanMove"); }
		private void ResetUserCanMove() { PropertyReset("UserCanMove"); }
		/// <summary>
		/// Whether the annotation can be dragged in edit mode.
		/// </summary>
		[Description("Whether the annotation can be dragged in edit mode.")]
		public bool UserCanMove
		{
			get { return m_UserCanMove; }
			set
			{
				PropertyUpdateDefault("UserCanMove", value);
				if (m_UserCanMove != value)
				{
					m_UserCanMove = value;
					DoPropertyChange(this, "UserCanMove");
				}
			}
		}

		private bool ShouldSerializeUserCanSize() { return PropertyShouldSerialize("UserCanSize"); }
		private void ResetUserCanSize() { PropertyReset("UserCanSize"); }
		/// <summary>
		/// Whether the annotation can be sized in edit mode.
		/// </summary>
		[Description("Whether the annotation can be sized in edit mode.")]
		public bool UserCanSize
		{
			get { return m_UserCanSize; }
			set
			{
				PropertyUpdateDefault("UserCanSize", value);
				if (m_UserCanSize != value)
				{
					m_UserCanSize = value;
					DoPropertyChange(this, "UserCanSize");
				}
			}
		}

		/// <summary>
		/// The box of the annotation, relative to the top left corner of the data view.
		/// </summary>
		internal Rectangle Area
		{
			get { return m_Area; }
			set
			{
				if (m_Area != value)
				{
					m_Area = value;
					DoPropertyChange(this, "Area");
				}
			}
		}
		#endregion
	}
}
