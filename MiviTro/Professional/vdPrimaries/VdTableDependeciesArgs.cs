/*
 * Collects the table records that objects depend on (layers, blocks, dimension styles, line types,
 * text styles, image definitions, hatch patterns, multiline styles), with one collection per kind,
 * and can flag when one given object turns up. A caller picks the kinds to gather in one of two
 * ways: a TableTypes mask, which creates empty collections for the chosen kinds, or a document,
 * whose own tables then receive the added items. AddItem routes each object into its matching
 * collection and records whether the break object was met. IsObjectFound reports that result, and
 * AddSearchObject keeps a per-Id record of objects already visited.
 */
namespace MiviTro.Professional.vdPrimaries
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.InteropServices;
    using MiviTro.Serialize;
    using MiviTro.Professional.vdObjects;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Professional.vdFigures;
    using MiviTro.Geometry;

    /// <summary>
    /// Determines how to get all document tables 
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdTableDependeciesArgs))]
    [Guid("D8CF2B42-386E-4cb0-933C-84B8A74BC0CD")]
    public class vdTableDependeciesArgs : IvdTableDependeciesArgs, IDisposable
    {
        /// <summary>
        /// Objects already visited, keyed by Id; only AddSearchObject writes to it.
        /// </summary>
        Dictionary<int, BaseObject> msearchedobjects = new Dictionary<int, BaseObject>();
        /// <summary>
        /// Returns false only when an object with the same Id was recorded before, so a caller can
        /// avoid revisiting it. Null counts as new but is not stored. Example: two objects both
        /// with Id 7 give true, then false.
        /// </summary>
        internal bool AddSearchObject(BaseObject bobj)
        {
            if (bobj == null)
                return true;

            if (this.msearchedobjects.ContainsKey(bobj.Id))
                return false;

            this.msearchedobjects.Add(bobj.Id, bobj);
            return true;
        }

        /// <summary>
        /// Object whose arrival in AddItem marks the search as found; null means there is no break
        /// target.
        /// </summary>
        object mBreakOnObject = null;
        vdLayers mLayers = null;
        vdBlocks mBlocks = null;
        vdDimstyles mDimStyles = null;
        vdLineTypes mLineTypes = null;
        vdTextstyles mTextStyles = null;
        vdImages mImageDefs = null;
        vdHatchPatterns mHatchPatterns = null;
        vdMultilineStyles mMultiLineStyles = null;
        /// <summary>
        /// Sticky flag: AddItem can set it but never clears it.
        /// </summary>
        bool mIsObjectFound = false;

        /// <summary>
        /// Bit flags, one per collection kind, combinable with |. All (0xff) is the union of the
        /// eight single bits; for example Layers | Blocks = 0x3 selects just those two.
        /// </summary>
        [ComVisible(true)]
        [Flags]
        public enum TableTypes
        {
            None = 0,
            Layers = 0x1,
            Blocks = 0x2,
            DimStyles = 0x4,
            LineTypes = 0x8,
            TextStyles = 0x10,
            ImageDefs = 0x20,
            HatchPatterns = 0x40,
            MultiLineStyles = 0x80,
            All = 0xff
        }

        /// <summary>
        /// Builds a mask from which arguments are non-null, describing which of these collections
        /// exist; passing only layers and blocks yields Layers | Blocks = 0x3.
        /// </summary>
        internal static TableTypes GetTableTypes(vdLayers layers, vdBlocks blocks, vdDimstyles dimStyles, vdLineTypes lineTypes,
                                                    vdTextstyles textStyles, vdImages imageDefs, vdHatchPatterns hatchPatterns)
        {
            TableTypes types = TableTypes.None;
            if (layers != null)
                types |= TableTypes.Layers;
            if (blocks != null)
                types |= TableTypes.Blocks;
            if (dimStyles != null)
                types |= TableTypes.DimStyles;
            if (lineTypes != null)
                types |= TableTypes.LineTypes;
            if (textStyles != null)
                types |= TableTypes.TextStyles;
            if (imageDefs != null)
                types |= TableTypes.ImageDefs; 
            if (hatchPatterns != null)
                types |= TableTypes.HatchPatterns;

            return types;
        }

        /// <summary>
        /// Mask of the collections this instance currently holds, read from its fields.
        /// </summary>
        internal TableTypes GetTableTypes()
        {
            return GetTableTypes(mLayers, mBlocks, mDimStyles, mLineTypes, mTextStyles, mImageDefs, mHatchPatterns);
        }

        /// <summary>
        /// Takes the given collections as they are, with null meaning that kind is not gathered,
        /// and seeds the found flag. IsObjectFound still reports false while breakOnObject is null.
        /// </summary>
        internal vdTableDependeciesArgs(vdLayers layers, vdBlocks blocks, vdDimstyles dimstyles, vdLineTypes linetypes,
                                       vdTextstyles textstyles, vdImages images,vdHatchPatterns hatchpatterns, 
                                       object breakOnObject, bool breakObjectFound)
        {
            mLayers = layers;
            mBlocks = blocks;
            mDimStyles = dimstyles;
            mLineTypes = linetypes;
            mTextStyles = textstyles;
            mImageDefs = images;
            mHatchPatterns = hatchpatterns;
            mBreakOnObject = breakOnObject;
            this.mIsObjectFound = breakObjectFound;
        }

        /// <summary>
        /// Gathers every kind and has no break object.
        /// </summary>
        public vdTableDependeciesArgs()
            :this(null, TableTypes.All)
        {
        }

        /// <summary>
        /// The chained call first creates empty collections for every kind, then each is replaced
        /// by the document's own table, so AddItem adds straight into the document. doc must not be
        /// null, since every table is read from it.
        /// </summary>
        internal vdTableDependeciesArgs(vdDocument doc)
            :this(null, TableTypes.All)
        {
            this.mLayers = doc.Layers;
            this.mBlocks = doc.Blocks;
            this.mDimStyles = doc.DimStyles;
            this.mLineTypes = doc.LineTypes;
            this.mTextStyles = doc.TextStyles;
            this.mImageDefs = doc.Images;
            this.mHatchPatterns = doc.HatchPatterns;
            this.mMultiLineStyles = doc.MultilineStyles;
        }

        /// <summary>
        /// Creates an empty collection only for each kind whose bit is set; the others stay null
        /// and AddItem drops objects of those kinds. Example: Layers | TextStyles (0x11) creates
        /// just mLayers and mTextStyles.
        /// </summary>
        public vdTableDependeciesArgs(object breakOnObject, TableTypes types)
        {
            mBreakOnObject = breakOnObject;

            if ((types & TableTypes.Layers) == TableTypes.Layers)
                mLayers = new vdLayers();

            if ((types & TableTypes.Blocks) == TableTypes.Blocks)
                mBlocks = new vdBlocks();
            
            if ((types & TableTypes.DimStyles) == TableTypes.DimStyles)
                mDimStyles = new vdDimstyles();
            
            if ((types & TableTypes.LineTypes) == TableTypes.LineTypes)
                mLineTypes = new vdLineTypes();
            
            if ((types & TableTypes.TextStyles) == TableTypes.TextStyles)
                mTextStyles = new vdTextstyles();
            
            if ((types & TableTypes.ImageDefs) == TableTypes.ImageDefs)
                mImageDefs = new vdImages();
            
            if ((types & TableTypes.HatchPatterns) == TableTypes.HatchPatterns)
                mHatchPatterns = new vdHatchPatterns();
            
            if ((types & TableTypes.MultiLineStyles) == TableTypes.MultiLineStyles)
                mMultiLineStyles = new vdMultilineStyles();
        }

        public vdLayers Layers
        {
            get { return mLayers; }
        }
        public vdBlocks Blocks
        {
            get { return mBlocks; }
        }
        public vdDimstyles DimStyles
        {
            get { return mDimStyles; }
        }
        public vdLineTypes LineTypes
        {
            get { return mLineTypes; }
        }
        public vdTextstyles TextStyles
        {
            get { return mTextStyles; }
        }
        public vdImages ImageDefs
        {
            get { return mImageDefs; }
        }
        public vdHatchPatterns HatchPatterns
        {
            get { return mHatchPatterns; }
        }

        public vdMultilineStyles MultilineStyles
        {
            get { return mMultiLineStyles; }
        }


        public object BreakOnObject
        {
            get { return mBreakOnObject; }
        }

        /// <summary>
        /// False whenever BreakOnObject is null, even if the found flag was seeded true through the
        /// internal constructor.
        /// </summary>
        public bool IsObjectFound
        {
            get { return BreakOnObject != null && mIsObjectFound; }
        }


        /// <summary>
        /// Null is ignored. The else-if chain stores an object in at most one collection: the first
        /// whose type matches and whose collection exists. An object of a kind that is not gathered
        /// is not stored.
        /// </summary>
        public void AddItem(object obj)
        {
            if (obj == null)
                return;
            if (mLayers != null && obj is vdLayer)
                mLayers.AddItem(obj);

            else if (mBlocks != null && obj is vdBlock)
                mBlocks.AddItem(obj);

            else if (mDimStyles != null && obj is vdDimstyle)
                mDimStyles.AddItem(obj);

            else if (mLineTypes != null && obj is vdLineType)
                mLineTypes.AddItem(obj);

            else if (mTextStyles != null && obj is vdTextstyle)
                mTextStyles.AddItem(obj);

            else if (mImageDefs != null && obj is vdImageDef)
                mImageDefs.AddItem(obj);

            else if (mHatchPatterns != null && obj is vdHatchPattern)
                mHatchPatterns.AddItem(obj);

            else if (mMultiLineStyles != null && obj is vdMultilineStyle)
                mMultiLineStyles.AddItem(obj);

            // Reference comparison on object. The flag is set even when the object matched no
            // collection, and once true it stays true.
            mIsObjectFound = mIsObjectFound || BreakOnObject == obj;

        }

       
        /// <summary>
        /// Only drops the references to the collections, without emptying them, so tables taken
        /// from a document keep their contents.
        /// </summary>
        public void Dispose()
        {
            this.mLayers = null;
            this.mBlocks = null;
            this.mDimStyles = null;
            this.mLineTypes = null;
            this.mTextStyles = null;
            this.mImageDefs = null;
            this.mHatchPatterns = null;
            this.mMultiLineStyles = null;
        }
    }
}
