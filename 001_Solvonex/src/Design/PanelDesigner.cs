/*
 * Design-time support for the Panel control. As a parent-control designer it lets other controls
 * be placed inside the panel. It adds an "Editor (Custom)" verb that opens the component's
 * registered UITypeEditor. It also strips a set of inherited properties and events from what the
 * designer's grids show.
 */
using System;
using System.Windows.Forms.Design;
using System.ComponentModel.Design;
using System.Collections;
using System.Drawing.Design;
using System.ComponentModel;
using Solvonex.Interfaces;
namespace Solvonex.Design
{
	public class PanelDesigner : ParentControlDesigner, Solvonex.Interfaces.IForceDesignerChange
	{
		public PanelDesigner()
		{
		}

		public override DesignerVerbCollection Verbs
		{
			get
			{
				DesignerVerb[] verbs = new DesignerVerb[]
				{
					new DesignerVerb("Editor (Custom)", new EventHandler(EditorCustom))
				};

				return new DesignerVerbCollection(verbs);
			}
		}

		/// <summary>
		/// Runs the editor with no context and no service provider, passing the component itself as
		/// the value. A UITypeEditorGeneric is first handed this designer so it can call
		/// ForceChange after editing; with no registered editor, nothing happens.
		/// </summary>
		private void EditorCustom(object sender, EventArgs e)
		{
			UITypeEditor editor = (UITypeEditor)TypeDescriptor.GetEditor(Component, typeof(UITypeEditor));
			if (editor == null) return;

			if (editor is UITypeEditorGeneric)
			{
				(editor as UITypeEditorGeneric).IForceDesignerChange = this;
			}
			editor.EditValue(null, null, Component);
		}

		/// <summary>
		/// With null arguments the change notice names no member or values, only that the component
		/// changed.
		/// </summary>
		public void ForceChange()
		{
			RaiseComponentChanged(null, null, null);
		}

		/// <summary>
		/// Removal runs after the base filter so these entries stay out even if the base adds them;
		/// removing a key that is absent leaves an IDictionary unchanged.
		/// </summary>
		protected override void PostFilterProperties(IDictionary properties)
		{
			base.PostFilterProperties (properties);
			properties.Remove("BackgroundImage");
			properties.Remove("ImeMode");
			properties.Remove("RightToLeft");
			properties.Remove("Text");
			properties.Remove("TabStop");
			properties.Remove("TabIndex");
			properties.Remove("CausesValidation");
		}

		protected override void PostFilterEvents(IDictionary events)
		{
			base.PostFilterEvents (events);
			events.Remove("BackgroundImageChanged");
			events.Remove("ImeModeChanged");
			events.Remove("RightToLeftChanged");
			events.Remove("TextChanged");
			events.Remove("TabStopChanged");
			events.Remove("TabIndexChanged");
			events.Remove("KeyDown");
			events.Remove("KeyUp");
			events.Remove("KeyPress");
			events.Remove("Enter");
			events.Remove("Leave");
			events.Remove("CausesValidationChanged");
			events.Remove("Validating");
			events.Remove("Validated");
		}
	}
}
