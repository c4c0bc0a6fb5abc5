/*
 * Holds one dimension style: the arrow blocks, text style, line types, colors, distances, unit
 * formats and text background mask that dimensions read when they are drawn. Nearly every property
 * setter runs the same steps: an equality check, a before-modify event that can cancel the change,
 * a history record, the field write, and an after-modify event. Referenced table objects are kept
 * inside the owning document: they are copied into it when the document changes or when properties
 * are matched from another document. Arrow blocks register this style as a referencing object
 * while it has an owner. Serialize and DeSerialize move the raw fields by name, and the name-based
 * comparison and hash both ignore letter case.
 */
using System;
using System.ComponentModel;/*TypeDescriptor*/
using System.ComponentModel.Design;
using System.Runtime.InteropServices;


using MiviTro.Geometry;
using MiviTro.Serialize;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdFigures;

namespace MiviTro.Professional.vdPrimaries
{
	#region vdDimstyle class
	/// <summary>
	/// <para>Represents a Dimstyle primary object.Internal use only.</para>
	/// </summary>
	[TypeConverter(typeof(DimstyleTypeConverter))]
	[ComVisible(true), ClassInterface(ClassInterfaceType.AutoDispatch), ComDefaultInterface(typeof(IvdDimstyle)), Guid("98EFFCD0-4DDB-4F53-B26A-23B679FF648A")]
	public sealed class vdDimstyle : vdPrimary, IvdDimstyle, IComparable, ICompareHash
	{
	    public const string classname = "vdDimstyle";
		/// <summary>
		/// Stays null until a name is set or deserialized; the Name getter replaces null with a
		/// fixed placeholder before returning it.
		/// </summary>
		private string mName;
		[IgnoreFromObjectWalker]
		private vdBlock mArrowBlock;
		[IgnoreFromObjectWalker]
		private vdBlock mArrowBlock2;
		[IgnoreFromObjectWalker]
		private vdTextstyle mTextStyle;
		private VdConstDimTextHorRot mTextHorRotation;
		[IgnoreFromObjectWalker]
		private vdColor mTextColor;
		[IgnoreFromObjectWalker]
		private vdColor mExtLineColor;
		private bool mLineIsInvisible;
		private VdConstDimTextMovement mTextMovement;
		private bool mDimTol;
		[IgnoreFromObjectWalker]
		private vdColor mDimLineColor;
		/// <summary>
		/// Null until any background-mask property is set; while it is null the mask getters return
		/// false, null, LW_0 or 0.
		/// </summary>
		internal BkMask mTextBackGroundMask;
		private bool mEnableExtLineFixedLength;
		private FractionalTypeEnum mFractionalType;
		[IgnoreFromObjectWalker]
		private vdLineType mDimLineLineType;
		[IgnoreFromObjectWalker]
		private vdLineType mExtLineLineType1;
		[IgnoreFromObjectWalker]
		private vdLineType mExtLineLineType2;
		/// <summary>
		/// These initializers apply to a style built by a constructor. InitializeProperties resets
		/// most of them, and there TextVerJust becomes DIMTEXT_CENTER instead of DIMTEXT_ABOVE.
		/// </summary>
		private double mArrowSize = 0.2;
		private double mTextHeight = 1;
		private double mTextDist = 0.09;
		private VdConstDimTextVerJust mTextVerJust = VdConstDimTextVerJust.DIMTEXT_ABOVE;
		/// <summary>
		/// ExtLineDist1, ExtLineDist2 and ExtLineFixedLength can store negative values, but their
		/// getters always return the magnitude.
		/// </summary>
		private double mExtLineDist1 = 0.2;
		private double mExtLineDist2 = 0.05;
		private bool mExtLineVisible = true;
		private double mScaleFactor = 1;
		private double mLinearScaleFactor = 1;
		private bool mLineForced = true;
		/// <summary>
		/// Holds linear precision, unit type and zero suppression. DecimalPrecision, DimLunit and
		/// DimZin read and write inside this object, and DeSerialize can replace the whole
		/// instance.
		/// </summary>
		private LUnits mLunits = new LUnits();
		/// <summary>
		/// Angular counterpart of mLunits, behind DimAunit, DimAdec and DimaZin.
		/// </summary>
		private AUnits mAunits = new AUnits();
		private double mDimTp = 1;
		private double mDimTm = 1;
		private string mPostString = "";
		private string mDiameterSymbol = "D";
		private string mRadialSymbol = "R";
		private double mExtLineFixedLength = 1;
		[IgnoreFromObjectWalker]
		private VdConstLineWeight mDimLineLineWeight = VdConstLineWeight.LW_BYBLOCK;
		[IgnoreFromObjectWalker]
		private VdConstLineWeight mExtLineLineWeight = VdConstLineWeight.LW_BYBLOCK;
		/// <summary>
		/// Changed only through VisibleOnForms, which records no history and raises no events.
		/// </summary>
		private bool mVisibleOnForms = true;

		/// <summary>
		/// Chains to the empty constructor, then hands the document to SetUnRegisterDocument.
		/// </summary>
		public vdDimstyle(vdDocument doc):this()
		{
			this.SetUnRegisterDocument(doc);
		}
		public vdDimstyle(vdDocument doc,string name):this(doc)
		{
			// Goes through the Name setter, so name validation runs during construction and an
			// invalid name throws InvalidTableNameException from the constructor.
			this.Name=name;
		}
        /// <summary>
        /// <para>Empty constructor for the dimension style.</para>
        /// </summary>
		public vdDimstyle()
		{
		}

		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("Name")]
		[GlobalizedDescription("Represents the name of the vdDimstyle object.")]
		public string Name
		{
			get
			{
				if (this.mName == null)
				{
					// The placeholder is written into the field, so later reads, ToString,
					// CompareTo and GetCompareHashCode all see it.
					this.mName = "Unonymus";
				}
				return this.mName;
			}
			set
			{
				// The comparison ignores case, so a rename such as "Dim1" to "DIM1" returns here
				// and a change in letter case alone is never stored.
				if (String.Compare(value, this.mName, StringComparison.OrdinalIgnoreCase) == 0)
					return;

				// A before-modify handler returning false cancels the rename silently, before any
				// validation runs.
				if (!RaiseOnBeforeModify("Name", value))
					return;

				// Validity is checked before the owner collection is touched, so an invalid name
				// throws without re-keying anything.
				if (!InvalidTableNameException.IsTableNameValid(value))
					throw new InvalidTableNameException();

				// The default-style and uniqueness rules apply only when the owner is a
				// vdDimstyles collection; a style with no owner gets the validity check alone.
				if (this.Owner != null && this.Owner is vdDimstyles)
				{
					vdDimstyles st = (this.Owner as vdDimstyles);

					// Any value reaching this point already differs from mName ignoring case, so
					// it also differs ordinally, and renaming the default style always throws.
					if (st.IsDefault(this) && String.Compare(value, mName, StringComparison.Ordinal) != 0)
						throw new CannotRenameException((object)this, mName);
					// Another style in the same collection that already holds the new name (found
					// by FindName) blocks the rename; finding this same style is allowed.
					vdDimstyle dm = st.FindName(value);
					if (dm != null && dm != this)
						throw new CannotRenameException(value);

					// The collection is re-keyed from the old name to the new one before the field
					// changes, so both names are still available to it.
					st.DictRename(this, this.mName, value);
				}
				// History is recorded before the field is written, as in every setter here, so the
				// previous value can still be captured.
				AddHistory("Name", value);
				if (value == null)
				{
                    // Storing null is allowed; the getter then reports the placeholder.
                    this.mName = null;
				}
				else
				{
                    // Stores a new string built from the characters of value instead of the
                    // caller's reference.
                    this.mName = new string(value.ToCharArray());
				}
				RaiseOnAfterModify("Name");
			}
		}
		[GlobalizedCategory("Arrows"), TypeConverter(typeof(BlockTypeConverterNoExpand))]
		[GlobalizedDisplayName("ArrowBlock")]
		[GlobalizedDescription("Get/Set the vdBlock object of the dimension style.")]
		public vdBlock ArrowBlock
		{
			get
			{
				return this.mArrowBlock;
			}
			set
			{
				// Reference equality check; assigning the same block again raises no events and
				// records no history.
				if (this.ArrowBlock == value)
					return;
				if (!RaiseOnBeforeModify("ArrowBlock", value))
					return;
				// Assigning a deleted block to a style that is not deleted undeletes the block. A
				// deleted style leaves the block's state alone.
				if (!this.Deleted && value != null && value.Deleted)
					value.Deleted = false;

				AddHistory("ArrowBlock", value);
				// ModifyBlock unregisters this style from the previous block and registers it with
				// the new one when the style has an owner.
				ModifyBlock(value);
				RaiseOnAfterModify("ArrowBlock");
			}
		}
		[GlobalizedCategory("Arrows"), TypeConverter(typeof(BlockTypeConverterNoExpand))]
		[GlobalizedDisplayName("ArrowBlock2")]
		[GlobalizedDescription("Get/Set the vdBlock object of the dimension style.")]
		public vdBlock ArrowBlock2
		{
			get
			{
				// Fallback: with no second block stored, the first arrow block is returned for
				// both ends.
				if (this.mArrowBlock2 != null)
					return this.mArrowBlock2;
				return this.mArrowBlock;
			}
			set
			{
                // Compares against the fallback value. If no second block is stored and value
                // equals ArrowBlock, the setter returns without storing anything, so the style
                // keeps following the first block.
                if (this.ArrowBlock2 == value)
					return;
				if (!RaiseOnBeforeModify("ArrowBlock2", value))
					return;
                if (!this.Deleted && value != null && value.Deleted)
					value.Deleted = false;

				AddHistory("ArrowBlock2", value);
				// Passing null clears the stored second block, so reads fall back to ArrowBlock
				// again.
				ModifyBlock2(value);

				RaiseOnAfterModify("ArrowBlock2");
			}
		}
		[GlobalizedCategory("Arrows"), TypeConverter(typeof(DoubleLinearConverter))]
		[GlobalizedDisplayName("ArrowSize")]
		[GlobalizedDescription("Get/Set the arrow size of the dimension style.")]
		public double ArrowSize
		{
			get
			{
				return this.mArrowSize;
			}
			set
			{
				// Compared with the scale tolerance of AreEqualScale; the length-like properties
				// use AreEqualLength, and the enum, bool and tolerance-limit properties use exact
				// Equals.
				if (Globals.AreEqualScale(this.ArrowSize, value))
					return;
				if (!RaiseOnBeforeModify("ArrowSize", value))
					return;

				AddHistory("ArrowSize", value);
				this.mArrowSize = value;

				RaiseOnAfterModify("ArrowSize");
			}
		}
		[GlobalizedCategory("Text"), TypeConverter(typeof(TextstyleTypeConverterNoExpand))]
		[GlobalizedDisplayName("TextStyle")]
		[GlobalizedDescription("Get/Set the vdTextstyle object of the dimension style.")]
		public vdTextstyle TextStyle
		{
			get
			{
				// Reading has a side effect: with a document present, a null text style is
				// replaced by the document's Standard style without history or events. With no
				// document the getter returns null.
				if (this.mTextStyle == null && this.Document != null)
					this.mTextStyle = this.Document.TextStyles.Standard;
				return this.mTextStyle;
			}
			set
			{
				// Compares through the getter, so while the style has a document, a null field is
				// first filled with Standard. Assigning null then stores null, and the next read
				// fills Standard again.
				if (this.TextStyle == value)
					return;
				if (!RaiseOnBeforeModify("TextStyle", value))
					return;
				// Undeletes a deleted text style when it is attached to a live dimension style, as
				// with the arrow blocks.
				if (!this.Deleted && value != null && value.Deleted)
					value.Deleted = false;

				AddHistory("TextStyle", value);
				this.mTextStyle = value;
				RaiseOnAfterModify("TextStyle");
			}
		}

