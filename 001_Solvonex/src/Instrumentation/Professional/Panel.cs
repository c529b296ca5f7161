/*
 * A container control that draws a title strip along its top and a bevel in the area below it,
 * with a raised border by default. CreateObjects builds the Title and Bevel sub-objects and
 * registers them with AddSubClass, and SetDefaults gives them their starting values. A change to
 * the control's Font, or to any Title property, reruns auto-sizing. The auto-size width covers the
 * measured title text plus the bevel's edge margin on both sides. At design time PanelDesigner and
 * PanelEditorPlugIn supply the custom editing.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design.Serialization;
using System.ComponentModel.Design;
using System.Drawing;
using Solvonex.Classes;
using Solvonex.Interfaces;
using Solvonex.Types;
using Solvonex.Design;
using Solvonex.Instrumentation.Professional.ToolboxBitmaps;
namespace Solvonex.Instrumentation.Professional
{
	[DefaultEvent("Click")]
	[DefaultProperty("Name")]
	[LicenseProvider(typeof(SolvonexLicenseProviderPro))]
	[DescriptionAttribute("Panel")]
	[DesignerCategory("code")]
	[Designer(typeof(Solvonex.Design.PanelDesigner))]
	[ToolboxBitmapAttribute(typeof(Access), "Panel.bmp")]
	public class Panel : Solvonex.Classes.ControlBase
	{
		private PanelTitle m_Title = null;
		private BevelMargin m_Bevel = null;
		
		public Panel() : base()
		{
			// LicenseManager.Validate throws a LicenseException when no valid license is granted,
			// so construction stops before DoCreate.
			base.m_License = LicenseManager.Validate (typeof(Panel), this); 

			base.DoCreate();
		}

		~Panel()
		{
			Dispose(false);
		}

		protected override void ModifyStyle()
		{
			base.SetStyle(System.Windows.Forms.ControlStyles.ContainerControl,true);
		}

		/// <summary>
		/// SetDefaults, CalculateAutoSize and DoPaint all dereference Title and Bevel, so both must
		/// exist before any of them runs.
		/// </summary>
		protected override void CreateObjects()
		{		
			m_Title = new PanelTitle();
			AddSubClass((ISubClassBase)Title);

			m_Bevel = new BevelMargin();
			AddSubClass((ISubClassBase)Bevel);
		}

		protected override void SetDefaults()
		{
			base.SetDefaults ();

			base.Border.Style = BorderStyleControl.Raised;

			Bevel.Style = BevelStyle.Flat;
			Bevel.Thickness = BevelThickness.OneThirdMargin;
			// MarginEdge is shared by title drawing in DoPaint and by the auto-size width, so
			// changing it moves both.
			Bevel.MarginEdge = 5;
			Bevel.Visible = true;
			Bevel.Margin = 2;

			Title.Font = null;
			Title.ForeColor = Color.Empty;
			Title.Visible = true;
			Title.TextMargin = 0.2;
			Title.Text = "Title";
			Title.TextLayout.Alignment.Style = StringAlignment.Near;
			Title.TextLayout.Alignment.Margin = 0;
			Title.TextLayout.Trimming = StringTrimming.None;
			Title.TextLayout.LineLimit = false;
			Title.TextLayout.MeasureTrailingSpaces = false;
			Title.TextLayout.NoWrap = false;
			Title.TextLayout.NoClip = false;
			Title.TextLayout.Flipped = false;
		}

		protected override Size GetDefaultSize()
		{
			return new Size(150, 150);
		}

		/// <summary>
		/// Only the width is computed; the height is returned as 0. The width is the larger of
		/// innerWidth and the title's required width plus MarginEdge on each side. For example,
		/// innerWidth 100, title text needing 120 and MarginEdge 5 give max(100, 120 + 10) = 130.
		/// </summary>
		protected override Size CalculateAutoSize(int innerWidth, int innerHeight)
		{
			Size result = new Size(innerWidth, 0);

			System.Drawing.Graphics g = CreateGraphics();
			Size reqSize = ((ITextLayoutHorizontal)Title.TextLayout).GetRequiredSize(Title.Text, Title.Font, new GraphicsAPI(g));
			g.Dispose();

			result.Width = Math.Max (result.Width, reqSize.Width + 2 * Bevel.MarginEdge);

			return result;
		}

		/// <summary>
		/// Only Font changes on the control itself trigger resizing, while any property change on
		/// Title does. Every notification, resized or not, still reaches the base hook.
		/// </summary>
		protected override void PropertyChangedHook(object sender, string propertyName)
		{
			if (sender == this)
			{
				if (propertyName == "Font")
				{
					DoAutoSize();
				}
			}

			if (sender == Title)
			{
				DoAutoSize();
			}

  			base.PropertyChangedHook (sender, propertyName);
		}

		#region SubClasses

		/// <summary>
		/// The designer serializer and property grid find these ShouldSerialize/Reset pairs by
		/// name. Content visibility writes out the sub-object's own properties, since the property
		/// itself has no setter.
		/// </summary>
		bool ShouldSerializeTitle()						{return ((ISubClassBase)Title).ShouldSerialize();}
		void ResetTitle()								{((ISubClassBase)Title).ResetToDefault();}
		[Category("Solvonex"),Description("Contains the properties for title.")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public Solvonex.Classes.PanelTitle Title			{get { return m_Title;}}

		bool ShouldSerializeBevel()						{return ((ISubClassBase)Bevel).ShouldSerialize();}
		void ResetBevel()								{((ISubClassBase)Bevel).ResetToDefault();}
		[Category("Solvonex"),Description("Contains the properties for title.")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public Solvonex.Classes.BevelMargin Bevel			{get { return m_Bevel;}}

		#endregion

		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.PanelEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Panel";
		}

		protected override void DoPaint(PaintArgs p)
		{
			// The title is drawn first, then the bevel fills the area below it: moving Top below the
			// title keeps the bevel from covering the title.
			iRectangle r = new iRectangle(p.DrawRectangle);

			((IPanelTitle)Title).Draw(p, Bevel.MarginEdge);

			// For example, with p.Top 0, p.Bottom 150 and a title height of 20, the bevel
			// rectangle starts at 20 and is 130 tall.
			r.Top = p.Top + ((IPanelTitle)Title).GetHeight(p);
			r.Height = p.Bottom - r.Top;

			((IBevel)Bevel).Draw (p, r.Rectangle, BackColor, System.Windows.Forms.Orientation.Horizontal);
		}
	}
}
