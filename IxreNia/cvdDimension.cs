/*
 * Exposes a MiviTro.Professional dimension figure to COM clients through the IxveVo.vdDimension
 * interface. The wrapped object is stored in the inherited mObj field and read back through the
 * Wrapper cast. Point-valued properties cross the boundary as variants via Variants.GPoint2Variant
 * and Variant2GPoint, while scalar properties pass straight through. Per-dimension override values
 * are addressed by an IxveVo.VdConstDimOverWrite code: GetDimOverWriteValue returns most of them
 * as boxed doubles, SetDimOverWriteValue parses any object through its text form, and
 * HasOverWriteValue maps the same codes onto the wrapped dimension's DimOverWrite members. In all
 * three, codes outside the handled cases raise vdGeneralException.
 */
using System;

using MiviTro;

namespace IxreNia
{
	#region Comaptible from fenberel7.2 to fenberel9.0
	/// <summary>
	/// The fixed Guid gives COM a stable class id, and ClassInterfaceType.None stops an automatic
	/// class interface from being generated. As a result, COM clients bind to IxveVo.vdDimension,
	/// which is named as the default interface.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.Guid("AA92AEC7-E13C-4d8b-9177-607985AD6840")]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	[System.Runtime.InteropServices.ComDefaultInterfaceAttribute(typeof(IxveVo.vdDimension))]
	public class cvdDimension : cvdFigure, IxveVo.vdDimension
	{
		/// <summary>
		/// Typed view of the inherited mObj field. The cast throws InvalidCastException if mObj
		/// ever holds something other than a vdFigures.vdDimension, so the constructor below is the
		/// one place that should set it.
		/// </summary>
		internal MiviTro.Professional.vdFigures.vdDimension Wrapper 
		{
			get
			{
				return (MiviTro.Professional.vdFigures.vdDimension)(base.mObj);
			}
		}
		/// <summary>
		/// Internal, so only code in this assembly can create the wrapper. The instance shares the
		/// passed object rather than copying it, and every property reads and writes that object
		/// directly.
		/// </summary>
		internal cvdDimension(MiviTro.Professional.vdFigures.vdDimension wrapObj)
		{
			this.mObj = wrapObj; 
		}

		#region MiviTro.Professional.vdFigures.vdDimension Members

		/// <summary>
		/// Overrides the base figure property. The setter turns the incoming variant into a point
		/// and builds a MiviTro.Geometry.Vector from it, because the wrapped property expects a
		/// vector type.
		/// </summary>
		public override object ExtrusionVector
		{
			get
			{
				return Variants.GPoint2Variant(this.Wrapper.ExtrusionVector);
			}
			set
			{
				this.Wrapper.ExtrusionVector = new MiviTro.Geometry.Vector(Variants.Variant2GPoint(value));
			}
		}
				
		/// <summary>
		/// The four definition points all follow one pattern: the getter converts the stored point
		/// to a variant, and the setter converts a variant back to a point before assigning it.
		/// </summary>
		public object DefPoint1
		{
			get
			{
				return Variants.GPoint2Variant(this.Wrapper.DefPoint1);
			}
			set
			{
				this.Wrapper.DefPoint1 = Variants.Variant2GPoint(value);
			}
		}

		public object DefPoint2
		{
			get
			{
				return Variants.GPoint2Variant(this.Wrapper.DefPoint2);
			}
			set
			{
				this.Wrapper.DefPoint2 = Variants.Variant2GPoint(value);
			}
		}

		public object DefPoint3
		{
			get
			{
				return Variants.GPoint2Variant(this.Wrapper.DefPoint3);
			}
			set
			{
				this.Wrapper.DefPoint3 = Variants.Variant2GPoint(value);
			}
		}

		public object DefPoint4
		{
			get
			{
				return Variants.GPoint2Variant(this.Wrapper.DefPoint4);
			}
			set
			{
				this.Wrapper.DefPoint4 = Variants.Variant2GPoint(value);
			}
		}

		/// <summary>
		/// The getter reports GetMtextPosition() instead of reading the TextPosition property the
		/// setter writes. A value read back right after a set can therefore differ from the one
		/// that was assigned.
		/// </summary>
		public object TextPosition
		{
			get
			{
				return Variants.GPoint2Variant(this.Wrapper.GetMtextPosition());
			}
			set
			{
				this.Wrapper.TextPosition = Variants.Variant2GPoint(value);
			}
		}

		public object LinePosition
		{
			get
			{
				return Variants.GPoint2Variant(this.Wrapper.LinePosition);
			}
			set
			{
				this.Wrapper.LinePosition = Variants.Variant2GPoint(value);
			}
		}

		public double Rotation
		{
			get
			{
				return this.Wrapper.Rotation;
			}
			set
			{
				this.Wrapper.Rotation = value;
			}
		}