		[GlobalizedCategory("Text"), TypeConverter(typeof(DoubleLinearConverter))]
		[GlobalizedDisplayName("TextHeight")]
		[GlobalizedDescription("Get/Set the Dimension's text height in drawing units using this dimension style.")]
		public double TextHeight
		{
			get
			{
				return this.mTextHeight;
			}
			set
			{
				// Values within AreEqualLength's tolerance of the current height are treated as
				// unchanged and raise nothing.
				if (Globals.AreEqualLength(this.TextHeight, value))
					return;
				if (!RaiseOnBeforeModify("TextHeight", value))
					return;

				AddHistory("TextHeight", value);
				this.mTextHeight = value;
				RaiseOnAfterModify("TextHeight");
			}
		}
		[GlobalizedCategory("Text"), TypeConverter(typeof(DoubleLinearConverter))]
		[GlobalizedDisplayName("TextDist")]
		[GlobalizedDescription("Get/Set the distance around the dimension's text using this dimension style.")]
		public double TextDist
		{
			get
			{
				return this.mTextDist;
			}
			set
			{
				if (Globals.AreEqualLength(this.TextDist, value))
					return;
				if (!RaiseOnBeforeModify("TextDist", value))
					return;

				AddHistory("TextDist", value);
				this.mTextDist = value;
				RaiseOnAfterModify("TextDist");
			}
		}
		[GlobalizedCategory("Text")]
		[GlobalizedDisplayName("TextVerJust")]
		[GlobalizedDescription("Get/Set the vertical justification of the dimension style.")]
		public VdConstDimTextVerJust TextVerJust
		{
			get
			{
				return this.mTextVerJust;
			}
			set
			{
				// Exact enum comparison; only a different member gets through.
				if (this.TextVerJust.Equals(value))
					return;
				if (!RaiseOnBeforeModify("TextVerJust", value))
					return;

				AddHistory("TextVerJust", value);
				this.mTextVerJust = value;
				RaiseOnAfterModify("TextVerJust");
			}
		}
		[GlobalizedCategory("Text")]
		[GlobalizedDisplayName("TextHorRotation")]
		[GlobalizedDescription("Get/Set the position of dimension text inside the extension lines(aligned or horizontal).")]
		public VdConstDimTextHorRot TextHorRotation
		{
			get
			{
				return this.mTextHorRotation;
			}
			set
			{
				if (this.TextHorRotation.Equals(value))
					return;
				if (!RaiseOnBeforeModify("TextHorRotation", value))
					return;

				AddHistory("TextHorRotation", value);
				this.mTextHorRotation = value;
				RaiseOnAfterModify("TextHorRotation");
			}
		}
		[GlobalizedCategory("Text")]
		[GlobalizedDisplayName("TextColor")]
		[GlobalizedDescription("Get/Set the dimension's text color of the dimension style.")]
		public vdColor TextColor
		{
			get
			{
				if (this.mTextColor == null)
				{
					// Created on first read, with its owner set to this style, so every caller
					// sees the same owned instance.
					this.mTextColor = new vdColor(vdColor.ColorType.ByBlock);
					this.mTextColor.InternalSetOwner(this);
				}
				return this.mTextColor;
			}
			set
			{
				// There is no equality check, so every assignment raises both events and records
				// history, even with an identical color.
				if (!RaiseOnBeforeModify("TextColor", value))
					return;

				AddHistory("TextColor", value);
				// The owned instance stays in place and receives value's settings through
				// CopyFrom; the caller's vdColor object is not stored.
				this.TextColor.CopyFrom(value);
				RaiseOnAfterModify("TextColor");
			}
		}
		[GlobalizedCategory("Text")]
		[GlobalizedDisplayName("TextMovement")]
		[GlobalizedDescription("Get/Set a value that represents how the dimension will change according to the dimension's text position change.")]
		public VdConstDimTextMovement TextMovement
		{
			get
			{
				return this.mTextMovement;
			}
			set
			{
				// The enum is boxed and compared exactly.
				if (this.TextMovement.Equals((object)value))
					return;
				if (!RaiseOnBeforeModify("TextMovement", value))
					return;

				AddHistory("TextMovement", value);
				this.mTextMovement = value;
				RaiseOnAfterModify("TextMovement");
			}
		}
		[GlobalizedCategory("Lines")]
		[GlobalizedDisplayName("ExtLineColor")]
		[GlobalizedDescription("Get/Set the dimension's style extension lines color.")]
		public vdColor ExtLineColor
		{
			get
			{
				if (this.mExtLineColor == null)
				{
					// Same lazy ByBlock creation and ownership as TextColor.
					this.mExtLineColor = new vdColor(vdColor.ColorType.ByBlock);
					this.mExtLineColor.InternalSetOwner(this);
				}
				return this.mExtLineColor;
			}
			set
			{
				if (!RaiseOnBeforeModify("ExtLineColor", value))
					return;

				AddHistory("ExtLineColor", value);
				// Updates the owned instance in place, like TextColor.
				this.ExtLineColor.CopyFrom(value);
				RaiseOnAfterModify("ExtLineColor");
			}
		}
		[GlobalizedCategory("Lines"), TypeConverter(typeof(DoubleLinearConverter))]
		[GlobalizedDisplayName("ExtLineDist1")]
		[GlobalizedDescription("Get/Set how far to extend the extension lines beyond the dimension line in drawing units.")]
		public double ExtLineDist1
		{
			get
			{
				// The magnitude is returned, so a stored -0.2 reads as 0.2.
				return Math.Abs(this.mExtLineDist1);
			}
			set
			{
				// Compares the absolute getter value with the raw value: with 0.2 stored,
				// assigning -0.2 is not equal, so -0.2 is stored, yet the getter still returns
				// 0.2.
				if (Globals.AreEqualLength(this.ExtLineDist1, value))
					return;
				if (!RaiseOnBeforeModify("ExtLineDist1", value))
					return;

				AddHistory("ExtLineDist1", value);
				this.mExtLineDist1 = value;
				RaiseOnAfterModify("ExtLineDist1");
			}
		}
		[GlobalizedCategory("Lines"), TypeConverter(typeof(DoubleLinearConverter))]
		[GlobalizedDisplayName("ExtLineDist2")]
		[GlobalizedDescription("Get/Set how far extension lines are offset from origin points in drawing units.")]
		public double ExtLineDist2
		{
			get
			{
				// Returns the magnitude, as ExtLineDist1 does.
				return Math.Abs(this.mExtLineDist2);
			}
			set
			{
				if (Globals.AreEqualLength(this.ExtLineDist2, value))
					return;
				if (!RaiseOnBeforeModify("ExtLineDist2", value))
					return;

				AddHistory("ExtLineDist2", value);
				this.mExtLineDist2 = value;
				RaiseOnAfterModify("ExtLineDist2");
			}
		}
		[GlobalizedCategory("Lines")]
		[GlobalizedDisplayName("ExtLineVisible")]
		[GlobalizedDescription("Get/Set a boolean value indicating the display of the extension lines.")]
		public bool ExtLineVisible
		{
			get
			{
				return this.mExtLineVisible;
			}
			set
			{
				// Exact bool comparison; only a real toggle raises events.
				if (this.ExtLineVisible.Equals(value))
					return;
				if (!RaiseOnBeforeModify("ExtLineVisible", value))
					return;

				AddHistory("ExtLineVisible", value);
				this.mExtLineVisible = value;
				RaiseOnAfterModify("ExtLineVisible");
			}
		}
		[GlobalizedCategory("Misc"), TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
		[GlobalizedDisplayName("ScaleFactor")]
		[GlobalizedDescription("Get/Set the scale factor of the dimension style.")]
		public double ScaleFactor
		{
			get
			{
				return this.mScaleFactor;
			}
			set
			{
				if (Globals.AreEqualScale(this.ScaleFactor, value))
					return;

				// Zero (within scale tolerance) and negative factors are dropped silently, with no
				// events: -2 or 0 is ignored, while 0.5 is stored.
				if (Globals.AreEqualScale(value, 0) || value < 0)
					return;

				if (!RaiseOnBeforeModify("ScaleFactor", value))
					return;

				AddHistory("ScaleFactor", value);
				this.mScaleFactor = value;
				RaiseOnAfterModify("ScaleFactor");
			}
		}
		[GlobalizedCategory("Units")]
		[GlobalizedDisplayName("DecimalPrecision")]
		[GlobalizedDescription("Get/Set the number of decimal places displayed in default dimension text.")]
		public short DecimalPrecision
		{
			get
			{
				// Linear precision lives in the shared mLunits object, not in a field of its own.
				return this.mLunits.Precision;
			}
			set
			{
				if (this.DecimalPrecision.Equals(value))
					return;
				if (!RaiseOnBeforeModify("DecimalPrecision", value))
					return;

				AddHistory("DecimalPrecision", value);
				// Writes into mLunits, so a DeSerialize that replaces mLunits also replaces this
				// value.
				this.mLunits.Precision = value;
				RaiseOnAfterModify("DecimalPrecision");
			}
		}
		[GlobalizedCategory("Misc"), TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
		[GlobalizedDisplayName("LinearScaleFactor")]
		[GlobalizedDescription("Get/Set the scale factor for dimensioning by which the default dimension Length is multiplyed.")]
		public double LinearScaleFactor
		{
			get
			{
				return this.mLinearScaleFactor;
			}
			set
			{
				if (Globals.AreEqualScale(this.LinearScaleFactor, value))
					return;

				// The same non-positive rejection as ScaleFactor: 0 and negative values leave the
				// factor unchanged.
				if (Globals.AreEqualScale(value, 0) || value < 0)
					return;
				if (!RaiseOnBeforeModify("LinearScaleFactor", value))
					return;

				AddHistory("LinearScaleFactor", value);
				this.mLinearScaleFactor = value;

				RaiseOnAfterModify("LinearScaleFactor");
			}
		}
		[GlobalizedCategory("Lines")]
		[GlobalizedDisplayName("LineForced")]
		[GlobalizedDescription("Get/Set a boolean value that forces line extensions between extensions if true.Viable for radial and diameter dimensions.")]
		public bool LineForced
		{
			get
			{
				return this.mLineForced;
			}
			set
			{
				// Exact bool comparison.
				if (this.LineForced.Equals(value))
					return;
				if (!RaiseOnBeforeModify("LineForced", value))
					return;

				AddHistory("LineForced", value);
				this.mLineForced = value;
				RaiseOnAfterModify("LineForced");
			}
		}
		[GlobalizedCategory("Lines")]
		[GlobalizedDisplayName("LineIsInvisible")]
		[GlobalizedDescription("Get/Set the visibility of dimension base line.")]
		public bool LineIsInvisible
		{
			get
			{
				return this.mLineIsInvisible;
			}
			set
			{
				if (this.LineIsInvisible.Equals(value))
					return;
				if (!RaiseOnBeforeModify("LineIsInvisible", value))
					return;

				AddHistory("LineIsInvisible", value);
				this.mLineIsInvisible = value;
				RaiseOnAfterModify("LineIsInvisible");
			}
		}
		[GlobalizedCategory("Units")]
		[GlobalizedDisplayName("DimAunit")]
		[GlobalizedDescription("Get/Set the units mode for angular dimensions.")]
		public AUnits.AUnitType DimAunit
		{
			get
			{
				// Angular unit type is stored in mAunits.
				return this.mAunits.UType;
			}
			set
			{
				if (this.DimAunit.Equals(value))
					return;
				if (!RaiseOnBeforeModify("DimAunit", value))
					return;

				AddHistory("DimAunit", (object)value);
				this.mAunits.UType = value;
				RaiseOnAfterModify("DimAunit");
			}
		}
		[GlobalizedCategory("Units")]
		[GlobalizedDisplayName("DimAdec")]
		[GlobalizedDescription("Get/Set the number of decimal places for angular dimensions.")]
		public short DimAdec
		{
			get
			{
				// Angular precision, kept apart from the linear DecimalPrecision in mLunits.
				return this.mAunits.Precision;
			}
			set
			{
				if (this.DimAdec.Equals(value))
					return;
				if (!RaiseOnBeforeModify("DimAdec", value))
					return;

				AddHistory("DimAdec", value);
				mAunits.Precision = value;
				RaiseOnAfterModify("DimAdec");
			}
		}
		[GlobalizedCategory("Units")]
		[GlobalizedDisplayName("DimLunit")]
		[GlobalizedDescription("Get/Set the Units mode for linear dimensions.")]
		public LUnits.LUnitType DimLunit
		{
			get
			{
				// Linear unit type shares mLunits with DecimalPrecision and DimZin.
				return this.mLunits.UType;
			}
			set
			{
				if (this.DimLunit.Equals(value))
					return;
				if (!RaiseOnBeforeModify("DimLunit", value))
					return;

				AddHistory("DimLunit", (object)value);
				this.mLunits.UType = value;
				RaiseOnAfterModify("DimLunit");
			}
		}
		[GlobalizedCategory("Tolerance")]
		[GlobalizedDisplayName("DimTol")]
		[GlobalizedDescription("Appends tolerances to dimension text.")]
		public bool DimTol
		{
			get
			{
				return this.mDimTol;
			}
			set
			{
				// Exact bool comparison.
				if (this.DimTol.Equals(value))
					return;
				if (!RaiseOnBeforeModify("DimTol", value))
					return;

				AddHistory("DimTol", value);
				this.mDimTol = value;
				RaiseOnAfterModify("DimTol");
			}
		}
		[GlobalizedCategory("Tolerance"), TypeConverter(typeof(DoubleLinearConverter))]
		[GlobalizedDisplayName("DimTp")]
		[GlobalizedDescription("Specifies the tolerance limit for dimension text.")]
		public double DimTp
		{
			get
			{
				return this.mDimTp;
			}
			set
			{
				// Exact double comparison with no tolerance, so 1.0 and 1.0000000001 count as a
				// change and raise events.
				if (this.DimTp.Equals(value))
					return;
				if (!RaiseOnBeforeModify("DimTp", value))
					return;

				AddHistory("DimTp", value);
				this.mDimTp = value;
				RaiseOnAfterModify("DimTp");
			}
		}
		[GlobalizedCategory("Units")]
		[GlobalizedDisplayName("DimZin")]
		[GlobalizedDescription("Get/Set a value representing the suppression of zeros in the default dimension text value.")]
		public LUnits.LZeroSuppression DimZin
		{
			get
			{
				// Linear zero suppression, read from mLunits.
				return this.mLunits.ZerosSuppression;
			}
			set
			{
				if (this.DimZin.Equals(value))
					return;
				if (!RaiseOnBeforeModify("DimZin", value))
					return;

				AddHistory("DimZin", (object)value);
				this.mLunits.ZerosSuppression = value;
				RaiseOnAfterModify("DimZin");
			}
		}
		[GlobalizedCategory("Units")]
		[GlobalizedDisplayName("DimaZin")]
		[GlobalizedDescription("Controls the suppression of zeros in the default dimension text value for Angular dimensions.")]
		public AUnits.AZeroSuppression DimaZin
		{
			get
			{
				// Angular zero suppression, read from mAunits.
				return this.mAunits.ZerosSuppression;
			}
			set
			{
				if (this.DimaZin.Equals(value))
					return;
				if (!RaiseOnBeforeModify("DimaZin", value))
					return;

				AddHistory("DimaZin", (object)value);
				this.mAunits.ZerosSuppression = value;
				RaiseOnAfterModify("DimaZin");
			}
		}
		[GlobalizedCategory("Tolerance"), TypeConverter(typeof(DoubleLinearConverter))]
		[GlobalizedDisplayName("DimTm")]
		[GlobalizedDescription("Specifies the tolerance lower limit for dimension text.")]
		public double DimTm
		{
			get
			{
				return this.mDimTm;
			}
			set
			{
				// Exact double comparison, as in DimTp.
				if (this.DimTm.Equals(value))
					return;
				if (!RaiseOnBeforeModify("DimTm", value))
					return;

				AddHistory("DimTm", value);
				this.mDimTm = value;
				RaiseOnAfterModify("DimTm");
			}
		}
		[GlobalizedCategory("Text")]
		[GlobalizedDisplayName("PostString")]
		[GlobalizedDescription("Specifies a text prefix or suffix (or both) to the dimension measurement.")]
		public string PostString
		{
			get
			{
				// A null field reads as an empty string and is rewritten as one.
				if (this.mPostString == null)
				{
					this.mPostString = "";
				}

				return this.mPostString;
			}
			set
			{
				// The getter never returns null here. Assigning null makes Equals false, so null
				// is stored, and the next read turns it back into an empty string.
				if (this.PostString.Equals(value))
					return;
				if (!RaiseOnBeforeModify("PostString", value))
					return;

				AddHistory("PostString", value);
				this.mPostString = value;
				RaiseOnAfterModify("PostString");
			}
		}
		[GlobalizedCategory("Text")]
		[GlobalizedDisplayName("DiameterSymbol")]
		[GlobalizedDescription("Specifies a text prefix symbol for a diameter dimension.")]
		public string DiameterSymbol
		{
			get
			{
				if (this.mDiameterSymbol == null)
				{
					// Null falls back to "D", written back into the field.
					this.mDiameterSymbol = "D";
				}
				return this.mDiameterSymbol;
			}
			set
			{
				if (this.DiameterSymbol.Equals(value))
					return;
				if (!RaiseOnBeforeModify("DiameterSymbol", value))
					return;

				AddHistory("DiameterSymbol", value);
				this.mDiameterSymbol = value;
				RaiseOnAfterModify("DiameterSymbol");
			}
		}
		[GlobalizedCategory("Text")]
		[GlobalizedDisplayName("RadialSymbol")]
		[GlobalizedDescription("Specifies a text prefix symbol for a radial dimension.")]
		public string RadialSymbol
		{
			get
			{
				if (this.mRadialSymbol == null)
				{
					// Null falls back to "R", written back into the field.
					this.mRadialSymbol = "R";
				}
				return this.mRadialSymbol;
			}
			set
			{
				if (this.RadialSymbol.Equals(value))
					return;
				if (!RaiseOnBeforeModify("RadialSymbol", value))
					return;

				AddHistory("RadialSymbol", value);
				this.mRadialSymbol = value;
				RaiseOnAfterModify("RadialSymbol");
			}
		}
		[GlobalizedCategory("Lines")]
		[GlobalizedDisplayName("DimLineColor")]
		[GlobalizedDescription("Represents the color of dimension lines and arrowheads.")]
		public vdColor DimLineColor
		{
			get
			{
				if (this.mDimLineColor == null)
				{
					// Same lazy ByBlock creation and ownership as the other colors.
					this.mDimLineColor = new vdColor(vdColor.ColorType.ByBlock);
					this.mDimLineColor.InternalSetOwner(this);
				}
				return this.mDimLineColor;
			}
			set
			{
				if (!RaiseOnBeforeModify("DimLineColor", value))
					return;

				AddHistory("DimLineColor", value);
				// Updates the owned instance in place; the caller's object is not kept.
				this.DimLineColor.CopyFrom(value);
				RaiseOnAfterModify("DimLineColor");
			}
		}
		[GlobalizedCategory("Text"), ScriptSerialize(false)]
		[GlobalizedDisplayName("TextBackGroundMask")]
		[GlobalizedDescription("Get/Set a boolean value that represents if the backgroundmask color will be used.")]
		public bool TextBackGroundMask
        {
			get 
			{ 
				// With no mask object, the mask counts as off.
				if (this.mTextBackGroundMask == null) 
					return false;
				return this.mTextBackGroundMask.IsValid; 
			}
			set 
			{ 
				// Compares through the getter, so assigning false to a style with no mask returns
				// here and does not create one.
				if (this.TextBackGroundMask == value) 
					return;
				if (!RaiseOnBeforeModify("TextBackGroundMask", value))
					return;

				AddHistory("TextBackGroundMask", value);
				// The mask object is created only when a mask property actually changes.
				if (this.mTextBackGroundMask == null)
					this.mTextBackGroundMask = new BkMask();
				this.mTextBackGroundMask.IsValid = value;
				RaiseOnAfterModify("TextBackGroundMask");
			}
		}
		[GlobalizedCategory("Text"), ScriptSerialize("Empty")]
		[GlobalizedDisplayName("TextBackGroundMaskColor")]
		[GlobalizedDescription("Get/Set the vdColor that will fill the box of the Dimension's text.")]
		public vdColor TextBackGroundMaskColor
        {
			get 
			{
				// Returns null while no mask object exists, which Serialize and MatchProperties
				// both read.
				if (this.mTextBackGroundMask == null)
					return null;
				return this.mTextBackGroundMask.GetColor(this); 
			}
			set 
			{
				// No equality check: any assignment creates the mask object if needed and raises
				// events, even with a null color.
				if (!RaiseOnBeforeModify("TextBackGroundMaskColor", value))
					return;

				AddHistory("TextBackGroundMaskColor", value);
				if (this.mTextBackGroundMask == null)
					this.mTextBackGroundMask = new BkMask();
				this.mTextBackGroundMask.SetColor(value);
				RaiseOnAfterModify("TextBackGroundMaskColor");
			}
		}
		[GlobalizedCategory("Text"), ScriptSerialize(false)]
		[GlobalizedDisplayName("TextBackgroundMaskBorder")]
		[GlobalizedDescription("Get/Set a boolean value that represents if the BackgroundMaskBorder color will be used.")]
		public bool TextBackgroundMaskBorder
        {
			get
			{
				// With no mask object, the border counts as off.
				if (this.mTextBackGroundMask == null)
					return false;
				return this.mTextBackGroundMask.IsBorderValid;
			}
			set
			{
				// Compares through the getter, so false on a style with no mask does nothing.
				if (this.TextBackgroundMaskBorder == value)
					return;
				if (!RaiseOnBeforeModify("TextBackgroundMaskBorder", value))
					return;

				AddHistory("TextBackgroundMaskBorder", value);
				if (this.mTextBackGroundMask == null)
					this.mTextBackGroundMask = new BkMask();
				this.mTextBackGroundMask.IsBorderValid = value;
				RaiseOnAfterModify("TextBackgroundMaskBorder");
			}
		}
		[GlobalizedCategory("Text"), ScriptSerialize(VdConstLineWeight.LW_0)]
		[GlobalizedDisplayName("TextBackGroundMaskBorderPenWidth")]
		[GlobalizedDescription("Get/Set the object's backgroundMaskBorder pen width in drawing units.")]
		public VdConstLineWeight TextBackGroundMaskBorderPenWidth
        {
			get 
			{
				// LW_0 is reported when no mask object exists, matching the ScriptSerialize
				// default above.
				if (this.mTextBackGroundMask == null)
					return VdConstLineWeight.LW_0;
				return this.mTextBackGroundMask.BorderPenWidth; 
			}
			set 
			{
				// Exact enum comparison through the getter.
				if (this.TextBackGroundMaskBorderPenWidth == value)
					return;
				if (!RaiseOnBeforeModify("TextBackGroundMaskBorderPenWidth", value))
					return;

				AddHistory("TextBackGroundMaskBorderPenWidth", value);
				if (this.mTextBackGroundMask == null)
					this.mTextBackGroundMask = new BkMask();
				this.mTextBackGroundMask.BorderPenWidth = value;
				RaiseOnAfterModify("TextBackGroundMaskBorderPenWidth");
			}
		}
		[GlobalizedCategory("Text"), ScriptSerialize("Empty")]
		[GlobalizedDisplayName("TextBackGroundMaskBorderColor")]
		[GlobalizedDescription("Get/Set the vdColor that the border of the Dimension's text will be drawn.")]
		public vdColor TextBackGroundMaskBorderColor
        {
			get 
			{
				// Null while no mask object exists.
				if (this.mTextBackGroundMask == null)
					return null;
				return this.mTextBackGroundMask.GetBorderColor(this); 
			}
			set 
			{
				// Like TextBackGroundMaskColor, there is no equality check and the mask object is
				// created on demand.
				if (!RaiseOnBeforeModify("TextBackGroundMaskBorderColor", value))
					return;

				AddHistory("TextBackGroundMaskBorderColor", value);
				if (this.mTextBackGroundMask == null)
					this.mTextBackGroundMask = new BkMask();
				this.mTextBackGroundMask.SetBorderColor(value);
				RaiseOnAfterModify("TextBackGroundMaskBorderColor");
			}
		}
        [GlobalizedCategory("Text"), TypeConverter(typeof(DoubleLinearConverter))]
        [GlobalizedDisplayName("TextBackGroundMaskOffset")]
        [GlobalizedDescription("Get/Set the object's backgroundMask offset.")]        
		[ScriptSerialize(0d)]
        [EditorAttribute(typeof(MiviTro.Professional.PropertyList.getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
		public double TextBackGroundMaskOffset
        {
            get 
			{
                // A missing mask object reads as offset 0.
                if (this.mTextBackGroundMask == null)
                    return 0;

                return this.mTextBackGroundMask.Offset;
            }
			set 
			{
                // Tolerance comparison through the getter, so setting 0 on a style without a mask
                // creates nothing.
                if (Globals.AreEqualLength(this.TextBackGroundMaskOffset, value))
                    return;
				if (!RaiseOnBeforeModify("TextBackGroundMaskOffset", value))
					return;

				AddHistory("TextBackGroundMaskOffset", value);
                if (this.mTextBackGroundMask == null)
                    this.mTextBackGroundMask = new BkMask();
				this.mTextBackGroundMask.Offset = value;
				RaiseOnAfterModify("TextBackGroundMaskOffset");
			}
		}
		[GlobalizedCategory("Lines")]
		[GlobalizedDisplayName("EnableExtLineFixedLength")]
		[GlobalizedDescription("Get/Set If the ExtLineFixedLength will be used or not.")]
		public bool EnableExtLineFixedLength
		{
			get 
			{ 
				return mEnableExtLineFixedLength; 
			}
			set 
			{ 
				if (mEnableExtLineFixedLength.Equals(value)) 
					return; 
				if (!RaiseOnBeforeModify("EnableExtLineFixedLength", value))
					return;

				AddHistory("EnableExtLineFixedLength", value); 
				mEnableExtLineFixedLength = value; 
				RaiseOnAfterModify("EnableExtLineFixedLength");
			}
		}
		[GlobalizedCategory("Lines"), TypeConverter(typeof(DoubleLinearConverter))]
		[GlobalizedDisplayName("ExtLineFixedLength")]
		[GlobalizedDescription("Get/Set the maximum length of the extension lines when EnableExtLineFixedLength is true.")]
		public double ExtLineFixedLength
		{
			get 
			{
				// Returns the magnitude; the stored value may be negative.
				return Math.Abs(this.mExtLineFixedLength);
			}
			set 
			{ 
				// The absolute getter value is compared with the raw value, as in ExtLineDist1.
				if (Globals.AreEqualLength(this.ExtLineFixedLength,value)) 
					return;
				if (!RaiseOnBeforeModify("ExtLineFixedLength", value))
					return;

				AddHistory("ExtLineFixedLength", value);
				this.mExtLineFixedLength = value; 
				RaiseOnAfterModify("ExtLineFixedLength");
			}
		}
		public override bool Deleted 
		{
			get
			{
				return base.Deleted;
			}
			set 
			{ 
				// No-op when the state already matches.
				if (this.Deleted == value)
					return;
				// Only deletion is checked: a style attached to a document cannot be deleted while
				// it is the default dimension style or while InternalIsTableObjectDependOn reports
				// a dependency. Undeleting always passes.
				if (value && this.Document != null)
				{
					if (this.Document.DimStyles.IsDefault(this) || this.Document.InternalIsTableObjectDependOn(this, true))
						throw new CannotDeleteException(this);
				}
				// No history or modify events are raised here beyond whatever the base property
				// does.
				base.Deleted = value; 
			}
		}
		public bool VisibleOnForms
        {
			get 
			{ 
				return this.mVisibleOnForms; 
			}
			set 
			{
				// Plain assignment, with no equality check, no events and no history.
				mVisibleOnForms = value; 
			}
		}
		[GlobalizedCategory("Text")]
		[GlobalizedDisplayName("FractionalType")]
		[GlobalizedDescription("Represents the way Fractional texts will be displayed.")]
		public FractionalTypeEnum FractionalType
		{
			get
			{
				// Exact enum comparison in the setter.
				return this.mFractionalType;
			}
			set
			{
				if (this.FractionalType.Equals(value))
					return;
				if (!RaiseOnBeforeModify("FractionalType", value))
					return;

				AddHistory("FractionalType", value);
				this.mFractionalType = value;
				RaiseOnAfterModify("FractionalType");
			}
		}
        /// <summary>
        /// <para>Gets or sets the Linetype of the Dimension Line.</para>
        /// </summary>
		[Browsable(true), TypeConverter(typeof(LineTypeConverterNoExpand)),  
		GlobalizedCategory("Lines"),  GlobalizedDisplayName("DimLineLineType"),GlobalizedDescription("Get/Set the Linetype of the Dimension Line.")]
		public vdLineType DimLineLineType
		{
			get
			{
				return this.mDimLineLineType;
			}
			set 
			{
				// Compares the field directly; line types have no lazy default, so null is a real
				// stored value.
				if (this.mDimLineLineType == value)
					return;
				if (!RaiseOnBeforeModify("DimLineLineType", value))
					return;
				// Undeletes a deleted line type when it is attached to a live style.
				if (!this.Deleted && value != null && value.Deleted)
					value.Deleted = false;

				AddHistory("DimLineLineType", value); 
				this.mDimLineLineType = value;
				RaiseOnAfterModify("DimLineLineType");
			}
		}
		/// <summary>
		/// <para>Gets or sets the Linetype of the Extension Line 1.</para>
		/// </summary>
		[Browsable(true), TypeConverter(typeof(LineTypeConverterNoExpand)),  
		GlobalizedCategory("Lines"), GlobalizedDisplayName("ExtLineLineType1"), GlobalizedDescription("Get/Set the Linetype of the Extension Line 1.")]
		public vdLineType ExtLineLineType1
		{
			get
			{
				return this.mExtLineLineType1;
			}
			set 
			{
				// Same pattern as DimLineLineType.
				if (this.mExtLineLineType1 == value)
					return;
				if (!RaiseOnBeforeModify("ExtLineLineType1", value))
					return;
				if (!this.Deleted && value != null && value.Deleted)
					value.Deleted = false;

				AddHistory("ExtLineLineType1", value); 
				this.mExtLineLineType1 = value;
				RaiseOnAfterModify("ExtLineLineType1");
			}
		}
		/// <summary>
		/// <para>Gets or sets the Linetype of the Extension Line 2.</para>
		/// </summary>
		[Browsable(true), TypeConverter(typeof(LineTypeConverterNoExpand)),  
		GlobalizedCategory("Lines"), GlobalizedDisplayName("ExtLineLineType2"), GlobalizedDescription("Get/Set the Linetype of the Extension Line 2.")]
		public vdLineType ExtLineLineType2
		{
			get
			{
				return this.mExtLineLineType2;
			}
			set 
			{
				// Same pattern as DimLineLineType.
				if (this.mExtLineLineType2 == value)
					return;
				if (!RaiseOnBeforeModify("ExtLineLineType2", value))
					return;
				if (!this.Deleted && value != null && value.Deleted)
					value.Deleted = false;

				AddHistory("ExtLineLineType2", value); 
				this.mExtLineLineType2 = value;
				RaiseOnAfterModify("ExtLineLineType2");
			}
		}
		/// <summary>
		/// <para>Gets or sets The LineWeight of the Dimension Line.</para>
		/// </summary>
		[Browsable(true), GlobalizedCategory("Lines"), GlobalizedDisplayName("DimLineLineWeight"),
		GlobalizedDescription("Get/Set The LineWeight of the Dimension Line."),ScriptSerialize(VdConstLineWeight.LW_BYBLOCK)]
		public VdConstLineWeight DimLineLineWeight
		{
			get
			{
				return this.mDimLineLineWeight;
			}
			set 
			{
				// Exact enum comparison; the weight defaults to LW_BYBLOCK.
				if (this.mDimLineLineWeight == value)
					return;
				if (!RaiseOnBeforeModify("DimLineLineWeight", value))
					return;

				AddHistory("DimLineLineWeight", (object)value);
				this.mDimLineLineWeight = value;
				RaiseOnAfterModify("DimLineLineWeight");
			}
		}
		/// <summary>
		/// <para>Gets or sets The LineWeight of the Extension Line.</para>
		/// </summary>
		[Browsable(true), GlobalizedCategory("Lines"), GlobalizedDisplayName("ExtLineLineWeight"),
		GlobalizedDescription("Get/Set The LineWeight of the Extension Line."),ScriptSerialize(VdConstLineWeight.LW_BYBLOCK)]
		public VdConstLineWeight ExtLineLineWeight
		{
			get
			{
				return this.mExtLineLineWeight;
			}
			set 
			{
				// Exact enum comparison; the weight defaults to LW_BYBLOCK.
				if (this.mExtLineLineWeight == value)
					return;
				if (!RaiseOnBeforeModify("ExtLineLineWeight", value))
					return;

				AddHistory("ExtLineLineWeight", (object)value);
				this.mExtLineLineWeight = value;
				RaiseOnAfterModify("ExtLineLineWeight");
			}
		}
		#region Overrides
		public override void GetTableDependecies(vdTableDependeciesArgs args)
		{
			// When AddSearchObject returns false, the walk ends here without visiting any
			// references.
			if (!args.AddSearchObject(this))
				return;

			base.GetTableDependecies(args);

			// Stops as soon as the base walk reports the searched object found, so later
			// references are not visited.
			if (args.IsObjectFound)
				return;

			// A deleted style contributes no dependencies.
			if (this.Deleted)
				return;

			// Each referenced object is added, even when null, and then walked in turn if present.
			args.AddItem(this.ArrowBlock);
			if (this.ArrowBlock != null)
				this.ArrowBlock.GetTableDependecies(args);

			// Reads through the fallback, so with no second block set the first arrow block is
			// added and walked a second time.
			args.AddItem(this.ArrowBlock2);
			if (this.ArrowBlock2 != null)
				this.ArrowBlock2.GetTableDependecies(args);

			// Reads through the TextStyle getter, which can fill the field with Standard during
			// the walk.
			args.AddItem(this.TextStyle);
			if (this.TextStyle != null)
				this.TextStyle.GetTableDependecies(args);

			args.AddItem(this.DimLineLineType);
			if (this.DimLineLineType != null)
				this.DimLineLineType.GetTableDependecies(args);

			args.AddItem(this.ExtLineLineType1);
			if (this.ExtLineLineType1 != null)
				this.ExtLineLineType1.GetTableDependecies(args);

			args.AddItem(this.ExtLineLineType2);
			if (this.ExtLineLineType2 != null)
				this.ExtLineLineType2.GetTableDependecies(args);
		}

        public override void MatchProperties(vdPrimary _from,vdDocument thisdocument)
		{			
			// Matching a style against itself is a no-op.
			if(_from==this)
				return;
			
			base.MatchProperties (_from,thisdocument);

			// A source that is not a dimension style gets only the base properties copied.
			vdDimstyle ds = _from as vdDimstyle;
			if (ds==null)
				return;

			// The name is copied first through its setter, so a conflicting or invalid name throws
			// before any other property changes.
			this.Name=ds.Name;
			// When the source lives in another document, each referenced block, text style and
			// line type is copied into this document's tables with InsertCopyOf.
			if (this.Document!=null && this.Document!=ds.Document)
			{
				this.ArrowBlock=this.Document.Blocks.InsertCopyOf(ds.ArrowBlock);
				// The source's ArrowBlock2 reads through its fallback, so a source with no second
				// block gives this style an explicit second block copied from the source's first.
				this.ArrowBlock2=this.Document.Blocks.InsertCopyOf(ds.ArrowBlock2);
				this.TextStyle=this.Document.TextStyles.InsertCopyOf(ds.TextStyle);
				this.DimLineLineType = this.Document.LineTypes.InsertCopyOf(ds.DimLineLineType);
				this.ExtLineLineType1 = this.Document.LineTypes.InsertCopyOf(ds.ExtLineLineType1);
				this.ExtLineLineType2 = this.Document.LineTypes.InsertCopyOf(ds.ExtLineLineType2);
			}
			else 
			{
				// In the same document, references are shared instead of copied.
				this.ArrowBlock=ds.ArrowBlock;
				// After the line above, a style with no stored second block already reads
				// ArrowBlock2 as the source's first block. If the source also has none, the setter
				// returns early and the fallback is kept.
				this.ArrowBlock2=ds.ArrowBlock2;
				// Null text styles and line types in the source are skipped, leaving this style's
				// values. Arrow blocks are copied even when null.
				if (ds.TextStyle!=null)
					this.TextStyle=ds.TextStyle;
				if (ds.DimLineLineType != null)
					this.DimLineLineType = ds.DimLineLineType;
				if (ds.ExtLineLineType1 != null)
					this.ExtLineLineType1 = ds.ExtLineLineType1;
				if (ds.ExtLineLineType2 != null)
					this.ExtLineLineType2 = ds.ExtLineLineType2;
			}
			// All remaining properties go through their setters, so each one can be cancelled, is
			// recorded in history and raises events.
			this.DimLineLineWeight = ds.DimLineLineWeight;
			this.ExtLineLineWeight = ds.ExtLineLineWeight;
			this.ArrowSize = ds.ArrowSize;
			this.TextHeight=ds.TextHeight;
			this.TextDist=ds.TextDist;
			this.TextVerJust=ds.TextVerJust;
			this.TextHorRotation=ds.TextHorRotation;
			// The color setters copy into this style's owned instances, so the two styles do not
			// share color objects.
			this.TextColor =ds.TextColor;
			this.ExtLineColor =ds.ExtLineColor;
			this.ExtLineDist1=ds.ExtLineDist1;
			this.ExtLineDist2=ds.ExtLineDist2;
			this.ExtLineVisible=ds.ExtLineVisible;
			this.ScaleFactor=ds.ScaleFactor;
			this.DecimalPrecision=ds.DecimalPrecision;
			this.LinearScaleFactor=ds.LinearScaleFactor;
			this.LineIsInvisible=ds.LineIsInvisible;
			this.DimAunit=ds.DimAunit;
			this.DimAdec=ds.DimAdec;
			this.DimLunit=ds.DimLunit;
			this.DimTol=ds.DimTol;
			this.DimTp=ds.DimTp;
			this.DimZin=ds.DimZin;
			this.DimaZin=ds.DimaZin;
			this.DimTm=ds.DimTm;
			this.PostString=ds.PostString;
			this.DimLineColor=ds.DimLineColor;
			this.TextMovement=ds.TextMovement;
			this.DiameterSymbol=ds.DiameterSymbol;
			this.RadialSymbol=ds.RadialSymbol;
			this.LineForced=ds.LineForced;
			this.EnableExtLineFixedLength=ds.EnableExtLineFixedLength;
			this.ExtLineFixedLength=ds.ExtLineFixedLength;
			// The flag is copied before the mask color. The color and border-color setters have no
			// equality check, so they create a mask object here even when the source has none.
			this.TextBackGroundMask=ds.TextBackGroundMask;
			this.TextBackGroundMaskColor=ds.TextBackGroundMaskColor;
			this.FractionalType=ds.FractionalType;
			this.TextBackgroundMaskBorder=ds.TextBackgroundMaskBorder;
			this.TextBackGroundMaskBorderPenWidth=ds.TextBackGroundMaskBorderPenWidth;
			this.TextBackGroundMaskBorderColor=ds.TextBackGroundMaskBorderColor;
			this.TextBackGroundMaskOffset=ds.TextBackGroundMaskOffset;
		}
		internal override bool SetDocument(vdDocument document,bool isDocumentUnregister)
		{
			// Stops, returning false, when the base refuses the document change; nothing below
			// runs then.
			if (!base.SetDocument(document, isDocumentUnregister))
				return false;

			// The getters create the colors on demand, so all three exist before the document is
			// passed to them.
			this.TextColor.SetDocument(document, isDocumentUnregister);
			this.ExtLineColor.SetDocument(document, isDocumentUnregister);
			this.DimLineColor.SetDocument(document, isDocumentUnregister);

			// A block from another document is replaced by a copy inserted into this document.
			// ModifyBlock moves the reference registration from the old block to the copy.
			if (this.mArrowBlock != null && this.mArrowBlock.Document != this.Document)
				this.ModifyBlock(this.Document.Blocks.InsertCopyOf(this.mArrowBlock));
			if (this.mArrowBlock2 != null && this.mArrowBlock2.Document != this.Document)
				this.ModifyBlock2(this.Document.Blocks.InsertCopyOf(this.mArrowBlock2));

			// Text style and line types are reassigned directly, with no history and no events.
			if (this.mTextStyle != null && this.mTextStyle.Document != this.Document)
				this.mTextStyle = this.Document.TextStyles.InsertCopyOf(this.mTextStyle);

			if (this.mDimLineLineType != null && this.mDimLineLineType.Document != this.Document)
				this.mDimLineLineType = this.Document.LineTypes.InsertCopyOf(this.mDimLineLineType);

			if (this.mExtLineLineType1 != null && this.mExtLineLineType1.Document != this.Document)
				this.mExtLineLineType1 = this.Document.LineTypes.InsertCopyOf(this.mExtLineLineType1);

			if (this.mExtLineLineType2 != null && this.mExtLineLineType2.Document != this.Document)
				this.mExtLineLineType2 = this.Document.LineTypes.InsertCopyOf(this.mExtLineLineType2);

			return true;
		}
		internal override bool InternalsetDocumentDefaults()
		{
			if (!base.InternalsetDocumentDefaults())
				return false;
			
			// The document's active text style is preferred, with Standard used if none is active.
			this.mTextStyle = this.Document.ActiveTextStyle;
			if (this.mTextStyle == null)
				this.mTextStyle = this.Document.TextStyles.Standard;

			// Sets the document's VDDIM_DEFAULT arrow block and clears the second block, so both
			// ends use it.
			ModifyBlock(this.Document.Blocks.VDDIM_DEFAULT);
			ModifyBlock2(null);

			// Line types and weights are set to ByBlock directly, bypassing setters and history.
			this.mDimLineLineType = this.Document.LineTypes.ByBlock;
			this.mExtLineLineType1 = this.Document.LineTypes.ByBlock;
			this.mExtLineLineType2 = this.Document.LineTypes.ByBlock;
			this.mDimLineLineWeight = VdConstLineWeight.LW_BYBLOCK;
			this.mExtLineLineWeight = VdConstLineWeight.LW_BYBLOCK;

			return true;
		}
		public override void InitializeProperties()
		{
            // Both arrow blocks are cleared through ModifyBlock, which unregisters this style from
            // them.
            this.ModifyBlock(null);
            this.ModifyBlock2(null);
            this.mArrowSize = 0.2;
			this.mTextHeight = 1;
			this.mTextDist = 0.09;
			this.mTextMovement=VdConstDimTextMovement.MoveNoLeader;
			// The reset vertical justification is DIMTEXT_CENTER, unlike the DIMTEXT_ABOVE field
			// initializer.
			this.mTextVerJust = VdConstDimTextVerJust.DIMTEXT_CENTER;
			this.mTextHorRotation = VdConstDimTextHorRot.DIMTEXT_ALIGN;

            // The color getters create the colors if needed before they are switched to ByBlock.
            this.TextColor.ByBlock = true;
            this.ExtLineColor.ByBlock = true;

            this.mExtLineDist1 = 0.2;
            this.mExtLineDist2 = 0.05;
            this.mExtLineVisible = true;
            this.mScaleFactor = 1;
            // Linear precision 4 and angular precision 2 are written into the unit objects
            // directly.
            this.mLunits.Precision = 4;
            this.mLinearScaleFactor = 1;
            this.mLineIsInvisible = false;
            this.mAunits.UType = AUnits.AUnitType.au_Degrees;
            this.mAunits.Precision = 2;
            this.mLunits.UType = LUnits.LUnitType.lu_Decimal;
            this.mDimTol = false;
            this.mDimTp = 1;
            this.mLunits.ZerosSuppression = LUnits.LZeroSuppression.None;
            this.mAunits.ZerosSuppression = AUnits.AZeroSuppression.None;
            this.mDimTm = 1;
			// These four assignments go through their setters, unlike the direct field writes
			// around them, so they can raise events and record history.
			PostString = "";
			RadialSymbol = "R";
			DiameterSymbol = "D";
            this.DimLineColor.ByBlock = true;
			this.mEnableExtLineFixedLength=false;
			this.mExtLineFixedLength=1.0;
			this.FractionalType=FractionalTypeEnum.Horizontal;
            // The base reset runs last, after this style's own fields.
            base.InitializeProperties();
        }
		public override string ToString()
		{
			// Returns Name, including the placeholder for an unnamed style; CompareTo relies on
			// this.
			return this.Name;
		}
		public override void Serialize(Serializer serializer)
		{
			// The base fields are written first; DeSerialize likewise offers each field to the
			// base first.
			base.Serialize(serializer);
			// Raw fields are written, so an unnamed style stores null and colors never read are
			// written as null.
			serializer.Serialize(this.mName, "Name");
			serializer.Serialize(this.mArrowBlock,"ArrowBlock");
            serializer.Serialize(this.mArrowBlock2, "ArrowBlock2");
            serializer.Serialize(this.mArrowSize,"ArrowSize");
			serializer.Serialize(this.mTextStyle,"TextStyle");
			serializer.Serialize(this.mTextHeight,"TextHeight");
			serializer.Serialize(this.mTextDist,"TextDist");
			serializer.Serialize(this.mTextVerJust,"TextVerJust");
			serializer.Serialize(this.mTextHorRotation,"TextHorRotation");
			serializer.Serialize(this.mTextColor, "TextColor");
			serializer.Serialize(this.mExtLineColor, "ExtLineColor");
			serializer.Serialize(this.mExtLineDist1,"ExtLineDist1");
			serializer.Serialize(this.mExtLineDist2,"ExtLineDist2");
			serializer.Serialize(this.mExtLineVisible,"ExtLineVisible");
			serializer.Serialize(this.mScaleFactor,"ScaleFactor");
			serializer.Serialize(this.mLinearScaleFactor,"LinearScaleFactor");
			serializer.Serialize(this.mLineIsInvisible, "LineIsInvisible");
			serializer.Serialize(this.mDimTol, "DimTol");
			serializer.Serialize(this.mDimTp, "DimTp");
			serializer.Serialize(this.mDimTm, "DimTm");
			serializer.Serialize(this.mPostString, "PostString");
			serializer.Serialize(this.mDimLineColor, "DimLineColor");
			serializer.Serialize(this.mLunits, "Lunits");
			serializer.Serialize(this.mAunits, "Aunits");
			serializer.Serialize(this.mTextMovement,"TextMovement");
			serializer.Serialize(this.mDiameterSymbol, "DiameterSymbol");
			serializer.Serialize(this.mRadialSymbol, "RadialSymbol");
			serializer.Serialize(this.mLineForced, "LineForced");
			serializer.Serialize(this.mEnableExtLineFixedLength, "EnableExtLineFixedLength");
			serializer.Serialize(this.mExtLineFixedLength, "ExtLineFixedLength");
			// The mask flag and fractional type are always written; the mask details follow only
			// when the mask or its border is enabled.
			serializer.Serialize(this.TextBackGroundMask, "TextBackGroundMask");
			serializer.Serialize(this.FractionalType, "FractionalType");

			if (this.TextBackGroundMask)
			{
				serializer.Serialize(this.TextBackGroundMask, "TextBackGroundMask");
				if (this.TextBackGroundMaskColor != null)
					serializer.Serialize(this.TextBackGroundMaskColor, "TextBackGroundMaskColor");
				serializer.Serialize(this.TextBackGroundMaskOffset, "TextBackGroundMaskOffset");
			}
			if (this.TextBackgroundMaskBorder)
			{
				if (this.TextBackGroundMaskBorderColor != null)
					serializer.Serialize(this.TextBackGroundMaskBorderColor, "TextBackGroundMaskBorderColor");
				serializer.Serialize(this.TextBackGroundMaskBorderPenWidth, "TextBackGroundMaskBorderPenWidth");
				serializer.Serialize(this.TextBackgroundMaskBorder, "TextBackgroundMaskBorder");
			}
			// Line types and weights are written from fields, so null line types are written as
			// null.
			serializer.Serialize(this.mDimLineLineType, "DimLineLineType");
			serializer.Serialize(this.mExtLineLineType1, "ExtLineLineType1");
			serializer.Serialize(this.mExtLineLineType2, "ExtLineLineType2");
			serializer.Serialize(this.mDimLineLineWeight, "DimLineLineWeight");
			serializer.Serialize(this.mExtLineLineWeight, "ExtLineLineWeight");
		}
		public override bool DeSerialize(DeSerializer deserializer,string fieldname,object value)
		{
			// The base class gets the first chance at each field; true there means it was
			// consumed.
			if(base.DeSerialize(deserializer, fieldname, value))
				return true;
			
			// Each value is cast to the field's type, so a boxed value of another type throws
			// InvalidCastException. Arrow blocks go through ModifyBlock, and the mask and
			// fractional fields go through their setters, which create the mask object as needed;
			// all other fields are assigned directly.
			if(fieldname=="Name")
				this.mName=(string)value;
			else if(fieldname=="ArrowBlock")
                ModifyBlock((vdBlock)value);
            else if (fieldname == "ArrowBlock2")
                ModifyBlock2((vdBlock)value);
			else if(fieldname=="ArrowSize")
				mArrowSize=(double)value;
			else if(fieldname=="TextStyle")
				this.mTextStyle=(vdTextstyle)value;
			else if(fieldname=="TextHeight")
				this.mTextHeight=(double)value;
			else if(fieldname=="TextDist")
				mTextDist=(double)value;
			else if(fieldname=="TextVerJust")
				this.mTextVerJust=(VdConstDimTextVerJust)value;
			else if(fieldname=="TextHorRotation")
				this.mTextHorRotation =(VdConstDimTextHorRot)value;
			else if(fieldname=="TextColor")
				this.mTextColor=(vdColor)value;
			else if(fieldname=="ExtLineColor")
				this.mExtLineColor=(vdColor)value;
			else if(fieldname=="ExtLineDist1")
				mExtLineDist1=(double)value;
			else if(fieldname=="ExtLineDist2")
				mExtLineDist2=(double)value;
			else if(fieldname=="ExtLineVisible")
				mExtLineVisible=(bool)value;
			else if(fieldname=="ScaleFactor")
				this.mScaleFactor=(double)value;
			else if(fieldname=="LinearScaleFactor")
				this.mLinearScaleFactor=(double)value;
			else if(fieldname=="LineIsInvisible")
				this.mLineIsInvisible=(bool)value;
			else if(fieldname=="DimTol")
				this.mDimTol=(bool)value;
			else if(fieldname=="DimTp")
				mDimTp=(double)value;
			else if(fieldname=="DimTm")
				mDimTm=(double)value;
			else if(fieldname=="PostString")
				mPostString=(string)value;
			else if(fieldname=="DiameterSymbol")
				mDiameterSymbol=(string)value;
			else if(fieldname=="RadialSymbol")
				mRadialSymbol=(string)value;
			else if(fieldname=="DimLineColor")
				this.mDimLineColor=(vdColor)value;
			else if(fieldname=="Lunits")
				mLunits=(LUnits)value;
			else if(fieldname=="Aunits")
				mAunits=(AUnits)value;
			else if(fieldname=="TextMovement")
				this.mTextMovement=(VdConstDimTextMovement)value;
			else if(fieldname=="LineForced")
				mLineForced=(bool)value;
			else if(fieldname=="EnableExtLineFixedLength")
				mEnableExtLineFixedLength=(bool)value;
			else if(fieldname=="ExtLineFixedLength")
				mExtLineFixedLength=(double)value;
			else if(fieldname=="TextBackGroundMask")
				this.TextBackGroundMask=(bool)value;
			else if(fieldname=="TextBackGroundMaskColor" )
				this.TextBackGroundMaskColor=(vdColor)value;
			else if(fieldname=="FractionalType" )
				this.FractionalType=(FractionalTypeEnum)value;
			else if (fieldname == "TextBackGroundMaskOffset")
				this.TextBackGroundMaskOffset = (double)value;
			else if(fieldname=="TextBackGroundMaskBorderColor")
				this.TextBackGroundMaskBorderColor=(vdColor)value;
			else if(fieldname=="TextBackGroundMaskBorderPenWidth")
				this.TextBackGroundMaskBorderPenWidth=(VdConstLineWeight)value;
			else if(fieldname=="TextBackgroundMaskBorder")
				this.TextBackgroundMaskBorder=(bool)value;
			else if(fieldname=="DimLineLineType")
				this.mDimLineLineType=(vdLineType)value;
			else if(fieldname=="ExtLineLineType1")
				this.mExtLineLineType1=(vdLineType)value;
			else if(fieldname=="ExtLineLineType2")
				this.mExtLineLineType2=(vdLineType)value;
			else if(fieldname=="DimLineLineWeight")
				this.mDimLineLineWeight=(VdConstLineWeight)value;
			else if(fieldname=="ExtLineLineWeight")
				this.mExtLineLineWeight=(VdConstLineWeight)value;
			else 
				return false;
			// True means the field was consumed; unknown names reach the final else and return
			// false.
			return true;
		}
		public int CompareTo(object obj)
		{
			// Null or a non-dimension-style object returns 1, so such values sort before this
			// style.
			if (obj == null || !(obj is vdDimstyle))
				return 1;
			// Compares names through ToString, ignoring case: "Standard" and "STANDARD" compare as
			// 0.
			return String.Compare(this.ToString(), obj.ToString(), true);
		}
        protected override void OnOwnerChanged()
        {
			base.OnOwnerChanged();

			// Nothing to register or unregister when neither arrow block is set.
			if (this.mArrowBlock == null && this.mArrowBlock2 == null)
				return;

            // Losing the owner unregisters this style from both arrow blocks, and gaining one
            // registers it again; this pairs with ModifyBlock, which registers only while an owner
            // is present.
            if (this.Owner == null)
            {
				if (this.mArrowBlock != null)
					this.mArrowBlock.RemoveReferenceObject(this);
				if (this.mArrowBlock2 != null)
					this.mArrowBlock2.RemoveReferenceObject(this);
			}
			else
			{
				if (this.mArrowBlock != null)
					this.mArrowBlock.AddReferenceObject(this);
				if (this.mArrowBlock2 != null)
					this.mArrowBlock2.AddReferenceObject(this);
			}
        }
		protected override void OnDocumentSelected(vdDocument document)
		{
			base.OnDocumentSelected(document);
			// Reassigning the current blocks makes ModifyBlock remove and then re-add the
			// reference, so the registration matches the current owner state.
			this.ModifyBlock(this.mArrowBlock);
			this.ModifyBlock2(this.mArrowBlock2);
		}
		void ModifyBlock(vdBlock newBLock)
		{
			// The old block always loses its reference, even if the same block is being assigned
			// again.
			if (this.mArrowBlock != null)
				this.mArrowBlock.RemoveReferenceObject(this);
			this.mArrowBlock = newBLock;
			// The new block is registered only while the style has an owner; OnOwnerChanged
			// registers it later.
			if (this.Owner != null && this.mArrowBlock!=null)
				this.mArrowBlock.AddReferenceObject(this);
		}
		void ModifyBlock2(vdBlock newBLock)
		{
			if (this.mArrowBlock2 != null)
				this.mArrowBlock2.RemoveReferenceObject(this);

			this.mArrowBlock2 = newBLock;

			// Same ownership rule as ModifyBlock.
			if (this.Owner != null && this.mArrowBlock2 != null)
				this.mArrowBlock2.AddReferenceObject(this);

		}
		#endregion
		public int GetCompareHashCode()
		{
			unchecked
			{
				// 17 * 23 = 391 is added to the hash of the upper-cased name; unchecked lets
				// overflow wrap. Names that differ only in case hash the same, consistent with
				// CompareTo.
				return 17 * 23 + this.Name.ToUpperInvariant().GetHashCode();
			}
		}
    }
	#endregion
}
