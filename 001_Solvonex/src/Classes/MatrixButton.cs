/*
 * Holds one cell of a button matrix: its text, style and pushed state. The button draws itself
 * into a rectangle its owner hands in, and it raises Click or PushedChanged from mouse and
 * keyboard input. Its row and column are read from the owning collection. Draw stores the
 * rectangle in Bounds, and InternalOnMouseUp tests the release point against that stored Bounds,
 * so a button must have been drawn before a mouse release can fire it. StandardButton style fires
 * Click; every other style toggles Pushed and fires PushedChanged.
 */
using System;
using System.Drawing;
using System.Drawing.Design;
using System.ComponentModel;
using System.Windows.Forms;
using Solvonex.Types;
using Solvonex.Interfaces;
using Solvonex.Design;
using Solvonex.Classes;
using Solvonex.Delegates;

namespace Solvonex.Classes {
	/// <summary>
	/// Carries the button that raised Click or PushedChanged; the same button is also passed as the
	/// sender.
	/// </summary>
	public class MatrixButtonEventArgs: EventArgs {
		#region Private Variables
		private MatrixButton m_Button;
		#endregion
		#region Constructors
		public MatrixButtonEventArgs(MatrixButton button) {
			m_Button = button;
		}
		#endregion
		#region Properties
		public MatrixButton Button { get { return m_Button; } }
		#endregion
	}
	[DefaultProperty("Text")]
	[Serializable]
	[TypeConverter(typeof(Solvonex.Design.MatrixButtonTypeConverter))]
	public sealed class MatrixButton: SubClassBase {
		#region Private Variables
		private string m_Text;
		private MatrixButtonStyle m_Style;
		private bool m_Pushed;
		#endregion
		#region Constructors/Destructor & Default Method
		public MatrixButton() {
			DoCreate();
		}
		#endregion
		/// <summary>
		/// Runs through DoCreate from the constructor. Each assignment goes through a setter that
		/// records the value under the same key name the matching ShouldSerialize and Reset pair
		/// uses.
		/// </summary>
		protected override void SetDefaults() {
			base.SetDefaults();
			// BackColor Property
			BackColor = System.Drawing.Color.Empty;
			// ForeColor Property
			ForeColor = System.Drawing.Color.Empty;
			// Style Property
			Style = MatrixButtonStyle.StandardButton;
			// Text Property
			Text = "";
			// Pushed Property
			Pushed = false;
			// Font Property
			Font = null;
			// Visible Property
			Visible = true;
			// Enabled Property
			Enabled = true;
		}
		#region Public And Designer Action Property Accesors
		#region RowIndex Property
		[Description("")]
		[Browsable(false)]
		public int RowIndex{
			get{
				// A button outside any collection reports 0, the same as a button in the first
				// row, so 0 alone does not prove membership.
				if (Collection == null) return 0;
				// Assumes the owning collection implements IMatrixCollection.
				return (Collection as IMatrixCollection).GetRowIndex(this);
			}
		}
		#endregion
		#region ColIndex Property
		[Description("")]
		[Browsable(false)]
		public int ColIndex{
			get{
				if (Collection == null) return 0;
				return (Collection as IMatrixCollection).GetColIndex(this);
			}
		}
		#endregion
		#region Visible Property
		private bool ShouldSerializeVisible() {
			return PropertyShouldSerialize("Visible");
		}

		private void ResetVisible() {
			PropertyReset("Visible");
		}

		/// <summary>
		/// Draw reads this flag; a hidden button gets empty Bounds and so cannot be hit by the
		/// mouse.
		/// </summary>
		public bool Visible {
			get { return VisibleInternal; }
			set { VisibleInternal = value; }
		}
		#endregion
		#region Enabled Property
		private bool ShouldSerializeEnabled() {
			return PropertyShouldSerialize("Enabled");
		}

		private void ResetEnabled() {
			PropertyReset("Enabled");
		}

