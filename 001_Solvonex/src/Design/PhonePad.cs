/*
 * Draws a fixed phone keypad of three columns by four rows and raises events when its keys are
 * clicked or pushed. The control owns a PhonePadButtonCollection. Each button added to the
 * collection is registered with a UIInputCollection, which receives the forwarded mouse, key and
 * focus input. The button's Click and PushedChanged events are re-raised as the pad's own events.
 * MatrixSettings holds cell size and spacing. Changing any of those four values re-runs auto-size,
 * and manual resizing computes them back from the inner size. A separate designer hides the
 * background image, IME, right-to-left and text properties and their change events in the
 * designer.
 */
using System;
using System.Drawing;
using System.Drawing.Text;
using System.Drawing.Imaging;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using System.Collections;
using System.Collections.Generic;
using Solvonex.Classes;
using Solvonex.Design;
using Solvonex.Delegates;
using Solvonex.Interfaces;
using Solvonex;


namespace Solvonex.Design
{
	#region Design

	/// <summary>
	/// Removes the listed entries after the base filter has run, so these members do not appear in
	/// the designer's property and event lists.
	/// </summary>
	public class PhonePadDesigner : ControlDesigner
	{
		protected override void PostFilterProperties( System.Collections.IDictionary properties )
		{
			base.PostFilterProperties( properties );
			properties.Remove( "BackgroundImage" );
			properties.Remove( "ImeMode" );
			properties.Remove( "RightToLeft" );
			properties.Remove( "Text" );
		}

		protected override void PostFilterEvents( IDictionary events )
		{
			base.PostFilterEvents( events );
			events.Remove( "BackgroundImageChanged" );
			events.Remove( "ImeModeChanged" );
			events.Remove( "RightToLeftChanged" );
			events.Remove( "TextChanged" );
		}
	}

	#endregion
}

namespace Solvonex.Instrumentation.Professional
{

	#region PhonePad

	[DefaultProperty( "Name" ), DefaultEvent( "ButtonClick" ), DesignerAttribute( typeof( PhonePadDesigner ) )]
	[DescriptionAttribute("PhonePad"), ToolboxBitmap( typeof(ToolboxBitmaps.Access), "PhonePad.bmp" )]
	[LicenseProviderAttribute( typeof(SolvonexLicenseProviderPro) ), DesignerCategory( "code" )]
	public class PhonePad : ControlBase, IMatrixControl
	{
		protected override PlugInStandard GetPlugIn()
		{
			return new PhonePadEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Phone Pad";
		}

		#region Properties

		/// <summary>
		/// The column count is fixed at three. The indexer, sizing and painting also hard-code 3
		/// columns and 4 rows.
		/// </summary>
		int IMatrixControl.ColCount
		{
			get
			{
				return 3;
			}
		}

		#endregion

		#region Internal Vars

		private Solvonex.Classes.PhonePadButtonCollection m_Buttons;
		/// <summary>
		/// This collection receives the forwarded input and is kept in step with m_Buttons by the
		/// ObjectAdded and ObjectRemoved handlers.
		/// </summary>
		private Solvonex.Classes.UIInputCollection m_UICollection;
		private Solvonex.Classes.MatrixSettingsView m_MatrixSettings;

		#endregion

		#region Events

		[ CategoryAttribute( "Solvonex" ) ]
		public event MatrixButtonEventHandler ButtonClick;

		[ CategoryAttribute( "Solvonex" ) ]
		public event MatrixButtonEventHandler ButtonPushedChanged;
		
		#endregion

		#region Funcs

		//Public
		public PhonePad() : base()
		{
			// The license is validated before DoCreate, so an unlicensed use fails before any
			// objects are built.
			m_License = LicenseManager.Validate( typeof(PhonePad), this );
			DoCreate();
		}

		~PhonePad()
		{
			Dispose( false );
		}

		/// <summary>
		/// The handlers are attached here, so buttons added later by Reset or by loading get
		/// registered for input and have their events forwarded.
		/// </summary>
		protected override void CreateObjects()
		{
			//Create new Collection
			m_Buttons = new PhonePadButtonCollection( this );
			m_UICollection = new UIInputCollection( this );
			m_MatrixSettings = new MatrixSettingsView();

			AddSubClass( MatrixSettings );
			Buttons.ObjectAdded += new AddRemoveObjectEventHandler( Buttons_ObjectAdded );
			Buttons.ObjectRemoved += new AddRemoveObjectEventHandler( Buttons_ObjectRemoved );
		}

