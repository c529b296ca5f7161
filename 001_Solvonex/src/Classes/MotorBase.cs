using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using Solvonex.Design;
using Solvonex.Types;
using Solvonex.Interfaces;

namespace Solvonex.Classes
{
	/// <summary>
	///   Contains all of the properties that control the appearance for the MotorBase.
	/// </summary>
	// CLASS - ATTRIBUTES
	[
	DefaultProperty("Margin"),
	Description("Contains the properties that control the appearance for the MotorBase.")
	]
	// CLASS - CODE
	public partial class MotorBase : SubClassBase, IMotorBase
	{
		// * DESIGNER
		protected override PlugInStandard GetPlugIn() { return new MotorBaseEditorPlugIn(); }
		protected override string GetPlugInTitle() { return "Motor Base"; }

		// SOURCES
		// *
		void IMotorBase.Draw(PaintArgs p, iRectangle r) { Draw(p, r); }

		// CSTOR/DSTOR
		// *
		public MotorBase()
			: base()
		{
			// DoCreate runs the base creation and default setup, so m_Style gets its initial value
			// there.
			DoCreate();
		} // MotorBase

		// PROPERTIES
		// * COLOR
		private bool ShouldSerializeColor() { return PropertyShouldSerialize("Color"); }
		private void ResetColor() { PropertyReset("Color"); }
		// *
		/// <summary>
		///   Specifies the MotorBase style.
		/// </summary>
		[
		Description("Specifies the MotorBase style."),
		RefreshProperties(RefreshProperties.Repaint)
		]
		public new Color Color
		{
			// Storage and change handling stay in the base; the new member only adds designer
			// attributes and the Reset/ShouldSerialize pair.
			get { return base.Color; }
			set { base.Color = value; }
		} // Color

		// * STYLE
		private bool ShouldSerializeStyle() { return PropertyShouldSerialize("Style"); }
		private void ResetStyle() { PropertyReset("Style"); }
		// *
		/// <summary>
		///   Specifies the MotorBase style.
		/// </summary>
		[
		Description("Specifies the MotorBase style.")
		]
		public MotorBaseStyle Style
		{
			get { return m_Style; }
			set
			{
				// The default is recorded before the change test so the serializer can compare
				// against it even when the value is unchanged.
				PropertyUpdateDefault("Style", value);
				// Only a real change raises DoPropertyChange, so repeated assignments trigger no
				// repaint.
				if (Style != value)
				{
					m_Style = value;
					DoPropertyChange(this, "Style");					
				} // if property update
			} // Value set
		} // Style

		// * VISIBLE
		private bool ShouldSerializeVisible() { return PropertyShouldSerialize("Visible"); }
		private void ResetVisible() { PropertyReset("Visible"); }
		// *
		/// <summary>
		///   Specifies if the motor base will be shown.
		/// </summary>
		[
		Description("Specifies if the motor base will be shown.")
		]
		public bool Visible
		{
			// Visibility is kept in the base's VisibleInternal rather than a local field.
			get { return VisibleInternal; }
			set { VisibleInternal = value; }
		} // Visible

		// VARIABLES
		// *
		private MotorBaseStyle m_Style;

	} // MotorBase
} // Solvonex.Classes
