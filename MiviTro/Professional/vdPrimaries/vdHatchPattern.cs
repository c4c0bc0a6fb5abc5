using System;
using MiviTro.DrawElements;
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Exceptions;
using MiviTro.Serialize;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Utilities;

namespace MiviTro.Professional.vdPrimaries
{
    using InteropServices = System.Runtime.InteropServices;
    #region vdHatchPatternTypeConverterNoExpand Object
    /// <summary>
    /// TypeConvertor for vdHatchPattern Object
    /// </summary>
    public class HatchPatternTypeConverterNoExpand : System.ComponentModel.TypeConverter
    {
        public override bool GetStandardValuesSupported(System.ComponentModel.ITypeDescriptorContext context)
        {
            return true;
        }
        public override bool CanConvertFrom(System.ComponentModel.ITypeDescriptorContext context, System.Type sourceType)
        {
            // Without a context the document cannot be found, so string conversion is refused.
            if (context == null)
                return false;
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
                    string s = (string)value;
                    // A missing document or unknown name returns null rather than throwing.
                    MiviTro.Professional.vdObjects.vdDocument doc = TypeConverterUtilities.getDocument(context);
                    object hatchPattern = null;
                    if (doc != null)
                        hatchPattern = doc.HatchPatterns.FindName(s);
                    return hatchPattern;
                }
                catch
                {
                    throw new System.NotSupportedException("Can not convert '"
                        + (string)value + "' to type HatchPattern");
                }
            }
            return base.ConvertFrom(context, culture, value);
        }
        public override System.ComponentModel.TypeConverter.StandardValuesCollection GetStandardValues(System.ComponentModel.ITypeDescriptorContext context)
        {
            vdObjects.vdDocument document = TypeConverterUtilities.getDocument(context);
            if (document == null)
                return new System.ComponentModel.TypeConverter.StandardValuesCollection(new string[] { });

            return new System.ComponentModel.TypeConverter.StandardValuesCollection(
                document.HatchPatterns.GetNotDeletedItemsAndVisibleOnForms());
        }
    }
    #endregion
    #region vdHatchPatternTypeConverter Object
    /// <summary>
    /// TypeConvertor for vdHatchPattern Object
    /// </summary>
    public class HatchPatternTypeConverter : vdPrimaryTableObjectConverter
    {
        public override bool GetStandardValuesSupported(System.ComponentModel.ITypeDescriptorContext context)
        {
            return true;
        }
        public override bool CanConvertFrom(System.ComponentModel.ITypeDescriptorContext context, System.Type sourceType)
        {
            // Without a context the document cannot be found, so string conversion is refused.
            if (context == null)
                return false;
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
                    string s = (string)value;
                    // A missing document or unknown name returns null rather than throwing.
                    MiviTro.Professional.vdObjects.vdDocument doc = TypeConverterUtilities.getDocument(context);
                    object hatchPattern = null;
                    if (doc != null)
                        hatchPattern = doc.HatchPatterns.FindName(s);
                    return hatchPattern;
                }
                catch
                {
                    throw new System.NotSupportedException("Can not convert '"
                        + (string)value + "' to type HatchPattern");
                }
            }
            return base.ConvertFrom(context, culture, value);
        }
        public override System.ComponentModel.TypeConverter.StandardValuesCollection GetStandardValues(System.ComponentModel.ITypeDescriptorContext context)
        {
            vdObjects.vdDocument document = TypeConverterUtilities.getDocument(context);
            if (document == null)
                return new System.ComponentModel.TypeConverter.StandardValuesCollection(new string[] { });

            return new System.ComponentModel.TypeConverter.StandardValuesCollection(
                document.HatchPatterns.GetNotDeletedItemsAndVisibleOnForms());
        }
    }
    #endregion
    #region vdHatchPattern Object
    /// <summary>
    /// This object defines the shape of the <see cref="MiviTro.DrawElements.grPatternLines"/> and the repetition and the scale of the shape.
    /// </summary>
    [System.ComponentModel.TypeConverter(typeof(HatchPatternTypeConverter))]
    [InteropServices.ComVisible(true)]
    [InteropServices.ClassInterface(InteropServices.ClassInterfaceType.None)]
    [InteropServices.ComDefaultInterface(typeof(IvdHatchPattern))]
    [InteropServices.Guid("115DC71B-CEDB-4C70-8DC2-E143974710F3")]
    public sealed class vdHatchPattern : vdPrimary, IvdHatchPattern
    {
        public const string classname = "vdHatchPattern";
        public override void Dispose()
        {
            base.Dispose();
        }
        /// <summary>
        /// Initializes a new instance of the vdHatchPattern class.
        /// </summary>
        /// <param name="doc">A vdDocument object which will be the documet owner of the object.</param>
        public vdHatchPattern(vdDocument doc) : this() 
        {
            // The document is recorded without registering the pattern, so Owner stays null until
            // a collection adopts it.
            SetUnRegisterDocument(doc);
        }
        /// <summary>
        /// Initializes a new instance of the vdHatchPattern class.
        /// </summary>
        /// <param name="doc">A vdDocument object which will be the documet owner of the object.</param>
        /// <param name="name">The name of the HatchPattern</param>
        public vdHatchPattern(vdDocument doc, string name) : this(doc)
        {
            Name = name;
        }
        /// <summary>
        /// Define the property data of vdHatchPattern object.
        /// </summary>
        [MiviTro.Serialize.IgnoreFromObjectWalker]
        internal grPattern mgrPattern = new grPattern();
        bool mVisibleOnForms = true;

        /// <summary>
        /// Initializes a new instance of the vdHatchPattern class.
        /// </summary>
        public vdHatchPattern()
        { 

        }
        #region IvdHatchPattern native implementation
        /// <summary>
        /// Get/Set the name of the vdHatchPattern object.
        /// </summary>
        [GlobalizedCategory("Misc"), GlobalizedDisplayName("Name"), GlobalizedDescription("Get/Set the name of the vdHatchPattern object.")]
        [MiviTro.Serialize.ScriptSerialize]
        public string Name
        {
            get
            {
                // The name lives in the grPattern, so it and the pattern data stay together.
                return mgrPattern.Name;
            }
            set
            {
                if (string.Compare(value, Name, StringComparison.InvariantCulture) == 0)
                    return;
                // An empty name is ignored silently instead of being rejected.
                if (value == "")
                    return;
                if (!RaiseOnBeforeModify("Name", value))
                    return;

                if (!Professional.Exceptions.InvalidTableNameException.IsTableNameValid(value))
                    throw new MiviTro.Professional.Exceptions.InvalidTableNameException();

                if (Owner != null && Owner is MiviTro.Professional.vdCollections.vdHatchPatterns)
                {
                    vdHatchPattern pat = ((vdHatchPatterns)Owner).FindName(value);
                    // The default pattern may only change letter case; any other rename throws.
                    if (((vdHatchPatterns)Owner).IsDefault(this) && 0 != string.Compare(value, Name, StringComparison.InvariantCultureIgnoreCase))
                        throw new CannotRenameException(this, Name);
                    // Another pattern already using the name blocks the rename.
                    if (pat != null && pat != this)
                        throw new CannotRenameException(value);

                    ((vdHatchPatterns)Owner).DictRename(this, Name, value);
                }

                AddHistory("Name", value);

                mgrPattern.Name = value;
                RaiseOnAfterModify("Name");
            }
        }
        /// <summary>
        /// Get/Set the PatternLines of the object.
        /// </summary>
        [GlobalizedCategory("Misc"), GlobalizedDisplayName("PatternLines"), GlobalizedDescription("Get/Set the Pattern Lines of the object.")]
        [MiviTro.Serialize.ScriptSerialize]
        public grPatternLines PatternLines
        {
            get { return mgrPattern._patterns; }
            set 
            {
                if (!RaiseOnBeforeModify("PatternLines", value))
                    return;
                AddHistory("PatternLines", value);

                // A clone is stored, so later changes to the caller's object do not reach this
                // pattern.
                mgrPattern._patterns = (grPatternLines)(value.Clone());

                RaiseOnAfterModify("PatternLines");
                // Update rebuilds the pattern's derived data after the lines change.
                this.Update();
            }
        }
        /// <summary>
        /// Gets or sets the deleted flag of the object.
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
                // Only deletion is guarded; undeleting is always allowed.
                if (value && Document != null)
                {
                    // The default pattern and any pattern still in use by the document cannot be
                    // deleted.
                    if (Document.HatchPatterns.IsDefault(this) || Document.InternalIsTableObjectDependOn(this, true))
                        throw new CannotDeleteException(this);
                }
                base.Deleted = value;
            }
        }
        /// <summary>
        /// Indicates if the vdHatchPattern object would like to be visible is a list view.
        /// </summary>
        public bool VisibleOnForms
        {
            get { return mVisibleOnForms; }
            set
            {
                mVisibleOnForms = value;
            }
        }

        #endregion
        /// <summary>
        /// Sets the Node object as a dependent table object on the TableDependeciesArgs.
        /// </summary>
        /// <param name="args">A TableDependeciesArgs object that will support the collection.</param>
        public override void GetTableDependecies(vdTableDependeciesArgs args)
        {
            if (!args.AddSearchObject(this))
                return;
            base.GetTableDependecies(args);
            if (args.IsObjectFound)
                return;
        }

        /// <summary>
        /// Call this method to copy the propertis of a vdHatchPattern object to another.
        /// </summary>
        /// <param name="_from">vdPrimary Object to set properties from.</param>
        public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
        {
            if (this == _from)
                return;
            base.MatchProperties(_from, thisdocument);
            
            vdHatchPattern hatch = (_from as vdHatchPattern);
            if (hatch == null) return;
            // Name goes through its setter, so the copy can throw if the name is taken or this is
            // the default pattern.
            Name = hatch.Name;
            PatternLines = hatch.PatternLines;
        }
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            if (!base.SetDocument(document, isDocumentUnregister))
                return false;

            return true;
        }

        public override void InitializeProperties()
        {
            this.PatternLines.RemoveAll();
            // Name is set through the setter, so it is validated and recorded like any user
            // rename.
            Name = "SOLID";
            base.InitializeProperties();
        }

        /// <summary>
        /// Sets the properties of the vdHatchPattern object to the spesified vdHatchPattern object.
        /// </summary>
        /// <param name="from">The vdHatchPattern to copy from.</param>
        public void CopyFrom(vdHatchPattern from)
        {
            if (from == null)
                return;
            // The name is copied straight into grPattern, bypassing validation, uniqueness checks,
            // events and history.
            mgrPattern.Name = from.mgrPattern.Name;

            PatternLines.RemoveAll();

            foreach(grPatternLine hp in from.PatternLines)
            {
                // Lines are cloned one by one so the two patterns share no line objects.
                PatternLines.AddItem((grPatternLine)hp.Clone());
            }
            this.Update();
        }
        /// <summary>
        /// Gets a string that represents the object.
        /// </summary>
        /// <returns>A String object that represents the object.</returns>
        public override string ToString()
        {
            return this.Name;
        }
        /// <summary>
        /// Tests if the hatch is a Solid hatch.
        /// </summary>
        /// <returns>True if is solid.</returns>
        public bool IsSolid()
        {
            return mgrPattern.IsSolid();
        }
        /// <summary>
        /// Tests if the hatch is scaled acording to size.
        /// </summary>
        public bool IsByDpiy()
        {
            return mgrPattern.IsByDpiy();
        }
        /// <summary>
        /// Scale the hatch.
        /// </summary>
        /// <param name="dpi">The dpiy to scale</param>
        /// <param name="pixelsize">The pixelsize (1 every where in the vd library).</param>
        public void ModifyByDpi(double dpi, double pixelsize)
        {
            mgrPattern.ModifyByDpiY((float)dpi, pixelsize, 0.0, null);
        }
        /// <summary>
        /// Transforms the the primary by a Matrix. Transforms all primary childs also if exists.
        /// </summary>
        /// <param name="mat">The Matrix object which defines the transformation.</param>
        public void Transform(Matrix mat)
        {
            // A clone is transformed and reassigned, so the change goes through the setter with
            // history and events.
            grPatternLines lines = this.PatternLines.Clone() as grPatternLines;
            lines.Transform(mat);
            this.PatternLines = lines;
        }
        /// <summary>
        /// Transforms the lines by rotation and scale.
        /// </summary>
        /// <param name="rotation">The rotation to transform</param>
        /// <param name="scale">The scale factor to transform.</param>
        public void Transform(double rotation, double scale)
        {
            // A zero scale is ignored, since it would collapse every line.
            if (scale == 0.0) return;
            grPatternLines lines = this.PatternLines.Clone() as grPatternLines;
            foreach (grPatternLine line in lines)
            {
            line.Transform(rotation, scale);
            }
            this.PatternLines = lines;
        }
        /// <summary>
        /// Updates the Binary data.
        /// </summary>
        public override void Update()
        {
            base.Update();
            mgrPattern.Update();
        }
        protected override void OnOwnerChanged()
        {
            base.OnOwnerChanged();
            if (this.Owner == null)
            {
                // Once detached from any owner, the pattern's binds are refreshed.
                mgrPattern.UpdateBinds(true);
            }
        }
        #region Serialization
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            serializer.Serialize(this.Name, "Name");
            // Empty pattern lines are not written; loading then keeps whatever lines the pattern
            // already has.
            if (this.PatternLines != null && this.PatternLines.Count > 0)
            {
                serializer.Serialize(this.PatternLines, "PatternLines");
            }
        }
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;

            if (fieldname == "Name")
            {
                // Fields are set directly so loading skips name validation and history.
                mgrPattern.Name = (string)value;
            }
            else if (fieldname == "PatternLines")
            {
            mgrPattern._patterns = (grPatternLines)value;
            }
            else
                return false;
            return true;
        }
        #endregion
    }
    #endregion vdHatchPattern Object
}