		protected override void SetComponentDefaults()
		{
			Buttons.Reset();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();

			MatrixSettings.ColWidth = 30;
			MatrixSettings.RowHeight = 25;
			MatrixSettings.ColSpacing = 3;
			MatrixSettings.RowSpacing = 3;
		}

		public override void LoadingBegin()
		{
			base.LoadingBegin();
			// Clearing at the start of loading makes the loaded buttons replace the default twelve
			// instead of being appended after them.
			Buttons.Clear();
		}

		public override void LoadingEnd()
		{
			base.LoadingEnd();
		}

		protected override Size GetDefaultSize()
		{
			return new Size( 96, 109 );
		}

		/// <summary>
		/// Takes the size from the cell settings alone and ignores the inner size passed in. With
		/// the defaults of width 30, height 25 and spacing 3, this gives 3*33-3 = 96 by 4*28-3 =
		/// 109, which matches GetDefaultSize.
		/// </summary>
		protected override Size CalculateAutoSize( int innerWidth, int innerHeight )
		{
			#region Check if Size is wrong and needs correction

			return new Size( 3 * ( MatrixSettings.ColWidth + MatrixSettings.ColSpacing ) - MatrixSettings.ColSpacing,
				4 * ( MatrixSettings.RowHeight + MatrixSettings.RowSpacing ) - MatrixSettings.RowSpacing  );
			#endregion		
		}

		protected override void ManualSizeFixup( int innerWidth, int innerHeight )
		{
			#region Private Resize

			// This is the inverse of CalculateAutoSize. For example, an inner width of 96 gives
			// (96+3)/3-3 = 30. Integer division drops any remainder, and DoPaint centres those
			// spare pixels.
			MatrixSettings.ColWidth = ( innerWidth + MatrixSettings.ColSpacing ) / 3 - MatrixSettings.ColSpacing;
			MatrixSettings.RowHeight = ( innerHeight + MatrixSettings.RowSpacing ) / 4 - MatrixSettings.RowSpacing;
			#endregion
		}

		protected override void PropertyChangedHook( object sender, string propertyName )
		{
			// Any change to one of the four layout values of MatrixSettings triggers DoAutoSize.
			// Changes from other senders, or to other properties, only go to the base hook.
			if( ( sender == MatrixSettings ) && ( propertyName == "RowSpacing" ) )
			{
				DoAutoSize();
			}

			if( ( sender == MatrixSettings ) && ( propertyName == "RowHeight" ) )
			{
				DoAutoSize();
			}

			if( ( sender == MatrixSettings ) && ( propertyName == "ColSpacing" ) )
			{
				DoAutoSize();
			}

			if( ( sender == MatrixSettings ) && ( propertyName == "ColWidth" ) )
			{
				DoAutoSize();
			}

			base.PropertyChangedHook( sender, propertyName );
		}

		#endregion

		#region Props

		private bool ShouldSerializeMatrixSettings()
		{
			return MatrixSettings.ShouldSerialize();
		}

		private void ResetMatrixSettings()
		{
			MatrixSettings.ResetToDefault();
		}

		[DesignerSerializationVisibility( DesignerSerializationVisibility.Content )]
		[CategoryAttribute( "Solvonex" ), DescriptionAttribute( "MatrixSettings properties" )]
		public MatrixSettingsView MatrixSettings
		{
			get
			{
				return m_MatrixSettings;
			}
		}

		private bool ShouldSerializeButtons()
		{
			// Always returns true, so the button collection is always written out, even when it
			// matches the default set.
			return true;
		}

		private void ResetButtons()
		{
			Buttons.Reset();
		}

		[ CategoryAttribute( "Solvonex" )]
		[ DesignerSerializationVisibility( DesignerSerializationVisibility.Content )]
		[DescriptionAttribute( "" )]
		public PhonePadButtonCollection Buttons
		{
			get
			{
				return m_Buttons;
			}
		}

