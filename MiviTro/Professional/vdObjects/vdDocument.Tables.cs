/*
 * Exposes the document's table collections and editor settings, and answers queries over them.
 * Table getters return the backing collections themselves, and layout-related getters pass through
 * to the active layout, giving null when there is none. Settings that take part in undo all follow
 * one order: return early, ask RaiseOnBeforeModify (which may refuse), record the value with
 * AddHistory, assign, then RaiseOnAfterModify. Used and unused table detection first collects
 * dependencies by walking the primaries, layouts and model, then compares every table object by
 * reference. Grip hit testing and the 2D projection transform points through the active layout's
 * or a built view matrix.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// The document's tables, settings and the queries on them that its interfaces
    /// (IvdDocument, IDocumentProperties) give to the rest of the engine.
    /// </summary>
    public sealed partial class vdDocument
    {
        /// <summary>
        /// Backing fields for SupportPath and Version. Their setters turn null into an empty
        /// string, so readers never get null from these properties.
        /// </summary>
        string mSupportPath = "";
        string mVersion = "";
        /// <summary>
        /// Only stored and returned through FreezeGridEvents; setting it raises no modify events
        /// and adds no history.
        /// </summary>
        bool mFreezeGridEvents = false;

        #region Tables

        /// <summary>
        /// Each getter returns the document's own collection instance rather than a copy, so items
        /// added or removed through it change the document.
        /// </summary>
        [Browsable(false)] public vdLayers Layers { get { return mLayers; } }
        [Browsable(false)] public vdBlocks Blocks { get { return mBlocks; } }
        [Browsable(false)] public vdDimstyles DimStyles { get { return mDimStyles; } }
        [Browsable(false)] public vdGroups Groups { get { return mGroups; } }
        [Browsable(false)] public vdHatchPatterns HatchPatterns { get { return mHatchPatterns; } }
        [Browsable(false)] public vdImages Images { get { return mImages; } }
        [Browsable(false)] public vdLayouts LayOuts { get { return mLayOuts; } }
        [Browsable(false)] public vdLights Lights { get { return mLights; } }
        [Browsable(false)] public vdLineTypes LineTypes { get { return mLineTypes; } }
        [Browsable(false)] public vdMultilineStyles MultilineStyles { get { return mMultiLineStyles; } }
        [Browsable(false)] public vdNamedUCSs NamedUCSs { get { return mNamedUCSs; } }
        [Browsable(false)] public vdPalette Palette { get { return mPalette; } }
        [Browsable(false)] public vdProxyClasses ProxyClasses { get { return mProxyClasses; } }
        [Browsable(false)] public vdSelections Selections { get { return mSelections; } }
        [Browsable(false)] public vdTextstyles TextStyles { get { return mTextStyles; } }
        /// <summary>The text styles of the multiline texts.</summary>
        [Browsable(false)] public vdTextstyles MtextStyles { get { return mMtextStyles; } }
        [Browsable(false)] public vdViews Views { get { return mViews; } }
        [Browsable(false)] public MiviTro.Professional.Table.vdTables UserTables { get { return mUserTables; } }
        /// <summary>The documents this one refers to (external references).</summary>
        [Browsable(false)] public vdDocuments Xrefs { get { return mXrefs; } }
        /// <summary>The documents this one refers to (external references).</summary>
        [Browsable(false)] public vdDocuments ExternalReferences { get { return mXrefs; } }
        /// <summary>The type table used when the document is written and read.</summary>
        [Browsable(false)] public MiviTro.Serialize.Activator Activator { get { return mActivator; } }

        /// <summary>The action helpers of the active layout.</summary>
        [Browsable(false)]
        public MiviTro.Professional.ActionUtility.Utility ActionUtility
        {
            // Null whenever no layout is active, so callers must check before using the helpers.
            get { return mActiveLayOut == null ? null : mActiveLayOut.ActionUtility; }
        }

        /// <summary>The render the actions of the active layout draw into.</summary>
        [Browsable(false)]
        public ActionWrapperRender ActiveActionRender
        {
            get { return mActiveLayOut == null ? null : mActiveLayOut.ActiveActionRender; }
        }

        /// <summary>The document at the top of the external-reference chain (this one when it is no reference).</summary>
        [Browsable(false)]
        public vdDocument TopMostDocumet
        {
            get
            {
                // Climbs the chain one step at a time: the current document's Owner must be a
                // vdDocuments collection whose own Owner is a vdDocument. For example, if B's
                // Owner is a collection owned by A, and A's Owner is not such a collection, the
                // loop moves from B to A and then stops, returning A.
                vdDocument doc = this;
                // Caps the climb at 64 steps, so an ownership cycle cannot loop forever. After 64
                // steps the document reached so far is returned.
                int guard = 0;
                while (guard++ < 64)
                {
                    vdDocuments owner = doc.Owner as vdDocuments;
                    vdDocument parent = owner == null ? null : owner.Owner as vdDocument;
                    // A parent equal to the current document also ends the climb, which covers a
                    // collection that points back to its own document.
                    if (parent == null || ReferenceEquals(parent, doc))
                        break;
                    doc = parent;
                }
                return doc;
            }
        }

        [Browsable(false)]
        public bool IsTopMostDocumet
        {
            // Walks the whole owner chain on each read, because TopMostDocumet is recomputed every
            // time.
            get { return ReferenceEquals(TopMostDocumet, this); }
        }

        /// <summary>The number of objects registered in the document (those written when it is saved).</summary>
        [Browsable(false)]
        public int PrimaryCount
        {
            // Counts the entries in mHandleTable, so the value changes as objects are registered
            // or removed.
            get { return mHandleTable.Count; }
        }

        [Browsable(false)]
        public ProgressMeter MeterProgress
        {
            get { return mProgressMeter; }
        }

        #endregion

        #region Settings

        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("ActiveLineType")]
        [GlobalizedDescription("Get/Set the active line type of the document.")]
        [System.Xml.Serialization.XmlIgnore]
        public vdLineType ActiveLineType
        {
            get { return mActiveLineType; }
            set
            {
                // Reference comparison: setting the same line type object again raises no events
                // and adds no history. The order below is the same as in the other undoable
                // setters. A refusal from RaiseOnBeforeModify leaves the old value, and the
                // history entry is recorded before the field changes.
                if (mActiveLineType == value) return;
                if (!RaiseOnBeforeModify("ActiveLineType", value)) return;
                AddHistory("ActiveLineType", value);
                mActiveLineType = value;
                RaiseOnAfterModify("ActiveLineType");
            }
        }

        [GlobalizedCategory("Units")]
        [GlobalizedDisplayName("lunits")]
        [GlobalizedDescription("Get/Set the linear units of the document.")]
        public LUnits lunits
        {
            get { return mLunits; }
            set
            {
                // A null value is ignored without any event. There is no equality check, so
                // assigning the same LUnits again still raises both modify events and adds a
                // history entry.
                if (value == null) return;
                if (!RaiseOnBeforeModify("lunits", value)) return;
                AddHistory("lunits", value);
                mLunits = value;
                RaiseOnAfterModify("lunits");
            }
        }

        [GlobalizedCategory("Units")]
        [GlobalizedDisplayName("aunits")]
        [GlobalizedDescription("Get/Set the angular units of the document.")]
        public AUnits aunits
        {
            get { return mAunits; }
            set
            {
                // Same rules as lunits: null is ignored, and re-assigning the same AUnits still
                // raises events and records history.
                if (value == null) return;
                if (!RaiseOnBeforeModify("aunits", value)) return;
                AddHistory("aunits", value);
                mAunits = value;
                RaiseOnAfterModify("aunits");
            }
        }

        /// <summary>The direction of angle 0 (in radians), kept by the angular units.</summary>
        [Browsable(false)]
        public double AngBase
        {
            // Reads and writes straight into mAunits without modify events or history. After
            // aunits is replaced, this reflects the new object's AngleBase.
            get { return mAunits.AngleBase; }
            set { mAunits.AngleBase = value; }
        }

        /// <summary>The direction angles are measured in, kept by the angular units.</summary>
        [Browsable(false)]
        public VdConstAngDir Angdir
        {
            // Converts between the two enums through int, so both must use the same numbering. The
            // cast does not check that the value is in range.
            get { return (VdConstAngDir)(int)mAunits.Direction; }
            set { mAunits.Direction = (AUnits.AngleDirection)(int)value; }
        }

        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("MirrorText")]
        [GlobalizedDescription("Get/Set whether texts are mirrored with their figures.")]
        public bool MirrorText
        {
            get { return mMirrorText; }
            set
            {
                // Equal booleans return early. Otherwise the veto, history, assign and
                // after-modify steps run in the same order as ActiveLineType.
                if (mMirrorText == value) return;
                if (!RaiseOnBeforeModify("MirrorText", value)) return;
                AddHistory("MirrorText", value);
                mMirrorText = value;
                RaiseOnAfterModify("MirrorText");
            }
        }

        /// <summary>The file the document was read from or last saved to.</summary>
        [Browsable(false)]
        public string FileName
        {
            get { return mFileName; }
            // Null is stored as an empty string, so FileName is never null.
            set { mFileName = value ?? ""; }
        }

        [Browsable(false)]
        public vdFileProperties FileProperties
        {
            get { return mFileProperties; }
        }

        /// <summary>Folders (separated by ';') searched for support files such as fonts and images.</summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("SupportPath")]
        [GlobalizedDescription("Get/Set the folders where support files are searched.")]
        public string SupportPath
        {
            get { return mSupportPath; }
            set { mSupportPath = value ?? ""; }
        }

        /// <summary>The version of the file the document was read from.</summary>
        [Browsable(false)]
        public string Version
        {
            get { return mVersion; }
            set { mVersion = value ?? ""; }
        }

        /// <summary>When true, grid events are held back.</summary>
        [Browsable(false)]
        public bool FreezeGridEvents
        {
            // Plain storage with no modify events; this file shows no code that reads the flag.
            get { return mFreezeGridEvents; }
            set { mFreezeGridEvents = value; }
        }

        [GlobalizedCategory("Osnap")]
        [GlobalizedDisplayName("osnapMode")]
        [GlobalizedDescription("Get/Set the object snap modes.")]
        public OsnapMode osnapMode
        {
            // Plain snap settings: unlike the undoable settings above, they bypass
            // RaiseOnBeforeModify, AddHistory and RaiseOnAfterModify.
            get { return mOsnapMode; }
            set { mOsnapMode = value; }
        }

        /// <summary>The object snap modes whose marks are shown.</summary>
        [Browsable(false)]
        public OsnapMode OsnapModeVisibilty
        {
            get { return mOsnapModeVisibilty; }
            set { mOsnapModeVisibilty = value; }
        }

        /// <summary>The object snap modes an action uses.</summary>
        public OsnapMode ActionOsnapMode(object action)
        {
            // The action argument is not used, so every action gets the document-wide osnapMode.
            return mOsnapMode;
        }

        [Browsable(false)]
        public bool OsnapModePreserve
        {
            get { return mOsnapModePreserve; }
            set { mOsnapModePreserve = value; }
        }

        [GlobalizedCategory("Osnap")]
        [GlobalizedDisplayName("OsnapTrack")]
        [GlobalizedDescription("Get/Set the object snap tracking.")]
        public OsnapTrackFlag OsnapTrack
        {
            get { return mOsnapTrack; }
            set { mOsnapTrack = value; }
        }

        /// <summary>The object snaps whose crossings with other figures are also snapped to.</summary>
        [Browsable(false)]
        public OsnapPoints.OsnapCrossPointsAddenum OsnapCrossPointsAddvalue
        {
            // BaseAction.OsnapCrossPointsAddvalue is reached through the type name, so it is a
            // static member. Setting it through one document changes it for every document.
            get { return BaseAction.OsnapCrossPointsAddvalue; }
            set { BaseAction.OsnapCrossPointsAddvalue = value; }
        }

        [Browsable(false)] public MouseButtons OsnapDialogButton { get { return mOsnapDialogButton; } set { mOsnapDialogButton = value; } }
        [Browsable(false)] public Keys OsnapDialogKey { get { return mOsnapDialogKey; } set { mOsnapDialogKey = value; } }
        [Browsable(false)] public Keys SelectionPreviewDownKey { get { return mSelectionPreviewDownKey; } set { mSelectionPreviewDownKey = value; } }
        [Browsable(false)] public Keys SelectionPreviewUpKey { get { return mSelectionPreviewUpKey; } set { mSelectionPreviewUpKey = value; } }
        [Browsable(false)] public Keys UrlActionKey { get { return mUrlActionKey; } set { mUrlActionKey = value; } }
        [Browsable(false)] public UrlActionMouseEnum UrlActionMouse { get { return mUrlActionMouse; } set { mUrlActionMouse = value; } }
        [Browsable(false)] public PanMouseButtons PanMouseButton { get { return mPanMouseButton; } set { mPanMouseButton = value; } }
        [Browsable(false)] public KeyWithMouseStroke OrbitActionKey { get { return mOrbitActionKey; } set { mOrbitActionKey = value; } }
        /// <summary>
        /// A null value is ignored and the previous key set is kept.
        /// </summary>
        [Browsable(false)] public WalkThroughKeysClass WalkThroughKeys { get { return mWalkThroughKeys; } set { if (value != null) mWalkThroughKeys = value; } }

        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("ShowUCSAxis")]
        [GlobalizedDescription("Get/Set whether the user coordinate system axis is shown.")]
        public bool ShowUCSAxis
        {
            // Same early return, veto, history, assign and after-modify order as the other
            // undoable settings.
            get { return mShowUCSAxis; }
            set
            {
                if (mShowUCSAxis == value) return;
                if (!RaiseOnBeforeModify("ShowUCSAxis", value)) return;
                AddHistory("ShowUCSAxis", value);
                mShowUCSAxis = value;
                RaiseOnAfterModify("ShowUCSAxis");
            }
        }

        #endregion

        #region Queries

        /// <summary>The section clips of the active layout.</summary>
        public vdSectionClips GetActiveSections()
        {
            // Null when no layout is active.
            return mActiveLayOut == null ? null : mActiveLayOut.Sections;
        }

        /// <summary>The value of an environment variable; null when it is not set.</summary>
        public string GetEnvironmentVariable(string variable)
        {
            // A null or empty name returns null without querying the process environment.
            if (string.IsNullOrEmpty(variable))
                return null;
            return System.Environment.GetEnvironmentVariable(variable);
        }

        /// <summary>The documents this one refers to.</summary>
        public vdDocument[] GetExternalReferences()
        {
            // Builds a new array on each call and skips null entries. An absent Xrefs collection
            // gives an empty array, not null.
            List<vdDocument> docs = new List<vdDocument>();
            if (mXrefs != null)
                foreach (vdDocument doc in mXrefs)
                    if (doc != null)
                        docs.Add(doc);
            return docs.ToArray();
        }

        /// <summary>The figures of the active layout that show their grips.</summary>
        public vdSelection GetGripSelection()
        {
            // Both a missing active layout and a missing action manager give null.
            if (mActiveLayOut == null)
                return null;
            MiviTro.Professional.Actions.ActionManager manager = mActiveLayOut.GetActionManager();
            return manager == null ? null : manager.GetGripSelection();
        }

        /// <summary>
        /// The figure whose grip lies under a point of the view (within half the grip size);
        /// index is set to the grip's position. Null when there is none.
        /// </summary>
        public vdFigure GetGripFromPoint(gPoint ptViewCS, ref int index)
        {
            // Reset first, so a caller sees -1 whenever null is returned, including the early
            // exits.
            index = -1;
            vdSelection set = GetGripSelection();
            ActionWrapperRender render = ActiveActionRender;
            // Any missing piece (selection, render, point or layout) ends the search with no hit.
            if (set == null || render == null || ptViewCS == null || mActiveLayOut == null)
                return null;
            // The half-width of the hit box is half of GripSizeScaled times PixelSize. For
            // example, 10 and 0.1 give 0.5.
            double tolerance = render.GlobalProperties.GripSizeScaled * render.PixelSize / 2.0;
            Matrix world2view = mActiveLayOut.World2ViewMatrix;
            foreach (vdFigure fig in set)
            {
                // Figures hidden from grip display are skipped, even when they are selected.
                if (fig == null || !fig.ShowGrips)
                    continue;
                gPoints pts = fig.GetGripPoints();
                if (pts == null)
                    continue;
                for (int i = 0; i < pts.Count; i++)
                {
                    // Grip points are moved into view coordinates, so they can be compared with
                    // ptViewCS.
                    gPoint p = world2view.Transform(pts[i]);
                    // The test is a square box on x and y only, and z is ignored. The first grip
                    // that matches, in selection order and then point order, wins.
                    if (Math.Abs(p.x - ptViewCS.x) <= tolerance && Math.Abs(p.y - ptViewCS.y) <= tolerance)
                    {
                        index = i;
                        return fig;
                    }
                }
            }
            return null;
        }

        /// <summary>The SHX font files found in the support folders.</summary>
        public StringArray GetSHXFonts()
        {
            // Returns file names only, without their folders, as gathered by FindSupportFiles.
            return FindSupportFiles("*.shx");
        }

        /// <summary>The TrueType font families installed.</summary>
        public StringArray GetTTFFonts()
        {
            StringArray fonts = new StringArray();
            // The font collection is disposed once the family names have been copied.
            using (System.Drawing.Text.InstalledFontCollection installed = new System.Drawing.Text.InstalledFontCollection())
                foreach (FontFamily family in installed.Families)
                    fonts.AddItem(family.Name);
            return fonts;
        }

        StringArray FindSupportFiles(string pattern)
        {
            StringArray files = new StringArray();
            List<string> folders = new List<string>();
            // Splits on ';' and drops blank entries after trimming. For example, "fonts; ;images"
            // yields two folders, each passed through ValidateFilenamePath.
            foreach (string path in (mSupportPath ?? "").Split(';'))
                if (path.Trim() != "")
                    folders.Add(MiviTro.Serialize.Activator.ValidateFilenamePath(path.Trim()));
            // The assembly and resources folders are appended after the support folders, so they
            // are searched last.
            folders.Add(MiviTro.Serialize.Activator.GetAssemplyPath());
            folders.Add(MiviTro.Serialize.Activator.GetResourcesDirectory());
            foreach (string folder in folders)
            {
                try
                {
                    if (!System.IO.Directory.Exists(folder))
                        continue;
                    // Only top-level files matching the pattern are listed.
                    foreach (string f in System.IO.Directory.GetFiles(folder, pattern))
                    {
                        string name = System.IO.Path.GetFileName(f);
                        // A name already in the list is not added again. Calling Contains with
                        // true keeps a file that appears in several folders to a single entry.
                        if (!files.Contains(name, true))
                            files.AddItem(name);
                    }
                }
                catch
                {
                }
            }
            return files;
        }

        /// <summary>Adds to the args the table objects that the document's figures and tables use.</summary>
        public void GetUsedTables(vdTableDependeciesArgs tableArgs)
        {
            // A null argument adds nothing and raises no error.
            if (tableArgs == null)
                return;
            // Each primary adds its own dependencies to tableArgs. Layouts, blocks and the table
            // entries are skipped in this pass.
            foreach (vdPrimary prim in GetPrimaries(true))
            {
                if (prim is vdLayout || prim is vdBlock || prim is vdLayer || prim is vdLineType || prim is vdTextstyle
                    || prim is vdDimstyle || prim is vdImageDef || prim is vdHatchPattern)
                    continue;
                prim.GetTableDependecies(tableArgs);
            }
            // Layouts and then the model are asked separately, after the primaries.
            if (mLayOuts != null)
                foreach (vdLayout layout in mLayOuts)
                    layout.GetTableDependecies(tableArgs);
            if (mModel != null)
                mModel.GetTableDependecies(tableArgs);
        }

        /// <summary>Fills the collections with the table objects that the document uses.</summary>
        public void GetUsedTables(vdLayers layers, vdBlocks blocks, vdDimstyles dimstyles, vdLineTypes linetypes, vdTextstyles textstyles, vdImages images, vdHatchPatterns hatchpatterns)
        {
            // Collects every table type. The args object is disposed once its contents have been
            // copied into the caller's collections.
            vdTableDependeciesArgs args = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.All);
            GetUsedTables(args);
            FillTables(args, layers, blocks, dimstyles, linetypes, textstyles, images, hatchpatterns);
            args.Dispose();
        }

        /// <summary>Adds to the args the table objects that nothing in the document uses.</summary>
        public void GetUnUsedTables(vdTableDependeciesArgs tableArgs)
        {
            if (tableArgs == null)
                return;
            // Builds a fresh set of used tables to compare against; it is disposed at the end.
            vdTableDependeciesArgs used = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.All);
            GetUsedTables(used);
            foreach (vdPrimary table in AllTableObjects())
            {
                // Deleted table objects are never reported as unused. Only objects absent by
                // reference from the used set are added.
                if (table.Deleted || IsInTables(used, table))
                    continue;
                tableArgs.AddItem(table);
            }
            used.Dispose();
        }

        /// <summary>Fills the collections with the table objects that nothing in the document uses.</summary>
        public void GetUnUsedTables(vdLayers layers, vdBlocks blocks, vdDimstyles dimstyles, vdLineTypes linetypes, vdTextstyles textstyles, vdImages images, vdHatchPatterns hatchpatterns)
        {
            vdTableDependeciesArgs args = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.All);
            GetUnUsedTables(args);
            FillTables(args, layers, blocks, dimstyles, linetypes, textstyles, images, hatchpatterns);
            args.Dispose();
        }

        IEnumerable<vdPrimary> AllTableObjects()
        {
            // Only these seven collections are scanned. Views, lights, groups and the other tables
            // are never reported as unused.
            System.Collections.IEnumerable[] tables = { mLayers, mBlocks, mDimStyles, mLineTypes, mTextStyles, mImages, mHatchPatterns };
            foreach (System.Collections.IEnumerable table in tables)
            {
                if (table == null)
                    continue;
                // Items that are not vdPrimary are skipped. Because the method yields, the
                // collections are read while the caller loops.
                foreach (object o in table)
                {
                    vdPrimary prim = o as vdPrimary;
                    if (prim != null)
                        yield return prim;
                }
            }
        }

        static bool IsInTables(vdTableDependeciesArgs args, vdPrimary table)
        {
            // A linear search by reference, not by name, over all seven lists. The cost grows with
            // the number of table objects times the number of used entries.
            System.Collections.IEnumerable[] tables = { args.Layers, args.Blocks, args.DimStyles, args.LineTypes, args.TextStyles, args.ImageDefs, args.HatchPatterns };
            foreach (System.Collections.IEnumerable t in tables)
            {
                if (t == null)
                    continue;
                foreach (object o in t)
                    if (ReferenceEquals(o, table))
                        return true;
            }
            return false;
        }

        static void FillTables(vdTableDependeciesArgs args, vdLayers layers, vdBlocks blocks, vdDimstyles dimstyles, vdLineTypes linetypes, vdTextstyles textstyles, vdImages images, vdHatchPatterns hatchpatterns)
        {
            // Each object goes to the collection matching its type. Passing null for a collection
            // drops that type; for example, supplying only layers returns just the layers.
            System.Collections.IEnumerable[] tables = { args.Layers, args.Blocks, args.DimStyles, args.LineTypes, args.TextStyles, args.ImageDefs, args.HatchPatterns };
            foreach (System.Collections.IEnumerable t in tables)
            {
                if (t == null)
                    continue;
                foreach (object o in t)
                {
                    // A vdImageDef is added to the vdImages collection, which matches what
                    // AllTableObjects reads from mImages.
                    if (o is vdLayer && layers != null) layers.AddItem((vdLayer)o);
                    else if (o is vdBlock && blocks != null) blocks.AddItem((vdBlock)o);
                    else if (o is vdDimstyle && dimstyles != null) dimstyles.AddItem((vdDimstyle)o);
                    else if (o is vdLineType && linetypes != null) linetypes.AddItem((vdLineType)o);
                    else if (o is vdTextstyle && textstyles != null) textstyles.AddItem((vdTextstyle)o);
                    else if (o is vdImageDef && images != null) images.AddItem((vdImageDef)o);
                    else if (o is vdHatchPattern && hatchpatterns != null) hatchpatterns.AddItem((vdHatchPattern)o);
                }
            }
        }

        /// <summary>
        /// The lines of the model's curves projected onto the plane through ViewOrigin that faces
        /// VisibleDirection, turned by twistAngle (z of the results is 0).
        /// </summary>
        public linesegments GetModel2dProjection(gPoint ViewOrigin, Vector VisibleDirection, double twistAngle)
        {
            linesegments result = new linesegments();
            // Without a model the result is an empty list, not null.
            if (mModel == null)
                return result;
            Matrix view = new Matrix();
            // A null origin skips the translation, leaving the view at the world origin.
            if (ViewOrigin != null)
                view.TranslateMatrix(-ViewOrigin.x, -ViewOrigin.y, -ViewOrigin.z);
            Matrix direction = new Matrix();
            // A null direction falls back to (0,0,1). The twist is applied together with the
            // direction.
            direction.SetToViewDirection(VisibleDirection ?? new Vector(0, 0, 1), twistAngle);
            view.Multiply(direction);
            // Every curve is sampled at the global curve resolution.
            int resolution = GlobalRenderProperties.CurveResolution;
            foreach (vdFigure fig in mModel.Entities)
            {
                vdCurve curve = fig as vdCurve;
                // Only visible, non-deleted curves in the model's entities are projected; other
                // figure types are ignored.
                if (curve == null || curve.Deleted || !curve.IsVisible())
                    continue;
                gPoints pts = curve.GetSamplePoints(resolution, 0.0);
                // A curve with fewer than two sample points cannot form a segment and is skipped.
                if (pts == null || pts.Count < 2)
                    continue;
                // Sample points pass through the curve's ECSMatrix and then through the view
                // matrix.
                Matrix toPlane = new Matrix(curve.ECSMatrix);
                toPlane.Multiply(view);
                gPoint prev = null;
                foreach (gPoint p in pts)
                {
                    gPoint q = toPlane.Transform(p);
                    // z is dropped after the transform, so every segment lies in z = 0.
                    q.z = 0.0;
                    // Consecutive points equal within DefaultPointEquality form no segment. For
                    // example, projected points (0,0), (0,0), (1,0) give one segment, from (0,0)
                    // to (1,0).
                    if (prev != null && !prev.AreEqual(q, Globals.DefaultPointEquality))
                        result.AddItem(new linesegment(prev, q));
                    prev = q;
                }
            }
            return result;
        }

        /// <summary>Draws a figure through the action render of the active layout (over the drawing, until the next redraw).</summary>
        public void ActionDrawFigure(vdFigure fig)
        {
            ActionWrapperRender render = ActiveActionRender;
            if (fig == null || render == null)
                return;
            // If the render is already drawing, the figure joins that draw and it is not ended
            // here. Otherwise this call opens and closes the draw itself.
            bool started = render.Started;
            if (!started)
                render.StartDraw(true);
            fig.Draw(render);
            if (!started)
                render.EndDraw();
        }

        /// <summary>Draws the entities on screen until the next redraw, outside the document content.</summary>
        public void DrawScreenTemporary(vdSelection entities)
        {
            if (entities == null)
                return;
            // Each figure goes through ActionDrawFigure, so when the render is idle every figure
            // starts and ends its own draw.
            foreach (vdFigure fig in entities)
                ActionDrawFigure(fig);
        }

        #endregion
    }
}
