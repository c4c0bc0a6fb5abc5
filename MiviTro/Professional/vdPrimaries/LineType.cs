/*
 * Defines the document table entries for line types and multiline styles, plus the property-grid
 * type converters that turn a typed name into one of those entries. Each entity keeps its state in
 * private fields or, for line types, in a shared render-side LineType object. Each one routes
 * property changes through the same sequence: an equality check, a cancellable before-modify
 * event, an undo-history record, the field write and an after-modify event. Deserialization writes
 * most fields directly, and serialization omits several values that still hold their defaults.
 * Renaming and deleting consult the owning collection or document, so those rules apply only once
 * the object is registered there.
 */
using System;
using System.ComponentModel;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Serialize;
using MiviTro.Render;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.Exceptions;


namespace MiviTro.Professional.vdPrimaries
{
	/// <summary>
	/// <para>Represent a TypeConverter class for linetype objects without expand.</para>
	/// </summary>
	public class LineTypeConverterNoExpand : System.ComponentModel.TypeConverter
	{
		#region ITypeDescriptorContext Interface

		/// <summary>
		/// Returning true lets a property grid show a drop-down built by GetStandardValues instead
		/// of free text only.
		/// </summary>
		public override bool GetStandardValuesSupported(System.ComponentModel.ITypeDescriptorContext context)
		{
			return true;
		}
		public override bool CanConvertFrom(System.ComponentModel.ITypeDescriptorContext context, System.Type sourceType)
		{
			// Without a context no document can be found to resolve names, so even string input is
			// refused.
			if (context == null) return false;
			if (sourceType == typeof(string))
				return true;
			return base.CanConvertFrom(context, sourceType);
		}
		public override object ConvertFrom(System.ComponentModel.ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
		{
			// A string is looked up by name in the context's document; a name that is not found
			// yields the document's Solid line type rather than an error.
			if (value is string)
			{
				try
				{
					string vLinetype = (string)value;
                    // The document comes from the descriptor context, so the same name can resolve
                    // to different objects in different documents.
                    vdDocument doc = TypeConverterUtilities.getDocument(context);
                    object linetype = null; 
                    if (doc != null)
					    linetype = ((vdDocument)doc).LineTypes.FindName(vLinetype);
					// When doc is null the lookup is skipped and this access to LineTypes throws,
					// which the catch below reports as NotSupportedException.
					if (linetype == null)
						linetype = ((vdDocument)doc).LineTypes.Solid;
					return linetype;
				}
				catch
				{
					// Any failure inside the lookup is turned into NotSupportedException quoting
					// the input text, so callers see one exception type.
					throw new System.NotSupportedException("Can not convert '" + (string)value + "' to type LineType");
				}
			}
			else
				return base.ConvertFrom(context, culture, value);
		}

		public override System.ComponentModel.TypeConverter.StandardValuesCollection GetStandardValues(System.ComponentModel.ITypeDescriptorContext context)
		{
            vdDocument doc = TypeConverterUtilities.getDocument(context);
			// With no document the drop-down is an empty list rather than null.
			if (doc == null) return new System.ComponentModel.TypeConverter.StandardValuesCollection(new string[]{});
			// The list holds the vdLineType objects themselves, and their ToString returns Name,
			// which is what the drop-down shows.
			return new System.ComponentModel.TypeConverter.StandardValuesCollection((doc).LineTypes.GetNotDeletedItemsAndVisibleOnForms());
		}

		#endregion
	}


    /// <summary>
    /// Represent a TypeConverter class for linetype objects.
    /// </summary>
    public class LineTypeConverter : vdPrimaryTableObjectConverter
    {
        #region ITypeDescriptorContext Interface

        /// <summary>
        /// Same behaviour as the NoExpand converter above, but this one inherits from
        /// vdPrimaryTableObjectConverter, so any other base conversions come from that class.
        /// </summary>
        public override bool GetStandardValuesSupported(System.ComponentModel.ITypeDescriptorContext context)
        {
            return true;
        }
        public override bool CanConvertFrom(System.ComponentModel.ITypeDescriptorContext context, System.Type sourceType)
        {
            if (context == null) return false;
            if (sourceType == typeof(string))
                return true;
            return base.CanConvertFrom(context, sourceType);
        }
        /// <summary>
        /// Example: "DASHED" returns the entry named DASHED if the document has one; otherwise it
        /// returns LineTypes.Solid.
        /// </summary>
        public override object ConvertFrom(System.ComponentModel.ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
        {
            if (value is string)
            {
                try
                {
                    string vLinetype = (string)value;
                    vdDocument doc = TypeConverterUtilities.getDocument(context);
                    object linetype = null;
                    if (doc != null)
                        linetype = ((vdDocument)doc).LineTypes.FindName(vLinetype);
                    if (linetype == null)
                        linetype = ((vdDocument)doc).LineTypes.Solid;
                    return linetype;
                }
                catch
                {
                    throw new System.NotSupportedException("Can not convert '" + (string)value + "' to type LineType");
                }
            }
            else
                return base.ConvertFrom(context, culture, value);
        }

        public override System.ComponentModel.TypeConverter.StandardValuesCollection GetStandardValues(System.ComponentModel.ITypeDescriptorContext context)
        {
            vdDocument doc = TypeConverterUtilities.getDocument(context);
            // An empty list is returned when the context carries no document.
            if (doc == null)
                return new System.ComponentModel.TypeConverter.StandardValuesCollection(new string[] { });
            return new System.ComponentModel.TypeConverter.StandardValuesCollection((doc).LineTypes.GetNotDeletedItemsAndVisibleOnForms());
        }

        #endregion //ITypeDescriptorContext Interface
    }