		[ DesignerSerializationVisibility( DesignerSerializationVisibility.Hidden )]
		[ Browsable( false ), DescriptionAttribute( "" )]
		public MatrixButton this[ int Col, int Row ]
		{
			// Looks up the button in row-major order at Row * 3 + Col. It returns null when that
			// index is past the end of the collection, for example after LoadingBegin has emptied
			// it.
			get
			{
				//Check if exists
				if( ( Row * 3 + Col ) >= Buttons.Count )
				{
					return null;
				}
				return Buttons[ Row * 3 + Col ];
			}
		}

		#endregion

		#region Events

		protected override void InternalOnMouseLeft( MouseEventArgs e )
		{
			m_UICollection.MouseLeft( e );
		}

		protected override void InternalOnMouseUp( MouseEventArgs e )
		{
			m_UICollection.MouseUp( e );
		}

		protected override void InternalOnMouseWheel( MouseEventArgs e )
		{
			m_UICollection.MouseWheel( e );
		}

		protected override void InternalOnKeyDown( KeyEventArgs e )
		{
			m_UICollection.KeyDown( e );
		}

		protected override void InternalOnKeyUp( KeyEventArgs e )
		{
			m_UICollection.KeyUp( e );
		}

		protected override void InternalOnLostFocus( EventArgs e )
		{
			m_UICollection.LostFocus( e );
		}

		protected override void InternalOnGotFocus( EventArgs e )
		{
			m_UICollection.GotFocus( e );
		}

		private void Buttons_ObjectAdded( object sender, ObjectEventArgs e )
		{
			// A new button takes part in input handling and has its Click and PushedChanged events
			// relayed. Buttons_ObjectRemoved undoes the same three steps.
			m_UICollection.Add( e.Object as IUIInput );
			( e.Object as MatrixButton ).Click += new MatrixButtonEventHandler( OnButtonClick );
			( e.Object as MatrixButton ).PushedChanged += new MatrixButtonEventHandler( OnButtonPushedChanged );
		}

		private void Buttons_ObjectRemoved( object sender, ObjectEventArgs e )
		{
			m_UICollection.Remove( e.Object as IUIInput );
			( e.Object as MatrixButton ).Click -= new MatrixButtonEventHandler( OnButtonClick );
			( e.Object as MatrixButton ).PushedChanged -= new MatrixButtonEventHandler( OnButtonPushedChanged );
		}

		//Private
		private void OnButtonClick( object sender, MatrixButtonEventArgs e )
		{
			// Re-raises the event with the pad itself as sender; the button is still reachable
			// through the event args.
			if( ButtonClick != null )
			{
				ButtonClick( this, e );
			}
		}

		private void OnButtonPushedChanged( object sender, MatrixButtonEventArgs e )
		{
			if( ButtonPushedChanged != null )
			{
				ButtonPushedChanged( this, e );
			}
		}
	
		protected override void DoPaint( PaintArgs p )
		{
			int extraX;
			int extraY;

			// The grid is centred in the paint area. For example, a width of 100 with the default
			// settings gives (100-99+3)/2 = 2 pixels of left offset.
			extraX = p.Left + ( p.Width - 3 *
				( MatrixSettings.ColWidth +
				MatrixSettings.ColSpacing ) +
				MatrixSettings.ColSpacing ) / 2;
			extraY = p.Top + ( p.Height - 4 *
				( MatrixSettings.RowHeight +
				MatrixSettings.RowSpacing ) +
				MatrixSettings.RowSpacing ) / 2;

			MatrixButton button;
			iRectangle r = new iRectangle();

			// Walks all twelve cells. A missing button is skipped, and an invisible one leaves an
			// empty cell without moving the others.
			for( int row = 0; row < 4; row++ )
			{
				for( int col = 0; col < 3; col++ )
				{
					button = this[ col, row ];
					if( button != null )
					{
						if( button.Visible )
						{
							r.Left = col * (
								MatrixSettings.ColWidth +
								MatrixSettings.ColSpacing ) +
								extraX;
							r.Top = row * (
								MatrixSettings.RowHeight +
								MatrixSettings.RowSpacing ) +
								extraY;
							r.Width = MatrixSettings.ColWidth;
							r.Height = MatrixSettings.RowHeight;
							button.Draw( p, r.Rectangle, Border );
						}
					}
				}
			}
		}

		#endregion
	}
		#endregion
}