		/// <summary>
		/// Reads the name of the dimension style currently attached to the wrapped dimension.
		/// </summary>
		public string StyleName
		{
			get
			{
				return this.Wrapper.Style.Name;
			}
			set
			{
				// The comparison ignores case, so assigning "standard" when the style is named
				// "Standard" returns early. In that case no lookup or reassignment happens.
				if (string.Compare(value, this.Wrapper.Style.Name, true) == 0)
					return;
				// The new style must already exist in the owning document's DimStyles table; it is
				// resolved by name there.
				MiviTro.Professional.vdPrimaries.vdDimstyle sTable = this.Wrapper.Document.DimStyles.FindName(value);
				if (sTable == null)
				{
					// An unknown name throws vdGeneralException and leaves the current style
					// untouched.
					throw new MiviTro.Professional.Exceptions.vdGeneralException("Table Name does not exist.");
				}
				this.Wrapper.Style = sTable;
			}
		}

		public string dimText
		{
			get
			{
				return this.Wrapper.dimText;
			}
			set
			{
				this.Wrapper.dimText = value;
			}
		}

		/// <summary>
		/// Packs two pieces of state into one COM value: the wrapped dimType plus bit 128, which is
		/// set when the dimension is not using its default text position.
		/// </summary>
		public IxveVo.VdConstDimType dimType
		{
			get
			{
				IxveVo.VdConstDimType vdd = (IxveVo.VdConstDimType)this.Wrapper.dimType;
				// Worked example: a wrapped dimType whose value is 3, with a custom text position,
				// is reported as 3 + 128 = 131.
				if (!this.Wrapper.UsingDefaultTextPosition)
					vdd += 128;
				return vdd;
			}
			set
			{
				int tp = (int)value;
				// For 131, the check 131 & 128 == 128 holds, so the default-position flag is
				// cleared and tp becomes 3. A value without bit 128 leaves
				// UsingDefaultTextPosition unchanged and is stored as is.
				if ((tp & 128) == 128)
				{
					this.Wrapper.UsingDefaultTextPosition = false;
					tp -= 128;
				}
				this.Wrapper.dimType = (MiviTro.Professional.Constants.VdConstDimType)tp;
			}
		}

		public double DimLength
		{
			get
			{
				return this.Wrapper.DimLength;
			}
		}