    /// <summary>
    /// <para>Represents a line type object.</para>
    /// <para>Mivitro Professional .NET supports many line types.</para>
    /// <para>You can define a linetype so it applies to all vdLines and vdPolylines in the drawing, once you have defined it.</para>
    /// <para>A standard collection of linetypes called vdLinetypes exists within the vdDocument object.</para>
    /// <para>vdLinetypes is a dictionary collection of vdLinetype objects.</para>
    /// <para>There is no NEW method to create a vdLineType. You must construct it directly.</para>
    /// </summary>
    [TypeConverter(typeof(LineTypeConverter))]
    [System.Runtime.InteropServices.ComVisible (true)]
    [System.Runtime.InteropServices.ClassInterface (System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterface (typeof (IvdLineType))]
    [System.Runtime.InteropServices.GuidAttribute ("8C0087A2-5FCB-42A2-9BAE-DECC53C4DC57")]
    public sealed class vdLineType : vdPrimary, IvdLineType
    {
        /// <summary>
        /// Class name string exposed as a constant for code that identifies the type by name.
        /// </summary>
        public const string classname = "vdLineType";
        #region Members
        /// <summary>
        /// Render-side line type that actually stores DrawMethod, Segments and IsDPIScale; the
        /// public properties only wrap it with events and history.
        /// </summary>
        [IgnoreFromObjectWalker]
        internal MiviTro.Render.LineType mgrLineType = new MiviTro.Render.LineType ();

        /// <summary>
        /// Default name; the Name getter restores it if the field becomes null, for example after
        /// deserializing a null name.
        /// </summary>
        string m_Name = "SOLID";
        /// <summary>
        /// Default comment text, likewise restored by the Comment getter when null.
        /// </summary>
        string m_Comment = "SOLID_____________________________";

        /// <summary>
        /// Plain flag with no events or history, unlike the other properties.
        /// </summary>
        bool mVisibleOnForms = true;
        #endregion //Members

        #region Life Cycle

        /// <summary>
        /// Constructor without parameters
        /// </summary>
        public vdLineType()
        {
        }

        /// <summary>
        /// Create new instance
        /// </summary>
        /// <param name="doc">vdDocument object</param>
        public vdLineType(vdDocument doc) :
            this()
        {
            // Attaches the document without registering the object in it, so the Name set by the
            // next constructor runs without owner checks until the object is added to a
            // collection.
            SetUnRegisterDocument(doc);
        }
        /// <summary>
        /// Create new instance
        /// </summary>
        /// <param name="doc">vdDocument object</param>
        /// <param name="name">Name</param>
        public vdLineType(vdDocument doc, string name) :
            this(doc)
        {
            // Goes through the Name setter, so an invalid table name throws
            // InvalidTableNameException here.
            this.Name = name;
        }
        #endregion //Life Cycle

        #region Properties

        /// <summary>
        /// Get/Set the name of the vdLinetype object.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Name")]
        [GlobalizedDescription("Get/Set the name of the vdLinetype object.")]
        [ScriptSerialize()]
        public string Name
        {
            get {
                // Lazily replaces a null name with "SOLID" so readers never get null.
                if (m_Name == null)
                    m_Name = "SOLID";
                return m_Name;
            }
            set
            {
                // The comparison is case-sensitive, so renaming "Dashed" to "DASHED" is not
                // treated as unchanged and continues through the checks.
                if (String.Compare(value, m_Name, StringComparison.InvariantCulture) == 0)
                    return;
                // A before-modify handler can cancel the rename; the method then returns without
                // changing anything.
                if (!RaiseOnBeforeModify("Name", value)) return;

                // Names are validated before the owner is touched, so a rejected name leaves the
                // dictionary unchanged.
                if (!InvalidTableNameException.IsTableNameValid(value)) throw new InvalidTableNameException();

                if (Owner != null && Owner is vdLineTypes)
                {
                    vdLineTypes owner = Owner as vdLineTypes;
                    // The default entry may only change letter case: "SOLID" to "Solid" passes,
                    // "SOLID" to "CONTINUOUS" throws CannotRenameException.
                    if (owner.IsDefault(this) && string.Compare(value, m_Name, StringComparison.InvariantCultureIgnoreCase) != 0)
                        throw new CannotRenameException(this, m_Name);
                    // Another entry with the requested name blocks the rename, while finding this
                    // same object is allowed.
                    vdLineType find = owner.FindName(value);
                    if (find != null && find != this)
                        throw new CannotRenameException(value);
                    // The dictionary key is renamed before m_Name changes, because the old name
                    // read through Name is still needed to find the entry.
                    owner.DictRename(this, Name, value);
                }
                // History is recorded before the field changes so undo can restore the previous
                // name.
                AddHistory("Name", value);
                if (value == null)
                    m_Name = null;
                else
                    m_Name = new string(value.ToCharArray());
                RaiseOnAfterModify("Name");
            }
        }
        /// <summary>
        /// Get/Set the comments for the linetype.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Comment")]
        [GlobalizedDescription("Get/Set the comments for the linetype.")]
        public string Comment
        {
            get {
                if (m_Comment == null)
                    m_Comment = "SOLID_____________________________";
                return m_Comment;
            }
            set
            {
                // The getter never returns null, so a null value compares unequal and is stored as
                // null; the getter then turns it back into the default comment.
                if (Comment.Equals(value)) return;
                if (!RaiseOnBeforeModify("Comment", value)) return;
                AddHistory("Comment", value);
                m_Comment = value;
                RaiseOnAfterModify("Comment");
            }
        }
        /// <summary>
        /// Get/Set a value that controls the way that the linetype is drawn on the line segments.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("DrawMethod")]
        [GlobalizedDescription("Get/Set a value that controls the way that the linetype is drawn on the line segments.")]
        [ScriptSerialize (LineType.LineTypeDrawMethod.Center)]
        public LineType.LineTypeDrawMethod DrawMethod
        {
            get
            {
                return mgrLineType.DrawMethod;
            }
            set
            {
                // No equality check is made here, so assigning the current value still raises the
                // modify events and adds history.
                if (!RaiseOnBeforeModify("DrawMethod", value)) return;

                AddHistory("DrawMethod", value);
                mgrLineType.DrawMethod = value;
                RaiseOnAfterModify("DrawMethod");
            }
        }
        /// <summary>
        /// Get/Set the segments for the linetype.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Segments")]
        [GlobalizedDescription("Get/Set the segments for the linetype.")]
        [ScriptSerialize()]
        public LineTypeSegments Segments
        {
            get
            {
                return mgrLineType.Segments;
            }
            set
            {
                if (!RaiseOnBeforeModify("Segments", value)) return;

                // The collection is handed straight to the render line type; changing Segments in
                // place does not pass through this setter.
                AddHistory("Segments", value);
                mgrLineType.Segments = value;
                RaiseOnAfterModify("Segments");
            }
        }
        /// <summary>
        /// Get/Set a boolean value representing if the linetype will be always the same not depended from the zoom.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("IsDPIScale")]
        [GlobalizedDescription("Get/Set a boolean value representing if the linetype will be always the same not depended from the zoom.")]
        [ScriptSerialize(false)]
        public bool IsDPIScale
        {
            get
            {
                return mgrLineType.IsDPIScale;
            }
            set
            {
                // Setting the same value returns early, with no events or history.
                if (IsDPIScale.Equals(value)) return;
                if (!RaiseOnBeforeModify("IsDPIScale", value)) return;
                AddHistory("IsDPIScale", value);
                mgrLineType.IsDPIScale = value;
                RaiseOnAfterModify("IsDPIScale");
            }
        }

        public override bool Deleted
        {
            get { return base.Deleted; }
            set
            {
                // Setting the current value is a no-op, so repeated deletes do not recheck
                // dependencies.
                if (Deleted == value) return;
                // Only deletion is guarded; undeleting, or deleting while detached from a
                // document, sets the flag directly.
                if (value && Document != null)
                {
                    // The document default line type, and any line type still used by another
                    // object, cannot be deleted and throw CannotDeleteException.
                    if (Document.LineTypes.IsDefault(this) || Document.InternalIsTableObjectDependOn(this, true))
                        throw new CannotDeleteException(this);
                }
                base.Deleted = value;
            }
        }

        /// <summary>
        /// Controls whether the line type may be listed on forms; changes are not recorded in
        /// history.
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
        #endregion //Properties

        #region Methods
        /// <summary>
        /// Adds the text styles referenced by shape segments to the dependency search and stops as
        /// soon as the searched object has been found.
        /// </summary>
        public override void GetTableDependecies(vdTableDependeciesArgs args)
        {
            // If the args refuse this object, it is not walked again.
            if (!args.AddSearchObject(this)) return;
            base.GetTableDependecies(args);

            // Returns early once the base walk already found the searched object, and deleted line
            // types contribute no dependencies.
            if (args.IsObjectFound) return;
            if (Deleted) return;
            LineType lType = GetgrLineType();
            if (lType != null)
            {
                foreach (LineTypeSegment segment in lType.Segments)
                {
                    // Only non-dot segments whose shape style is a grTextStyle2 can point back to
                    // a document text style.
                    if (segment.Flag != LineTypeSegment.LineTypeElementType.Dot &&
                        segment.ShapeStyle != null &&
                        segment.ShapeStyle is grTextStyle2)
                    {
                        grTextStyle2 g2 = segment.ShapeStyle as grTextStyle2;
                        if (g2.OwnerStyle != null)
                        {
                            // The owning vdTextstyle is recorded and then searched in turn, so its
                            // own dependencies join the result.
                            args.AddItem(g2.OwnerStyle);
                            g2.OwnerStyle.GetTableDependecies(args);
                            // Stops the segment loop at the first match instead of scanning the
                            // remaining segments.
                            if (args.IsObjectFound) return;
                        }

                    }
                }
            }
        }

        /// <summary>Copyies the properties other vdPrimary object to this vdPrimary object.</summary>
        /// <remarks>The doc argument is the document where the <c>from</c> vdPrimary belong.</remarks>
        public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
        {
            // Copying from itself is skipped, and a source that is not a vdLineType only gets the
            // base properties.
            if (this == _from) return;
            base.MatchProperties(_from, thisdocument);

            vdLineType from = _from as vdLineType;
            if (from == null) return;
            // Each value goes through its setter, so a name clash inside the owner collection
            // throws and each change raises events and history.
            Name = from.Name;
            Comment = from.Comment;
            Segments = from.Segments;
            IsDPIScale = from.IsDPIScale;
            DrawMethod = from.DrawMethod;
        }

        /// <summary>
        /// Returns the live render object, not a copy, so changes made to it bypass modify events
        /// and history.
        /// </summary>
        public MiviTro.Render.LineType GetgrLineType()
        {
            return mgrLineType;
        }

        internal override bool SetDocument(MiviTro.Professional.vdObjects.vdDocument document, bool isDocumentUnregister)
        {
            // Returns false when the base refuses the document; this class adds nothing beyond
            // that.
            if (!base.SetDocument(document, isDocumentUnregister)) return false;

            return true;
        }
        /// <summary>
        /// Call this function in order to reinitialize the public memers of the class to their default values.
        /// </summary>
        public override void InitializeProperties()
        {
            // Restores defaults through the setters, so each change raises events and goes into
            // history, and the Name setter applies the default-rename rule.
            Name = "SOLID";
            Comment = "SOLID_____________________________";
            IsDPIScale = false;
            DrawMethod = LineType.LineTypeDrawMethod.Center;
            // Empties the existing segment collection in place instead of assigning a new one.
            Segments.RemoveAll();
            base.InitializeProperties();
        }
        /// <summary>
        /// Call this function in order to reset the linetype to the default solid linetype.
        /// </summary>
        public void SetDefault()
        {
            // Resets only name, comment and segments; DrawMethod and IsDPIScale keep their values.
            Name = "SOLID";
            Comment = "SOLID_____________________________";
            // Clears the segments on the render object directly, without the Segments setter.
            mgrLineType.Segments.RemoveAll();
        }

        public override string ToString()
        {
            return Name;
        }
        /// <summary>
        /// Check if the linetype is the ByLayer
        /// </summary>
        /// <returns>True if ytes. False otherwise</returns>
        public bool IsByLayer()
        {
            // The comparison is culture-sensitive and case-sensitive, so "BYLAYER" matches but
            // "ByLayer" does not.
            return String.Compare(Name, "BYLAYER") == 0;
        }
        /// <summary>
        /// Check if the linetype is the ByBlock
        /// </summary>
        /// <returns>True if ytes. False otherwise</returns>
        public bool IsByBlock()
        {
            // Same exact comparison as IsByLayer, against "BYBLOCK".
            return String.Compare(Name, "BYBLOCK") == 0;
        }
        /// <summary>
        /// Call this function to update the linetype when it is changed.        
        /// </summary>
        public override void Update()
        {
            // The render line type is updated first, then shape segments are bound to text styles
            // before the base update runs.
            mgrLineType.Update();
            if (this.Document != null)
            {
                // Binding needs a document, because text styles are found through
                // Document.TextStyles.
                for (int i = 0; i < Segments.Count; i++)
                {
                    LineTypeSegment segment = Segments[i];
                    // A segment with a nonzero Flag and no ShapeStyle is matched by its
                    // shapefontfilename to a document text style, and that style's GrTextStyle is
                    // attached; unmatched segments stay unbound.
                    if (segment.Flag != 0 && segment.ShapeStyle == null)
                    {
                        vdTextstyle textstyle = Document.TextStyles.FindName(segment.shapefontfilename);
                        if (textstyle != null)
                            segment.ShapeStyle = textstyle.GrTextStyle;
                    }
                }
            }
            base.Update();
        }

        protected override void OnOwnerChanged()
        {
            base.OnOwnerChanged();
            // When the object is detached from its owner, the render line type is told to refresh
            // its bindings.
            if (Owner == null)
                mgrLineType.UpdateBinds(true);
        }

        #endregion //Methods

        #region Serialization
        public override void Serialize(MiviTro.Serialize.Serializer serializer)
        {
            base.Serialize(serializer);

            // Name and Comment are written from the fields, so a null field is written as null and
            // the getters restore the defaults after loading.
            serializer.Serialize (m_Name, "Name");
            serializer.Serialize (m_Comment, "Comment");
            // Segments, IsDPIScale and DrawMethod are written only when they differ from their
            // defaults: non-empty, true, and not Center.
            if (Segments != null && Segments.Count > 0)
                serializer.Serialize (Segments, "Segments");
            if (IsDPIScale)
                serializer.Serialize (IsDPIScale, "IsDPIScale");
			if (DrawMethod != LineType.LineTypeDrawMethod.Center)
                serializer.Serialize (DrawMethod, "DrawMethod");
        }
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // Fields handled by the base class are consumed first, and returning false for unknown
            // names lets the caller handle them.
            if (base.DeSerialize(deserializer, fieldname, value)) return true;
            switch (fieldname)
            {
                case "Name":
                    // Fields are written directly, without setters, so loading raises no events,
                    // records no history and skips the rename checks.
                    m_Name = (string)value;
                    break;
                case "Comment":
                    m_Comment = (string)value;
                    break;
                case "Segments":
                    mgrLineType.Segments = (LineTypeSegments)value;
                    break;
                case "IsDPIScale":
                    mgrLineType.IsDPIScale = (bool)value;
                    break;
				case "DrawMethod":
                    mgrLineType.DrawMethod = (LineType.LineTypeDrawMethod)value;
                    break;
                default:
                    return false;
            }
            return true;
        }
        #endregion //Serialization
    }   