		public bool Enabled {
			get { return EnabledInternal; }
			set { EnabledInternal = value; }
		}
		#endregion
		#region Focused Property
		/// <summary>
		/// Read-only; Draw uses it to decide whether to paint the focus rectangle.
		/// </summary>
		public bool Focused {
			get { return base.Focused;}
		}
		#endregion
		#region Text Property
		private bool ShouldSerializeText() {
			return PropertyShouldSerialize("Text");
		}

		private void ResetText() {
			PropertyReset("Text");
		}
		[Description("")]
		[RefreshProperties(RefreshProperties.All)]
		public string Text {
			get { return m_Text; }
			set {
				// Runs before the equality check, so it is called even when the text does not
				// change; DoPropertyChange fires only on a real change.
				PropertyUpdateDefault("Text", value);
				if (Text != value) {
					m_Text = value;
					DoPropertyChange(this, "Text");
				}
			}
		}
		#endregion
		#region Style Property
		private bool ShouldSerializeStyle() {
			return PropertyShouldSerialize("Style");
		}

		private void ResetStyle() {
			PropertyReset("Style");
		}
		[Description("")]
		public MatrixButtonStyle Style {
			get { return m_Style; }
			set {
				PropertyUpdateDefault("Style", value);
				if (Style != value) {
					m_Style = value;
					DoPropertyChange(this, "Style");
				}
			}
		}
		#endregion
		#region BackColor Property
		private bool ShouldSerializeBackColor() {
			return PropertyShouldSerialize("BackColor");
		}

		private void ResetBackColor() {
			PropertyReset("BackColor");
		}

		public Color BackColor {
			get { return base.BackColor; }
			set { base.BackColor = value; }
		}
		#endregion
		#region Font Property
		private bool ShouldSerializeFont() {
			return PropertyShouldSerialize("Font");
		}

		private void ResetFont() {
			PropertyReset("Font");
		}
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		public Font Font {
			get { return base.Font; }
			set { base.Font = value; }
		}
		#endregion
		#region ForeColor Property
		private bool ShouldSerializeForeColor() {
			return PropertyShouldSerialize("ForeColor");
		}

		private void ResetForeColor() {
			PropertyReset("ForeColor");
		}

		public Color ForeColor {
			get { return base.ForeColor; }
			set { base.ForeColor = value; }
		}
		#endregion
		#region Pushed Property
		private bool ShouldSerializePushed() {
			return PropertyShouldSerialize("Pushed");
		}

		private void ResetPushed() {
			PropertyReset("Pushed");
		}
		[Description("")]
		public bool Pushed {
			get { return m_Pushed; }
			// Setting Pushed from code changes the drawn state but raises no PushedChanged; only
			// the input handlers below call OnPushedChanged after toggling.
			set {
				PropertyUpdateDefault("Pushed", value);
				if (m_Pushed != value) {
					m_Pushed = value;
					DoPropertyChange(this, "Pushed");
				}
			}
		}
		#endregion
		#endregion

		#region Events
		[Browsable(false)]
		public event MatrixButtonEventHandler Click;
		/// <summary>
		/// A new MatrixButtonEventArgs is built for each raise.
		/// </summary>
		private void OnClick() {
			if (Click != null)
				Click(this, new MatrixButtonEventArgs(this));
		}
		[Browsable(false)]
		public event MatrixButtonEventHandler PushedChanged;
		private void OnPushedChanged() {
			if (PushedChanged != null)
				PushedChanged(this, new MatrixButtonEventArgs(this));
		}
		#endregion

		#region Mouse & Keyboard Events
		#region InternalOnMouseLeft
		/// <summary>
		/// Arms the button so that a later mouse-up can complete the press.
		/// </summary>
		protected override void InternalOnMouseLeft(MouseEventArgs e, bool shouldFocus)
		{
			// Change state
			IsMouseActive = true;

			// Set focus if requested
			if (shouldFocus) Focus();
		}
		#endregion
		#region InternalOnMouseUp
		protected override void InternalOnMouseUp(MouseEventArgs e)
		{
			// A release counts only after an armed press, and only inside the Bounds from the last
			// Draw. With Bounds (10,10,40,20), a release at (55,15) fails, because Contains needs
			// X < 50, so releasing outside cancels the press.
			if (IsMouseActive) {
				// Do the push button toggle directly in here
				if (Bounds.Contains(e.X, e.Y))
				{
					if (Style == MatrixButtonStyle.StandardButton) OnClick();
					else
					{
						Pushed = !Pushed;
						OnPushedChanged();
					}
				}
			}
		}
		#endregion
		#region Key Events
		protected override void InternalOnKeyDown(KeyEventArgs e) {
			// Only Space arms the button; every other key is ignored here.
			if (e.KeyCode == Keys.Space) IsKeyActive = true;
		}

