using System;
using System.Xml.Serialization;
using System.ComponentModel;
using System.Drawing.Design;
using MiviTro.Professional.Exceptions;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.Utilities;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdFigures;

namespace MiviTro.Professional.vdPrimaries
{	
	/// <summary>
	/// Summary description for vdTextstyle.
	/// </summary>
	[TypeConverter(typeof(TextstyleTypeConverter))]
	[ComVisible(true), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(IvdTextstyle)),Guid("A28D85DE-DFC5-450B-BD1D-26C3C34C7F8B")]
	public sealed class vdTextstyle : vdPrimary, IvdTextstyle, IComparable, ICompareHash
	{
	    public const string classname = "vdTextstyle";
		[IgnoreFromObjectWalker]
		private grTextStyle mgrStyle;
		private string mName =null;
		private VdConstTextstyleFlag mFlag = VdConstTextstyleFlag.LEFTTORIGHT;
		internal BkMask mBackGroundMask = null;
		private grTextStyle.VdConstCodePage mCodepage = grTextStyle.VdConstCodePage.DrawingDefault;
		#region constructor/destructor
		/// <summary>
		/// Construct an empty vdTextstyle with one entry in the grTextStyle
		/// </summary>
		public vdTextstyle(vdDocument doc) : this()
		{
			this.SetUnRegisterDocument(doc);
		}

		/// <summary>
		/// Construct an empty vdTextstyle with one entry in the grTextStyle
		/// </summary>
		public vdTextstyle(vdDocument doc, string name)
			: this(doc)
		{
			this.Name = name;
		}

		/// <summary>
		/// Construct an empty vdTextstyle with one entry in the grTextStyle
		/// </summary>
		public vdTextstyle()
		{
			this.mgrStyle = new grTextStyle2(this);
		}

		/// <summary>
		/// Wraps an existing grTextStyle instead of creating a grTextStyle2, so the caller keeps
		/// responsibility for that object.
		/// </summary>
		internal vdTextstyle(grTextStyle grstyle)
		{
			this.mgrStyle = grstyle;
		}
		#endregion

		#region Implement Interfaces Back End of functions...
		#region Properties
		/// <summary>
		/// Get/Set the Height for the textstyle.
		/// </summary>
		double mHeight = 1;
		[GlobalizedCategory("Misc"), GlobalizedDisplayName("Height"), GlobalizedDescription("Get/Set the Height for the textstyle.")]
		[TypeConverter(typeof(DoubleLinearConverter))]
		[ScriptSerialize(1.0)]
		public double Height
        {
            get
            {
				return this.mHeight;
            }
            set
            {
				// Values within the length tolerance count as unchanged and raise no events.
				if (Globals.AreEqualLength(Height,value))
					return ;
				if (!RaiseOnBeforeModify("Height", value))
					return;
				AddHistory("Height", value);
				this.mHeight = value;
				RaiseOnAfterModify("Height");
            }
        }

		/// <summary>
		/// Get/Set a value used to stretch the vdText object by changing it's width.
		/// </summary>
		double mWidthFactor = 1;
		[GlobalizedCategory("Misc"), GlobalizedDisplayName("WidthFactor"), GlobalizedDescription("Get/Set a value used to stretch the vdText object by changing it's width.")]
		[TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
		[ScriptSerialize(1.0)]
		public double WidthFactor
		{
			get
			{
				return this.mWidthFactor;
			}
			set
			{
				// Values within the scale tolerance count as unchanged.
				if (Globals.AreEqualScale(WidthFactor, value))
					return;
				if (!RaiseOnBeforeModify("WidthFactor", value))
					return;
				AddHistory("WidthFactor", value);
				this.mWidthFactor = value;
				RaiseOnAfterModify("WidthFactor");
			}
		}

		/// <summary>
		/// Get/Set grTextStyleExtra assigned to this Textstyle.
		/// </summary>
		[Browsable(false)]
		public grTextStyleExtra Extra
		{
			get
			{
				return mgrStyle.Extra;
			}
			set
			{
				// A null value throws here, because Equals is called on the current Extra.
				if (Extra.Equals(value)) return;
				if (!RaiseOnBeforeModify("Extra", value))
					return;
				AddHistory("Extra", value);
				mgrStyle.Extra = value;
				RaiseOnAfterModify("Extra");
			}
		}

		/// <summary>
		/// Oblique angle for the text in degrees. The range for this value is from -90 to 90
		/// </summary>
		[GlobalizedCategory("Misc"), GlobalizedDisplayName("ObliqueAngle"), GlobalizedDescription("Oblique angle for the text in degrees.")]
		[TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
		[ScriptSerialize(0.0)]
		public double ObliqueAngle
		{
			get
			{
				return mgrStyle.Extra.ObliquingAngle;
			}
			set
			{
				// Equals is exact, with no tolerance, unlike Height and WidthFactor.
				if (ObliqueAngle.Equals(value)) return;
				if (!RaiseOnBeforeModify("ObliqueAngle", value))
					return;
				AddHistory("ObliqueAngle", value);
				mgrStyle.Extra.ObliquingAngle = value;
				RaiseOnAfterModify("ObliqueAngle");
			}
		}

		/// <summary>
		/// Get/Set if the grTextStyleExtra.IsItalic property is enabled.
		/// </summary>
		[GlobalizedCategory("Misc"), GlobalizedDisplayName("IsItalic"), GlobalizedDescription("Get/Set if the grTextStyleExtra.IsItalic property is enabled.")]
		[ScriptSerialize(false)]
		public bool IsItalic
		{
			get
			{
				return mgrStyle.Extra.IsItalic;
			}
			set
			{
				if (IsItalic.Equals(value)) return;
				if (!RaiseOnBeforeModify("IsItalic", value))
					return;
				AddHistory("IsItalic", value);
				mgrStyle.Extra.IsItalic = value;
				RaiseOnAfterModify("IsItalic");
			}
		}

		/// <summary>
		/// Get/Set if the grTextStyleExtra.IsOverLine property is enabled.
		/// </summary>
		[GlobalizedCategory("Misc"), GlobalizedDisplayName("IsOverLine"), GlobalizedDescription("Get/Set if the grTextStyleExtra.IsOverLine property is enabled.")]
		[ScriptSerialize(false)]
		public bool IsOverLine
		{
			get
			{
				return mgrStyle.Extra.IsOverLine;
			}
			set
			{
				if (IsOverLine.Equals(value))
					return;
				if (!RaiseOnBeforeModify("IsOverLine", value))
					return;
				AddHistory("IsOverLine", value);
				mgrStyle.Extra.IsOverLine = value;
				RaiseOnAfterModify("IsOverLine");
			}
		}

		/// <summary>
		/// Get/Set if the grTextStyleExtra.IsUnderLine property is enabled.
		/// </summary>
		[GlobalizedCategory("Misc"), GlobalizedDisplayName("IsUnderLine"), GlobalizedDescription("Get/Set if the grTextStyleExtra.IsUnderLine property is enabled.")]
		[ScriptSerialize(false)]
		public bool IsUnderLine
		{
			get
			{
				return mgrStyle.Extra.IsUnderLine;
			}
			set
			{
				if (IsUnderLine.Equals(value))
					return;
				if (!RaiseOnBeforeModify("IsUnderLine", value))
					return;
				AddHistory("IsUnderLine", value);
				mgrStyle.Extra.IsUnderLine = value;
				RaiseOnAfterModify("IsUnderLine");
			}
		}

		/// <summary>
		/// Get/Set if the grTextStyleExtra.IsStrikeOut property is enabled.
		/// </summary>
		[GlobalizedCategory("Misc"), GlobalizedDisplayName("IsStrikeOut"), GlobalizedDescription("Get/Set if the grTextStyleExtra.IsStrikeOut property is enabled.")]
		[ScriptSerialize(false)]
		public bool IsStrikeOut
		{
			get
			{
				return mgrStyle.Extra.IsStrikeOut;
			}
			set
			{
				if (IsStrikeOut.Equals(value)) return;
				if (!RaiseOnBeforeModify("IsStrikeOut", value))
					return;
				AddHistory("IsStrikeOut", value);
				mgrStyle.Extra.IsStrikeOut = value;
				RaiseOnAfterModify("IsStrikeOut");
			}
		}

		/// <summary>
		/// Get/Set if the grTextStyleExtra.Bold property is enabled.
		/// </summary>
		[GlobalizedCategory("Misc"), GlobalizedDisplayName("Bold"), GlobalizedDescription("Get/Set if the grTextStyleExtra.Bold property is enabled.")]
		[ScriptSerialize(false)]
		public bool Bold
		{
			get
			{
				return mgrStyle.Extra.Bold;
			}
			set
			{
				if (Bold.Equals(value))
					return;
				if (!RaiseOnBeforeModify("Bold", value))
					return;
				AddHistory("Bold", value);
				mgrStyle.Extra.Bold = value;
				RaiseOnAfterModify("Bold");
			}
		}

		/// <summary>
		/// Get/Set if the grTextStyleExtra.DrawOutline property is enabled.
		/// </summary>
		[GlobalizedCategory("Misc"), GlobalizedDisplayName("DrawOutline"), GlobalizedDescription("Get/Set if the grTextStyleExtra.DrawOutline property is enabled.")]
		[ScriptSerialize(false)]
		public bool DrawOutline
		{
			get
			{
				return mgrStyle.Extra.DrawOutline;
			}
			set
			{
				if (DrawOutline.Equals(value))
					return;
				if (!RaiseOnBeforeModify("DrawOutline", value))
					return;
				AddHistory("DrawOutline", value);
				mgrStyle.Extra.DrawOutline = value;
				RaiseOnAfterModify("DrawOutline");
			}
		}

		/// <summary>
		/// Get/Set the name of the textstyle.
		/// </summary>
		[GlobalizedCategory("Misc"), GlobalizedDisplayName("Name"), GlobalizedDescription("Get/Set the name of the textstyle.")]
		[ScriptSerialize]
		public string Name
		{
			get
			{
				// A null name reads as "Anonymous" and is stored as that value on first read.
				// Serialize writes mName directly, so it may write null if the getter was never
				// called.
				if (mName == null)
					mName = "Anonymous";
				return mName;
			}
			set
			{
				// The comparison here is case-sensitive. A name that differs only in case still
				// goes through the validity, default and duplicate checks and the dictionary
				// rename.
				if (string.Compare(value, mName, StringComparison.InvariantCulture) == 0) return;
				if (!RaiseOnBeforeModify("Name", value))
					return;
				
				if (!InvalidTableNameException.IsTableNameValid(value))
					throw new InvalidTableNameException();
				if ((Owner != null && Owner is vdTextstyles))
                {
					vdTextstyles dict = (vdTextstyles)Owner;
					// The default style may only change the case of its name. Any other rename
					// throws.
					if (dict.IsDefault(this) && string.Compare(value, mName, StringComparison.InvariantCultureIgnoreCase) != 0)
						throw new CannotRenameException(this, mName);
					vdTextstyle rt = dict.FindName(value);
					// Finding this same object is not a clash, which allows case-only renames of a
					// style that is already in the dictionary.
					if (rt!=null && (Object.ReferenceEquals(rt,this)==false))
						throw new CannotRenameException(value);
					// The dictionary is renamed before the history entry and the field assignment.
					// An exception thrown above therefore leaves both the dictionary and mName
					// unchanged.
					dict.DictRename(this, Name, value);
				}
				AddHistory("Name", value);

				if (value == null)
					mName = null;
				else
					mName = new string(value.ToCharArray());
				RaiseOnAfterModify("Name");
			}
		}

		/// <summary>
		/// Get/Set the Big font file of the textstyle when the font file is a shx font. 
		/// The format is the big font's name, a comma, and the big font's code page.
		/// </summary>
		[GlobalizedCategory("Misc"), GlobalizedDisplayName("BigFontFile"), GlobalizedDescription("Get/Set the Big font file of the textstyle.")]
		[ScriptSerialize("")]
		public string BigFontFile
		{
			get
			{
				return mgrStyle.SHXBigFontFile;
			}
			set
			{
				// Throws if the current big font file is null.
				if (BigFontFile.Equals(value)) return ;
				if (!RaiseOnBeforeModify("BigFontFile", value))
					return;
				AddHistory("BigFontFile", value);
				mgrStyle.SHXBigFontFile = value;
				RaiseOnAfterModify("BigFontFile");
			}
		}

		/// <summary>
		/// Get/Set the font file of the textstyle.
		/// </summary>
		[GlobalizedCategory("Misc"), GlobalizedDisplayName("FontFile"), GlobalizedDescription("Get/Set the font file of the textstyle.")] 
		[ScriptSerialize()]
		public string FontFile
		{
			get
			{
				return mgrStyle.FontFile;
			}
			set
			{
				if (FontFile.Equals(value))
					return;
				if (!RaiseOnBeforeModify("FontFile", value))
					return;				
				AddHistory("FontFile", value);
				mgrStyle.FontFile = value;
				RaiseOnAfterModify("FontFile");
			}
		}

		/// <summary>
		/// Get/Set extra draw properties for the textstyle.
		/// </summary>
		[GlobalizedCategory("Misc"), GlobalizedDisplayName("Flag"), GlobalizedDescription("Get/Set extra draw properties for the textstyle.")]
		[ScriptSerialize(VdConstTextstyleFlag.LEFTTORIGHT)]
		public VdConstTextstyleFlag Flag
		{
			get
			{
				return mFlag;
			}
			set
			{
				if (Flag.Equals(value))
					return;
				if (!RaiseOnBeforeModify("Flag", value))
					return;
				AddHistory("Flag",value);
				mFlag = value;
				RaiseOnAfterModify("Flag");
			}
		}

		/// <summary>
		/// Get/Set the CodePage used from this Textstyle. For the Shx fonts the code page is also used for unicode identification.Also the grTextStyle.DrawingDefault value will translate to ANSI_1252 Code page
		/// </summary>
		[GlobalizedCategory("Misc"), GlobalizedDisplayName("CodePage"), GlobalizedDescription("Get/Set the CodePage used from this Textstyle.")]
		[ScriptSerialize(grTextStyle.VdConstCodePage.DrawingDefault)]
		public grTextStyle.VdConstCodePage CodePage
		{
			get
			{
				// The getter writes the resolved system code page back into the field, so
				// DrawingDefault survives only until the first read. From then on the style keeps
				// the concrete page and no longer follows the system default. Serialize reads
				// through this getter, so the resolved page is what gets stored.
				if (mCodepage == grTextStyle.VdConstCodePage.DrawingDefault)
					mCodepage = grTextStyle.SystemCodePage();
				return mCodepage;
			}
			set
			{
				// There is no equality check here, unlike the other setters. Assigning the same
				// value still raises the events, records history and calls mgrStyle.Update.
				if (!RaiseOnBeforeModify("CodePage", value))
					return;
				AddHistory("CodePage", value);
				this.mCodepage = value;
				mgrStyle.Update();
				RaiseOnAfterModify("CodePage");
			}
		}

		/// <summary>
		/// Gets/Sets if the vdPrimary is deleted. Not valid for Text Styles with applied to text
		/// </summary>
		public override bool Deleted
		{
			get
			{
				return base.Deleted;
			}
			set
			{
				if (Deleted == value)
					return;
				if (value && Document != null)
                {
					// A style cannot be deleted while it is the document default or while any
					// table object depends on it. Undeleting skips both checks.
					if (Document.TextStyles.IsDefault(this) || Document.InternalIsTableObjectDependOn(this, true))
						throw new CannotDeleteException(this);
				}
				base.Deleted = value;
			}
		}

		bool mVisibleOnForms = true;
		/// <summary>
		/// Get/Set a boolean value that determine if this text style will applied on SingleLine text when the drawing had opened in a environment that not support
		/// a specific font. (ex. draw with shx fonts on a web client)
		/// Default value is true
		/// </summary>
		public bool VisibleOnForms
		{
			get
			{
				return mVisibleOnForms;
			}
			set
			{
				mVisibleOnForms = value;
			}
		}

		#endregion

		#region Functions
		/// <summary>
		/// Add all the dependencies of this object on args data structure using vdTableDependeciesArgs::AddDependObject() function.
		/// </summary>
		/// <param name="args">
		/// args is the program created data struture to be filled with the dependencies.
		/// </param>
		public override void GetTableDependecies(vdTableDependeciesArgs args)
		{
			if (!args.AddSearchObject(this))
				return;
			base.GetTableDependecies(args);
			if (args.IsObjectFound)
				return;
			if (Deleted)
				return;
		}

		#endregion

		#region BackGround

		/// <summary>
		/// Get.Set a boolean value that represents if the BackgroundMaskBorder color will be used.
		/// </summary>
		[GlobalizedCategory("BackGround"), GlobalizedDisplayName("BackgroundMaskBorder"), GlobalizedDescription("Get/Set a boolean value that represents if the BackgroundMaskBorder color will be used.")]
		[ScriptSerialize(false)]
		public bool BackgroundMaskBorder
		{
			get
			{
				if (mBackGroundMask == null)
					return false;
				return mBackGroundMask.IsBorderValid;
			}
			set
			{
				if (this.BackgroundMaskBorder == value)
					return;
				if (!RaiseOnBeforeModify("BackgroundMaskBorder", value))
					return;
				AddHistory("BackgroundMaskBorder", value);
				if (mBackGroundMask == null)
					mBackGroundMask = new BkMask();
				mBackGroundMask.IsBorderValid = value;
				RaiseOnAfterModify("BackgroundMaskBorder");
			}
		}

		/// <summary>
		/// Get/Sets the object's backgroundMaskBorder pen width in drawing units.
		/// </summary>
		[GlobalizedCategory("BackGround"), GlobalizedDisplayName("BackGroundMaskBorderPenWidth"), GlobalizedDescription("Get/Set the object's backgroundMaskBorder pen width in drawing units.")]
		[ScriptSerialize(VdConstLineWeight.LW_0)]
		public VdConstLineWeight BackGroundMaskBorderPenWidth
		{
			get
			{
				if (mBackGroundMask == null)
					return VdConstLineWeight.LW_0;
				return mBackGroundMask.BorderPenWidth;
			}
			set
			{
				if (BackGroundMaskBorderPenWidth == value) 
					return;
				if (!RaiseOnBeforeModify("BackGroundMaskBorderPenWidth", value))
					return;
				AddHistory("BackGroundMaskBorderPenWidth", value);
				if (mBackGroundMask == null)
					mBackGroundMask = new BkMask();
				mBackGroundMask.BorderPenWidth = value;
				RaiseOnAfterModify("BackGroundMaskBorderPenWidth");
			}
		}

		/// <summary>
		/// Get/Sets the vdColor that the border of the mtext will be drawn.
		/// </summary>
		[GlobalizedCategory("BackGround"), GlobalizedDisplayName("BackGroundMaskBorderColor"), GlobalizedDescription("Get/Set the vdColor that the border of the mtext will be drawn.")]
		[ScriptSerialize("Empty")]
		public vdColor BackGroundMaskBorderColor
		{
			get
			{
				if (mBackGroundMask == null)
					return null;
				return mBackGroundMask.GetBorderColor(this);
			}
			set
			{
				if (!RaiseOnBeforeModify("BackGroundMaskBorderColor", value))
					return;
				AddHistory("BackGroundMaskBorderColor", value);
				if (mBackGroundMask == null)
					mBackGroundMask = new BkMask();
				mBackGroundMask.SetBorderColor(value);
				RaiseOnAfterModify("BackGroundMaskBorderColor");
			}
		}

		/// <summary>
		/// Get/Set a boolean value that represents if the backgroundmask color will be used.
		/// </summary>
		[GlobalizedCategory("BackGround"), GlobalizedDisplayName("BackGroundMask"), GlobalizedDescription("Get/Set a boolean value that represents if the backgroundmask color will be used.")]
		[ScriptSerialize(false)]
		public bool BackGroundMask
		{
			get
			{
                if (mBackGroundMask == null)
                    return false;
                return mBackGroundMask.IsValid;
			}
			set
			{
				if (this.BackGroundMask == value)
					return;
				if (!RaiseOnBeforeModify("BackGroundMask", value))
					return;
				AddHistory("BackGroundMask", value);
                if (mBackGroundMask == null)
                    mBackGroundMask = new BkMask();
                mBackGroundMask.IsValid = value;
				RaiseOnAfterModify("BackGroundMask");
			}
		}

		/// <summary>
		/// Get/Sets the object's backgroundMask offset.
		/// </summary>
		[GlobalizedCategory("BackGround"), GlobalizedDisplayName("BackGroundMaskOffset"), GlobalizedDescription("Get/Set the object's backgroundMask offset.")]
		[ScriptSerialize(0.0)]
		[Editor(typeof(PropertyList.getDistUITypeEditor), typeof(UITypeEditor))]
		[TypeConverter(typeof(DoubleLinearConverter))]

		public double BackGroundMaskOffset
		{
			get
			{
                if (mBackGroundMask == null)
                    return 0;
                return mBackGroundMask.Offset;
			}
			set
			{
				if (Globals.AreEqualLength(BackGroundMaskOffset, value))
					return;
				if (!RaiseOnBeforeModify("BackGroundMaskOffset", value))
					return;
				AddHistory("BackGroundMaskOffset", value);
				if (mBackGroundMask == null)
					mBackGroundMask = new BkMask();
				mBackGroundMask.Offset = value;
				RaiseOnAfterModify("BackGroundMaskOffset");
			}
		}

		/// <summary>
		/// Get/Sets the vdColor that will fill the box of the mtext.
		/// </summary>
		[GlobalizedCategory("BackGround"), GlobalizedDisplayName("BackGroundMaskColor"), GlobalizedDescription("Get/Set the vdColor that will fill the box of the mtext.")]
		[ScriptSerialize("Empty")]
		public vdColor BackGroundMaskColor
		{
			get
			{
                if (mBackGroundMask == null)
                    return null;
				return mBackGroundMask.GetColor(this);
			}
			set
			{
				if (!RaiseOnBeforeModify("BackGroundMaskColor", value))
					return;
				AddHistory("BackGroundMaskColor", value);
                if (mBackGroundMask == null)
                    mBackGroundMask = new BkMask();
				mBackGroundMask.SetColor(value);
				RaiseOnAfterModify("BackGroundMaskColor");
			}
		}

		#endregion

		#endregion
		#region Property Hiders

		public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
        {
            if (object.ReferenceEquals(this, _from))
                return;
			base.MatchProperties(_from, thisdocument);
			vdTextstyle from = _from as vdTextstyle;
            if (from == null)
                return;
			this.FontFile = from.FontFile;
			this.Name = from.Name;
			this.Height = from.Height;
			this.WidthFactor = from.WidthFactor;
			this.Extra.CopyFrom(from.Extra);
			this.Flag = from.Flag;
			this.BigFontFile = from.BigFontFile;
            this.CodePage = from.CodePage;
            if (from.mBackGroundMask != null)
            {
                if (this.mBackGroundMask == null)
                    this.mBackGroundMask = new BkMask();
                this.BackGroundMask = from.BackGroundMask;
                this.BackGroundMaskOffset = from.BackGroundMaskOffset;
                // These two CopyFrom calls go through the color getters, which return null until
                // this style has its own BkMask. The BackGroundMask assignment above creates the
                // mask only when the flag's value actually changes, because equal values return
                // early. The mask is therefore created at the start of this block, so the color
                // getters never return null here.
                this.BackGroundMaskColor.CopyFrom(from.BackGroundMaskColor);
                this.BackgroundMaskBorder = from.BackgroundMaskBorder;
                this.BackGroundMaskBorderColor.CopyFrom(from.BackGroundMaskBorderColor);
                this.BackGroundMaskBorderPenWidth = from.BackGroundMaskBorderPenWidth;
            }
        }

        internal override bool InternalsetDocumentDefaults()
		{
			if (!base.InternalsetDocumentDefaults())
				return false;
			if (Document == null)
				return false;
			// The defaults come from the document's alternative TrueType font. Height, width
			// factor and code page are left unchanged.
			mgrStyle.FontFile = Document.AltTTFFont.Name;
			mgrStyle.Extra.Bold = Document.AltTTFFont.Bold;
			mgrStyle.Extra.IsItalic = Document.AltTTFFont.Italic;
			mgrStyle.Extra.IsStrikeOut = Document.AltTTFFont.Strikeout;
			mgrStyle.Extra.IsUnderLine = Document.AltTTFFont.Underline;
			return true;
		}

		/// <see cref="vdPrimary.InitializeProperties"/>
		public override void InitializeProperties()
		{
			mHeight = 1;
			this.mWidthFactor = 1;
			this.mCodepage = grTextStyle.VdConstCodePage.DrawingDefault;
			this.mFlag = VdConstTextstyleFlag.LEFTTORIGHT;
			// Fields are reset before the base call, so the base runs with the defaults already in
			// place.
			base.InitializeProperties();
		}

		///<summary>
		///Gets the string representation of the vdTextstlye
		///</summary>
		public override string ToString()
		{
			return this.Name;
		}
        #endregion


        #region GrTextstyles Properties & Function Hiders
        /// <summary>
        ///  get the grTextStyle object that contins in this vdTextStyle.It controls the look of the text.
        /// </summary>
		[Browsable(false)]
		public grTextStyle GrTextStyle
        {
            get
            {
                return mgrStyle;
            }
        }

        /// <summary>
        ///  update the vdTextStyle
        /// </summary>
        public override void Update()
        {
            base.Update();
            this.mgrStyle.Update();
        }
        #endregion

        #region IDispose
        /// <summary>
        /// It abandons the space in memory which alocated for this object.
        /// </summary>
        public override void Dispose()
		{
			base.Dispose();
			// mgrStyle is disposed only for a style without an owner. When an owned style's owner
			// is cleared, OnOwnerChanged disposes it.
			if (Owner == null)
				mgrStyle.Dispose();
		}

		/// <see cref="MiviTro.Professional.vdObjects.vdPrimary.OnOwnerChanged"/>
		protected override void OnOwnerChanged()
		{
			base.OnOwnerChanged();
			if (Owner == null) mgrStyle.Dispose();
		}
		#endregion

		#region IvdSerialize interface implementation

		public int CompareTo(object obj)
		{
			if (obj == null || !(obj is vdTextstyle))
				return 1;
			// Styles are ordered by name, ignoring case. Null or any other type sorts before this
			// style.
			return string.Compare(this.ToString(), obj.ToString(), true);
		}

		public int GetCompareHashCode()
		{
			// The hash uses the upper-case invariant name, so names that differ only in case hash
			// equally, which matches CompareTo.
			return unchecked(17 * 23) + this.Name.ToUpperInvariant().GetHashCode();
		}

		/// <summary>
		/// <para>Represents the method that serializes an object.</para>
		/// </summary>
		/// <param name="serializer">
		/// <para> 
		/// The serializer object that serializes the current object.
		/// </para>
		/// <para>See also <see cref="vdPrimary.Serialize"/>. Refer to the base class for additional information.</para></param>
		public override void Serialize(Serializer serializer)
		{
			base.Serialize(serializer);
			serializer.Serialize(this.mName, "Name");
			serializer.Serialize(this.FontFile, "FontFile");
			serializer.Serialize(this.mgrStyle.SHXBigFontFile, "BigFontFile");
			serializer.Serialize(this.mHeight, "Height");
			serializer.Serialize(this.CodePage, "CodePage");
			serializer.Serialize(this.mWidthFactor, "WidthFactor");
			serializer.Serialize(this.Extra, "Extra");
			// Flag is written only when it differs from LEFTTORIGHT. A missing "Flag" field
			// therefore leaves the default set by the constructor or by InitializeProperties.
			if (this.mFlag != VdConstTextstyleFlag.LEFTTORIGHT)
                serializer.Serialize(this.mFlag, "Flag");
            // Background fields are written only when a mask exists. Reading them back through the
            // public setters recreates the mask.
            if (this.mBackGroundMask!=null)
			{
				serializer.Serialize(this.BackGroundMask, "UseBackGroundMask");
				serializer.Serialize(this.BackGroundMaskColor, "BackGroundMask");
				serializer.Serialize(this.BackGroundMaskOffset, "BackGroundMaskOffset");
			}
            if (this.mBackGroundMask != null)
            {
                serializer.Serialize(this.BackgroundMaskBorder, "BackgroundMaskBorder");
                serializer.Serialize(this.BackGroundMaskBorderColor, "BackGroundMaskBorderColor");
                serializer.Serialize(this.BackGroundMaskBorderPenWidth, "BackGroundMaskBorderPenWidth");
            }
        }

		/// <summary>
		/// <para>Represents the method that deserializes an object.</para>
		/// </summary>
		/// <param name="deserializer">
		/// <para> 
		/// The serializer object that deserializes the current object.
		/// </para>
		/// <para>See also <see cref="vdPrimary.DeSerialize"/>. Refer to the base class for additional information.</para></param>
		/// <param name="fieldname"><para> The name of the object to be deserialized.</para></param>
		/// <param name="value"><para>The contents of the object designated by fieldname to be deserialized.</para></param>
		public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
		{
			if (base.DeSerialize(deserializer, fieldname, value))
				return true;
			// Core fields are assigned directly to skip the modify events and history. Extra and
			// the background values go through their setters, so those do raise events while
			// loading.
			if (fieldname == "Name")
				this.mName = (string)value;
			else if (fieldname == "FontFile")
				mgrStyle.FontFile = (string)value;
			else if (fieldname == "BigFontFile")
				mgrStyle.SHXBigFontFile = (string)value;
			else if (fieldname == "Height")
				mHeight = (double)value;
			else if (fieldname == "CodePage")
				mCodepage = (grTextStyle.VdConstCodePage)value;
			else if (fieldname == "WidthFactor")
				mWidthFactor = (double)value;
			else if (fieldname == "Extra")
				Extra = (grTextStyleExtra)value;
			else if (fieldname == "Flag")
				mFlag = (VdConstTextstyleFlag)value;
			else if (fieldname == "UseBackGroundMask")
				this.BackGroundMask = (bool)value;
			else if (fieldname == "BackGroundMask")
				this.BackGroundMaskColor = (vdColor)value;
			else if (fieldname == "BackGroundMaskOffset")
				this.BackGroundMaskOffset = (double)value;
			else if (fieldname == "BackgroundMaskBorder")
				this.BackgroundMaskBorder = (bool)value;
			else if (fieldname == "BackGroundMaskBorderColor")
				this.BackGroundMaskBorderColor = (vdColor)value;
			else if (fieldname == "BackGroundMaskBorderPenWidth")
				this.BackGroundMaskBorderPenWidth = (VdConstLineWeight)value;
			else
				return false;
			return true;
		}

		#endregion

	}

	/// <summary>
	/// Property-grid converter for vdView references. Views are resolved by name in the document
	/// taken from the context.
	/// </summary>
	public class vdViewTypeConverter : vdPrimaryTableObjectConverter
	{
		public override bool GetStandardValuesSupported(ITypeDescriptorContext context)
		{
			return true;
		}

		public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
		{
			if (context == null)
				return false;
			if (sourceType == typeof(string))
				return true;
			return base.CanConvertFrom(context, sourceType);
		}

		public override object ConvertFrom(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
		{
			if (value is string)
			{
				try
				{
					string name = (string)value;
					vdDocument doc =TypeConverterUtilities.getDocument(context);
					object obj = null;
					// An unknown name, or no document, converts to null rather than throwing.
					if (doc != null)
						obj = doc.Views.FindName(name);
					return obj;
				}
				catch
				{
					// Any failure while looking up the name is reported as NotSupportedException
					// with the input text.
					throw new NotSupportedException("Can not convert '" + (string)value + "' to type Layout");
				}
			}
			return base.ConvertFrom(context, culture, value);
		}

		/// <summary>
		/// Returns true if <see cref="GetStandardValues"/> should be called to find a common set of values the object supports
		/// </summary>
		/// <returns></returns>
		public override StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
		{
			vdDocument doc =TypeConverterUtilities.getDocument(context);

			if (doc == null)
				return new StandardValuesCollection(new string[] { });
			// GetNotDeletedItems is called twice. If the collection changes in between, the array
			// size and the loop count no longer agree.
			Array array = Array.CreateInstance(typeof(vdView), doc.Views.GetNotDeletedItems().Length);
			int i = 0;
			foreach (vdView pl in doc.Views.GetNotDeletedItems())
			{
				array.SetValue(pl, i);
				i++;
			}
			return new StandardValuesCollection(array);
		}

		public override bool GetPropertiesSupported(ITypeDescriptorContext context)
		{
			try
			{
				if (context == null)
					return false;
				if (context.PropertyDescriptor == null)
					return false;
				// The ActiveView property shows no expandable sub-properties. If the descriptor is
				// not a CustomizePropertyDescriptor, the cast throws and the base answer is used.
				if (((CustomizePropertyDescriptor)context.PropertyDescriptor).DisplayName == "ActiveView")
					return false;
				return base.GetPropertiesSupported(context);
			}
			catch 
			{
				return base.GetPropertiesSupported(context);
			}
		}
	}
}