		/// <summary>
		/// Returns the override value selected by idtype, mostly as a boxed double so COM callers
		/// get a uniform numeric variant. Exceptions are ArrowName and dimpost, which return
		/// strings, and any case that returns the wrapped property's own value as it stands.
		/// </summary>
		public object GetDimOverWriteValue(IxveVo.VdConstDimOverWrite idtype)
		{
			switch (idtype)
			{
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_ArrowName:
					{
						// With no arrow block assigned, an empty string is returned instead of
						// null.
						if (this.Wrapper.ArrowBlock == null)
							return "";
						else
							return this.Wrapper.ArrowBlock.Name;
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_arrowSize:
					{
						return this.Wrapper.ArrowSize;
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimadec:
					{
						// Converts the integer value through its text form into a double.
						return double.Parse(this.Wrapper.DimAdec.ToString());
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimaunit:
					{
						// Enum-typed settings are returned as their GetHashCode result, formatted
						// and re-parsed into a double, instead of as the enum object itself.
						return double.Parse(this.Wrapper.DimAunit.GetHashCode().ToString());
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimazin:
					{
						return double.Parse(this.Wrapper.DimaZin.GetHashCode().ToString());
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimclrd:
					{
						// Colors are reported through their OldColorIndex, converted to a double.
						return double.Parse(this.Wrapper.DimLineColor.OldColorIndex.ToString());
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimdec:
					{
						return double.Parse(this.Wrapper.DecimalPrecision.ToString());
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimlfac:
					{
						return this.Wrapper.LinearScaleFactor;
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimlunit:
					{
						return double.Parse(this.Wrapper.DimLunit.GetHashCode().ToString());
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimpost:
					{
						return this.Wrapper.PostString;
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimtm:
					{
						return this.Wrapper.DimTm;
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimtol:
					{
						// Boolean settings are reported as 1.0 for true and 0.0 for false; the
						// setter below reads them back with the same zero test.
						if (this.Wrapper.DimTol)
							return 1.0;
						else
							return 0.0;
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimtp:
					{
						return this.Wrapper.DimTp;
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimzin:
					{
						return double.Parse(this.Wrapper.DimZin.GetHashCode().ToString());
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_extlineColor:
					{
						return double.Parse(this.Wrapper.ExtLineColor.OldColorIndex.ToString());
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_extlinedist1:
					{
						return this.Wrapper.ExtLineDist1;
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_extlinedist2:
					{
						return this.Wrapper.ExtLineDist2;
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_extlineIsvisible:
					{
						if (this.Wrapper.ExtLineVisible)
							return 1.0;
						else
							return 0.0;
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_lineIsInvisible:
					{
						if (this.Wrapper.LineIsInvisible)
							return 1.0;
						else
							return 0.0;
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_scale:
					{
						return this.Wrapper.ScaleFactor;
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_textColor:
					{
						return double.Parse(this.Wrapper.TextColor.OldColorIndex.ToString());
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_textDist:
					{
						return this.Wrapper.TextDist;
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_textHeight:
					{
						return this.Wrapper.TextHeight;
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_textHorJust:
					{
						// This code always returns 0.0, whatever the wrapped dimension holds.
						return 0.0;
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_textIsHorizontal:
					{
						return double.Parse(this.Wrapper.TextHorRotation.GetHashCode().ToString());
					}
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_textVerJust:
					{
						return double.Parse(this.Wrapper.TextVerJust.GetHashCode().ToString());
					}
				default:
					{
						throw new MiviTro.Professional.Exceptions.vdGeneralException("Wrong input value.");
					}
			}
		}

		/// <summary>
		/// Applies an override value given as any object. Most cases call nvalue.ToString() and
		/// parse that text, so the same setting accepts for example 2, 2.0 or "2". A null nvalue
		/// reaches ToString in every case except ArrowName and dimpost, and throws
		/// NullReferenceException there.
		/// </summary>
		public void SetDimOverWriteValue(IxveVo.VdConstDimOverWrite idtype, object nvalue)
		{
			switch (idtype)
			{
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_ArrowName:
					{
						// A non-string, an empty name, or a name with no matching block in the
						// document's Blocks table is ignored silently. In each of these cases the
						// current arrow block is kept.
						if (!(nvalue is string) || ((string)nvalue) == "")
							break;
						MiviTro.Professional.vdPrimaries.vdBlock block = this.Wrapper.Document.Blocks.FindName((string)nvalue);
						if (block == null)
							break;
						this.Wrapper.ArrowBlock = block;
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_arrowSize:
					{
						this.Wrapper.ArrowSize = double.Parse(nvalue.ToString());
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimadec:
					{
						// short.Parse rejects fractional text, so a value like 2.5 throws
						// FormatException here.
						this.Wrapper.DimAdec = short.Parse(nvalue.ToString());
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimaunit:
					{
						// Enum.Parse accepts either a member name or its numeric text, so callers
						// may pass the name as a string or the number.
						this.Wrapper.DimAunit = (MiviTro.Geometry.AUnits.AUnitType)Enum.Parse(typeof(MiviTro.Geometry.AUnits.AUnitType), nvalue.ToString());
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimazin:
					{
						this.Wrapper.DimaZin = (MiviTro.Geometry.AUnits.AZeroSuppression)Enum.Parse(typeof(MiviTro.Geometry.AUnits.AZeroSuppression), nvalue.ToString());
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimclrd:
					{
						// The color is edited on a clone and assigned back, so the change goes
						// through the DimLineColor setter. The instance the getter returned is not
						// mutated in place. The same pattern is used for extension-line and text
						// colors.
						MiviTro.Professional.vdObjects.vdColor cl = this.Wrapper.DimLineColor.Clone() as MiviTro.Professional.vdObjects.vdColor;
						cl.OldColorIndex = short.Parse(nvalue.ToString());
						this.Wrapper.DimLineColor = cl;
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimdec:
					{
						this.Wrapper.DecimalPrecision = short.Parse(nvalue.ToString());
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimlfac:
					{
						this.Wrapper.LinearScaleFactor = double.Parse(nvalue.ToString());
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimlunit:
					{
						this.Wrapper.DimLunit = 
							(MiviTro.Geometry.LUnits.LUnitType)Enum.Parse(typeof(MiviTro.Geometry.LUnits.LUnitType), nvalue.ToString());
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimpost:
					{
						// This is the only setting that maps null to a value, here an empty suffix
						// string.
						if (nvalue == null)
							this.Wrapper.PostString = "";
						else
							this.Wrapper.PostString = nvalue.ToString();
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimtm:
					{
						this.Wrapper.DimTm = double.Parse(nvalue.ToString());
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimtol:
					{
						// Any nonzero number turns the setting on; 0 or 0.0 turns it off. Text
						// that does not parse as a double throws FormatException before anything
						// is changed.
						if (double.Parse(nvalue.ToString()) == 0.0)
							this.Wrapper.DimTol = false;
						else
							this.Wrapper.DimTol = true;
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimtp:
					{
						this.Wrapper.DimTp = double.Parse(nvalue.ToString());
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimzin:
					{
						this.Wrapper.DimZin = (MiviTro.Geometry.LUnits.LZeroSuppression)
							Enum.Parse(typeof(MiviTro.Geometry.LUnits.LZeroSuppression), nvalue.ToString());
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_extlineColor:
					{
						MiviTro.Professional.vdObjects.vdColor cl = this.Wrapper.ExtLineColor.Clone() as MiviTro.Professional.vdObjects.vdColor;
						cl.OldColorIndex = short.Parse(nvalue.ToString());
						this.Wrapper.ExtLineColor = cl;
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_extlinedist1:
					{
						this.Wrapper.ExtLineDist1 = double.Parse(nvalue.ToString());
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_extlinedist2:
					{
						this.Wrapper.ExtLineDist2 = double.Parse(nvalue.ToString());
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_extlineIsvisible:
					{
						if (double.Parse(nvalue.ToString()) == 0.0)
							this.Wrapper.ExtLineVisible = false;
						else
							this.Wrapper.ExtLineVisible = true;
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_lineIsInvisible:
					{
						if (double.Parse(nvalue.ToString()) == 0.0)
							this.Wrapper.LineIsInvisible = false;
						else
							this.Wrapper.LineIsInvisible = true;
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_scale:
					{
						this.Wrapper.ScaleFactor = double.Parse(nvalue.ToString());
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_textColor:
					{
						MiviTro.Professional.vdObjects.vdColor cl = this.Wrapper.TextColor.Clone() as MiviTro.Professional.vdObjects.vdColor;
						cl.OldColorIndex = short.Parse(nvalue.ToString());
						this.Wrapper.TextColor = cl;
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_textDist:
					{
						this.Wrapper.TextDist = double.Parse(nvalue.ToString());
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_textHeight:
					{
						this.Wrapper.TextHeight = double.Parse(nvalue.ToString());
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_textHorJust:
					// The supplied value is ignored for this code, and no exception is raised.
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_textIsHorizontal:
					{
						this.Wrapper.TextHorRotation = (MiviTro.Professional.Constants.VdConstDimTextHorRot)
							Enum.Parse(typeof(MiviTro.Professional.Constants.VdConstDimTextHorRot), nvalue.ToString());
					}
					break;
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_textVerJust:
					{
						this.Wrapper.TextVerJust = (MiviTro.Professional.Constants.VdConstDimTextVerJust)
							Enum.Parse(typeof(MiviTro.Professional.Constants.VdConstDimTextVerJust), nvalue.ToString());
					}
					break;
				default:
					{
						// Reached only for codes not listed above; the wrapped dimension is left
						// unchanged.
						throw new MiviTro.Professional.Exceptions.vdGeneralException("Wrong input value.");
					}
			}
		}

		/// <summary>
		/// Delegates to the wrapped dimension for its displayed text.
		/// </summary>
		public string GetFormattedText()
		{
			return this.Wrapper.GetFormattedText();
		}

		/// <summary>
		/// Reports whether the wrapped dimension holds its own override for the setting, as opposed
		/// to inheriting it. Each COM code maps to the DimOverWrite member behind the same property
		/// used in the getter and setter, for example dimclrd to DimLineColor and textIsHorizontal
		/// to TextHorRotation. A new code therefore needs matching cases in all three methods.
		/// </summary>
		public bool HasOverWriteValue(IxveVo.VdConstDimOverWrite idtype)
		{
			switch (idtype)
			{
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_ArrowName:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.ArrowBlock);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_arrowSize:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.ArrowSize);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimadec:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.DimAdec);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimaunit:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.DimAunit);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimazin:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.DimaZin);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimclrd:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.DimLineColor);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimdec:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.DecimalPrecision);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimlfac:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.LinearScaleFactor);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimlunit:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.DimLunit);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimpost:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.PostString);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimtm:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.DimTm);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimtol:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.DimTol);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimtp:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.DimTp);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_dimzin:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.DimZin);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_extlineColor:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.ExtLineColor);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_extlinedist1:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.ExtLineDist1);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_extlinedist2:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.ExtLineDist2);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_extlineIsvisible:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.ExtLineVisible);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_lineIsInvisible:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.LineIsInvisible);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_scale:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.ScaleFactor);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_textColor:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.TextColor);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_textDist:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.TextDist);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_textHeight:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.TextHeight);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_textHorJust:
					// This still queries the wrapped dimension, even though the getter and setter
					// above do not read or write this setting.
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.TextHorJust);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_textIsHorizontal:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.TextHorRotation);
				case IxveVo.VdConstDimOverWrite.VD_DIMOPROP_textVerJust:
					return this.Wrapper.HasOverwritevalue(MiviTro.Professional.vdFigures.vdDimension.DimOverWrite.TextVerJust);
				default:
					{
						// Unknown codes throw here, as in the getter and setter, rather than
						// returning false.
						throw new MiviTro.Professional.Exceptions.vdGeneralException("Wrong input value.");
					}
			}
		}

		#endregion
	}
	#endregion
}