    /// <summary>
    /// <para>Represent a TypeConverter class for multiline style objects without expand.</para>
    /// </summary>
    public class MultiLineTypeConverterNoExpand : System.ComponentModel.TypeConverter
    {
        #region ITypeDescriptorContext Interface

        /// <summary>
        /// Mirrors LineTypeConverterNoExpand but resolves multiline styles instead of line types.
        /// </summary>
        public override bool GetStandardValuesSupported(System.ComponentModel.ITypeDescriptorContext context)
        {
            return true;
        }
        public override bool CanConvertFrom(System.ComponentModel.ITypeDescriptorContext context, System.Type sourceType)
        {
            if (context == null) return false;
            if (sourceType == typeof(string))
                return true;
            return base.CanConvertFrom(context, sourceType);
        }
        public override object ConvertFrom(System.ComponentModel.ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
        {
            if (value is string)
            {
                try
                {
                    string vStyleName = (string)value;
                    // An unknown style name falls back to MultilineStyles.Standard; without a
                    // document that access throws and is reported as NotSupportedException.
                    vdDocument doc = TypeConverterUtilities.getDocument(context);
                    object style = null;
                    if (doc != null)
                        style = doc.MultilineStyles.FindName(vStyleName);
                    if (style == null)
                        style = doc.MultilineStyles.Standard;
                    return style;
                }
                catch
                {
                    throw new System.NotSupportedException("Can not convert '" + (string)value + "' to vdMultilineStyle type");
                }
            }
            else
                return base.ConvertFrom(context, culture, value);
        }

        public override System.ComponentModel.TypeConverter.StandardValuesCollection GetStandardValues(System.ComponentModel.ITypeDescriptorContext context)
        {
            vdDocument doc = TypeConverterUtilities.getDocument(context);
            if (doc == null)
                return new System.ComponentModel.TypeConverter.StandardValuesCollection(new string[] { });
            // Lists the style objects themselves, shown through ToString, which returns Name.
            return new System.ComponentModel.TypeConverter.StandardValuesCollection(doc.MultilineStyles.GetNotDeletedItemsAndVisibleOnForms());
        }

        #endregion //ITypeDescriptorContext Interface
    }

