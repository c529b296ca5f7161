/*
 * Shows a time on a seven-segment display as hours, minutes and seconds, followed by a frame count
 * and a field count. The time lives in a ValueDateTime sub-object whose Changing and Changed
 * events are passed on as this control's ValueBeforeChange and ValueChanged, with the control as
 * sender. The frame and field are plain integers set apart from the time. CalculateAutoSize and
 * DoPaint both call UpdateCharacterCounts first, so their width math uses the current Show flags.
 * DoPaint sizes and centers the cells, then calls DrawBlock once for each visible group.
 */
using System;
using Solvonex.Classes;
using Solvonex.Interfaces;
using Solvonex.Types;
using System.ComponentModel;
using System.Drawing;
using Solvonex.Delegates;
using Solvonex.Design;
using Solvonex.Configuration;

namespace Solvonex.Instrumentation.Professional
{
	[DefaultPropertyAttribute("Name")]
	[ToolboxBitmapAttribute(typeof(ToolboxBitmaps.Access), "SevenSegmentClockSmpte.bmp")]
	[Designer(typeof(SevenSegmentClockSmpteDesigner))]
	[DefaultEvent("ValueChanged")]
	[Description("SevenSegmentClockSmpte")]
	[DesignerCategoryAttribute("code")]
	[LicenseProvider(typeof(SolvonexLicenseProviderPro))]

	public class SevenSegmentClockSmpte : SevenSegmentBase
	{
		#region Private Members

		/// <summary>
		/// Created once in CreateObjects and kept for the control's life. The Value setter copies
		/// into it rather than replacing it, so the sub-class registration and event hookups stay
		/// attached.
		/// </summary>
		private ValueDateTime				m_Value;

		private int							m_ValueFrame;
		private int							m_ValueField;

		private bool						m_ShowHours;
		private bool						m_ShowMinutes;
		private bool						m_ShowSeconds;
		private bool						m_ShowField;
		private bool						m_ShowFrame;

		/// <summary>
		/// Digit and separator slot counts. UpdateCharacterCounts recomputes both before every
		/// layout or paint.
		/// </summary>
		private int							m_CharCount;	
		private int							m_ColonCount;	


		private ClockHourStyle				m_HourStyle;

		/// <summary>
		/// Set in DoPaint and read by DrawBlock, so DrawBlock gives correct widths only during a
		/// paint.
		/// </summary>
		private int							m_DigitWidth;
		private int							m_ColonWidth;
				
		#endregion

		#region PlugIn Related

		protected override PlugInStandard GetPlugIn()
		{
			return new SevenSegmentClockSmpteEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Seven Segment Clock SMPTE";
		}

		#endregion		

		#region Constructor/Destructor

		public SevenSegmentClockSmpte()
		{
			// The license is checked before any objects are built or defaults applied.
			m_License = LicenseManager.Validate(typeof(SevenSegmentClockSmpte), this);

			DoCreate();
		}

		~SevenSegmentClockSmpte()
		{
			Dispose(false);
		}

		#endregion
		
		#region Events
				
		private ValueDateTimeEventHandler m_ValueChangedHandler;
		private ValueDateTimeEventHandler m_ValueBeforeChangeHandler;
		[Category("Solvonex")]
		public event ValueDateTimeEventHandler ValueChanged
		{
			// Synchronized add and remove lock on the instance, so handlers can be attached from
			// several threads without losing updates.
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] add
			{
				m_ValueChangedHandler += value;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] remove
			{
				m_ValueChangedHandler -= value;
			}
		}

