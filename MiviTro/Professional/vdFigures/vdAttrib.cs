using System;
using System.Runtime.InteropServices;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.Professional.Serialize;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;

namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    ///<para>vdAttrib class is a class instantiated in order to use an attribute like:Storing text information related to a drawing etc.</para>
    /// <para>vdAttrib is placed in a block which provides the text information for that block.</para>
    /// <para>A <see cref = "MiviTro.Professional.vdFigures.vdBlockRef">vdBlockRef</see> with vdAttribs holds the information used to extract a display.</para>
    /// <para>For example if the block holds graphical information about a tree the vdAttrib information holds is information like Common Name, Latin, height, Places, etc</para>
    /// <para>A vdAttrib object is totally transformed along with its parent.</para>
    /// <para>A vdAttrib object will be created in a similar manner as other figures.</para>
    /// <para>The creation of the vdAttrib is a 3-step process</para>
    /// <para>1) Create a new text object.</para>
    /// <para>2) Insert the new object into the document as nonvisual (typically by a set-visible-property call)</para>
    /// <para>3) In the properties of the object enter the specifications (name, prompt, default value, values etc).</para>
    /// <para>The graphical representation that is provided by the text object.</para>
    ///</summary>
    /// <remarks>
    /// <para>When a vdAttrib is not used into a vdBlockRef object, then the vdAttrib will always visible. To achieve visibility of the text information attached via a vdAttrib instance to a vdBlockRef the properties vdAttrib.InVisibleMode
    ///and vdBlockRef.MakeVisible should be false in both cases.</para>
    /// <para>The new feature Attribute manager add some extra capabilities to vdAttrib instances</para>
    /// <para>Must use vdDocument.OpenAttribute/CloseAttribute to edit the attribute. If the attributes are more than one, then only one dialog must be opened.</para>
    /// <para>Use the vdDocument.GlobalVisibilityMode to set the visibility mode for attributes.</para>
    /// <para>Use the IsConstant property to disallow editing. (users can readonly by using the vdDocument.OpenAttribute/CloseAttribute methods).</para>
    /// <para>Use the IsLockedPosition property to disallow moving of the text.</para>
    /// <para>vdAttributes could use the <see cref="MiviTro.Render.grTextFormater"/> class to format the strings. Please look to vdDocument.GlobalRenderProperties.TextFormater property.</para>
    ///</remarks>
    /// <example>
    /// <code>
    /// <see cref="MiviTro.Professional.vdFigures.vdAttribDef"/>.cs example function.
    /// vdAttributeDefinitions1.cs
    /// </code>
    /// </example>
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("DD8D97A9-DA41-49DC-A805-E87D1873C201")]
    [ComVisible(true)]
    [ComDefaultInterface(typeof(IvdAttrib))]
    public sealed class vdAttrib : vdText, IvdAttrib
    {
        public const string classname = "vdAttrib";
        private bool mInVisibleMode;
        private string mValueString;
        private string mTagString;
        private bool mIsConstant;
        double mBoxWidth;
        /// <summary>
        /// <para>Initializes a new instance of vdAttrib.</para>
        ///</summary>
        /// <param name = "doc">
        /// <para>parent document</para>
        /// </param>
        /// <remarks>
        /// <para>This constructor is not enumerated in the list of constructors because this is a Professional feature.</para>
        /// </remarks>
        public vdAttrib(vdDocument doc)
            : this()
        {
            // The document is attached before the defaults are applied, so the defaults can be
            // read from that document.
            this.SetUnRegisterDocument(doc);
            this.setDocumentDefaults();
        }

        /// <summary>
        /// mIsLockedPosition property
        /// </summary>
        private bool mIsLockedPosition = true;

        /// <summary>
        /// vdAttrib Constructor.
        /// </summary>
        ///
        public vdAttrib()
        {
        }

        /// <summary>
        /// <para>Gets/Sets the string of the attribute.</para>
        /// </summary>
        [GlobalizedCategory("Text")]
        [GlobalizedDescription("Gets the Value string of the vdAttrib object.")]
        [GlobalizedDisplayName("TextString")]
        [ScriptSerialize("", CharacterAnalyzer = true)]
        public override string TextString
        {
            // The displayed text of an attribute is its value, so reads go straight to
            // ValueString.
            get
            {
                return ValueString;
            }
            // Writes go through the ValueString setter, so they get the same events, history and
            // conversion.
            set
            {
                ValueString = value;
            }
        }

        internal override string DisplayString
        {
            // Same mapping as TextString: the display string is the attribute value, not the tag.
            get
            {
                return ValueString;
            }
            set
            {
                ValueString = value;
            }
        }

        /// <summary>
        /// <para>Get/Set a value indicating if the Attribute Definition of the object is constant.</para>
        /// </summary>
        /// <remarks>
        ///<para>If the IsConstant property is set to true then the Attribute Manager will disallow the editing of the attribute.</para>
        /// <para>The user whom uses the vdAttribManager will anyway be able using readonly textboxes to see the attribute.</para>
        /// <para>Use the the vdDocument.OpenAttribute/CloseAttribute methods that do not show the dialog.</para>
        /// </remarks>
        [ScriptSerialize(false)]
        [GlobalizedCategory("Misc")]
        [GlobalizedDescription("Get/Set a value indicating if the Attribute Definition of the object is constant.")]
        [GlobalizedDisplayName("IsConstant")]
        public bool IsConstant
        {
            get
            {
                return mIsConstant;
            }
            set
            {
                // An unchanged value returns early, so no events fire and no history entry is
                // added.
                if (this.IsConstant.Equals(value))
                {
                    return;
                }
                // A before-modify handler can cancel the change; the field then keeps its old
                // value and nothing is recorded.
                if (!RaiseOnBeforeModify("IsConstant", value)) return;
                // History is recorded before the field changes, and the after-modify event fires
                // only once the new value is stored.
                AddHistory("IsConstant", value);
                mIsConstant = value;
                RaiseOnAfterModify("IsConstant");
            }
        }

        /// <summary>
        /// equals to the mIsLockedPosition property.
        /// </summary>
        /// <remarks>
        /// <para>If the IsLocked property is true then the Attribute Manager will disallow the editing of the attributes position.</para>
        /// </remarks>
        [ScriptSerialize(true)]
        [GlobalizedCategory("Misc")]
        [GlobalizedDescription("Get/Set a value indicating if the Attribute Definition of the object has Locked Position.")]
        [GlobalizedDisplayName("IsLockedPosition")]
        public bool IsLockedPosition
        {
            get
            {
                return mIsLockedPosition;
            }
            set
            {
                // Same pattern as IsConstant: skip unchanged values, allow cancelling, record
                // history, then store.
                if (this.IsLockedPosition.Equals(value))
                {
                    return;
                }
                if (!RaiseOnBeforeModify("IsLockedPosition", value)) return;
                AddHistory("IsLockedPosition", value);
                mIsLockedPosition = value;
                RaiseOnAfterModify("IsLockedPosition");
            }
        }

        /// <summary>
        /// <para>Get/Set the visibility property of the vdAttrib object.</para>
        /// </summary>
        /// <remarks>
        /// <para>Set it to true whereas we don't want to display the attribute.</para>
        /// <para>When a vdAttrib is not used into a vdBlockRef object, then the vdAttrib will always visible.</para>
        /// <para>To achieve visibility of the text information attached via a vdAttrib instance to a vdBlockRef the properties vdAttrib.InVisibleMode</para>
        /// <para>and vdBlockRef.MakeVisible should be false in both cases.</para>
        ///</remarks>
        [ScriptSerialize(false)]
        [GlobalizedCategory("Misc")]
        [GlobalizedDescription("Get/Set the visibility property of the vdAttrib object.")]
        [GlobalizedDisplayName("InVisibleMode")]
        public bool InVisibleMode
        {
            get
            {
                return this.mInVisibleMode;
            }
            set
            {
                // Same skip, cancel, history, store order as the other flag setters.
                if (this.InVisibleMode.Equals(value))
                {
                    return;
                }
                if (!RaiseOnBeforeModify("InVisibleMode", value)) return;
                AddHistory("InVisibleMode", value);
                this.mInVisibleMode = value;
                RaiseOnAfterModify("InVisibleMode");
            }
        }

        /// <summary>
        /// <para>Get/Set the default value string of the vdAttrib object.</para>
        /// </summary>
        /// <remarks>
        /// <para>Empty string will be assigned to <b>Value</b> default value.</para>
        /// </remarks>
        ///  <example>
        /// <code>
        /// <see cref="MiviTro.Professional.vdFigures.vdAttribDef"/>.cs example function.
        /// vdAttributeDefinitions1.cs
        /// </code>
        /// </example>
        [ScriptSerialize("")]
        [GlobalizedCategory("Text")]
        [GlobalizedDescription("Get/Set the default value string of the vdAttrib object.")]
        [GlobalizedDisplayName("ValueString")]
        public string ValueString
        {
            get
            {
                // A null field reads as "Value", so this getter never returns null.
                if (this.mValueString == null)
                {
                    this.mValueString = "Value";
                }
                return this.mValueString;
            }
            set
            {
                // The comparison uses the stored, already-converted value, so an input that
                // converts to the current value still raises events and adds history.
                if (this.ValueString.Equals(value))
                {
                    return;
                }
                if (!RaiseOnBeforeModify("ValueString", value)) return;
                AddHistory("ValueString", value);
                // The stored text is the input after TestUnderLine and vdfReader.ConvertString, so
                // reading it back may not return exactly what was assigned.
                this.mValueString = vdfReader.ConvertString(TestUnderLine(value));
                RaiseOnAfterModify("ValueString");
            }
        }

        /// <summary>
        /// <para>Performs additional custom processes after some ValueString associated with document.</para>
        /// </summary>
        /// <param name = "document">
        /// <para>The current document.</para>
        /// </param>
        protected override void OnDocumentSelected(vdDocument document)
        {
            // The base class does its work first, then the raw field is normalized.
            base.OnDocumentSelected(document);
            // Values loaded by DeSerialize are stored without going through the setter, so
            // TestUnderLine is applied here once the object has a document.
            this.mValueString = TestUnderLine(this.mValueString);
        }

        /// <summary>
        /// <para>Get/Set the string which identifies each occurrence of the attribute.</para>
        /// </summary>
        ///  <example>
        /// <code>
        /// <see cref="MiviTro.Professional.vdFigures.vdAttribDef"/>.cs example function.
        /// vdAttributeDefinitions1.cs
        /// </code>
        /// </example>
        [ScriptSerialize("")]
        [GlobalizedCategory("Text")]
        [GlobalizedDescription("Get/Set the string which identifies each occurrence of the attribute.")]
        [GlobalizedDisplayName("TagString")]
        public string TagString
        {
            get
            {
                if (this.mTagString == null)
                {
                    this.mTagString = "Tag";
                }
                return this.mTagString;
            }
            set
            {
                // The getter replaces null with "Tag", so assigning "Tag" to an unset tag returns
                // here with no events.
                if (this.TagString.Equals(value))
                {
                    return;
                }
                if (!RaiseOnBeforeModify("TagString", value)) return;
                AddHistory("TagString", value);
                // A null tag is stored as null and reads back as "Tag" through the getter.
                if (value == null)
                {
                    this.mTagString = null;
                }
                else
                {
                    // The value is copied into a new string instance rather than keeping the
                    // caller's reference.
                    this.mTagString = new string(value.ToCharArray());
                }
                RaiseOnAfterModify("TagString");
            }
        }

        /// <summary>
        /// <para>Set the properties to this vdPrimary object from the specified vdPrimary.</para>
        /// </summary>
        /// <param name="_from">
        /// <para>The source <see cref="MiviTro.Professional.vdObjects.vdPrimary"/> from which to get the properties.</para>
        /// </param>
        /// <param name="thisdocument">
        /// <para>The parent <see cref = "MiviTro.Professional.vdObjects.vdDocument">vdDocument</see>.</para>
        /// </param>
        public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
        {
            // Matching an object against itself would only fire redundant events, so it returns at
            // once.
            if (object.ReferenceEquals(this, _from))
            {
                return;
            }
            base.MatchProperties(_from, thisdocument);

            // A source that is not a vdAttrib only supplies the base text properties.
            vdAttrib sourceAttrib = _from as vdAttrib;
            if (sourceAttrib == null)
            {
                return;
            }
            // Public setters are used so that each copied value raises events and adds history;
            // values that are already equal are skipped.
            this.InVisibleMode = sourceAttrib.InVisibleMode;
            this.ValueString = sourceAttrib.ValueString;
            this.TagString = sourceAttrib.TagString;
            this.IsConstant = sourceAttrib.IsConstant;
            this.IsLockedPosition = sourceAttrib.IsLockedPosition;
        }

        /// <summary>
        /// <para>Sets the properties to enter the add objects state.</para>
        /// </summary>
        public override void InitializeProperties()
        {
            // Fields are set directly, so initialization raises no events and adds no history; the
            // base class runs last.
            this.mInVisibleMode = false;
            mIsConstant = false;
            mIsLockedPosition = true;
            this.mValueString = "Value";
            this.mTagString = "Tag";
            base.InitializeProperties();
        }

        /// <summary>
        /// <para>Return the Description of this Figure.</para>
        /// </summary>
        public override string ToString()
        {
            // The description is looked up by type name, so the dictionary needs an entry named
            // "vdAttrib".
            return (string)GlobalizedDictionary.Dictionary[this.GetType().Name];
        }

        /// <summary>
        /// <para>Determines if the figure should be visible when displayed or printed.</para>
        /// </summary>
        /// <returns>
        /// <para>True if the figure is either Visible or ViewDependent visibility property and not in invisible mode, false otherwise.</para>
        /// </returns>
        /// <remarks>
        ///<para>To achieve visibility of the text information attached via a vdAttrib instance to a vdBlockRef the properties vdAttrib.InVisibleMode
        ///and vdBlockRef.MakeVisible should be false in both cases.</para>
        ///</remarks>
        public override bool IsVisible()
        {
            // Both conditions must hold: a visible figure in invisible mode is still hidden.
            return (!this.InVisibleMode) && base.IsVisible();
        }

        public bool CheckInvisibleMode()
        {
            // With no document there is no global attribute mode to consult, so the attribute
            // counts as shown.
            if (Document == null) return true;
            // An explicitly invisible figure is hidden whatever the global attribute mode is.
            if (visibility == vdFigure.VisibilityEnum.Invisible)
            {
                return false;
            }
            switch (Document.GlobalRenderProperties.AttributesMode)
            {
                // In Normal mode the attribute's own flag decides: shown unless InVisibleMode is
                // true.
                case vdRenderGlobalProperties.AttributesModeEnum.Normal:
                    return !InVisibleMode;
                case vdRenderGlobalProperties.AttributesModeEnum.Off:
                    return false;
                case vdRenderGlobalProperties.AttributesModeEnum.On:
                    return true;
                // Mode values that are not listed fall through and return InVisibleMode unchanged.
                default:
                    break;
            }
            return InVisibleMode;
        }

        /// <summary>
        /// <para>vdAttrib is an mtext only if the BoxWidth property is defined or the ValueString is a multiline text or has formatting codes.</para>
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        public bool IsMText
        {
            get
            {
                // Any nonzero box width turns on multiline rendering. This is an exact comparison,
                // unlike the tolerance check in the BoxWidth setter.
                return this.mBoxWidth != 0 || (!vdMText.ISMTEXTSIMPLE(this.ValueString, false));
            }
        }

        /// <summary>
        /// <para>Gets/Sets the width of the multiline text box in drawing units.</para>
        ///</summary>
        [System.ComponentModel.Editor(typeof(MiviTro.Professional.PropertyList.getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
        [System.ComponentModel.TypeConverter(typeof(MiviTro.Geometry.DoubleLinearConverter))]
        [GlobalizedCategory("Geometry")]
        [GlobalizedDescription("The width of the Mtext object in drawing units.Lines are broken if they exceed this value.")]
        [GlobalizedDisplayName("BoxWidth")]
        [ScriptSerialize(0.0)]
        public double BoxWidth
        {
            get
            {
                return mBoxWidth;
            }
            set
            {
                // Lengths within the geometry tolerance count as equal, so tiny edits are ignored
                // without events or history.
                if (MiviTro.Geometry.Globals.AreEqualLength(BoxWidth, value))
                {
                    return;
                }
                if (!RaiseOnBeforeModify("BoxWidth", value)) return;
                AddHistory("BoxWidth", value);
                mBoxWidth = value;
                RaiseOnAfterModify("BoxWidth");
            }
        }
        /// <summary>
        /// This is a cached rendering helper. It is rebuilt lazily and cleared by Update.
        /// </summary>
        vdMText mtext;
        private vdMText getMText()
        {
            // Null means single-line text, and callers fall back to the base vdText behavior.
            if (!IsMText) return null;
            if (mtext == null)
            {
                mtext = new vdMText();
            }
            // Base properties are copied first, so the explicit assignments below override
            // anything MatchProperties set.
            mtext.MatchProperties(this, null);
            mtext.TextString = ValueString;
            mtext.Thickness = Thickness;

            grTextStyle textStyleObj = Style.GrTextStyle;
            // The text is laid out at the style's ascent height, and the box width is rescaled by
            // the same ratio so that line breaks fall in the same places.
            mtext.Height = textStyleObj.Ascent;
            // For example, BoxWidth 10, Height 2 and Ascent 1 give an mtext box width of 5. A
            // Height of zero makes this division infinite or NaN.
            mtext.BoxWidth = this.BoxWidth * textStyleObj.Ascent / Height;

            mtext.HorJustify = HorJustify;
            // Bottom and Top carry over as they are. Baseline has no separate case here and is
            // drawn as Bottom.
            if (VerJustify == Constants.VdConstVerJust.VdTextVerBottom)
            {
                mtext.VerJustify = Constants.VdConstVerJust.VdTextVerBottom;
            }
            else if (VerJustify == Constants.VdConstVerJust.VdTextVerTop)
            {
                mtext.VerJustify = Constants.VdConstVerJust.VdTextVerTop;
            }
            else if (VerJustify == Constants.VdConstVerJust.VdTextVerBaseLine)
            {
                mtext.VerJustify = Constants.VdConstVerJust.VdTextVerBottom;
            }
            else mtext.VerJustify = VerJustify;
            mtext.Style = Style;
            // The helper is flagged ExcludeFromList so it stays out of the draw list; it is drawn
            // only through this attribute.
            mtext.Draw3DFlag = MiviTro.Render.Draw3DFlagEnum.ExcludeFromList;
            return mtext;
        }

        internal override MiviTro.Geometry.Vector JustificationOffsets(grTextStyle style)
        {
            if (getMText() == null) return base.JustificationOffsets(style);//text single line.
            // The mtext applies justification itself, so no further offset is added here.
            return new MiviTro.Geometry.Vector(0, 0, 0);
        }

        /// <summary>
        /// <para>Updates the object and discards the cached multiline text.</para>
        /// </summary>
        public override void Update()
        {
            base.Update();
            // The cache is dropped after the base update so the next draw rebuilds it from current
            // properties.
            mtext = null;
        }


        /// <summary>
        /// <para>Gets the area of the object.</para>
        ///</summary>
        /// <seealso cref = "MiviTro.Professional.vdPrimaries.vdFigure">vdFigure</seealso>
        /// <seealso cref = "MiviTro.Geometry.Box">Box</seealso>
        /// <seealso cref = "MiviTro.Professional.vdPrimaries.vdFigure.BBox">vdFigure.BBox</seealso>
        ///<returns>
        /// A Box object
        ///</returns>
        public override MiviTro.Geometry.Box TextBox
        {
            get
            {
                // Box and drawing both come from the same cached mtext when the attribute is
                // multiline.
                vdMText mt = getMText();
                if (mt == null)
                    return base.TextBox;
                return mt.TextBox;
            }
        }

        internal override vdRender.DrawStatus DrawContentText(vdRender render)
        {
            vdMText mt = getMText();
            if (mt == null)
                return base.DrawContentText(render);
            return mt.Draw(render);
        }

        ///<summary>
        /// Serializes vdAttrib .
        /// </summary>
        public override void Serialize(Serializer serializer)
        {
            // Raw fields are written, so an unset tag or value is written as null rather than as
            // "Tag" or "Value".
            base.Serialize(serializer);
            serializer.Serialize(this.mTagString, "TagString");
            serializer.Serialize(this.mValueString, "ValueString");
            // The flags are written only when they differ from their defaults (InVisibleMode
            // false, IsConstant false, IsLockedPosition true). A reader that finds a flag missing
            // must assume its default.
            if (this.mInVisibleMode)
                serializer.Serialize(this.mInVisibleMode, "InVisibleMode");
            if (this.mIsConstant)
            {
                serializer.Serialize(this.mIsConstant, "IsConstant");
            }
            if (!this.mIsLockedPosition)
            {
                serializer.Serialize(this.mIsLockedPosition, "IsLockedPosition");
            }
        }

        /// <summary>
        /// DeSerializes a vdAttrib Object .
        /// </summary>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // TextString is consumed and ignored before the base class sees it, because the value
            // arrives separately as ValueString.
            if (fieldname == "TextString")
            {
                return true;
            }
            if (base.DeSerialize(deserializer, fieldname, value))
            {
                return true;
            }
            if (fieldname == "TagString")
            {
                // Loaded fields are set without events or history. ValueString is normalized later
                // in OnDocumentSelected.
                this.mTagString = (string)value;
            }
            else if (fieldname == "ValueString")
            {
                this.mValueString = (string)value;
            }
            else if (fieldname == "InVisibleMode")
            {
                this.mInVisibleMode = (bool)value;
            }
            else if (fieldname == "IsConstant")
            {
                this.mIsConstant = (bool)value;
            }
            else if (fieldname == "IsLockedPosition")
            {
                this.mIsLockedPosition = (bool)value;
            }
            else
                return false;
            return true;
        }

        public override int GetCompareHash()
        {
            // Only the tag, value and invisible flag are mixed in, using multiplier 23.
            // IsConstant, IsLockedPosition and BoxWidth do not affect the hash, and in an
            // unchecked context the int arithmetic wraps on overflow.
            return (((((base.GetCompareHash() * 23) + this.TagString.GetHashCode()) * 23) + this.ValueString.GetHashCode()) * 23) + this.InVisibleMode.GetHashCode();
        }
    }
}
