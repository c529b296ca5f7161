using System.ComponentModel;
using System.Drawing;

namespace Solvonex.Classes
{
	/// <summary>
	/// One item of a percent display: a value, whose share of the items' total the display draws,
	/// in a colour, with a title for the legend.
	/// </summary>
	[DefaultProperty("Value")]
	[Description("An item of a percent display.")]
	public class PercentItem : SubClassBase
	{
		#region Fields
		private double m_Value;
		private string m_Title;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.PercentItemEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Item";
		}
		#endregion

		#region Constructor
		public PercentItem()
		{
			DoCreate();
		}

		/// <summary>
		/// An item with these settings, as the collection's defaults are made.
		/// </summary>
		public PercentItem(string title, double value, Color color)
		{
			DoCreate();
			Title = title;
			Value = value;
			Color = color;
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Title = "Item";
			Value = 10;
			Color = Color.Blue;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeValue() { return PropertyShouldSerialize("Value"); }
		private void ResetValue() { PropertyReset("Value"); }
		/// <summary>
		/// The item's amount; its share is this over the sum of all items' values.
		/// </summary>
		[Description("The item's amount; its share is this over the sum of all items' values.")]
		public double Value
		{
			get { return m_Value; }
			set
			{
				PropertyUpdateDefault("Value", value);
				if (m_Value != value)
				{
					m_Value = value;
					DoPropertyChange(this, "Value");
				}
			}
		}

		private bool ShouldSerializeTitle() { return PropertyShouldSerialize("Title"); }
		private void ResetTitle() { PropertyReset("Title"); }
		/// <summary>
		/// The text beside the item's colour in the legend.
		/// </summary>
		[Description("The text beside the item's colour in the legend.")]
		public string Title
		{
			get { return m_Title; }
			set
			{
				PropertyUpdateDefault("Title", value);
				if (m_Title != value)
				{
					m_Title = value;
					DoPropertyChange(this, "Title");
				}
			}
		}

		private bool ShouldSerializeColor() { return PropertyShouldSerialize("Color"); }
		private void ResetColor() { PropertyReset("Color"); }
		/// <summary>
		/// The colour of the item's share and of its mark in the legend.
		/// </summary>
		[Description("The colour of the item's share and of its mark in the legend.")]
		public new Color Color
		{
			get { return base.Color; }
			set { base.Color = value; }
		}
		#endregion

		/// <summary>
		/// The title, as the collection editor lists the item.
		/// </summary>
		public override string ToString()
		{
			return Title;
		}
	}
}