		[Category("Solvonex")]
		public event ValueDateTimeEventHandler ValueBeforeChange
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] add
			{
				m_ValueBeforeChangeHandler += value;
			}
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] remove
			{
				m_ValueBeforeChangeHandler -= value;
			}
		}

		#endregion

		#region Overrides

		protected override void CreateObjects()
		{
			// Base objects come first, and the Value instance must exist before its events can be
			// hooked.
			base.CreateObjects();

			m_Value = new ValueDateTime();
			// Registers the time object as a sub-class, which lets its serialization and reset go
			// through ShouldSerializeValue and ResetValue.
			AddSubClass((ISubClassBase)Value);

			Value.Changing				+= OnValueBeforeChange;
			Value.Changed				+= OnValueChanged;			
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();

			ShowHours					= true;
			ShowMinutes					= true;
			ShowSeconds					= true;
			ShowField					= true;
			ShowFrame					= true;

			// Hours default to 12-hour display, so DoPaint maps 0 to 12 and 13–23 to 1–11.
			HourStyle					= ClockHourStyle.Hour12;
			
			ValueField					= 0;
			ValueFrame					= 0;

			Outline.Thickness			= 3;
			Outline.Color				= Color.Black;
		}

		protected override Size GetDefaultSize()
		{
			return new Size(203, 31);
		}

		protected override Size CalculateAutoSize(int innerWidth, int innerHeight)
		{
			UpdateCharacterCounts();


			Size s = ((ISegment7)Segment).GetRequiredSize(Segment7Character.Dash);
			int	p = ((ISegment7)Segment).GetRequiredSize(Segment7Character.Colon).Width;

			// Adds up each digit cell and each separator cell, each with its spacing plus one
			// pixel, then drops the trailing spacing. With every group shown there are 10 digits
			// and 3 separators, giving (dash width + spacing + 1) * 10 + (colon width + spacing +
			// 1) * 3 - spacing.
			return new Size((s.Width + DigitSpacing + 1) * m_CharCount + (p + DigitSpacing + 1) * m_ColonCount - DigitSpacing, s.Height + 1);
		}

		protected override void PropertyChangedHook(object sender, string propertyName)
		{

			// Any change that alters how many cells are shown, their spacing or the segment size
			// re-runs auto sizing. HourStyle is not in this list because hours take two digits in
			// either style.
			if((sender == this) && (propertyName == "DigitSpacing"))
			{
				DoAutoSize();
			}

			if((sender == this) && (propertyName == "ShowHours"))
			{
				DoAutoSize();
			}

			if((sender == this) && (propertyName == "ShowMinutes"))
			{
				DoAutoSize();
			}

			if((sender == this) && (propertyName == "ShowSeconds"))
			{
				DoAutoSize();
			}

			if((sender == this) && (propertyName == "ShowMilliseconds"))
			{
				DoAutoSize();
			}

			if((sender == this) && (propertyName == "ShowField"))
			{
				DoAutoSize();
			}

			if((sender == this) && (propertyName == "ShowFrame"))
			{
				DoAutoSize();
			}

			if((sender == Segment) && (propertyName == "Size"))
			{
				DoAutoSize();
			}

			base.PropertyChangedHook(sender, propertyName);
		}

		#endregion
				
		#region Properties

		#region Common

		private	bool		ShouldSerializeValue()				{ return ((ISubClassBase)Value).ShouldSerialize();	}
		private void		ResetValue()						{ ((ISubClassBase)Value).ResetToDefault();			}

		[Category("Solvonex"), Description(""), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public ValueDateTime Value
		{
			get
			{
				return m_Value; 
			}
			set
			{
				// Copies only the date and time into the existing object instead of swapping the
				// instance.
				m_Value.AsDateTime		= value.AsDateTime;
			}
		}

		private bool	ShouldSerializeValueField()					{ return PropertyShouldSerialize("ValueField");	}
		private void	ResetValueField()							{ PropertyReset("ValueField");					}

		[Category("Solvonex"), Description("Specifies the field value.")]
		public int ValueField
		{
			get
			{
				return m_ValueField;
			}
			set
			{
				PropertyUpdateDefault("ValueField", value);
				// The change notice is raised only when the stored value actually differs.
				if (ValueField != value)
				{
					m_ValueField			= value;
					DoPropertyChange(this, "ValueField");
				}
			}
		}
		
		private bool	ShouldSerializeValueFrame()					{ return PropertyShouldSerialize("ValueFrame");	}
		private void	ResetValueFrame()							{ PropertyReset("ValueFrame");					}

		[Category("Solvonex"), Description("Specifies the frame value.")]
		public int ValueFrame
		{
			get
			{
				return m_ValueFrame;
			}
			set
			{
				PropertyUpdateDefault("ValueFrame", value);
				if (ValueFrame != value)
				{
					m_ValueFrame			= value;
					DoPropertyChange(this, "ValueFrame");
				}
			}
		}
		
		private	bool	ShouldSerializeShowHours()					{return PropertyShouldSerialize("ShowHours");	}
		private void	ResetShowHours()							{PropertyReset("ShowHours");					}

		[Category("Solvonex"), Description("Specifies if the hours will be shown.")]
		public bool ShowHours
		{
			get
			{
				return m_ShowHours;
			}
			set
			{
				PropertyUpdateDefault("ShowHours", value);
				if (ShowHours != value)
				{
					m_ShowHours				= value;
					DoPropertyChange(this, "ShowHours");
				}
			}
		}

		private	bool	ShouldSerializeShowMinutes()				{ return PropertyShouldSerialize("ShowMinutes");}
		private void	ResetShowMinutes()							{ PropertyReset("ShowMinutes");					}

		[Category("Solvonex"), Description("Specifies if the minutes will be shown.")]
		public bool ShowMinutes
		{
			get
			{
				return m_ShowMinutes;
			}
			set
			{
				PropertyUpdateDefault("ShowMinutes", value);
				if (ShowMinutes != value)
				{
					m_ShowMinutes			= value;
					DoPropertyChange(this, "ShowMinutes");
				}
			}
		}

		private	bool	ShouldSerializeShowSeconds()				{ return PropertyShouldSerialize("ShowSeconds");}
		private void	ResetShowSeconds()							{ PropertyReset("ShowSeconds");					}

		[Category("Solvonex"), Description("Specifies if the seconds will be shown.")]
		public bool ShowSeconds
		{
			get
			{
				return m_ShowSeconds;
			}
			set
			{
				PropertyUpdateDefault("ShowSeconds", value);
				if (ShowSeconds != value)
				{
					m_ShowSeconds			= value;
					DoPropertyChange(this, "ShowSeconds");
				}
			}
		}

		private	bool	ShouldSerializeShowField()					{ return PropertyShouldSerialize("ShowField");	}
		private void	ResetShowField()							{ PropertyReset("ShowField");					}

		[Category("Solvonex"), Description("Specifies if the field value will be shown.")]
		public bool ShowField
		{
			get
			{
				return m_ShowField;
			}
			set
			{
				PropertyUpdateDefault("ShowField", value);
				if (ShowField != value)
				{
					m_ShowField				= value;
					DoPropertyChange(this, "ShowField");
				}
			}
		}
		
		private	bool	ShouldSerializeShowFrame()					{ return PropertyShouldSerialize("ShowFrame");	}
		private void	ResetShowFrame()							{ PropertyReset("ShowFrame");					}

		[Category("Solvonex"), Description("Specifies if the frame value will be shown.")]
		public bool ShowFrame
		{
			get
			{
				return m_ShowFrame;
			}
			set
			{
				PropertyUpdateDefault("ShowFrame", value);
				if (ShowFrame != value)
				{
					m_ShowFrame				= value;
					DoPropertyChange(this, "ShowFrame");
				}
			}
		}

		private	bool	ShouldSerializeHourStyle()					{ return PropertyShouldSerialize("HourStyle");	}
		private void	ResetHourStyle()							{ PropertyReset("HourStyle");					}

		[Category("Solvonex"), Description("Specifies the hour style.")]
		public ClockHourStyle HourStyle
		{
			get
			{
				return m_HourStyle;
			}
			set
			{
				PropertyUpdateDefault("HourStyle", value);
				if (HourStyle != value)
				{
					m_HourStyle				= value;
					DoPropertyChange(this, "HourStyle");
				}
			}
		}

		#endregion

		#endregion

		#region Public Methods

		/// <summary>
		/// Counts the two-digit groups and the separator slots between them. Hours, minutes and
		/// seconds need one colon fewer than the number shown, clamped at zero. The frame always
		/// adds a slot for its semicolon, while the field adds none because its period is drawn
		/// inside the spacing gap. Example: only seconds and frame shown gives 4 digits and 0
		/// colons among the time groups, plus 1 for the frame, so 1 separator.
		/// </summary>
		private void UpdateCharacterCounts()
		{
			m_CharCount				= 0;
			int colonCount			= 0;


			///Set Character counnts
			if (ShowHours)
			{
				m_CharCount			+= 2;
				colonCount			+= 1;

			}

			if (ShowMinutes)
			{
				m_CharCount			+= 2;
				colonCount			+= 1;

			}

			if (ShowSeconds)
			{
				m_CharCount			+= 2;
				colonCount			+= 1;
			}

			// With none of the three shown this gives -1, which the clamp raises to 0.
			m_ColonCount			= colonCount - 1;
			if (m_ColonCount < 0)
				m_ColonCount = 0;


			if (ShowFrame)
			{
				m_CharCount			+= 2;
				m_ColonCount		+= 1;

			}

			if (ShowField)
			{
				m_CharCount			+= 2;				
			}
		}
				
		#endregion
		
		#region Protected Methods

		private void OnValueChanged(object sender, ValueDateTimeEventArgs e)
		{
			if(m_ValueChangedHandler != null) m_ValueChangedHandler(this, e);
		}
		
		private void OnValueBeforeChange(object sender, ValueDateTimeEventArgs e)
		{
			if(m_ValueBeforeChangeHandler != null) m_ValueBeforeChangeHandler(this, e);
		}

		#endregion
		
		#region Private Methods

		/// <summary>
		/// Draws one separator (if needed) and then a fixed-length digit group, moving r to the
		/// right by each cell width plus DigitSpacing. The period takes priority over the
		/// semicolon, and the semicolon over the colon. A frame block therefore always gets a
		/// semicolon, even when it is the first block.
		/// </summary>
		private void DrawBlock(PaintArgs p, iRectangle r, int Value, int Length, ref bool NeedsColon, bool NeedsSemicolon, bool NeedsPeriod)
		{
			string text;
			Segment7Character		ch;

			if(NeedsPeriod == true)
			{
				ch						= Segment7Character.Period;
				r.Width					= m_ColonWidth;
				// Moves the rectangle left by half the spacing and half the period width. This
				// centers the period in the gap before the field digits. The next line reverses
				// the shift, so the period takes no width of its own.
				r.Left					= r.Left - (DigitSpacing / 2) - ((r.Width) / 2);
				((ISegment7)Segment).Draw(p, r, ch);
				r.Left					= r.Left + (DigitSpacing / 2) + (r.Width / 2);
			}
			else if(NeedsSemicolon == true)
			{
				ch						= Segment7Character.Semicolon;
				r.Width					= m_ColonWidth;
				((ISegment7)Segment).Draw(p, r, ch);
				r.OffsetX(m_ColonWidth + DigitSpacing);
			}
			else if(NeedsColon == true)
			{
				ch						= Segment7Character.Colon;
				r.Width					= m_ColonWidth;
				((ISegment7)Segment).Draw(p, r, ch);
				r.OffsetX(m_ColonWidth + DigitSpacing);
			}
		
			
			//Convert value to a string fitting the display length
			text				= Convert2.ToString(Value);

			//Pad string with 0's if needed
			while(text.Length < Length)
				text			= '0' + text;

			//Trim string if too many characters are needed
			if(text.Length > Length)
				text			= text.Substring(text.Length - Length, Length);

			
			//Paint only the necessary amount of digits
			for(int i=0;i<Length;i++)
			{
				ch							= Segment.ConvertChar(text[i]);				
				r.Width						= m_DigitWidth;
				((ISegment7)Segment).Draw(p, r, ch);
				r.OffsetX(m_DigitWidth + DigitSpacing);
			}
			
			//One or more blocks have been painted
			NeedsColon				= true;
		}
		
		protected override void DoPaint(PaintArgs p)
		{
			p.Graphics.SmoothingMode		= System.Drawing.Drawing2D.SmoothingMode.AntiAlias;

			//Draw outline
			((IOutline)Outline).Draw(p, p.DrawRectangle);

			bool						needsColon				= false;

			UpdateCharacterCounts();

			// Bails out when nothing is shown. A separator slot only exists alongside digits, so
			// passing this check means the width divisor below is never zero.
			if((m_CharCount + m_ColonCount) == 0)
				return;
			
			//Variable to store the hour 12 hour time
			//this is done because computing the time every time it's needed is very inefficient
			int							hour12;

			//Set hour based off style
			if (HourStyle == ClockHourStyle.Hour24)
			{
				hour12				= Value.AsDateTime.Hour;
			}
            // Value.asDateTime.Hour >12
			else if (Value.AsDateTime.Hour - 12 > 0)
			{
				hour12				= Value.AsDateTime.Hour - 12;
			}
			else	//User has set hour to 0 use 12
			{
				if (Value.AsDateTime.Hour == 0)
					hour12			= 12;
				else
					hour12			= Value.AsDateTime.Hour;
			}

			// Solves C*d + K*(d/5) + spacing*(C+K-1) = width for the digit width d, scaled by 5 to
			// stay in integers. For a width of 203 with spacing 2, C = 10 and K = 3: (1015 - 120)
			// / 53 = 16, so a colon is 3 wide.
			m_DigitWidth																		= (5 * p.Width - 5 * DigitSpacing * (m_CharCount + m_ColonCount - 1)) / (5 * m_CharCount + m_ColonCount);
			m_ColonWidth																		= m_DigitWidth / 5;

			// Centers the row by halving the space left after all cells and spacings. In the
			// example above, (203 - 180 - 15 + 2) / 2 = 5.
			int x																				= (p.Width - m_CharCount * (m_DigitWidth + DigitSpacing) - m_ColonCount * (m_ColonWidth + DigitSpacing) + DigitSpacing) / 2;

			iRectangle r						= new iRectangle(p.DrawRectangle);
			r.Left								= p.Left + x;

			//Draw each block

			if (ShowHours)
			{
				// Every group is drawn two digits wide, and needsColon is updated by each call so
				// the separators follow from the order of these calls.
				DrawBlock(p, r, hour12, 2, ref needsColon, false, false);
			}

			if (ShowMinutes)
			{
				DrawBlock(p, r, Value.AsDateTime.Minute, 2, ref needsColon, false, false);
			}

			if (ShowSeconds)
			{
				DrawBlock(p, r, Value.AsDateTime.Second, 2, ref needsColon, false, false);
			}

			if (ShowFrame)
			{
				// The frame is drawn with its semicolon, and the field after it is drawn with its
				// period.
				DrawBlock(p, r, ValueFrame, 2, ref needsColon, true, false);
			}

			if (ShowField)
			{
				DrawBlock(p, r, ValueField, 2, ref needsColon, false, true);
			}			
		}

		#endregion
	}
}