    /// <summary>
    /// Represent a TypeConverter class for multiline style objects.
    /// </summary>
    public class MultiLineTypeConverter : vdPrimaryTableObjectConverter
    {
        #region ITypeDescriptorContext Interface

        public override bool GetStandardValuesSupported(System.ComponentModel.ITypeDescriptorContext context)
        {
            return true;
        }
        public override bool CanConvertFrom(System.ComponentModel.ITypeDescriptorContext context, System.Type sourceType)
        {
            if (context == null) return false;
            if (sourceType == typeof(string))
                return true;
            return base.CanConvertFrom(context, sourceType);
        }
        /// <summary>
        /// Same lookup and Standard fallback as MultiLineTypeConverterNoExpand, on the
        /// vdPrimaryTableObjectConverter base.
        /// </summary>
        public override object ConvertFrom(System.ComponentModel.ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
        {
            if (value is string)
            {
                try
                {
                    string vStyleName = (string)value;
                    vdDocument doc = TypeConverterUtilities.getDocument(context);
                    object style = null;
                    if (doc != null)
                        style = doc.MultilineStyles.FindName(vStyleName);
                    if (style == null)
                        style = doc.MultilineStyles.Standard;
                    return style;
                }
                catch
                {
                    throw new System.NotSupportedException("Can not convert '" + (string)value + "' to vdMultilineStyle type");
                }
            }
            else
                return base.ConvertFrom(context, culture, value);
        }

        public override System.ComponentModel.TypeConverter.StandardValuesCollection GetStandardValues(System.ComponentModel.ITypeDescriptorContext context)
        {
            vdDocument doc = TypeConverterUtilities.getDocument(context);
            // An empty list is returned when no document can be found.
            if (doc == null)
                return new System.ComponentModel.TypeConverter.StandardValuesCollection(new string[] { });
            return new System.ComponentModel.TypeConverter.StandardValuesCollection(doc.MultilineStyles.GetNotDeletedItemsAndVisibleOnForms());
        }

        #endregion //ITypeDescriptorContext Interface
    }

