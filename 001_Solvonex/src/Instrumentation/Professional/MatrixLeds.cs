using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using Solvonex.Classes;
using Solvonex.Design;
using Solvonex.Delegates;
using Solvonex.Interfaces;
using Solvonex.Types;

namespace Solvonex.Instrumentation.Professional
{
#region Class MatrixLeds
	/// <summary>
	/// A matrix of LEDs, laid out by MatrixSettings row by row. Each LED is filled with its active
	/// colour while its Value is true and its inactive colour while it is false, with its Text on
	/// it.
	/// </summary>
	[LicenseProvider(typeof(SolvonexLicenseProviderPro))]
	[DefaultProperty("Name")]
	[Description("MatrixLeds")]
	[DesignerCategory("code")]
	public class MatrixLeds : ControlBase, IMatrixControl
	{
		/// Collection of LEDs
		private MatrixLedCollection					m_Leds;
		/// Matrix Settings
		private MatrixSettingsFull					m_MatrixSettings;
		/// Collection of input targets, so each LED gets its clicks
		private UIInputCollection					m_UICollection;
		protected override PlugInStandard GetPlugIn()
		{
			return new MatrixLedsEditorPlugIn();
		}
		protected override string GetPlugInTitle()
		{
			return "Matrix Leds";
		}
		int IMatrixControl.ColCount
		{
			get
			{
				return MatrixSettings.ColCount;
			}
		}

		/// <summary>
		/// Constructor
		/// </summary>
		public MatrixLeds()
		{
			m_License = LicenseManager.Validate(typeof(MatrixLeds), this);
			DoCreate();
		}
		~MatrixLeds()
		{
			Dispose(false);
		}

		#region Property and Support Functions that set the default value and will code serialize

		/// <summary>
		/// Method to create any required objects
		/// </summary>
		protected override void CreateObjects()
		{
			m_Leds								= new MatrixLedCollection(this);
			m_UICollection						= new UIInputCollection(this);
			m_MatrixSettings					= new MatrixSettingsFull();
			AddSubClass(MatrixSettings);
			Leds.ObjectAdded					+= new AddRemoveObjectEventHandler(Leds_ObjectAdded);
			Leds.ObjectRemoved					+= new AddRemoveObjectEventHandler(Leds_ObjectRemoved);
		}
		protected override void SetDefaults()
		{
			base.SetDefaults();
			MatrixSettings.ColCount  = 4;
			MatrixSettings.RowCount  = 5;
			MatrixSettings.ColWidth  = 40;
			MatrixSettings.RowHeight = 20;
			MatrixSettings.ColSpacing= 2;
			MatrixSettings.RowSpacing= 2;
			RegenerateArray(MatrixSettings.ColCount);
		}
		public override void LoadingBegin()
		{
			base.LoadingBegin();
			// LEDs are cleared at the start of loading so that the serialized collection is not
			// appended to the generated default LEDs.
			Leds.Clear();
		}
		protected override Size GetDefaultSize()
		{
			return new Size(166, 108);
		}
		protected override Size CalculateAutoSize(int innerWidth, int innerHeight)
		{
			// There is no spacing after the last cell, so one spacing is taken off: 4 columns of
			// 40 with spacing 2 give 4*42-2 = 166 wide, 5 rows of 20 give 5*22-2 = 108 high.
			return new Size(MatrixSettings.ColCount * (MatrixSettings.ColWidth + MatrixSettings.ColSpacing) - MatrixSettings.ColSpacing,
				MatrixSettings.RowCount * (MatrixSettings.RowHeight + MatrixSettings.RowSpacing) - MatrixSettings.RowSpacing);
		}
		protected override void ManualSizeFixup(int innerWidth, int innerHeight)
		{
			// The inverse of the auto size formula; integer division drops leftover pixels.
			if(MatrixSettings.ColCount <= 0 || MatrixSettings.RowCount <= 0) return;
			MatrixSettings.ColWidth  = (innerWidth  + MatrixSettings.ColSpacing) / MatrixSettings.ColCount - MatrixSettings.ColSpacing;
			MatrixSettings.RowHeight = (innerHeight + MatrixSettings.RowSpacing) / MatrixSettings.RowCount - MatrixSettings.RowSpacing;
		}

		protected override void PropertyChangedHook(object sender, string propertyName)
		{
			// While loading the LEDs come from the serialized collection, which may be added
			// before the counts are set; regenerating then would drop them.
			if(!Loading)
			{
				if(sender == MatrixSettings && propertyName == "RowCount") RegenerateArray(MatrixSettings.ColCount);
				if(sender == MatrixSettings && propertyName == "ColCount") RegenerateArray(MatrixSettings.PreviousColCount);
			}

			if(sender == MatrixSettings) DoAutoSize();

			base.PropertyChangedHook(sender, propertyName);
		}

		#endregion

		#region Properties that will code serialize

		private bool ShouldSerializeMatrixSettings()
		{
			return (MatrixSettings as ISubClassBase).ShouldSerialize();
		}