		protected override void InternalOnKeyUp(KeyEventArgs e) {
			// The key-up is not checked for Space: any key released while IsKeyActive is set
			// completes the press.
			if (IsKeyActive) {
				if (Style == MatrixButtonStyle.StandardButton) OnClick();
				else
				{
					Pushed = !Pushed;
					OnPushedChanged();
				}
			}
		}
		#endregion
		#endregion
		#region Draw Method
		public void Draw(PaintArgs p, Rectangle r, IBorderControl border) {
			// A hidden button clears Bounds so that mouse-up hit tests cannot succeed, then skips
			// all painting.
			if (!Visible) {
				Bounds = Rectangle.Empty;
				return;
			}
			Bounds = r;

			DrawStringFormat f = DrawStringFormat.GenericDefault;
			f.Alignment = StringAlignment.Center;
			f.LineAlignment = StringAlignment.Center;

			// The background is filled first so that the border and text paint over it.
			p.Graphics.FillRectangle(p.Graphics.Brush(BackColor), r);

			// Determine if should draw as pushed
			bool isDraw3D = false;
			// A standard button looks pressed only while a mouse or key press is under way; toggle
			// styles look pressed for as long as Pushed is true.
			if (Style == MatrixButtonStyle.StandardButton) {
				if (IsMouseOrKeyActive) isDraw3D = true;
			}else{
				if (Pushed) isDraw3D = true;
			}
			// Active or pushed buttons use a recessed border with content shifted by 1,1 to look
			// pressed; otherwise the border is raised. Both cases inset by the 2-pixel border.
			if (isDraw3D) {
				border.Draw(p, r, BorderStyleControl.RecessedThin, 2, BackColor);
				r.Inflate(-2, -2);
				// Example: r = (0,0,40,20) becomes (2,2,36,16) after the inset and (3,3,36,16)
				// after the shift.
				r.Offset(1, 1);
			}else{
				border.Draw(p, r, BorderStyleControl.RaisedThin, 2, BackColor);
				r.Inflate(-2, -2);
			}

			if (Enabled) {
				p.Graphics.DrawString(Text, Font, p.Graphics.Brush(ForeColor), r, f);
			}else {
				// Disabled text is drawn twice, first white at r and then gray one pixel up and
				// left, which gives an engraved look. The final Offset puts r back for the focus
				// rectangle.
				p.Graphics.DrawString(Text, Font, p.Graphics.Brush(System.Drawing.Color.White), r, f);
				r.Offset(-1, -1);
				p.Graphics.DrawString(Text, Font, p.Graphics.Brush(System.Drawing.SystemColors.GrayText), r, f);
				r.Offset(1, 1);
			}

			// Shrinks the rectangle by one pixel in width and height, so (3,3,36,16) becomes
			// (3,3,35,15).
			r = new Rectangle(r.Left, r.Top, r.Width - 1, r.Height - 1);
			if (Focused) p.Graphics.DrawFocusRectangle(r, BackColor);
		}
		#endregion
		#region ToString Method
		public override string ToString()
		{
			// Example output: "Button [R2,C0] - OK".
			return "Button [R" + RowIndex.ToString() + ",C" + ColIndex.ToString() + "] - " + Text;
		}
		#endregion
		#region GetPlugIn
		/// <summary>
		/// Supplies the design-time editor page and its title for this button.
		/// </summary>
		protected override PlugInStandard GetPlugIn() {
			return new Solvonex.Design.MatrixButtonEditorPlugIn();
		}
		protected override string GetPlugInTitle() {
			return "Matrix Button";
		}
		#endregion
	}
}
