/*
 * Exposes a Color and a Visible property for a drawable sub-object, storing both in SubClassBase
 * (base.Color and base.VisibleInternal) and asking the base, by property name, whether each should
 * be serialized or reset. GetPlugIn supplies TankBodyEditorPlugIn as its editor, titled "Tank
 * Body".
 */
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Design;

using Solvonex.Delegates;
using Solvonex.Types;
using Solvonex.Design;

namespace Solvonex.Classes
{///////////////////////////////////////////////////////////

    /// <summary>
    /// Contains the properties that control the appearance for the MotorBase.
    /// </summary>
	[DefaultProperty("Color"), Description("Contains the properties that control the appearance for the MotorBase.")]
    public sealed class TankBody : SubClassBase
    {
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.TankBodyEditorPlugIn();
		}
		protected override string GetPlugInTitle()
		{
			return "Tank Body";
		}

		/// <summary>
		/// Default constructor.
		/// </summary>	 
		public TankBody() : base()
		{
			DoCreate();
		}

		#region Color

		/// <summary>
		/// The designer finds this private method and ResetColor by the
		/// ShouldSerialize&lt;Name&gt;/Reset&lt;Name&gt; naming convention, so renaming the Color
		/// property requires renaming both.
		/// </summary>
		private bool ShouldSerializeColor()
		{
			return PropertyShouldSerialize("Color");
		}

		private void ResetColor()
		{
			PropertyReset("Color");
		}
		[Description("")]
		public new Color Color
		{
			get
			{
				return base.Color;
			}
			set
			{
				base.Color = value;
			}
		}
		#endregion

		#region Visible

		private bool ShouldSerializeVisible()
		{
			return PropertyShouldSerialize("Visible");
		}

		private void ResetVisible()
		{
			PropertyReset("Visible");
		}
		/// <summary>
		/// Determines whether this object is visible.
		/// </summary>
		[Description("")]
		public bool Visible
		{
			get
			{
				// Visible is only a public face for VisibleInternal; there is no separate field to
				// keep in sync.
				return base.VisibleInternal;
			}
			set
			{
				base.VisibleInternal = value;
			}
		}
		#endregion
	}

}