		private void ResetMatrixSettings()
		{
			(MatrixSettings as ISubClassBase).ResetToDefault();
		}
		/// <summary>
		/// The layout of the matrix: row and column counts, sizes and spacing.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[Description("MatrixSettings properties")]
		[Category("Solvonex")]
		public MatrixSettingsFull MatrixSettings
		{
			get { return m_MatrixSettings; }
		}

		private bool ShouldSerializeLeds()
		{
			return (Leds.Count != 0);
		}
		/// <summary>
		/// The LEDs, row by row.
		/// </summary>
		[Category("Solvonex")]
		[Description("")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public MatrixLedCollection Leds
		{
			get { return m_Leds; }
		}

		#endregion

		/// Method to resize and repopulate the LED matrix. Existing LEDs that still fit keep their row and column.
		/// previousCol is the column count the existing LEDs are laid out with.
		protected void RegenerateArray(int previousCol)
		{
			System.Collections.ArrayList tArray = new System.Collections.ArrayList(Leds);
			Leds.Clear();
			for(int i=0; i < MatrixSettings.RowCount * MatrixSettings.ColCount; i++)
			{
				Leds.Add(new MatrixLed());
			}
			int tRow, tCol;
			if(previousCol == 0) previousCol = MatrixSettings.ColCount;
			for(int i=0; i < tArray.Count; i++)
			{
				tRow = Math2.Row(i, previousCol);
				tCol = Math2.Col(i, previousCol);
				if(tRow < MatrixSettings.RowCount && tCol < MatrixSettings.ColCount)
				{
					Leds[tRow*MatrixSettings.ColCount+tCol] = tArray[i] as MatrixLed;
				}
			}
		}

		#region Event Firing Functions
		/// Each LED is an input target, so its Click and DoubleClick events work.
		protected override void InternalOnMouseLeft(MouseEventArgs e)
		{
			m_UICollection.MouseLeft(e);
		}
		protected override void InternalOnMouseUp(MouseEventArgs e)
		{
			m_UICollection.MouseUp(e);
		}
		protected override void InternalOnDoubleClick(MouseEventArgs e)
		{
			m_UICollection.DoubleClick(e);
		}

		private void Leds_ObjectAdded(object sender, ObjectEventArgs e)
		{
			m_UICollection.Add(e.Object as IUIInput);
		}
		private void Leds_ObjectRemoved(object sender, ObjectEventArgs e)
		{
			m_UICollection.Remove(e.Object as IUIInput);
		}
		#endregion

		#region Simple Render

		/// Renders each visible LED of the matrix, centred in the paint area
		protected override void DoPaint(PaintArgs p)
		{
			int colCount = MatrixSettings.ColCount;
			if(colCount <= 0) return;

			// A leftover or negative difference between the paint area and the grid is split in
			// half, so the grid stays centred.
			int xOffset = (p.Width  - colCount * (MatrixSettings.ColWidth  + MatrixSettings.ColSpacing) + MatrixSettings.ColSpacing) / 2;
			int yOffset = (p.Height - MatrixSettings.RowCount * (MatrixSettings.RowHeight + MatrixSettings.RowSpacing) + MatrixSettings.RowSpacing) / 2;

			DrawStringFormat f = DrawStringFormat.GenericDefault;
			f.Alignment = StringAlignment.Center;
			f.LineAlignment = StringAlignment.Center;

			p.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
			for(int i=0; i < Leds.Count && i < MatrixSettings.RowCount * colCount; i++)
			{
				MatrixLed led = Leds[i];
				if(led == null) continue;
				// Hidden cells still keep their slot, so the LEDs that follow do not shift, and get
				// empty bounds so mouse hit tests never match them.
				if(!led.Visible)
				{
					led.Bounds = Rectangle.Empty;
					continue;
				}

				Rectangle r = new Rectangle(
					p.Left + Math2.Col(i, colCount) * (MatrixSettings.ColWidth  + MatrixSettings.ColSpacing) + xOffset,
					p.Top  + Math2.Row(i, colCount) * (MatrixSettings.RowHeight + MatrixSettings.RowSpacing) + yOffset,
					MatrixSettings.ColWidth, MatrixSettings.RowHeight);
				led.Bounds = r;

				Brush fill = p.Graphics.Brush(led.Value ? led.ColorActive : led.ColorInactive);
				switch(led.Style)
				{
					case ShapeBasic.Circle:
						int size = Math.Min(r.Width, r.Height);
						p.Graphics.FillEllipse(fill, new Rectangle(r.Left + (r.Width - size) / 2, r.Top + (r.Height - size) / 2, size, size));
						break;
					case ShapeBasic.Ellipse:
						p.Graphics.FillEllipse(fill, r);
						break;
					default:
						p.Graphics.FillRectangle(fill, r);
						break;
				}

				if(led.Text != null && led.Text.Length > 0)
					p.Graphics.DrawString(led.Text, Font, p.Graphics.Brush(led.Value ? led.TextColorActive : led.TextColorInactive), r, f);
			}
		}
		#endregion
	}
#endregion
}
