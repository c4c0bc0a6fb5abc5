using System;
using System.Runtime.InteropServices;
using System.ComponentModel;
using System.Drawing.Design;
using MiviTro.Geometry;
using MiviTro.Serialize;

namespace MiviTro.Render
{
	/// <summary>
	/// This class represents a LineType Segment. For Segments defined by strings(like ShapeText)
	/// LineType Segment stores the string or the shape calculated in its cstr.
	/// There are three types of segments for each segment of a polyline: PenUp, PenDown, Dot, Text
	/// PenUp = a space
	/// PenDown = a line
	/// Dot = a dot
	/// Text = shape(specified by shapecode), string
	/// The stored positive or negative double value, defines the length of this segment
	/// </summary>
    [ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(MiviTro.Render.ILineTypeSegment)), GuidAttribute("B7FE0B31-BF5B-41e4-AD7B-998720638E5E"), ComVisible(true)]
    public sealed class LineTypeSegment : BaseObject, MiviTro.Serialize.IVDSerialise, MiviTro.Serialize.IFromString, ICloneable, MiviTro.Render.ILineTypeSegment
	{
        public const string classname = "LineTypeSegment";
		#region Public Enums
		/// <summary>
		/// The LineTypeSegment types.
		/// </summary>
		[TypeConverterAttribute(typeof(MiviTro.Serialize.EnumTypeConverter)), 
		 System.ComponentModel.EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor)), ComVisible(true)]
		public enum LineTypeElementType
		{
			/// <summary>     
			/// Dot
			/// </summary>
			Dot = 0,	//stores length
			/// <summary>     
			/// TTF Text.
			/// </summary>
			TTF_TEXT = 2,
			/// <summary>     
			/// SHX Text.
			/// </summary>
			SHX_TEXT = 4
		}
		#endregion

		#region Private Fields
		internal double mShapeTextHeight;
		LineTypeElementType mflag;
		double mdashLen;
		double mshapeOffsetX;
		double mshapeOffsetY;
		double mshapeScale;
		double mshapeRotation;
		ushort mshapenumber;
		string mshapeText;
		grTextStyle mTextStyle;
		#endregion

		#region Public Properties
		/// <summary>
		/// Get/set the type of the Segment.
		/// </summary>
		[GlobalizedCategory("Misc"), GlobalizedDisplayName("Flag"), GlobalizedDescription("Get/Set the type of the Segment."), ScriptSerialize]
		public LineTypeElementType Flag
		{
			set
			{
				mflag = value;
			}
			get
			{
				return mflag;
			}
		}		

		/// <summary>
		/// Get/set the legth of the segment when flag is DOT.
		/// </summary>
		[TypeConverterAttribute(typeof(MiviTro.Geometry.DoubleLinearConverter)),
		GlobalizedCategory("Misc"), GlobalizedDisplayName("DashLen"), GlobalizedDescription("Get/Set the legth of the segment when flag is DOT."), ScriptSerialize]
		public double DashLen
		{
			set
			{
				mdashLen = value;
			}
			get
			{
				return mdashLen;
			}
		}
		/// <summary>
		/// Get/set the segment's text shape offset at the x direction when flag is TTF or SHX text.
		/// </summary>
		[TypeConverterAttribute(typeof(MiviTro.Geometry.DoubleLinearConverter)),
		GlobalizedCategory("Misc"), GlobalizedDisplayName("ShapeOffsetX"), GlobalizedDescription("Get/Set the segment's text shape offset at the x direction when flag is TTF or SHX text."), ScriptSerialize(0.0)]
		public double ShapeOffsetX
		{
			set
			{
				mshapeOffsetX = value;
			}
			get
			{
				return mshapeOffsetX;
			}
		}
		/// <summary>
		/// Get/set the segment's text shape offset at the y direction when flag is TTF or SHX text.
		/// </summary>
		[TypeConverterAttribute(typeof(MiviTro.Geometry.DoubleLinearConverter)),
		GlobalizedCategory("Misc"), GlobalizedDisplayName("ShapeOffsetY"), GlobalizedDescription("Get/Set the segment's text shape offset at the y direction when flag is TTF or SHX text."), ScriptSerialize(0.0)]
		public double ShapeOffsetY
		{
			set
			{
				mshapeOffsetY = value;
			}
			get
			{
				return mshapeOffsetY;
			}
		}
		/// <summary>
		/// Get/set the scale of the segment when flag is TTF or SHX text.
		/// </summary>
		[TypeConverterAttribute(typeof(MiviTro.Geometry.DoubleLinearConverterDecimalDefault)),
		GlobalizedCategory("Misc"), GlobalizedDisplayName("ShapeScale"), GlobalizedDescription("Get/Set the scale of the segment when flag is TTF or SHX text."), ScriptSerialize(0.0)]
		public double ShapeScale
		{
			set
			{
				mshapeScale = value;
			}
			get
			{
				return mshapeScale;
			}
		}
		/// <summary>
		/// Get/set the rotation in radians of the segment's text shape when flag is TTF or SHX text.
		/// </summary>
		[TypeConverterAttribute(typeof(MiviTro.Geometry.DoubleAngularConverterDecDegreesDefault)),
		GlobalizedCategory("Misc"), GlobalizedDisplayName("ShapeRotation"), GlobalizedDescription("Get/Set the rotation in radians of the segment's text shape when flag is TTF or SHX text."), ScriptSerialize(0.0)]
		public double ShapeRotation
		{
			set
			{
				mshapeRotation = value;
			}
			get
			{
				return mshapeRotation;
			}
		}
		/// <summary>
		/// A number that represents the character number used for flag SHX text.
		/// </summary>
		[GlobalizedCategory("Misc"), GlobalizedDisplayName("Shapenumber"), GlobalizedDescription("A number that represents the character number used for flag SHX text."), ScriptSerialize((UInt16)0, CharacterAnalyzer = true)]
		public UInt16 Shapenumber
		{
			set
			{
				mshapenumber = value;
			}
			get
			{
				return mshapenumber;
			}
		}
		/// <summary>
		/// A string that represents the text used in the linetype when flag is TTF text.
		/// </summary>
		[GlobalizedCategory("Misc"), GlobalizedDisplayName("ShapeText"), GlobalizedDescription("A string that represents the text used in the linetype when flag is TTF text."), ScriptSerialize("", CharacterAnalyzer = true)]
		public string ShapeText
		{
			set
			{
				mshapeText = Activator.ConvertString(value);
			}
			get
			{
				return mshapeText;
			}
		}
		/// <summary>
		/// The font used for flag SHX_TEXT or TTF_TEXT.
		/// </summary>
		[Browsable(false)]
		public grTextStyle ShapeStyle
		{
			get
			{
				return mTextStyle;
			}
			set
			{
				mTextStyle = value;
				shapefontfilename = "";
				if (mTextStyle != null)
					shapefontfilename = mTextStyle.OwnerStyleName;
			}
		}
		/// <summary>
		/// Get the name of the vdTextstyle used if the linetype uses texts.
		/// </summary>
		[GlobalizedCategory("Misc"), GlobalizedDisplayName("ShapeStyleName"), GlobalizedDescription("Get the name of the vdTextstyle used if the linetype uses texts.")]
		public string ShapeStyleName
		{
			get
			{
				return shapefontfilename;
			}
		}
		#endregion

		#region ICloneable Members
		public object Clone()
		{
			return new LineTypeSegment()
			{
				mflag = this.mflag,
				mdashLen = this.mdashLen,
				mshapeOffsetX = this.mshapeOffsetX,
				mshapeOffsetY = this.mshapeOffsetY,
				mshapeScale = this.mshapeScale,
				mshapeRotation = this.mshapeRotation,
				mshapenumber = this.mshapenumber,
				mshapeText = this.mshapeText,
				mTextStyle = this.mTextStyle,
				shapefontfilename = this.shapefontfilename
			};
		}
		#endregion Clone()
        public string shapefontfilename = "";

		/// <summary>
		/// Creates a LineTupeSegment(type is SEGTYPE_DOT) with the specified DashLen.
		/// </summary>
		/// <param name="dashLen">The DashLen</param>
		public LineTypeSegment(double dashLen)
		{
			mflag = LineTypeElementType.Dot;
			mdashLen = dashLen;
			mshapenumber = 0;
			mshapeOffsetX = 0;
			mshapeOffsetY = 0;
			mshapeScale = 0;
			mshapeRotation = 0;
			mshapeText = "";
			mTextStyle = null;
			shapefontfilename = "";
		}
		/// <summary>
		/// Creates a LineTupeSegment(type is SEGTYPE_DOT) with the DashLen zero.
		/// </summary>
		public LineTypeSegment()
		{
			mflag = LineTypeElementType.Dot;
			mdashLen = 0;
			mshapenumber = 0;
			mshapeOffsetX = 0;
			mshapeOffsetY = 0;
			mshapeScale = 0;
			mshapeRotation = 0;
			mshapeText = "";
			mTextStyle = null;
			shapefontfilename = "";
		}
		/// <summary>
		/// Hash for the LineTypeSegment.
		/// </summary>
		/// <returns></returns>
		public override int GetHashCode()
		{
			return (int)mflag ^ (int)((long)mflag >> 32)
				^ (int)mdashLen ^ (int)((long)mdashLen >> 32)
				^ mshapenumber ^ (int)((long)mshapenumber >> 32)
				^ (int)mshapeOffsetX ^ (int)((long)mshapeOffsetX >> 32)
				^ (int)mshapeOffsetY ^ (int)((long)mshapeOffsetY >> 32)
				^ (int)mshapeScale ^ (int)((long)mshapeScale >> 32)
				^ (int)mshapeRotation ^ (int)((long)mshapeRotation >> 32)
				^ mshapeText.GetHashCode()
				^ shapefontfilename.GetHashCode();
		}

		/// <summary>
		/// Checks if two LineTypeSegments are equal.
		/// </summary>
		/// <param name="obj">The LineTypeSegment to compare</param>
		/// <returns>True if tey are equal, false otherwise</returns>
		public override bool Equals(object obj)
		{
			if (!(obj is LineTypeSegment))
				return false;
			else
				return (this == (LineTypeSegment)obj);
		}

		/// <summary>
		/// Checks if two LineTypeSegments are equal.
		/// </summary>
		/// <param name="obj1">First LineType</param>
		/// <param name="obj2">Second LineType</param>
		/// <returns>True if they are equal, false otherwise</returns>
		public static bool operator ==(LineTypeSegment obj1, LineTypeSegment obj2)
		{
			if (ReferenceEquals(obj1, null) || ReferenceEquals(obj2, null))
				return ReferenceEquals(obj1, obj2);
			return (obj1.mflag == obj2.mflag &&
				obj1.mdashLen == obj2.mdashLen &&
				obj1.mshapenumber == obj2.mshapenumber &&
				obj1.mshapeOffsetX == obj2.mshapeOffsetX &&
				obj1.mshapeOffsetY == obj2.mshapeOffsetY &&
				obj1.mshapeScale == obj2.mshapeScale &&
				obj1.mshapeRotation == obj2.mshapeRotation &&
				obj1.mshapeText == obj2.mshapeText &&
				obj1.shapefontfilename == obj2.shapefontfilename);
		}

		/// <summary>
		/// Checks if two LineTypeSegments are not equal.
		/// </summary>
		/// <param name="obj1">First lineTypeSegment</param>
		/// <param name="obj2">Second lineTypeSegment</param>
		/// <returns>true if they are not equal, false otherwise</returns>
		public static bool operator !=(LineTypeSegment obj1, LineTypeSegment obj2)
		{
			return !(obj1 == obj2);
		}
		/// <summary>
		/// String representation of the LineType
		/// </summary>
		/// <returns></returns>
        public override string ToString()
        {
            return string.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8}",
                mflag.ToString(), mdashLen.ToString(Activator.GetNumberFormat()), mshapenumber.ToString(),
                mshapeOffsetX.ToString(Activator.GetNumberFormat()), mshapeOffsetY.ToString(Activator.GetNumberFormat()), mshapeScale.ToString(Activator.GetNumberFormat()), mshapeRotation.ToString(Activator.GetNumberFormat()),
                mshapeText, (ShapeStyle != null ? ShapeStyle.OwnerStyleName : shapefontfilename));
        }

		/// <summary>
		/// Sets the LineTypeSegment from a string
		/// </summary>
		/// <param name="str"></param>
		public void FromString(string str)
		{
			if (str == null)
				return;
			string[] vals = str.Split(new char[] { ',' });
			if (vals.Length > 0)
				mflag = (LineTypeElementType)Enum.Parse(typeof(LineTypeElementType), vals[0], true);
			if (vals.Length > 1)
				mdashLen = double.Parse(vals[1], Activator.GetNumberFormat());
			if (vals.Length > 2)
				mshapenumber = UInt16.Parse(vals[2]);

			if (vals.Length > 3)
				mshapeOffsetX = double.Parse(vals[3], Activator.GetNumberFormat());
			if (vals.Length > 4)
				mshapeOffsetY = double.Parse(vals[4], Activator.GetNumberFormat());
			if (vals.Length > 5)
				mshapeScale = double.Parse(vals[5], Activator.GetNumberFormat());
			if (vals.Length > 6)
				mshapeRotation = double.Parse(vals[6], Activator.GetNumberFormat());
			if (vals.Length > 7)
				mshapeText = vals[7];
			if (vals.Length > 8)
			{
				if (vals[8] != "")
				{
					shapefontfilename = vals[8];
				}
			}
		}

		/// <summary>
		/// String representation of the LineTypeSegment element.
		/// </summary>
		/// <param name="serializer">The current serializer</param>
		/// <returns></returns>
        public string ToString(Serializer serializer)
        {
			string PosFormat = serializer.DoublePrecisionFormat;
            return string.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8}",
				mflag.ToString(), Serializer.DoubleToString(mdashLen, PosFormat), mshapenumber.ToString(),
				Serializer.DoubleToString(mshapeOffsetX, PosFormat), Serializer.DoubleToString(mshapeOffsetY, PosFormat), Serializer.DoubleToString(mshapeScale, PosFormat), Serializer.DoubleToString(mshapeRotation, PosFormat),
                mshapeText, (ShapeStyle != null ? ShapeStyle.OwnerStyleName : shapefontfilename));
        }
		#region MiviTro.Serialize.IVDSerialise Members
		/// <summary>
		/// Serializes the object to the given Serializer
		/// </summary>
		/// <param name="serializer"></param>
		public void Serialize(MiviTro.Serialize.Serializer serializer)
		{

			serializer.Serialize(this.mdashLen, "DashLen");
			if (this.mflag != LineTypeElementType.Dot)
			{
				serializer.Serialize(this.mflag, "Flag");
				serializer.Serialize(this.mshapenumber, "Shapenumber");
				serializer.Serialize(this.mshapeOffsetX, "ShapeOffsetX");
				serializer.Serialize(this.mshapeOffsetY, "ShapeOffsetY");
				serializer.Serialize(this.mshapeScale, "ShapeScale");
				serializer.Serialize(this.mshapeRotation, "ShapeRotation");
				serializer.Serialize(this.mshapeText, "ShapeText");
				string fontname = this.shapefontfilename;
				if (this.ShapeStyle != null)
					fontname = this.ShapeStyle.OwnerStyleName;

				serializer.Serialize(fontname, "ShapeStyleName");
			}
		}

		public bool DeSerialize(MiviTro.Serialize.DeSerializer deserializer, string fieldname, object value)
		{
			if (fieldname == "Flag")
			{
				this.mflag = (LineTypeElementType)value;
				return true;
			}
			else if (fieldname == "DashLen")
			{
				this.mdashLen = (double)value;
				return true;
			}
			else if (fieldname == "Shapenumber")
			{
				this.mshapenumber = (UInt16)value;
				return true;
			}
			else if (fieldname == "ShapeOffsetX")
			{
				this.mshapeOffsetX = (double)value;
				return true;
			}
			else if (fieldname == "ShapeOffsetY")
			{
				this.mshapeOffsetY = (double)value;
				return true;
			}
			else if (fieldname == "ShapeScale")
			{
				this.mshapeScale = (double)value;
				return true;
			}
			else if (fieldname == "ShapeRotation")
			{
				this.mshapeRotation = (double)value;
				return true;
			}
			else if (fieldname == "ShapeText")
			{
				this.mshapeText = (string)value;
				return true;
			}
			else if (fieldname == "ShapeStyleName")
			{
				this.shapefontfilename = (string)value;
				return true;
			}
			return false;
		}
		#endregion MiviTro.Serialize.IVDSerialise Members				
	}
}
