#region Using Statements
using System.ComponentModel;
using System.Design;
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Design;
using Solvonex.Classes;
using Solvonex.Configuration;
using Solvonex.Interfaces;
using Solvonex.Themes;
using Solvonex.Types;
#endregion

namespace Solvonex.Instrumentation.Professional
{
	/// <summary>
	/// The pipe joint control.
	/// </summary>
	[Description("PipeJoint"),
    DefaultProperty("Name"),
    Designer(typeof(Solvonex.Design.PipeJointDesigner)),
    DesignerCategory("code"),
    ToolboxBitmap(typeof(ToolboxBitmaps.Access), "PipeJoint.bmp"),
    LicenseProvider(typeof(SolvonexLicenseProviderPro)), DefaultEvent("Click")]
    public class PipeJoint : ControlBase
	{
        #region Fields
        private Surface				m_Surface;
        #endregion

        protected override Solvonex.Design.PlugInStandard GetPlugIn()
        {
            return new Solvonex.Design.PipeJointEditorPlugIn();
        }

        protected override string GetPlugInTitle()
        {
            return "Pipe Joint";
        }

        #region Constructor
        /// <summary>
        /// Class constructor.
        /// </summary>
        public PipeJoint()
        {
            // First do this so the object works in RAD
            m_License = LicenseManager.Validate(typeof(PipeJoint), this);
            DoCreate();
        }

        /// <summary>
        /// Class destructor.
        /// </summary>
        ~PipeJoint()
        {
            // The finalizer calls Dispose(false), so only unmanaged cleanup runs if the control was
            // never disposed explicitly.
            Dispose(false);
        }		
        #endregion

        #region CreateObjects
        /// <summary>
        /// Function to create objects needed.
        /// </summary>
        protected override void CreateObjects()
        {
            // Create all objects that need to be created
            m_Surface = new Surface();
                       
            // Add the subclasses
            AddSubClass(Surface);
        }
        #endregion

        #region SetDefaults
        /// <summary>
        /// Function that is used to set any defaults.
        /// </summary>
        protected override void SetDefaults()
        {
            base.SetDefaults();
            // These defaults give the joint a flush border and a milled surface with no outline.
            Border.Style = BorderStyleControl.Flush;
            // Set individual sub-object defaults
            Surface.Style = Types.SurfaceStyle.Milled;
            // An empty colour is set here, so any colour resolution is left to Surface.
            Surface.Color = Color.Empty;
            Surface.OutlineVisible = false;
        }
        #endregion

        #region DefaultSize
        /// <summary>
        /// Gets the default size.
        /// </summary>
        /// <returns>The default control size.</returns>

        protected override Size GetDefaultSize()
        {
            // The default size is 16 by 32 pixels, a narrow vertical joint.
            return new Size(16, 32);
        }
        #endregion

        #region Properties

        #region Surface
        private bool ShouldSerializeSurface() { return ((ISubClassBase)Surface).ShouldSerialize(); }
        private void ResetSurface() { ((ISubClassBase)Surface).ResetToDefault(); }
        /// <summary>
        /// Gets the surface sub-class.
        /// </summary>
        [Description(""), Category("Solvonex"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public Surface Surface
        {
            get
            {
                return m_Surface;
            }
        }
        #endregion

        #endregion


        #region DoPaint
        /// <summary>
        /// Draws all objects that need to be drawn on the control.
        /// </summary>
        protected override void DoPaint(PaintArgs p)
        {
            // Draw the items
            ((ISurface)Surface).Draw(p);            
        }
        #endregion       
	}
}
