/*
 * Stores angular unit settings (unit type, precision, zero suppression, base angle and direction)
 * and converts angles between stored radians and user-facing text. FormatAngle moves an angle into
 * the user's frame with CCW_2USER, converts it to degrees and renders it for the current unit
 * type. AngleFromString parses text for that type into radians and maps it back with USER_2CCW.
 * ToString and FromString exchange the five settings as one comma-separated line, and Serialize
 * and DeSerialize exchange them as named fields.
 */
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Geometry
{
	/// <summary>
	/// Summary description for AUnits.
	/// </summary>
	[TypeConverter(typeof(vdBaseObjectExpandableObjectConverter))]
	[ComVisible(true), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(IAUnits)), Guid("FD5D182C-DA4F-4874-97AE-A5805C4D784B")]
	public class AUnits: BaseObject, IVDSerialise,ICloneable,IAUnits,IFromString
	{
	    public const string classname = "AUnits";
		#region Constructors


		/// <summary>
		/// Leaves the field defaults in place: degrees-minutes-seconds, precision 4, no zero
		/// suppression, base 0 and counterclockwise direction.
		/// </summary>
		public AUnits()
		{
		}

		/// <summary>
		/// Copies the raw precision field, so a negative stored precision stays negative in the
		/// copy even though the Precision getter reports it as positive.
		/// </summary>
		public object Clone()
		{
			AUnits a = new AUnits();
			a.precision=this.precision;
			a.type=this.type;
			a.Zeros=this.Zeros;
			a.AngleBase=this.AngleBase;
			a.Direction = this.Direction;
			return a;
		}

		/// <summary>
		/// AngleBase and Direction keep their defaults here, which are 0 and COUNTER_CLOCKWISE.
		/// </summary>
		public AUnits( AUnitType _type, short _precision, AZeroSuppression zeros)
		{
			type=_type;
			precision=_precision;
			Zeros=zeros;
		}
		#endregion

		#region Member variables
		[TypeConverter(typeof(EnumTypeConverter))]
		[EditorAttribute(typeof(FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor))]
		[ComVisible(true)]
		public enum AZeroSuppression
		{
			/// <summary>
			/// These values are tested as bit flags with '&amp;' in FormatAngle, and All is the
			/// combination of Leading and Trailing.
			/// </summary>
			None=0,Leading=1,Trailing=2,All=3
		}

		/// <summary>
		/// Appended to decimal-degree and degrees-minutes-seconds output and accepted as the degree
		/// marker when parsing.
		/// </summary>
		char mDegreeSymbol='°';
		/// <summary>
		/// Accepted only when parsing, as an alternative to the degree symbol.
		/// </summary>
		char mDegreeSymbol2='d';
		[TypeConverter(typeof(EnumTypeConverter))]
		[EditorAttribute(typeof(FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor))]
		[ComVisible(true)]
		public enum AngleDirection : int
		{
			CLOCKWISE = 1,
			COUNTER_CLOCKWISE = 0
		}

		/// <summary>
		/// Only the decimal-degree, gradian and radian branches of FormatAngle read this.
		/// </summary>
		AZeroSuppression Zeros;
		double mAngleBase;
		AngleDirection mDirection;

		[TypeConverter(typeof(EnumTypeConverter))]
		[EditorAttribute(typeof(FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor))]
		[ComVisible(true)]
		public enum AUnitType : int
		{
			/// <summary>
			/// au_Surveyor is handled exactly like au_Gradians by AsRadians, FormatAngle and
			/// AngleFromString.
			/// </summary>
			au_Decdegrees, /*123.45  */
			au_Degrees,	   /*123.45Â° */
			au_Gradians,	  /*123.45g */
			au_Radians,	  /*1	23.45r */
			au_Surveyor	/*E 45Â° N */
		};

		/// <summary>
		/// FormatAngle reads this raw field directly, and Clone and Serialize copy it unchanged;
		/// only the Precision getter takes its absolute value.
		/// </summary>
		short precision = 4;
		
		AUnitType type = AUnitType.au_Degrees;

		/// <summary>
		/// A single static instance, so any change made through it is seen by every user of this
		/// field.
		/// </summary>
		public static AUnits DefaultTypeConverter = new AUnits(AUnitType.au_Decdegrees,4,AZeroSuppression.None);

		
		/// <summary>
		/// Specifies the angle direction.
		/// </summary>
		/// <value>The direction.</value>
		[GlobalizedCategory("Units")]
		[GlobalizedDisplayName("AngleDirection")]
		[GlobalizedDescription("Get/Set the setting for clockwise or counterclockwise angle direction.")]
		[ScriptSerialize()]
		
		public AngleDirection Direction
		{
		  get {
			return this.mDirection;
		  }
		  set {
		   this.mDirection=value;
		  }
		 
		}
		
		/// <summary>
		/// Sets and returns the start angle of the direction in radians.
		/// </summary>
		///<value>  
		/// Sets and returns the start angle of the direction in radians. 
		/// </value>
		[GlobalizedCategory("Misc")]
		[TypeConverter(typeof(DoubleAngularConverterNoDirection))]
		[GlobalizedDisplayName("AngleBase")]
		[GlobalizedDescription("Returns and sets where the direction start angle is in radians.")]
		[ScriptSerialize()]
		public double AngleBase
		{
			get{return mAngleBase;}
			set{mAngleBase=value;}
		}

		/// <summary>
		/// Represents the decimal precision for angular units.
		/// </summary>
		///<value>  
		/// Represents the decimal precision for angular units. 
		/// <para>No comments.</para>
		/// </value>
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("Precision")]
		[GlobalizedDescription("Represents the decimal precision for angular units.")]
		[ScriptSerialize()]
		public short Precision
		{
			// A stored value of -3 reads back as 3, while the setter keeps the sign.
			get{return (short)Math.Abs(precision);}
			set{precision=value;}
		}

		/// <summary>
		/// Represents the angular units type.
		/// </summary>
		///<value>  
		/// Represents the angular units type. 
		/// <para>No comments.</para>
		/// </value>
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("UType")]
		[GlobalizedDescription("Represents the angular units type.")]
		[ScriptSerialize()]
		public AUnitType UType 
		{ 
			get{return type;}
			set{type=value;}
		}

		/// <summary>
		/// set/get the zerro suppression in front or tail to the angle format.
		/// </summary>
		///<value>  
		/// Represents the zerro suppression type for angular units. 
		/// <para>No comments.</para>
		/// </value>
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("ZerosSuppression")]
		[GlobalizedDescription("Represents the zerro suppression type for angular units.")]
		[ScriptSerialize()]
		public AZeroSuppression ZerosSuppression
		{
			get{return Zeros;}
			set{Zeros=value;}
		}

		#endregion

		#region Internal functions
		/// <summary>
		/// Subtracts the base angle, then mirrors the result for clockwise direction. With base π/2
		/// and CLOCKWISE, an input of 0 gives -π/2, then 2π - (-π/2) = 5π/2, before FixAngle is
		/// applied.
		/// </summary>
		double CCW_2USER(double angle) 
		{
			double a = angle-AngleBase;
			if (Direction == AngleDirection.CLOCKWISE)
				a = Globals.TwoPI-a;
			return Globals.FixAngle(a);
		}

		/// <summary>
		/// Performs CCW_2USER's steps in reverse order (mirror first, then add the base), so 2π -
		/// (2π - (a - base)) + base returns the original a.
		/// </summary>
		double USER_2CCW(double angle) 
		{
			double a = angle;
			if (Direction == AngleDirection.CLOCKWISE)
				a = Globals.TwoPI - angle;
			a += AngleBase;
			return Globals.FixAngle(a);
		}
		#endregion

		#region Public Functions
		/// <summary>
		/// Converts the value to Radians regarding to current Unit format.
		/// </summary>
		///<returns>  
		/// Returns the value in Radians.
		/// </returns>
		///<param name="value">
		///Type: System.Double
		///The value.
		///</param>
		public double AsRadians(double value)
		{
		   // Converts only the unit scale; unlike FormatAngle and AngleFromString it ignores
		   // AngleBase and Direction.
		   switch (type)
			  {
				  case AUnitType.au_Decdegrees:
				  case AUnitType.au_Degrees:
					  return Globals.DegreesToRadians(value);
				  case AUnitType.au_Radians:
					  return value;
				  case AUnitType.au_Gradians:
				  case AUnitType.au_Surveyor:
					  // 200 gradians equal π, so an input of 100 gives π/2.
					  return (value*Math.PI)/200;
				  default:
					  return value;
			  }
		}

		/// <summary>
		/// Format angle to string. 
		/// </summary>
		///<returns>  
		/// Returns a Formated angle.
		/// </returns>
		///<param name="inputAngle">
		///Type: System.Double
		///The angle to be formated.
		///</param>
		///<param name="precision">
		///Type: System.Int16
		///The units precision.
		///</param>
		///<param name="zeros">
		///Type: AUnits.AZeroSuppression
		///Zeros suppression value.
		///</param>
		public string FormatAngle(double inputAngle,short precision, AZeroSuppression zeros)
		{
			// The given precision and zeros replace the instance settings only for the inner call
			// and are then put back. The saved value comes from the Precision getter, so a
			// negative stored precision is restored as positive.
			AZeroSuppression tz = this.ZerosSuppression;
			short pres=Precision;
			this.Precision=precision;
			this.ZerosSuppression=zeros;
			string res = FormatAngle( inputAngle);
			this.ZerosSuppression=tz;
			this.Precision=pres;
			return res;
	    }


		/// <summary>
		/// Format angle to string. 
		/// </summary>
		///<returns>  
		/// Returns a Formated angle.
		/// </returns>
		///<param name="inputAngle">
		///Type: System.Double
		///The angle to be formated.
		///</param>
		public string  FormatAngle(double inputAngle)
		{
			// Every branch below starts from degrees in the user's frame, which is why the radian
			// branch converts back.
			double angle = CCW_2USER(inputAngle);
			string strOutput = "";
			angle = Globals.RadiansToDegrees(angle);
			string format;
			switch (type)
			{
				case AUnitType.au_Decdegrees:
					// Precision 4 gives the custom format "0.0000", which always writes exactly
					// that many decimals.
					format = string.Format("0.{0}", new string('0', precision));
					strOutput = angle.ToString(format, MiviTro.Serialize.Activator.GetNumberFormat());

					if ((Zeros&AZeroSuppression.Leading) != 0)
					{
						// Leading suppression turns "0.5000" into ".5000".
						strOutput = strOutput.TrimStart(new char[] { '0' });
					}

					if ((Zeros&AZeroSuppression.Trailing) != 0)
					{
						int pos = strOutput.IndexOf(".", StringComparison.Ordinal);
						if (pos >= 0)
						{
							// Trimming stops at the decimal point, so "12.5000" becomes "12.5" and
							// "12.0000" becomes "12.". The check below then drops that bare point,
							// giving "12".
							strOutput = strOutput.TrimEnd(new char[] { '0' });
							
							//Perform an extra check for strings ending in '.' which means that all digits are 0
							if (pos == strOutput.Length - 1)
							{
								strOutput = strOutput.TrimEnd(new char[] { '.' });
							}
						}
					}
					// The degree symbol is added only after trimming, so it never blocks zero
					// removal.
					strOutput += new string(mDegreeSymbol, 1);
					break;
				case AUnitType.au_Degrees:
					// Degrees and minutes are truncated while seconds are rounded by the added
					// 0.5. For 30.7625 this gives 30, then 45 (0.7625 × 60 = 45.75), then 0.5 +
					// 0.0125 × 3600 = 45.5, which truncates to 45.
					int deg = (int)(angle);
					int mins = (int)((angle - deg) * 60);													//mins
					int secs = (int)(0.5 + (angle - (deg * 1.0 + mins / 60.0)) * 3600);						//sec

					if (precision < 2)
					{
						mins += (secs / 31); 
						secs = 0; 
					}
					if (precision < 1) 
					{
						deg += (mins / 31); 
						mins = 0; 
					}
					// Rounding can push seconds to 60, and that carry can push minutes to 60, so
					// each is folded into the next larger unit.
					if (secs >= 60)
						{ mins++; secs = 0; }
					if (mins >= 60)
						{ deg++; mins = 0; }

					
					 // Precision 3 or more shows degrees, minutes and seconds; 1 or 2 drops the
					 // seconds; 0 leaves only degrees.
					 strOutput =deg.ToString() + new string(mDegreeSymbol, 1) + mins.ToString()  +"'" + secs.ToString()  + "\"";
					if (precision < 3)
						strOutput =deg.ToString() + new string(mDegreeSymbol, 1) + mins.ToString()  +"'";
					if (precision==0)
						strOutput =deg.ToString() + new string(mDegreeSymbol, 1);


					break;

				case AUnitType.au_Gradians:
				case AUnitType.au_Surveyor:
					// Scales degrees to gradians, so 90 becomes 100.
					angle =( angle*200) / 180;
				    format = string.Format("0.{0}", new string('0', precision));
					strOutput = angle.ToString(format, MiviTro.Serialize.Activator.GetNumberFormat());
					
					if ((Zeros&AZeroSuppression.Leading) != 0)
						strOutput = strOutput.TrimStart(new char[]{'0'});
					if ((Zeros&AZeroSuppression.Trailing) != 0)
						if (strOutput.IndexOf(".", StringComparison.Ordinal) >= 0)
							 strOutput=strOutput.TrimEnd(new char[]{'0'});
					strOutput += "g";
					break;

				case AUnitType.au_Radians:
					// Undoes the degree conversion made before the switch.
					angle = Globals.DegreesToRadians(angle);
					format = string.Format("0.{0}", new string('0', precision));
					strOutput = angle.ToString(format, MiviTro.Serialize.Activator.GetNumberFormat());
					    
					if ((Zeros&AZeroSuppression.Leading) != 0)
						strOutput = strOutput.TrimStart(new char[]{'0'});
					if ((Zeros&AZeroSuppression.Trailing) != 0)
						if (strOutput.IndexOf(".", StringComparison.Ordinal) >= 0)
							strOutput=strOutput.TrimEnd(new char[]{'0'});
					strOutput += "r";
					break;
			}
			strOutput=strOutput.TrimEnd(new char[]{'.'});
			return strOutput;
		}
		/// <summary>
		/// Returns radians in the stored frame: the text is first read as a user-frame angle in the
		/// current unit type, then passed through USER_2CCW.
		/// </summary>
		public double  AngleFromString(string str) 
		{
			int tempI = 0;
			int tempD = 0;
			int tempDd = 0;
			double rad = 0;
			switch (type)
			{
				case AUnitType.au_Decdegrees:				/*123.45  */
					try
					{
						// Text after the first degree symbol or 'd' is ignored, and any parse
						// failure is caught and treated as 0.
						tempD = str.IndexOf((char)mDegreeSymbol);
						tempDd = str.IndexOf((char)mDegreeSymbol2);
						if (tempD != -1) 
							str = str.Substring(0,tempD);
						if (tempDd != -1) 
							str = str.Substring(0,tempDd);
						rad = double.Parse(str, System.Globalization.NumberStyles.Float,MiviTro.Serialize.Activator.GetNumberFormat());
					}
					catch
					{ 
						rad = 0;  
					}
					// Exactly 360 maps straight to Globals.TwoPI instead of being multiplied by
					// the factor.
					if (rad == 360)
						rad =Globals.TwoPI;
					else
						rad *= Globals.DegToRadFactor;
					
					rad = Globals.FixAngle(rad);
					break;
				case AUnitType.au_Degrees:				/*123.45Â° */
					// This branch has no try block, so malformed numbers throw from double.Parse
					// instead of falling back to 0.
					tempD = str.IndexOf((char)mDegreeSymbol);
					if (tempD == -1)
						tempD = str.IndexOf((char)mDegreeSymbol2);
					if (tempD >= 0)
						rad = double.Parse(str.Substring(0,tempD), System.Globalization.NumberStyles.Float,MiviTro.Serialize.Activator.GetNumberFormat());
					tempI = str.IndexOf('\'');
					if (tempD >= 0 && tempI >= 0)
					{
						// Text between the degree marker and the apostrophe is minutes and text up
						// to the double quote is seconds, so 30°45'45" gives 30 + 45/60 + 45/3600
						// = 30.7625 degrees.
						rad += double.Parse(str.Substring(tempD+1, tempI-tempD-1), System.Globalization.NumberStyles.Float,MiviTro.Serialize.Activator.GetNumberFormat())/60.0;
		
						tempDd = str.IndexOf('"');
						if (tempDd >= 0)
							rad += double.Parse(str.Substring(tempI+1, tempDd-tempI-1), System.Globalization.NumberStyles.Float,MiviTro.Serialize.Activator.GetNumberFormat())/3600.0;
					}
					// A string with no degree marker and no apostrophe is read as plain degrees;
					// one with an apostrophe but no degree marker leaves the value at 0.
					if(tempD==-1 && tempI==-1)
						rad = double.Parse(str, System.Globalization.NumberStyles.Float,MiviTro.Serialize.Activator.GetNumberFormat());
					rad *=  Globals.DegToRadFactor;
					rad = Globals.FixAngle(rad);
					break;

				case AUnitType.au_Gradians:
				case AUnitType.au_Surveyor:				/*123.45g */
					try
					{
						// Text from the first 'g' onward is ignored, and parse failures become 0
						// before the 200-gradians-to-π scaling.
						tempDd = str.IndexOf('g');
						if (tempDd != -1) 
							str = str.Substring(0,tempDd);
						rad = double.Parse(str, System.Globalization.NumberStyles.Float,MiviTro.Serialize.Activator.GetNumberFormat());
					}
					catch
					{ 
						rad = 0;
					}
					rad = Globals.FixAngle((rad*Math.PI)/200);	
					break;
					
				case AUnitType.au_Radians:				/*   123.45r */
					try
					{
						// Text from the first 'r' onward is ignored, and parse failures become 0.
						tempDd = str.IndexOf('r');
						if (tempDd != -1) 
							str = str.Substring(0,tempDd);
						rad = double.Parse(str, System.Globalization.NumberStyles.Float,MiviTro.Serialize.Activator.GetNumberFormat());
					}
					catch
					{ 
						rad = 0; 
					}
					rad = Globals.FixAngle(rad);
					break;
			}
			return USER_2CCW(rad);
		}
		#endregion
		#region Overrided Functions
		public override string ToString()
		{
			// The default converter writes as "au_Decdegrees,4,None,0,COUNTER_CLOCKWISE", the same
			// field order FromString reads.
			return UType.ToString() + "," + Precision.ToString() +
				"," + ZerosSuppression.ToString()+","+AngleBase.ToString(MiviTro.Serialize.Activator.GetNumberFormat()) + ","+ Direction.ToString();
		}
		
		#endregion
		#region VD Serializatin
		/// <summary>
		/// Writes the raw fields under the names DeSerialize matches, so the two must change
		/// together.
		/// </summary>
		public void Serialize(Serializer serializer)
		{
			serializer.Serialize(this.precision, "precision");
			serializer.Serialize(this.mAngleBase, "AngleBase");
			serializer.Serialize(this.mDirection, "Direction");
			serializer.Serialize(this.type, "type");
			serializer.Serialize(this.Zeros, "Zeros");
		}
		/// <summary>
		/// Returns false for an unrecognised name and leaves the object unchanged. Each cast
		/// unboxes, so precision must arrive as a boxed short; a boxed int would throw
		/// InvalidCastException.
		/// </summary>
		public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
		{
			if (fieldname == "precision")
				precision = (short)value;
			else
			if (fieldname == "AngleBase")
				mAngleBase = (double)value;
			else
			if (fieldname == "Direction")
				mDirection = (AngleDirection)value;
			else
			if (fieldname == "type")
				type = (AUnitType)value;
			else
			if (fieldname == "Zeros")
				Zeros = (AZeroSuppression)value;
			else
				return false;
			return true;
		}
		#endregion

		#region IFromString Members

		/// <summary>
		/// Represents an angular unit string type converted to AUnits.
		/// </summary>
		///<param name="str">String that represent an AUnits obejct.</param>
		public void FromString(string str)
		{
			// A null string leaves all settings as they are, and a shorter list updates only the
			// leading fields. Enum names are matched case-insensitively.
			if (str == null) return;

			string[] arr = str.Split(new char[] { ',' });
			if (arr.Length > 0) 
				this.UType = (AUnitType)Enum.Parse(typeof(AUnitType), arr[0], true);
			if (arr.Length>1) 
				this.Precision=short.Parse(arr[1]);
			if (arr.Length>2) 
				this.ZerosSuppression = (AZeroSuppression)Enum.Parse(typeof(AZeroSuppression), arr[2], true);
			if (arr.Length>3) 
				this.AngleBase=double.Parse(arr[3], MiviTro.Serialize.Activator.GetNumberFormat());
			if (arr.Length>4) 
				this.Direction=(AngleDirection)Enum.Parse(typeof(AngleDirection), arr[4], true);
		}

		#endregion

		#region Script Serialize

		/// <summary>
		/// Script serialization reuses the comma-separated form and does not use the serializer
		/// argument.
		/// </summary>
		public string ToString(Serializer serializer)
		{
			return ToString();
		}

		#endregion


	}
}