    /// <summary>
    /// <para>Represents the linetype of a multiline object.</para>
    /// <para>Mivitro Professional .NET supports many multiline styles (line types).</para>
    /// <para>You can define a multiline style so it applies to all vdMlines in the drawing, once you have defined it.</para>
    /// <para>A standard collection of linetypes called vdMultilineStyles exists within the vdDocument object.</para>
    /// <para>vdMultilineStyles is a dictionary collection of vdMultilineStyle objects.</para>
    /// </summary>
    [TypeConverter(typeof(MultiLineTypeConverter))]
    [System.Runtime.InteropServices.ComVisible (true)]
    [System.Runtime.InteropServices.ClassInterface (System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterface (typeof (IvdMultilineStyle))]
    [System.Runtime.InteropServices.GuidAttribute ("47E3E2A4-A90F-4bff-98A5-011D57F2CDD9")]
    public class vdMultilineStyle : vdPrimary, IvdMultilineStyle, ICompareHash
    {
        public const string classname = "vdMultilineStyle";
        #region Members
        /// <summary>
        /// Null until set; the Name getter then supplies "Unonymus".
        /// </summary>
        string mName;
        string mDescription;

        [IgnoreFromObjectWalker]
        vdColor mFillColor;
        bool mVisibleOnForms = true;
        /// <summary>
        /// Both end angles default to 90 degrees, stored in radians (about 1.5708).
        /// </summary>
        double mStartAngle = Geometry.Globals.DegreesToRadians (90);
        double mEndAngle = Geometry.Globals.DegreesToRadians (90);
        /// <summary>
        /// Flags that determine how the start and end of a multiline are drawn.
        /// </summary>
        Constants.VdMultilineFlags mFlags;

        [IgnoreFromObjectWalker]
        vdMultilineStyleElements mElements = new vdMultilineStyleElements();

        [IgnoreFromObjectWalker]
        vdHatchProperties mHatchProperties;
        #endregion //Members

        #region Life Cycle
        /// <summary>
        /// Constructor without parameters
        /// </summary>
        public vdMultilineStyle()
        {
            // Makes this style the owner of its element collection.
            mElements.InternalSetOwner(this);
        }

        /// <summary>
        /// Create new instance
        /// </summary>
        /// <param name="name">Name</param>
        public vdMultilineStyle(string name)
        {
            // Sets the name through the setter; no document is attached, so the owner checks are
            // skipped.
            this.Name = name;
        }


        /// <summary>
        /// Create new instance
        /// </summary>
        /// <param name="doc">vdDocument object</param>
        public vdMultilineStyle(vdDocument doc) :
            this()
        {
            // Attaches the document without registering the style in it.
            SetUnRegisterDocument(doc);
        }
        /// <summary>
        /// Create new instance
        /// </summary>
        /// <param name="doc">vdDocument object</param>
        /// <param name="name">Name</param>
        public vdMultilineStyle(vdDocument doc, string name) :
            this(doc)
        {
            this.Name = name;
        }
        #endregion //Life Cycle

        #region Properties
        /// <summary>
        /// Get/Set the name of the vdMultilineStyle object.
        /// </summary>
        public string Name
        {
            get
            {
                // Lazily supplies "Unonymus" so that a missing name never reads as null.
                if (mName == null)
                    mName = "Unonymus";
                return mName;
            }
            set
            {
                // A case-sensitive comparison: only an identical string counts as unchanged.
                if (String.Compare(value, mName, StringComparison.InvariantCulture) == 0)
                    return;
                if (!RaiseOnBeforeModify("Name", value)) return;

                if (!InvalidTableNameException.IsTableNameValid(value)) throw new InvalidTableNameException();

                if (Owner != null && Owner is vdMultilineStyles)
                {
                    vdMultilineStyles owner = Owner as vdMultilineStyles;
                    // The default style may only change letter case; any other rename throws
                    // CannotRenameException.
                    if (owner.IsDefault(this) && string.Compare(value, mName, StringComparison.InvariantCultureIgnoreCase) != 0)
                        throw new CannotRenameException(this, Name);
                    // A different style already holding the requested name blocks the rename.
                    vdMultilineStyle find = owner.FindName(value);
                    if (find != null && find != this)
                        throw new CannotRenameException(value);
                    // The dictionary is rekeyed from the old mName before the field is
                    // overwritten.
                    owner.DictRename(this, mName, value);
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
        /// Get/Set the description of the vdMultilineStyle object.
        /// </summary>
        public string Description
        {
            get
            {
                // A null description is read as an empty string.
                if (mDescription == null)
                    mDescription = "";
                return mDescription;
            }
            set
            {
                // Compares the raw field, so setting "" while the field is null is not treated as
                // unchanged.
                if (mDescription == value) return;
                if (!RaiseOnBeforeModify("Description", value)) return;
                AddHistory("Description", value);
                if (value == null)
                    mDescription = null;
                else
                    mDescription = new string(value.ToCharArray());
                RaiseOnAfterModify("Description");
            }
        }
        /// <summary>
        /// Get/Set the Start Angle for the Multiline Style
        /// </summary>
        [TypeConverter(typeof(Geometry.DoubleAngularConverter))]
        [GlobalizedDisplayName("StartAngle")]
        [GlobalizedDescription("Get/Set the Start Angle for the Multiline Style.")]
        public double StartAngle
        {
            get
            {
                return mStartAngle;
            }
            set
            {
                // Angles are compared with a tolerance, so a difference below it is treated as no
                // change.
                if (Geometry.Globals.AreEqualLength(StartAngle, value)) return;
                if (!RaiseOnBeforeModify("StartAngle", value)) return;
                AddHistory("StartAngle", value);
                mStartAngle = value;
                RaiseOnAfterModify("StartAngle");
            }
        }
        /// <summary>
        /// Get/Set the End Angle for the Multiline Style
        /// </summary>
        [TypeConverter(typeof(Geometry.DoubleAngularConverter))]
        [GlobalizedDisplayName("EndAngle")]
        [GlobalizedDescription("Get/Set the End Angle for the Multiline Style.")]
        public double EndAngle
        {
            get
            {
                return mEndAngle;
            }
            set
            {
                if (Geometry.Globals.AreEqualLength(EndAngle, value)) return;
                if (!RaiseOnBeforeModify("EndAngle", value)) return;
                AddHistory("EndAngle", value);
                mEndAngle = value;
                RaiseOnAfterModify("EndAngle");
            }
        }
        /// <summary>
        /// Get/Set the flags that determine the start and end draw of the Multiline
        /// </summary>
        [GlobalizedDisplayName("Flags")]
        [GlobalizedDescription("Get/Set the flags that determine the start and end draw of the Multiline.")]
        public Constants.VdMultilineFlags Flags
        {
            get
            {
                return mFlags;
            }
            set
            {
                // An unchanged flag value returns without events or history.
                if (Flags.Equals(value)) return;
                if (!RaiseOnBeforeModify("Flags", value)) return;
                AddHistory("Flags", value);
                mFlags = value;
                RaiseOnAfterModify("Flags");
            }
        }
        /// <summary>
        /// Get/Set the elements of the vdMultilineStyle object
        /// </summary>
        public vdMultilineStyleElements Elements
        {
            get
            {
                return mElements;
            }
            set
            {
                // Raises events even when the same collection is assigned again.
                if (!RaiseOnBeforeModify("Elements", value)) return;
                AddHistory("Elements", value);
                // Null is replaced by a new empty collection, and any other value is cloned, so
                // the caller's collection is not shared with this style.
                if (value == null)
                    mElements = new vdMultilineStyleElements();
                else
                    mElements = value.Clone() as vdMultilineStyleElements;
                RaiseOnAfterModify("Elements");
            }
        }
        /// <summary>
        /// Get/Set the Multiline's fill color of the style
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("FillColor")]
        [GlobalizedDescription("Get/Set the Multiline's fill color of the style.")]
        public vdColor FillColor
        {
            get
            {

                // The hatch fill color, when present, takes priority over this style's own fill
                // color.
                if (mHatchProperties != null &&
                    mHatchProperties.FillColor != null)
                    return mHatchProperties.FillColor;
                if (mFillColor == null)
                {
                    // Created on demand with ByBlock color and owned by this style, so the getter
                    // returns a value whenever no hatch color is used.
                    mFillColor = new vdColor(vdColor.ColorType.ByBlock);
                    mFillColor.InternalSetOwner(this);
                }
                return mFillColor;
            }
            set
            {
                if (!RaiseOnBeforeModify("FillColor", value)) return;
                AddHistory("FillColor", value);
                // The value is copied into the existing color object rather than replacing the
                // reference, so holders of the color returned by the getter see the change.
                if (mHatchProperties != null)
                    mHatchProperties.FillColor.CopyFrom(value);
                else
                    FillColor.CopyFrom(value);
                RaiseOnAfterModify("FillColor");
            }
        }
        /// <summary>
        /// Get/Set the hatch properties of the Multiline style used when flags is Fill_on
        /// </summary>
        [GlobalizedDisplayName("HatchProperties")]
        [GlobalizedDescription("Get/Set the hatch properties of the Multiline style used when flags is Fill_on.")]
        [ScriptSerialize()]
        public vdHatchProperties HatchProperties
        {
            get
            {
                return mHatchProperties;
            }
            set
            {
                if (!RaiseOnBeforeModify("HatchProperties", value)) return;
                AddHistory("HatchProperties", value);
                // A non-null value is copied into a hatch object owned by this style, created if
                // needed and attached to this style's document first.
                if (value != null)
                {
                    if (mHatchProperties == null)
                        mHatchProperties = new vdHatchProperties();
                    mHatchProperties.SetDocument(this.Document, !IsDocumentRegister);
                    mHatchProperties.CopyFrom(value);
                }
                else
                    if (mHatchProperties != null)
                {
                    mHatchProperties = new vdHatchProperties();
                    mHatchProperties.FillMode = Constants.VdConstFill.VdFillModeNone;
                }
                RaiseOnAfterModify("HatchProperties");
            }
        }

        /// <summary>
        /// Plain flag with no events or history.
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

        public override bool Deleted
        {
            get { return base.Deleted; }
            set
            {
                if (Deleted == value) return;
                // Only deletion inside a document is checked; undelete always succeeds.
                if (value && Document != null)
                {
                    // The default style, or one that other objects depend on, throws
                    // CannotDeleteException.
                    if (Document.MultilineStyles.IsDefault(this) || Document.InternalIsTableObjectDependOn(this, true))
                        throw new CannotDeleteException(this);
                }
                base.Deleted = value;
            }
        }
        #endregion //Properties

        #region Methods
        public override void GetTableDependecies(vdTableDependeciesArgs args)
        {
            // Returns when the args decline this style, and also when the base walk already found
            // the target or the style is deleted.
            if (!args.AddSearchObject(this)) return;
            base.GetTableDependecies(args);
            if (args.IsObjectFound) return;
            if (Deleted) return;
            if (Elements != null)
            {
                // Each element reports its own dependencies.
                foreach (vdMultilineStyleElement element in Elements)
                {
                    element.GetTableDependecies(args);
                }
            }
        }

        /// <summary>
        /// Returns the string representation of this instance
        /// </summary>
        /// <returns>This instance's object Name</returns>
        public override string ToString()
        {
            return Name;
        }

        internal override bool SetDocument(Professional.vdObjects.vdDocument document, bool isDocumentUnregister)
        {
            // After the base call, the document is passed on to the element collection, each
            // element and the fill color.
            base.SetDocument(document, isDocumentUnregister);
            Elements.SetDocument(document, IsDocumentRegister);
            foreach (vdMultilineStyleElement e in Elements)
            {
                e.SetDocument(document, isDocumentUnregister);
            }
            // Reading FillColor here may create the default color, or return the hatch color when
            // hatch properties hold one.
            FillColor.SetDocument(document, isDocumentUnregister);
            return true;
        }

        /// <summary>
        /// Copies the properties other vdPrimary object to this vdPrimary object.
        /// </summary>
        /// <remarks>The doc argument is the document where the <c>from</c> vdPrimary belong.</remarks>
        public override void MatchProperties(vdPrimary from, vdDocument thisdocument)
        {
            // Copying from itself is skipped, and a source of another type only gets the base
            // properties.
            if (this == from) return;
            base.MatchProperties(from, thisdocument);

            vdMultilineStyle f = from as vdMultilineStyle;
            if (f == null) return;

            this.StartAngle = f.StartAngle;
            this.EndAngle = f.EndAngle;
            this.Description = f.Description;
            // The name is set after the angles and description, so a CannotRenameException leaves
            // those earlier values already copied.
            this.Name = f.Name;
            // Goes through the setter, so this style receives a clone of the source's elements.
            this.Elements = f.Elements;
            this.FillColor = f.FillColor;
            this.Flags = f.Flags;
            this.HatchProperties = f.HatchProperties;
        }
        #endregion//Methods    
    
        #region Serialization

        public override void Serialize(MiviTro.Serialize.Serializer serializer)
        {
            base.Serialize(serializer);
            // Writes the raw fields; a null name or description is written as null.
            serializer.Serialize(mName, "Name");
            serializer.Serialize(mDescription, "Description");
            serializer.Serialize(mStartAngle, "StartAngle");
            serializer.Serialize(mEndAngle, "EndAngle");
            serializer.Serialize(mFlags, "Flags");
            // Writes the style's own color field, which may be null if FillColor was never read.
            serializer.Serialize(mFillColor, "FillColor");
            serializer.Serialize(Elements, "Elements");
            // Hatch properties are written only when they exist and have a fill mode other than
            // None.
            if (mHatchProperties != null && mHatchProperties.FillMode != Constants.VdConstFill.VdFillModeNone)
                serializer.Serialize(mHatchProperties, "HatchProperties");
        }
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // Base fields are consumed first; unknown names return false.
            if (base.DeSerialize(deserializer, fieldname, value)) return true;
            switch (fieldname)
            {
                case "Name":
                    // Most fields are assigned directly, with no events or history.
                    mName = (string)value;
                    break;
                case "Description":
                    mDescription = (string)value;
                    break;
                case "StartAngle":
                    mStartAngle = (double)value;
                    break;
                case "EndAngle":
                    mEndAngle = (double)value;
                    break;
                case "Flags":
                    // Flags goes through its setter, so loading it raises modify events and
                    // records history.
                    Flags = (Constants.VdMultilineFlags)value;
                    break;
                case "FillColor":
                    mFillColor = (vdColor)value;
                    break;
                case "Elements":
                    // Elements goes through its setter, so the loaded collection is cloned and a
                    // null value becomes an empty collection.
                    this.Elements = (vdMultilineStyleElements)value;
                    break;
                case "HatchProperties":
                    mHatchProperties = (vdHatchProperties)value;
                    break;
                default:
                    return false;
            }
            return true;
        }

        #endregion //Serialization

        public int GetCompareHashCode()
        {
            // The hash is 391 plus the hash of the upper-cased name, so "Standard" and "STANDARD"
            // hash the same; unchecked lets the addition wrap around instead of throwing on
            // overflow.
            return unchecked(17 * 23) + Name.ToUpperInvariant().GetHashCode();
        }
    }
}
