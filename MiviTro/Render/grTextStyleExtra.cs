using System;
using System.ComponentModel;
using System.Drawing.Design;
using System.Linq;
using System.Runtime.InteropServices;
using MiviTro.Render;
using MiviTro.Serialize;

namespace MiviTro.Render
{
	/// <summary>
	/// grTextStyleExtra is being used by <see cref="MiviTro.Render.grTextStyle"></see>
	///  class to define attributes for <see cref="MiviTro.DrawElements.grText"></see> class.
	/// </summary>
	[Guid("B97D3F8F-D8D1-41df-80E9-95EDB07A3C41")]
	[ComVisible(true)]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterfaceAttribute(typeof(IgrTextStyleExtra))]
	public sealed class grTextStyleExtra : MiviTro.Serialize.BaseObject , MiviTro.Serialize.IVDSerialise,IgrTextStyleExtra
	{
	    public const string classname = "grTextStyleExtra";
		#region GrTextStyle private fields
		/// <summary>
		/// Any combination of TextLineFlags bits; IsUnderLine, IsOverLine and IsStrikeOut each read
		/// or write one bit.
		/// </summary>
		private TextLineFlags mTextLine;
		private double mObliquingAngle;
		private bool mBold;
		private bool mDrawOutline;
 		#endregion
		#region constructor/destructor
		/// <summary>
		/// constructor
		/// </summary>
		public grTextStyleExtra()
		{
			
		}
		/// <summary>
		/// copy contructor
		/// </summary>
		/// <param name="from"></param>
		public grTextStyleExtra(grTextStyleExtra from):this()
		{			
			CopyFrom(from);
		}
		/// <summary>
		/// the copy constructor helper
		/// </summary>
		/// <param name="from"></param>
		public void CopyFrom(grTextStyleExtra from)
		{
			// A null source leaves every value unchanged.
			if(from==null) return;
			mTextLine=from.mTextLine;
			mObliquingAngle=from.mObliquingAngle;
			mBold=from.mBold;
			mDrawOutline=from.DrawOutline;
		}
		#endregion constructor/destructor
		#region Helper Functions
		/// <summary>
		/// default setting for ObliquingAngle,Italic style
		/// </summary>
		public bool IsItalic
		{
			get
			{
				// Italic means a nonzero angle. Setting true keeps an existing angle and uses
				// DefaultObliquingAngle only when the angle is 0.
				return this.ObliquingAngle!=0;
			}
			set
			{
				if (value==true && this.ObliquingAngle==0)
					this.mObliquingAngle=DefaultObliquingAngle;

				if(value==false )
				{
					mObliquingAngle  =0.0;
				}
			}
		}
		/// <summary>
		/// Overline
		/// </summary>
		public bool IsOverLine
		{
			get
			{
				return  ( (this.mTextLine & TextLineFlags.OverLine) != 0)? true : false;
			}
			set
			{
				// OR then XOR clears the bit whatever its state, leaving the others untouched. For
				// example, 5 | 2 = 7 and 7 ^ 2 = 5.
				mTextLine |=TextLineFlags.OverLine;
				mTextLine ^=TextLineFlags.OverLine;

				if(value==true)
					mTextLine |=TextLineFlags.OverLine;
			}
		}
		/// <summary>
		/// Underline
		/// </summary>
		public bool IsUnderLine
		{
			get
			{
				return  ( (this.mTextLine & TextLineFlags.UnderLine) != 0)? true : false;
			}
			set
			{
				mTextLine |= TextLineFlags.UnderLine;
				mTextLine ^= TextLineFlags.UnderLine;

				if(value==true)
					mTextLine |= TextLineFlags.UnderLine;
			}
		}
		/// <summary>
		/// StrikeOut style on the text
		/// </summary>
		public bool IsStrikeOut
		{
			get
			{
				// Strike-out is stored as the CenterLine bit.
				return  ( (this.mTextLine & TextLineFlags.CenterLine) != 0)? true : false;
			}
			set
			{
				mTextLine |= TextLineFlags.CenterLine;
				mTextLine ^= TextLineFlags.CenterLine;

				if(value==true)
					mTextLine |= TextLineFlags.CenterLine;
			}
		}
		/// <summary>
		/// Bold style on the text
		/// </summary>
		public bool Bold
		{
			get
			{
				return mBold;
			}
			set
			{
				mBold=value;
			}
		}

		/// <summary>
		/// this property does nothing at the moment of this release.
		/// if true, then scalable fonts (ttf,shx,...) SHOULD  draw an outline around.
		/// </summary>
		public bool DrawOutline
		{
			get
			{
				return mDrawOutline;
			}
			set
			{
				mDrawOutline=value;
			}
		}

		/// <summary>
		/// outline
		/// </summary>
		public TextLineFlags TextLine
		{
			get
			{
				return this.mTextLine;
			}
			set
			{
				this.mTextLine=value;
			}
		}
		
		/// <summary>
		/// default setting for ObliquingAngle
		/// </summary>
		public static double DefaultObliquingAngle { get { return 21;} }

		/// <summary>
		/// Angle from X Axis for Italic Style
		/// </summary>
		public double ObliquingAngle
		{
			get
			{
				return mObliquingAngle;
			}
			set
			{
				// A magnitude over 85 is ignored and the previous angle kept. For example, 90 is
				// dropped and -85 is accepted.
				if(Math.Abs(value)>85)
					return;

				mObliquingAngle =value;
			}
		}
		public override string ToString()
		{
			// Comma-separated line flags, angle, bold and outline.
			return this.TextLine.ToString() + "," +  this.ObliquingAngle.ToString() + "," +  this.Bold.ToString() + "," +  this.DrawOutline.ToString() ;
		}
		#endregion
		#region TextLineFlags
		/// <summary>
		/// Outline Structure
		/// </summary>
		[Flags]
		[Serializable()]
		[TypeConverter(typeof(EnumTypeConverter))]
		[ComVisible(true)]
		[Editor(typeof(FlagEnumUIEditor),typeof(UITypeEditor))]
       
		public  enum TextLineFlags
		{
			/// <summary>
			/// No Lines
			/// </summary>
			None=0,
			/// <summary>
			/// UnderLine
			/// </summary>
			UnderLine=1,
			/// <summary>
			/// OverLine
			/// </summary>
			OverLine=2,
			/// <summary>
			/// Center
			/// </summary>
			CenterLine=4,
			/// <summary>
			/// AllLines
			/// </summary>
			All= 7,
			/// <summary>
			/// Overline and Underline
			/// </summary>
			UnderAndOver=3,
			/// <summary>
			/// UnderLine and CenteLine= "5"
			/// </summary>
			UnderAndCenter= 5,		// some combinations
			/// <summary>
			/// OverLine And CenterLine = 6
			/// </summary>
			OverAndCenter= 6,
		}
		#endregion
		#region IVDSerialise Members
		/// <summary>
		/// IVDSerialise implementation
		/// </summary>
		/// <param name="serializer"></param>
		public void Serialize(Serializer serializer)
		{
			// These field names must match the ones DeSerialize compares against.
			serializer.Serialize(mTextLine,"TextLine");
			serializer.Serialize(mObliquingAngle,"ObliquingAngle");
			serializer.Serialize(mBold,"Bold");
			serializer.Serialize(mDrawOutline,"DrawOutline");
		}
		/// <summary>
		/// IVDSerialise implementation
		/// </summary>
		/// <param name="deserializer"></param>
		/// <param name="fieldname"></param>
		/// <param name="value"></param>
		/// <returns></returns>
		public bool DeSerialize(DeSerializer deserializer , string fieldname , object value)
		{
			// Values are assigned to the fields directly, so the ±85 check in ObliquingAngle does
			// not apply to loaded data. Unknown names return false, and a value of the wrong type
			// throws on the cast.
			if(fieldname=="TextLine")
			{
				this.mTextLine=(TextLineFlags)value;
			}
			else if(fieldname=="ObliquingAngle")
			{
				this.mObliquingAngle=(double)value;
			}
			else if(fieldname=="Bold")
			{
				this.mBold=(bool)value;
			}
			else if(fieldname=="DrawOutline")
			{
				this.mDrawOutline=(bool)value;
			}
			else
				return false;
			return true;
		}
		#endregion IVDSerialise Members
	}
}
