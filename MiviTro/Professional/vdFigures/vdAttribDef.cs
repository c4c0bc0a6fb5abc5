using System;
using System.Runtime.InteropServices;
using MiviTro.Serialize;
using MiviTro.Professional.Serialize;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    ///<para>vdAttribDef class is used in order to define the characteristics to an <see cref = "MiviTro.Professional.vdFigures.vdAttrib">vdAttrib</see> instance.</para>
    /// <para>A vdAttribDef is placed in a vdBlock in order to define the attributes that a vdBlock containing several vdAttrib instances should have.</para>
    /// <para>vdAttribDef  is totally transformed along with the <see cref = "MiviTro.Professional.vdFigures.vdBlock">vdBlock</see> that contains it.</para>
    /// <para>The creation of the vdAttribDef  is a 3-step process</para>
    /// <para>1) Create a new text object.</para>
    /// <para>2) Insert the new object into the document as nonvisual (typically by a set-visible-property call)</para>
    /// <para>3) In the properties of the object enter the specifications (name, prompt, default value, values etc).</para>
    /// <para>The graphical representation that is provided by the text object.</para>
    ///</summary>
    /// <remarks>The josn serialization of vdAttribDef class has the TextString property changed to TagString</remarks>
    /// <example>
    ///<code>
    /// <para>Attributes with Attributes Manager
    /// //visual basic example
    ///'Get the current BlockRef and open it so as this block's attributes to appear in attribute manager.
    ///WithDVBAXDocument1.Document.CommandAction.ActiveLayOut.
    ///DIM  bl AS vdBlockRef
    ///SET bl = withDVBAXDocument1.Document.CommandAction.UserSelection.UserOrder.Item(1)
    ///withDVBAXDocument1.Document.OpenAttribute(bl)
    ///'Close the Attribute Manager
    /// withDVBAXDocument1.Document.CloseAttribute(bl)
    /// //VB.net example
    ///Dim blockRef As VDBAXLib.vdBlockRef = VDBAXDVControl.Document.CommandAction.ActiveLayOut.InsertBlock(1, 1, "bl1", 20)
    ///Dim in2 As VDBAXLib.vdBlockRef = VDBAXDVControl.Document.CommandAction.ActiveLayOut.InsertBlock(1, 2, "bl1", 20)
    ///blockRef.InVisibleMode = False
    ///defAs As vdAttribDef, attAs vdAttrib
    ///defDlgAs New
    ///VDAttributeDefinition()
    ///dlg.vdAttrib.Enabled = False
    ///dlg.vdDelete.Enabled = False  dlg.AttributeManagerEnabled = False
    ///defDlg.vdPrompt.Visible = True defDlg. vdPrompt2.Visible = True
    ///IfblockRef.Blocks.Document.AttributeDefinitionsDialog(blockRef, defDlg.Handle.ToInt64()) = GlobalObjects.IDYES Then
    ///blockRef.MakeVisible = False
    ///withblockRef
    ///For Each def In.AttribDefs
    ///att = def.CreateDefaultAttrib()
    ///TryblockRef.Blocks.Document.
    ///AttributeValues(att, blockRef, in2.Handle.ToInt64())
    ///Catch ex As Exception
    ///MsgBox(ex.Message)
    ///EndTry
    ///blockRef.Append(att)
    ///Next
    ///EndWith
    ///EndIf
    /// */
    /// </para>
    /// </code>
    /// </example>
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("A63317FB-FE0A-4412-9141-5D0C07054621")]
    [ComVisible(true)]
    [ComDefaultInterface(typeof(IvdAttribDef))]
    public sealed class vdAttribDef : vdText, IvdAttribDef
    {
        public const string classname = "vdAttribDef";
        private bool mInVisibleMode;
        private string mValueString;
        private string mPromptString;
        private string mTagString;
        private bool mIsConstant;
        private string mDrawString;
        /// <summary>
        /// <para>Initializes a new instance of vdAttribDef.</para>
        ///</summary>
        /// <param name = "doc">
        /// <para>parent document</para>
        /// </param>
        /// <remarks>
        /// <para>This constructor is not enumerated in the list of constructors because this is a Professional feature.</para>
        /// </remarks>
        public vdAttribDef(vdDocument doc)
            : this()
        {
            // The document is attached first so that setDocumentDefaults can read from it.
            this.SetUnRegisterDocument(doc);
            this.setDocumentDefaults();
        }

        /// <summary>
        /// mIsLockedPosition property
        /// </summary>
        private bool mIsLockedPosition = true;

        /// <summary>
        /// vdAttribDef Constructor.
        /// </summary>
        ///
        public vdAttribDef()
        {
        }

        /// <summary>
        /// <para>Gets/Sets the string of the attribute.</para>
        /// </summary>
        [GlobalizedCategory("Text")]
        [GlobalizedDescription("Gets the Value string of the vdAttribDef object.")]
        [GlobalizedDisplayName("TextString")]
        [ScriptSerialize("", CharacterAnalyzer = true)]
        public override string TextString
        {
            // A definition shows its tag, not its value. The property has no setter here.
            get
            {
                if (this.mTagString == null)
                {
                    this.mTagString = "Tag";
                }
                // A draw string set through SetDrawString overrides the tag for display only; the
                // tag itself is unchanged.
                if (this.mDrawString != null) return this.mDrawString;
                return this.mTagString;
            }
        }

        internal override string DisplayString
        {
            get
            {
                // Unlike vdAttrib, edits to a definition's display string go to TagString.
                return TagString;
            }
            set
            {
                TagString = value;
            }
        }

        /// <summary>
        /// <para>Get/Set a value indicating if the Attribute Definition is constant.</para>
        /// </summary>
        /// <remarks>
        ///<para>If the IsConstant property is set to true then the Attribute Manager will disallow the editing of the attribute.</para>
        /// <para>The user whom uses the vdAttribManager will anyway be able using readonly textboxes to see the attribute.</para>
        /// <para>Use the the vdDocument.OpenAttribute/CloseAttribute methods that do not show the dialog.</para>
        /// </remarks>
        [ScriptSerialize(false)]
        [GlobalizedCategory("Misc")]
        [GlobalizedDescription("Get/Set a value indicating if the Attribute Definition is constant.")]
        [GlobalizedDisplayName("IsConstant")]
        public bool IsConstant
        {
            get
            {
                return mIsConstant;
            }
            set
            {
                // An unchanged value returns early; otherwise the cancel check, history, store and
                // after-event run in that order.
                if (this.IsConstant.Equals(value))
                {
                    return;
                }
                if (!RaiseOnBeforeModify("IsConstant", value)) return;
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
                // Same skip, cancel, history, store order as IsConstant.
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
        /// <para>Get/Set if the attributes will be visible or not.</para>
        /// </summary>
        /// <remarks>
        /// <para>If InVisibleMode is true then the attributes will be inisible.</para>
        /// </remarks>
        [ScriptSerialize(false)]
        [GlobalizedCategory("Misc")]
        [GlobalizedDescription("Get/Set if the attributes will be visible or not.")]
        [GlobalizedDisplayName("InVisibleMode")]
        public bool InVisibleMode
        {
            get
            {
                return this.mInVisibleMode;
            }
            set
            {
                // Same skip, cancel, history, store order as IsConstant.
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
        /// <para>Get/Set the default value string of the vdAttribDef object.This value will get by default vdAttrib objects when inserted.</para>
        /// </summary>
        /// <remarks>
        /// <para>Empty string will be assigned to <b>Value</b> default value.</para>
        /// </remarks>
        [ScriptSerialize("", CharacterAnalyzer = true)]
        [GlobalizedCategory("Text")]
        [GlobalizedDescription("Get/Set the default value string of the vdAttribDef object.This value will get by default vdAttrib objects when inserted.")]
        [GlobalizedDisplayName("ValueString")]
        public string ValueString
        {
            get
            {
                // A null field reads as "Value", and vdAttribs created by CreateDefaultAttrib
                // receive this value.
                if (this.mValueString == null)
                {
                    this.mValueString = "Value";
                }
                return this.mValueString;
            }
            set
            {
                if (this.ValueString.Equals(value))
                {
                    return;
                }
                if (!RaiseOnBeforeModify("ValueString", value)) return;
                AddHistory("ValueString", value);
                // Unlike vdAttrib, the value is stored without TestUnderLine or ConvertString,
                // only as a new string copy. Null stores null, which reads back as "Value".
                if (value == null)
                {
                    this.mValueString = null;
                }
                else
                {
                    this.mValueString = new string(value.ToCharArray());
                }
                RaiseOnAfterModify("ValueString");
            }
        }

        /// <summary>
        /// <para>Get/Set the prompt string.</para>
        /// </summary>
        [ScriptSerialize("")]
        [GlobalizedCategory("Text")]
        [GlobalizedDescription("Get/Set the prompt string.")]
        [GlobalizedDisplayName("PromptString")]
        public string PromptString
        {
            get
            {
                // A null prompt reads as "Prompt", so this getter never returns null.
                if (this.mPromptString == null)
                {
                    this.mPromptString = "Prompt";
                }
                return this.mPromptString;
            }
            set
            {
                if (this.PromptString.Equals(value))
                {
                    return;
                }
                if (!RaiseOnBeforeModify("PromptString", value)) return;
                AddHistory("PromptString", value);
                // Null stores null, which reads back as "Prompt"; any other value is copied into a
                // new string.
                if (value == null)
                {
                    this.mPromptString = null;
                }
                else
                {
                    this.mPromptString = new string(value.ToCharArray());
                }
                RaiseOnAfterModify("PromptString");
            }
        }

        /// <summary>
        /// <para>Get/Set the string which identifies each occurrence of the attribute.</para>
        /// </summary>
        ///  <example>
        /// <code>
        /// <para>
        /// Attributes with Attributes Manager
        /// 
        /// //Visual Basic example
        ///WithvdDocument1.Document.CommandAction.ActiveLayOut.
        ///Dim   In1 As vdBlockRef
        ///SetIn1=
        ///vdDocument1.Document.CommandAction.UserSelection.UserOrder.Item(1)
        ///vdDocument1.Document.OpenAttribute(In1)
        ///vdDocument1.Document.CloseAttribute(block)
        /// 
        /// //VB.net example
        /// Dim blockRef As MiviTro.Professional.vdFigures.vdBlockRef =
        ///VDControl.Document.CommandAction.ActiveLayOut.
        ///InsertBlock(1, 1, "bl1", 20)
        ///blockRef.InVisibleMode = False
        ///Dim def As vdAttribDef, att As vdAttrib
        ///Dim dlg As New VDAttributeDefinition()
        ///    dlg.vdAttrib.Enabled = False
        ///    dlg.vdDelete.Enabled = False
        ///    dlg.AttributeManagerEnabled = False
        ///    dlg.vdPrompt.Visible = True
        ///    dlg.vdPrompt2.Visible = True
        ///    If blockRef.Blocks.Document.AttributeDefinitionsDialog
        ///(blockRef, dlg.Handle.ToInt64()) = GlobalObjects.IDYES Then
        ///        blockRef.MakeVisible = False
        ///        With blockRef
        ///            For Each def In .AttribDefs
        ///                att = def.CreateDefaultAttrib()
        ///                Try
        ///                    blockRef.Blocks.Document.
        ///AttributeValues(att, blockRef, in2.Handle.ToInt64())
        ///                Catch ex As Exception
        ///                    MsgBox(ex.Message)
        ///                End Try
        ///                .Append(att)
        ///            Next
        ///        End With
        ///    End If
        /// </para>
        /// </code>
        ///</example>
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
                // The comparison uses the stored tag, so an input that converts to the current tag
                // may still raise events.
                if (this.TagString.Equals(value))
                {
                    return;
                }
                if (!RaiseOnBeforeModify("TagString", value)) return;
                AddHistory("TagString", value);
                // The tag is passed through vdfReader.ConvertString before it is stored.
                mTagString = vdfReader.ConvertString(value);
                RaiseOnAfterModify("TagString");
            }
        }

        /// <summary>
        /// This changes only what TextString returns. There are no events and no history, and null
        /// restores display of the tag.
        /// </summary>
        internal void SetDrawString(string str)
        {
            mDrawString = str;
        }
        internal vdAttrib CreateDefaultAttrib()
        {
            // The new attrib has no document; the caller attaches it, for example by appending it
            // to a block reference.
            vdAttrib resultAttr = new vdAttrib();
            // Because the source is a vdAttribDef, vdAttrib.MatchProperties copies only the base
            // text properties, so the attribute fields are copied one by one below.
            resultAttr.MatchProperties(this, null);//parent not assigned.
            resultAttr.TagString = TagString;
            resultAttr.InVisibleMode = InVisibleMode;
            // The assigned value goes through the vdAttrib setter, so the attrib stores its
            // converted form.
            resultAttr.ValueString = ValueString;
            resultAttr.IsConstant = IsConstant;
            resultAttr.IsLockedPosition = IsLockedPosition;
            return resultAttr;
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

            // A source that is not a vdAttribDef only supplies the base text properties.
            vdAttribDef sourceAttrib = _from as vdAttribDef;
            if (sourceAttrib == null)
            {
                return;
            }
            // Public setters are used so that each copied value raises events and adds history;
            // values that are already equal are skipped.
            this.InVisibleMode = sourceAttrib.InVisibleMode;
            this.ValueString = sourceAttrib.ValueString;
            this.TagString = sourceAttrib.TagString;
            this.PromptString = sourceAttrib.PromptString;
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
            this.mPromptString = "Prompt";
            this.mTagString = "Tag";
            base.InitializeProperties();
        }

        /// <summary>
        /// <para>Return the Description of this Figure.</para>
        /// </summary>
        public override string ToString()
        {
            // The description is looked up by type name, so the dictionary needs an entry named
            // "vdAttribDef".
            return (string)GlobalizedDictionary.Dictionary[this.GetType().Name];
        }
        /// <summary>
        /// <para>Serializes vdAttribDef .</para>
        /// </summary>
        public override void Serialize(Serializer serializer)
        {
            // Raw fields are written, so unset strings are written as null rather than as their
            // default text.
            base.Serialize(serializer);
            serializer.Serialize(this.mTagString, "TagString");
            serializer.Serialize(this.mValueString, "ValueString");
            serializer.Serialize(this.mPromptString, "PromptString");
            // The flags are written only when they differ from their defaults (false, false,
            // true), so a reader must assume those defaults when a flag is missing.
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
        /// <para>DeSerializes a vdAttribDef Object .</para>
        /// </summary>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {

            // No TextString check comes first here, so any TextString field is passed to the base
            // class.
            if (base.DeSerialize(deserializer, fieldname, value))
            {
                return true;
            }
            if (fieldname == "TagString")
            {
                // Loaded fields are set without events, history or string conversion.
                this.mTagString = (string)value;
            }
            else if (fieldname == "ValueString")
            {
                this.mValueString = (string)value;
            }
            else if (fieldname == "PromptString")
            {
                this.mPromptString = (string)value;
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
            // Only the tag and value are mixed in, using multiplier 23. PromptString and the flags
            // do not affect the hash, and in an unchecked context the int arithmetic wraps on
            // overflow.
            return (((base.GetCompareHash() * 23) + this.TagString.GetHashCode()) * 23) + this.ValueString.GetHashCode();
        }

    }
}
