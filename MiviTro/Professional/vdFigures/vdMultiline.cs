/*
 * Defines a multiline entity: a path of vertexes drawn as several parallel offset lines, one per
 * element of a multiline style, with optional end arcs, square caps, miter lines and a solid or
 * hatched fill between the outermost lines. The vertex list is sampled into points, and for each
 * style element every span is shifted sideways by the element offset times ScaleFactor, adjusted
 * by Justification, with neighbouring spans joined where their shifted lines cross. Those segment
 * lists, the cap arcs, the cap and miter lines and the fill rings are cached in fields and shared
 * by Draw, Explode, IntersectWith, osnaps and GetSegmentPoints. Update empties these caches, while
 * most geometry setters only drop the joints. Distance, parameter, trim, extend and break requests
 * are answered by a temporary vdPolyline built from the same vertexes or sample points. The cap
 * and fill builders index into the primary segment lists, so those must exist for every element
 * before they run.
 */
using System;
using System.Runtime.InteropServices;
using System.ComponentModel;
using MiviTro.Geometry;
using MiviTro.Serialize;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdObjects;
using MiviTro.Render;
using MiviTro.Generics;
using MiviTro.Professional.Utilities;
using System.Collections.Generic;
using MiviTro.Professional.PropertyList;
using System.Drawing.Design;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;

namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// The vdMultiLine class is used to draw a multiline. A set of parallel lines.
    /// </summary>
    [Guid("D3542F44-6B5D-44b1-ACF4-DC2D63B26CFD"), ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(IvdMultiline))]
    public class vdMultiline : vdCurve, IvdMultiline
    {
        public const string classname = "vdMultiline";
        /// <summary>
        /// Creates a vdMultiline object and applies the defaults of the passed document
        /// </summary>
        public vdMultiline(vdDocument doc) : this()
        {
            // The document is registered before setDocumentDefaults runs, because the defaults
            // read the document's active multiline style and fall back to its standard style.
            this.SetUnRegisterDocument(doc);
            this.setDocumentDefaults();
        }

        #region vdMultiline Members
        /// <summary>
        /// Style that supplies the element list (offset, color, line type and line weight of each
        /// parallel line), the cap, miter and fill flags, the start and end angles and the fill
        /// color or hatch. Draw and Explode skip all element work while it is null.
        /// </summary>
        [IgnoreFromObjectWalker]
        vdMultilineStyle mMultilineStyle = null;
        /// <summary>
        /// The entity's own flags, separate from the style flags: IsClosed makes sampling return to
        /// the start and makes the end point equal the start point, and SupressStartCaps /
        /// SupressEndCaps turn off the square cap lines.
        /// </summary>
        VdConstMultilineFlags mFlags = VdConstMultilineFlags.None;
        /// <summary>
        /// Middle centres the elements on the path. Serialize writes this field only when it
        /// differs from Middle, so a missing field on load keeps this default.
        /// </summary>
        VdConstMultilineJustification mJustification = VdConstMultilineJustification.Middle;
        /// <summary>
        /// Multiplies every style element offset to give the distance of each parallel line from
        /// the path, and is also used as the line type scale of each element pen.
        /// InitializeProperties restores the default of 20.
        /// </summary>
        double mScaleFactor = 20;
        /// <summary>
        /// Created on first read through VertexList. GetSamplePoints reads the field itself and
        /// returns an empty point list while it is still null.
        /// </summary>
        Vertexes mVertexList = null;
        /// <summary>
        /// Closed state cached by Draw, Explode and IntersectWith through isClosed just before
        /// segments are built, because GetDrawEntities reads this field instead of testing closure
        /// again.
        /// </summary>
        bool mIsClosed = false;
        /// <summary>
        /// Upper bound for pick ids. Draw sets it to the segment count of the last element times
        /// the number of elements, getOsnapPoints rejects indexes above it, and fills, caps and
        /// miters are tagged with it. It stays -1 until the first successful Draw.
        /// </summary>
        internal int mMaxSegment = -1;
        /// <summary>
        /// Primary segments: the outer index is the style element, the inner index is the span
        /// between two consecutive sample points. Each segment starts where the previous one ends.
        /// The cap and fill builders read the first and last element lists, so these must be built
        /// for every element first.
        /// </summary>
        [IgnoreFromObjectWalker]
        vdArray<vdArray<MultilineSegmentLine>> mMultilineSegments = null;
        /// <summary>
        /// Cap arcs per style element, built lazily by DrawSecondaryArcEntities and emptied by
        /// Update.
        /// </summary>
        [IgnoreFromObjectWalker]
        vdArray<vdArray<MultilineSegmentArc>> mSecondaryArcSegments = null;
        /// <summary>
        /// Square cap lines and miter lines per style element. Only the first and the last element
        /// ever receive lines; the other lists stay empty.
        /// </summary>
        [IgnoreFromObjectWalker]
        vdArray<vdArray<MultilineSegmentLine>> mSecondaryLineSegments = null;
        /// <summary>
        /// Joint data matched by vertex, element offset and segment start point and passed into the
        /// matching segments. Most geometry setters and UpdateJoints set it to null; it is
        /// serialized with the entity.
        /// </summary>
        [IgnoreFromObjectWalker]
        MultiLineJoints mJoints = null;
        /// <summary>
        /// One closed five-point ring per span, stretched between the first element's segment and
        /// the last element's segment, used as the fill. Null until CalculateMultilineSegments runs
        /// while the style's Fill_on flag is set.
        /// </summary>
        [IgnoreFromObjectWalker]
        internal vdArray<gPoints> mFillpts = null;
        /// <summary>
        /// Default ctor
        /// </summary>
        public vdMultiline()
            : base()
		{
		}
        /// <summary>
        /// Gets/sets the ScaleFactor of the vdMultiline object.
        /// </summary>	
        [GlobalizedDisplayName("ScaleFactor")]
        [GlobalizedDescription("Get/Set the ScaleFactor of the vdMultiline object.")]
        [GlobalizedCategory("Geometry")]
        public double ScaleFactor
        {
            get
            {
                return mScaleFactor;
            }
            set
            {
                // Lengths that differ only within the library's length tolerance count as
                // unchanged, so no event or history entry is produced.
                if (Globals.AreEqualLength(this.ScaleFactor, value))
                    return;
                // The before-modify event can veto the change; returning here leaves the value,
                // the history and the joints untouched. The other setters follow the same compare,
                // veto, record, assign, notify order, except that VertexList skips the compare.
                if (!RaiseOnBeforeModify("ScaleFactor", value))
                    return;
                AddHistory("ScaleFactor", value);
                mScaleFactor = value;
                // Joint offsets were computed for the old scale, so they are discarded here. The
                // cached segment and fill geometry is cleared only when Update runs.
                UpdateJoints();
                RaiseOnAfterModify("ScaleFactor");
            }
        }
        /// <summary>
        /// Gets/sets the vdMultilineStyle object that the vdMultiline object will use.
        /// </summary>	
        [GlobalizedDisplayName("MultilineStyle")]
        [GlobalizedDescription("Get/Set the vdMultilineStyle object that the vdMultiline object will use.")]
        [GlobalizedCategory("Geometry")]
        [TypeConverter(typeof(MultiLineTypeConverterNoExpand))]
        public vdMultilineStyle MultilineStyle
        {
            get
            {
                return mMultilineStyle;
            }
            set
            {
                    // Reference comparison: assigning the same style object does nothing and
                    // raises no event.
                    if (mMultilineStyle == value)
                        return;
                    if (!RaiseOnBeforeModify("MultilineStyle",value))
                        return;
                    // A live entity that takes a deleted style revives it, so the entity never
                    // points at a deleted table object. A deleted entity or a null style skips
                    // this step.
                    if (!Deleted && value != null)
                    {
                        if (value.Deleted)
                            value.Deleted = false;
                    }
                    AddHistory("MultilineStyle", value);
                    mMultilineStyle = value;
                    // A different style brings different element offsets, so joints computed
                    // against the old style are discarded.
                    UpdateJoints();
                    RaiseOnAfterModify("MultilineStyle");
            }
        }
        /// <summary>
        /// Gets/sets the Justification of the vdMultiline object.
        /// </summary>	
        [GlobalizedDisplayName("Justification")]
        [GlobalizedDescription("Get/Set the Justification of the vdMultiline object.")]
        [GlobalizedCategory("Geometry")]
        public VdConstMultilineJustification Justification
        {
            get
            {
                return this.mJustification;
            }
            set
            {
                if (Justification.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("Justification", value))
                    return;
                AddHistory("Justification", value);
                mJustification = value;
                // Justification shifts every element offset, so existing joints no longer match
                // and are dropped.
                UpdateJoints();
                RaiseOnAfterModify("Justification");
            }
        }
        /// <summary>
        /// Gets/sets the extra flags of the vdMultiline object.
        /// </summary>	
        [GlobalizedDisplayName("Flags")]
        [GlobalizedDescription("Get/Set the extra flags of the vdMultiline object.")]
        [GlobalizedCategory("Geometry")]
        public VdConstMultilineFlags Flags
        {
            get
            {
                return this.mFlags;
            }
            set
            {
                if (Flags.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("Flags", value))
                    return;
                AddHistory("Flags", value);
                mFlags = value;
                // Unlike the other geometry setters, changing Flags keeps the joints.
                RaiseOnAfterModify("Flags");
            }
        }
        /// <summary>
        /// Gets/sets the vertex list of the vdMultiline object.
        /// </summary>		
        [GlobalizedDisplayName("VertexList")]
        [GlobalizedDescription("Get/Set the vertex list of the vdMultiline object.")]
        [GlobalizedCategory("Geometry")]
        [Editor(typeof(gPointsTypeEditor), typeof(UITypeEditor))]
        public Vertexes VertexList
        {
            get
            {
                // Never returns null: an empty list is created on first access and kept.
                if (mVertexList == null)
                    mVertexList = new Vertexes();
                return mVertexList;
            }
            set
            {
                // There is no equality test here, so each assignment raises the events and adds a
                // history entry, even for an identical list.
                if (!RaiseOnBeforeModify("VertexList", value))
                    return;
                AddHistory("VertexList", value);
                // Stores a clone, so later changes to the caller's list do not reach this entity.
                // Grip moves and transforms therefore work on a clone and assign it back through
                // this setter.
                mVertexList = (Vertexes)value.Clone();
                UpdateJoints();
                RaiseOnAfterModify("VertexList");
            }
        }
        #endregion
        #region For internal use only
        ///<summary>
        ///For internal use only
        ///</summary>
        ///<remarks></remarks>
        public override Box BoundingBox
        {
            get
            {
                // Double-checked test: the outer check avoids the lock when the box is already
                // known, and the inner check stops a thread that waited on the lock from computing
                // it a second time.
                if (mBoundBox.IsEmpty && !mBoundBox.IsCalculated)
                {
                    lock (this)
                    {
                        if (mBoundBox.IsEmpty)
                        {
                            // The box is measured by running this entity's own Draw against a
                            // render that only collects extents. It therefore covers the offset
                            // lines, caps and fill, not just the vertexes.
                            BoundingBoxRender boundingRender = new BoundingBoxRender(this);
                            boundingRender.StartDraw(true);
                            if (boundingRender.Started)
                            {
                                Draw(boundingRender);
                                boundingRender.EndDraw();
                            }
                            // Copied even when the render did not start; the box then takes
                            // whatever extents the render holds.
                            mBoundBox.CopyFrom(boundingRender.BoundigBox);
                        }
                        return mBoundBox;
                    }
                }
                else return mBoundBox;
            }
        }
        /// <summary>
        /// Diposes the element
        /// </summary>
        public override void Dispose()
        {
            base.Dispose();
            // An owned entity keeps its style reference after disposal; only an entity without an
            // owner drops it.
            if (this.Owner != null) return;
             mMultilineStyle = null;
        }
        internal override bool InternalsetDocumentDefaults()
        {
            // Style default: the document's active multiline style, or its standard style when
            // none is active.
            if (base.InternalsetDocumentDefaults() == false) return false;
            //try to find active MultilineStyle into the document
            this.mMultilineStyle = this.Document.ActiveMultiLineStyle;
            //if this is null, get the standard style from the document
            if (this.mMultilineStyle == null) this.mMultilineStyle = this.Document.MultilineStyles.Standard;
            return true;
        }
        ///<summary>
        ///For internal use only
        ///</summary>
        ///<remarks></remarks>
        public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
        {
            // Matching an object with itself would re-run every setter to no effect, so it returns
            // at once.
            if (this == _from)
                return;
            base.MatchProperties(_from, thisdocument);
            vdMultiline from = _from as vdMultiline;
            if (from == null)
                return;
            // Each value goes through its setter, so events and undo history fire, and the vertex
            // list is cloned rather than shared.
            this.Flags = from.Flags;
            this.Justification = from.Justification;
            this.VertexList = from.VertexList;
            this.ScaleFactor = from.ScaleFactor;

            // A style from another document is inserted as a copy into this document's collection,
            // so the entity references only its own document's table. Within one document, a null
            // style on the source leaves the current style in place.
            if (this.Document != null && this.Document != from.Document)
                this.MultilineStyle = Document.MultilineStyles.InsertCopyOf(from.MultilineStyle);
            else
            {
                if (from.MultilineStyle != null)
                    this.MultilineStyle = from.MultilineStyle;
            }
            // Set last because each setter above clears mJoints; copying the joints any earlier
            // would lose them.
            this.mJoints = new MultiLineJoints(from.mJoints);
        }
        ///<summary>
        ///For internal use only
        ///</summary>
        ///<remarks></remarks>
        public override double Area()
        {
            // Area and Length are those of the vertex path itself, not of the offset lines. An
            // empty vertex list gives 0.
            if (VertexList != null && VertexList.Count > 0)
            {
                return VertexList.Area();
            }
            return 0;
        }
        public override double Length()
        {
            if (VertexList != null && VertexList.Count > 0)
            {
                return VertexList.Length();
            }
            return 0;
        }
        ///<summary>
        ///For internal use only
        ///</summary>
        ///<remarks></remarks>
        public override Matrix ECSMatrix
        {
            get
            {
                // An extrusion of 0,0,1 means object and world axes coincide, so the identity is
                // returned without caching. Any other extrusion builds the matrix once and keeps
                // it in mEcsMatrix.
                if (this.ExtrusionVector.Is001())
                    return Matrix.Identity;
                if (mEcsMatrix != null)
                    return mEcsMatrix;
                mEcsMatrix = new Matrix();
                mEcsMatrix.ApplyECS2WCS(ExtrusionVector);
                return mEcsMatrix;
            }
        }
        #endregion
        #region grip points support
        /// <summary>
        /// One grip per vertex, each a copy of the vertex point, so editing a returned grip does
        /// not move the vertex. The list is cached until MoveGripPointsAt finds its count stale.
        /// </summary>
        public override gPoints GetGripPoints()
        {
            if (mGipPoints != null)
                return mGipPoints;
            mGipPoints = new gPoints();
            // An event handler that supplies the grips returns true, and the vertex points are
            // then not added.
            if (RaiseOnGetGripPoints(mGipPoints))
                return this.mGipPoints;
            //get grip points
            foreach (Vertex vex in VertexList)
                mGipPoints.Add(new gPoint(vex.VertexPoint));
            //end get grip points
            return mGipPoints;
        }
        public override void MoveGripPointsAt(Int32Array Indexes, double dx, double dy, double dz)
        {
            // Nothing to move for an empty index list or a zero offset. A handler of the move
            // event can also take over the whole operation.
            if (Indexes == null || Indexes.Count == 0)
                return;
            if (dx == 0 && dy == 0 && dz == 0)
                return;
            if (RaiseOnMoveGripPointsAt(Indexes, dx, dy, dz))
                return;
            // Grips map one to one onto vertexes, so a cached list whose count differs from
            // GetValidGripPointsItems is stale and is rebuilt by GetGripPoints.
            if (mGipPoints != null)//grippoints are directrly connected to the hotpoint property of the ventex
                if (mGipPoints.Count != this.GetValidGripPointsItems()) mGipPoints = null;
            //get the grip points
            gPoints pts = this.GetGripPoints();
            //if the indexes are all points then we should simply tranlate the entity
            if (Indexes.Count == pts.Count)
            {
                // When as many indexes as grips are passed, the whole entity is translated through
                // Transformby instead of vertex by vertex. The test compares counts only, so a
                // list of the same length with repeated indexes also takes this path.
                Matrix transMatrix = new Matrix();
                transMatrix.TranslateMatrix(dx, dy, dz);
                this.Transformby(transMatrix);
            }
            else
            {
                //clone the vertexlist
                Vertexes vrt = VertexList.Clone() as Vertexes;
                //go through all the indexes and set the new positions
                foreach (int ind in Indexes)
                {
                    // Offsets are applied to a clone, and a repeated index moves its vertex once
                    // per occurrence. Assigning the clone back through VertexList records history
                    // and drops the joints.
                    vrt[ind].x = vrt[ind].x + dx;
                    vrt[ind].y = vrt[ind].y + dy;
                    vrt[ind].z = vrt[ind].z + dz;
                }
                // After either path, the Update that follows empties the cached segments, so the
                // next draw uses the new vertex positions.
                VertexList = vrt;
            }
            //then we should apply the update
            this.Update();
        }
        #endregion
        #region For internal use only !
        public override void GetTableDependecies(vdTableDependeciesArgs args)
        {
            base.GetTableDependecies (args);
            // Once the searched object has been found, nothing more is collected, and a deleted
            // entity contributes no dependencies.
            if (args.IsObjectFound)
                return;
            if (Deleted)
                return;
            // The style is reported as a dependency and then asked for its own dependencies.
            args.AddItem(MultilineStyle);
            if (MultilineStyle != null)
                MultilineStyle.GetTableDependecies(args);
        }
        /// <summary>
        /// Initialize the vdMultiline properties
        /// </summary>
        public override void InitializeProperties()
        {
            // Resets the geometry fields directly, so no events or history are raised. The style
            // and the joints are left as they are.
            VertexList.RemoveAll();
            this.mFlags = VdConstMultilineFlags.None;
            this.mJustification = VdConstMultilineJustification.Middle;
            this.mScaleFactor = 20;
            base.InitializeProperties();
        }
        /// <summary>
        /// Returns true if the this tableEntity has table depenedencies
        /// </summary>
        /// <param name="table"></param>
        /// <returns></returns>
        public override bool IsTableObjectDependOn(vdPrimary table)
        {
            return base.IsTableObjectDependOn(table);
        }
        /// <summary>
        /// Returns true if the object is visible
        /// </summary>
        /// <returns></returns>
        public override bool IsVisible()
        {
            return base.IsVisible();
        }
        #endregion
        #region Events
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            // When the base refuses the document change, the style is left alone.
            if (base.SetDocument(document, isDocumentUnregister) == false)
                return false;
            if (this.MultilineStyle != null)
            {
                //fix the mutilinestyle according the document
                if (MultilineStyle.Document != this.Document)
                {
                    // A style owned by another document is replaced through the setter by a copy
                    // inserted into this document's style collection. The setter also discards the
                    // joints.
                    MultilineStyle = this.Document.MultilineStyles.InsertCopyOf(MultilineStyle);
                }
                //end
            }
            return true;
        }
        protected override void OnDocumentSelected(vdDocument document)
        {
            base.OnDocumentSelected(document);
        }
        /// <summary>
        /// Called when the owner has changed.
        /// </summary>
        protected override void OnOwnerChanged()
        {
            base.OnOwnerChanged();
        }

        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
        }
        #endregion
        #region Transform Methods
        /// <summary>
        /// To be able to transform this object
        /// </summary>
        /// <param name="mat">The matrix to apply</param>
        public override void Transformby(Matrix mat)
        {
            // A unit matrix leaves the geometry unchanged, so the clone, the history entry and the
            // joint reset are skipped.
            if (mat.IsUnitMatrix())
                return;
            //transform all points
            Vertexes vlist = this.VertexList.Clone() as Vertexes;
            // The vertexes are transformed on a clone and assigned back through VertexList so that
            // the change is recorded in history. The base then transforms the inherited data.
            mat.Transform(vlist);
            this.VertexList = vlist;
            //end transform all points
            base.Transformby(mat);
        }
        /// <summary>
        /// Only the joints are dropped. The segment, arc, line and fill caches are emptied
        /// separately by InternalMultilineUpdate.
        /// </summary>
        private void UpdateJoints()
        {
            mJoints = null;
        }
        /// <summary>
        /// Empties all four cached geometry sets, so the next Draw, Explode or query rebuilds them
        /// from the current vertexes, style, justification and scale. mSamplePoints and mMaxSegment
        /// are left as they are.
        /// </summary>
        private void InternalMultilineUpdate()
        {
            //reset the multiline segments
            if (mMultilineSegments != null)
                mMultilineSegments = null;
            //reset the multiline segments
            //reset the secondary arc entities
            if (mSecondaryArcSegments != null)
                mSecondaryArcSegments = null;
            //reset the secondary arc entities
            //reset the secondary line entities
            if (mSecondaryLineSegments != null)
                mSecondaryLineSegments = null;
            //reset the secondary line entities	
            mFillpts = null;
        }
        #endregion
        #region OverRides
        /// <summary>
        /// Updates the object by creating multiline segments according to the vertex list.
        /// </summary>		
        public override void Update()
        {
            // Base update first, then the cache reset, so the geometry is rebuilt on its next use.
            base.Update();
            InternalMultilineUpdate();
        }
        /// <summary>
        /// For internal use only please do not call this method
        /// </summary>
        public override bool Is3dSectionVisible(Matrix object2World)
        {
            return base.Is3dSectionVisible(object2World);
        }
        /// <summary>
        /// Builds standalone entities matching what Draw shows: a fill region per span, one vdLine
        /// per line piece of each element segment, pie-shaped solid fills under cap arcs, the cap
        /// arcs themselves, and the cap and miter lines. Each piece takes this entity's common
        /// properties, then the color, line type and weight of its style element. This entity
        /// changes only in its cached fields.
        /// </summary>
        public override vdEntities Explode()
        {
            vdEntities entities = new vdEntities();
            entities.SetUnRegisterDocument(this.Document);
            // Match-xproperties and undo recording are pushed here and popped just before
            // returning, so setting properties on the new pieces adds no undo entries. Both pops
            // run on every path.
            if(this.Document!=null)
                this.Document.PushMatchXproperties(vdDocument.MatchXpropertiesFlag.None);
            if (this.Document != null)
                this.Document.UndoHistory.PushEnable(false);
            //calc the samplepoints and joints offsets
            mSamplePoints = GetSamplePointsThis(128, 0.0);
            //With the multiline explode:
            //create for every segment of the style a line
            //follow the style's arcs
            //follow the flags
            //follow the justification            
            if (mSamplePoints.Count > 1 && this.MultilineStyle != null && MultilineStyle.Elements.Count > 0)
            {
                // The sample points taken just above use curve resolution 128, and the enclosing
                // test leaves the result empty with fewer than two points, no style or no
                // elements. Fill pieces come only from mFillpts, which exists only if segments
                // were already calculated with Fill_on, for example by an earlier Draw.
                if ((MultilineStyle.Flags & VdMultilineFlags.Fill_on) != 0)
                {
                    if (this.mFillpts != null)
                    {
                        //construct the backgroung color if any
                        foreach (gPoints polyline in mFillpts)
                        {
                            vdPolyhatch polyhatchFill = new vdPolyhatch();
                            polyhatchFill.MatchProperties(this, this.Document);
                            // A style hatch is copied as it is. Without one, a solid fill in the
                            // style's fill color is used, with the pen color set to the same
                            // color.
                            if (MultilineStyle.HatchProperties != null)
                            {
                                polyhatchFill.HatchProperties = new vdHatchProperties();
                                polyhatchFill.HatchProperties.CopyFrom(MultilineStyle.HatchProperties);
                            }
                            else
                            {
                                polyhatchFill.PenColor.CopyFrom(MultilineStyle.FillColor);
                                polyhatchFill.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeSolid);
                                polyhatchFill.HatchProperties.FillColor.CopyFrom(MultilineStyle.FillColor);
                            }
                            // Each fill ring becomes the single boundary polyline of its own
                            // polyhatch.
                            vdPolyline pline = new vdPolyline();
                            pline.VertexList.AddRange(polyline);
                            vdCurves PolyCurves = new vdCurves();
                            PolyCurves.Add(pline);
                            polyhatchFill.PolyCurves.Add(PolyCurves);

                            entities.AddItem(polyhatchFill);
                        }
                    }
                }
                // mlStyleIndex follows the element position, so each piece takes its color, line
                // type and weight from the matching style element.
                int mlStyleIndex = 0;
                foreach (vdMultilineStyleElement element in MultilineStyle.Elements)
                {
                    double maxOffset = 0.0,minOffset = 0.0;
                    // Both extreme offsets are the same for every element. GetDrawEntities needs
                    // them only under Bottom or Top justification.
                    GetMaxMinOffsetElement(false, out minOffset);
                    GetMaxMinOffsetElement(true, out maxOffset);

                    // Refreshes mIsClosed for GetDrawEntities. When the IsClosed flag is clear,
                    // isClosed also replaces mSamplePoints with a resolution-0 sampling.
                    mIsClosed = isClosed();
                    // Reuses the element's cached segments when present; otherwise builds them
                    // from the current sample points.
                    foreach (MultilineSegmentLine entitie in GetDrawEntities(mlStyleIndex, maxOffset, minOffset))
                    {

                        if (entitie != null)
                        {
                            // A segment can hand back several line pieces, and each piece is
                            // copied into a new vdLine.
                            foreach (vdLine l in entitie.GetLinesOfElement())
                            {
                                // MatchProperties copies this entity's common properties first;
                                // the element's weight, line type and color then override them.
                                vdLine line = new vdLine(l.StartPoint, l.EndPoint);
                                line.MatchProperties(this, this.Document);
                                line.LineWeight = this.GetLineWeight(mlStyleIndex);
                                line.LineType = this.GetvdLinetype(mlStyleIndex);
                                line.PenColor.CopyFrom(this.GetvdColor(mlStyleIndex));
                                entities.AddItem(line);
                            }
                        }

                    }

                    mlStyleIndex++;
                }
                //construct the backgroung color if any
               if ((MultilineStyle.Flags & VdMultilineFlags.Fill_on) != 0)
                {
                    // Under Fill_on each cap arc also gets a solid pie-shaped fill. Its boundary
                    // runs from the arc center to the arc start, along the arc, then from the arc
                    // end back to the center.
                    mlStyleIndex = 0;
                    for (int i = 0; i < MultilineStyle.Elements.Count; i++)
                    {
                        foreach (MultilineSegmentArc entitie in this.DrawSecondaryArcEntities(i))
                        {
                            vdPolyhatch polyhatchFill = new vdPolyhatch();
                            polyhatchFill.MatchProperties(this, this.Document);
                            polyhatchFill.PenColor.CopyFrom(MultilineStyle.FillColor);
                            polyhatchFill.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeSolid);
                            polyhatchFill.HatchProperties.FillColor.CopyFrom(MultilineStyle.FillColor);
                            vdArc arc = new vdArc();
                            arc.Center = entitie.Center;
                            arc.Radius = entitie.Radius;
                            arc.StartAngle = entitie.StartAngle;
                            arc.EndAngle = entitie.EndAngle;
                            vdLine line1 = new vdLine();
                            line1.StartPoint = arc.Center;
                            line1.EndPoint = arc.getStartPoint();
                            vdLine line2 = new vdLine();
                            line2.StartPoint = arc.getEndPoint();
                            line2.EndPoint = arc.Center;
                            vdCurves PolyCurves = new vdCurves();
                            PolyCurves.Add(line1);
                            PolyCurves.Add(arc);
                            PolyCurves.Add(line2);
                            polyhatchFill.PolyCurves.Add(PolyCurves);
                            entities.AddItem(polyhatchFill);
                        }
                        mlStyleIndex++;
                    }
                }
               // Cap arcs are then added as outline arcs for every element, whatever the fill
               // setting.
               mlStyleIndex = 0;
                for (int i = 0; i < MultilineStyle.Elements.Count; i++)
                {
                    foreach (MultilineSegmentArc entitie in this.DrawSecondaryArcEntities(i))
                    {
                        vdArc arc = new vdArc();
                        arc.MatchProperties(this, this.Document);
                        arc.LineWeight = this.GetLineWeight(mlStyleIndex);
                        arc.LineType = this.GetvdLinetype(mlStyleIndex);
                        arc.PenColor.CopyFrom(this.GetvdColor(mlStyleIndex));
                        arc.Center = entitie.Center;
                        arc.Radius = entitie.Radius;
                        arc.StartAngle = entitie.StartAngle;
                        arc.EndAngle = entitie.EndAngle;
                        entities.AddItem(arc);
                    }
                    mlStyleIndex++;
                }
                    mlStyleIndex = 0;
                // Square cap and miter lines come last; only the first and the last element return
                // any.
                for (int i = 0; i < MultilineStyle.Elements.Count; i++)
                {
                    foreach (MultilineSegmentLine entitie in this.DrawSecondaryLineEntities(i))
                    {
                        vdLine line = new MiviTro.Professional.vdFigures.vdLine();
                        line.MatchProperties(this, this.Document);
                        line.LineWeight = this.GetLineWeight(mlStyleIndex);
                        line.LineType = this.GetvdLinetype(mlStyleIndex);
                        line.PenColor.CopyFrom(this.GetvdColor(mlStyleIndex));
                        line.StartPoint = entitie.Start;
                        line.EndPoint = entitie.End;
                        entities.AddItem(line);
                    }
                    mlStyleIndex++;
                }
            }
            if(this.Document!=null)
                 this.Document.PopMatchXproperties();
            if (this.Document != null)
                this.Document.UndoHistory.PopEnable();
            return entities;
        }
        /// <summary>
        /// Returns true if the vdMultiLine object is closed, otherwise false.
        /// </summary>	
        public bool isClosed()
        {
            // When set, the IsClosed flag decides alone. Otherwise closure is tested on a
            // resolution-0 sampling that is stored in mSamplePoints, replacing any earlier
            // sampling, so code running after this call sees those points.
            if ((this.Flags & VdConstMultilineFlags.IsClosed) != 0)
            {
                return true;
            }
            else
            {
                mSamplePoints = GetSamplePointsThis(0, 0);
                return mSamplePoints.IsClosed();
            }
        }
        /// <summary>
        /// Computes and return OSNAP points of this entity
        /// </summary>
        /// <param name="object2viewcs">The matrix from object to view coordinates</param>
        /// <param name="mode">The requested Osnap mode</param>
        /// <param name="pickPoi">The selection point</param>
        /// <param name="LastPoi">The second point to compute perpendicular and tangent Osnaps</param>
        /// <param name="SegCount">The index of the selected segment</param>
        /// <param name="osnaps">The computed records are stored in this object</param>
        /// <returns>Returns true if any osnap point was added</returns>
        public override bool getOsnapPoints(Matrix object2viewcs, OsnapMode mode, gPoint pickPoi, gPoint LastPoi, int SegCount, OsnapPoints osnaps)
        {
            // Works on the segments cached by the last Draw. SegCount is the running index that
            // Draw gave each primary segment, element by element.
            if (mode == OsnapMode.NONE)
                return false;
            int OldCount = osnaps.Count;
            if (SegCount < 0 || SegCount > (mMaxSegment))
                return false;

            // The running index splits into element and span, with one segment per span between
            // consecutive sample points. With 5 sample points (4 spans) and 3 elements, SegCount 9
            // gives element 2, span 1. Draw sets mMaxSegment to 12, and SegCount 12, the id of
            // fills and caps, gives element 3, which the next check rejects.
            int pseg = SegCount % (mSamplePoints.Count - 1);//rem
            int ptseg = SegCount / (mSamplePoints.Count - 1);
            if (ptseg >= mMultilineSegments.Count)
                return false;
            if (pseg >= mMultilineSegments[ptseg].Count)
                return false;

            // Osnaps of every line piece of the hit segment are collected, and the pieces receive
            // SegCount - 1 as their own segment index.
            foreach (vdLine e in mMultilineSegments[ptseg][pseg].GetLinesOfElement())
                e.getOsnapPoints(object2viewcs, mode, pickPoi, LastPoi, SegCount - 1, osnaps);

            // True only if this call added at least one osnap, since the count taken before the
            // call is the baseline.
            return !(osnaps.Count == OldCount);
        }
        /// <summary>
        /// Extends the vdMultiline object up to the passed boundary entities
        /// </summary>
        /// <param name="entities"></param>
        /// <param name="pt"></param>
        /// <returns></returns>
        public override bool Extend(vdSelection entities, gPoint pt)
        {
            // This entity is removed from the boundary selection so it is not extended to itself.
            // The caller's selection stays changed afterwards.
            entities.RemoveItem(this);
            // Extension is done by a temporary polyline with the same vertexes. On success its
            // vertexes replace this entity's list and the caches are refreshed, while style, flags
            // and joints are kept.
            vdPolyline polyline = new vdPolyline();
            polyline.VertexList.AddRange(VertexList);
            bool success = polyline.Extend(entities, pt);
            if (success)
            {
                VertexList.RemoveAll();
                VertexList.AddRange(polyline.VertexList);
                this.Update();
            }
            return success;
        }
        /// <summary>
        /// Trims the vdMultiline object with the passed boundary entities
        /// </summary>
        /// <param name="entities"></param>
        /// <param name="pt"></param>
        /// <param name="newEntity"></param>
        /// <returns></returns>
        public override bool Trim(vdSelection entities, gPoint pt, out vdCurve newEntity)
        {
            // Removed from the boundary set for the same reason as in Extend.
            entities.RemoveItem(this);
            // Trimming works on AsPolyline, built from the resolution-0 sample points, so the
            // resulting vertex list is made of those sample points rather than the original
            // vertexes.
            vdPolyline line = this.AsPolyline();
            bool success = line.Trim(entities, pt, out newEntity);
            if (success)
            {
                // If the polyline trim returns a second polyline, its vertexes replace this
                // entity's and newEntity is reset to null, so the caller does not get a separate
                // entity back.
                if (newEntity != null)
                {
                    if (newEntity is vdPolyline)
                    {
                        vdPolyline npolyline = newEntity as vdPolyline;
                        this.VertexList.RemoveAll();
                        this.VertexList.AddRange(npolyline.VertexList);
                        this.Update();
                        newEntity = null;
                        return success;
                    }
                }
                // Otherwise the trimmed polyline itself is kept: duplicate points are removed, and
                // IsClosed is cleared through the Flags setter because the trimmed path is open.
                line.VertexList.RemoveEqualPoints();
                VertexList.RemoveAll();
                VertexList.AddRange(line.VertexList);
                this.Flags = this.Flags & (~VdConstMultilineFlags.IsClosed);
                Update();
            }
            return success;
        }
        public override bool Trim(vdSelection entities, gPoint pt, out vdCurve newEntity,bool ExtendBoundary)
        {
            {
                // ExtendBoundary is ignored; trimming always uses the plain overload.
                return this.Trim(entities, pt, out newEntity);
            }
        }
        public vdPolyline AsPolyline()
        {
            // A new polyline takes this entity's common properties, with no document passed to
            // MatchProperties, and one plain Vertex per point of GetSamplePointsThis(0, 0.0).
            vdPolyline polyline = new vdPolyline();
            polyline.MatchProperties(this, null);
            polyline.VertexList = new Vertexes();
            foreach (gPoint p in GetSamplePointsThis(0, 0.0))
                polyline.VertexList.Add(new Vertex(p));
            return polyline;
        }
        /// <summary>
        /// Calculates the intersection points of the lines and arcs of this vdMultiline with the passed entity
        /// </summary>
        /// <param name="pEntity">The entity to intersect with</param>
        /// <param name="intersectOption">The intersection option</param>
        /// <param name="intPoints">The computed intersection points are added here</param>
        /// <returns>True if any intersection was found</returns>
        public override bool IntersectWith(vdFigure pEntity, VdConstInters intersectOption, gPoints intPoints)
        {

            // Only the element lines, cap arcs and cap/miter lines are intersected, each with
            // VdIntOnBothOperands whatever intersectOption says. Points accumulate in intPoints,
            // and the result is true if any piece intersected.
            Int32 Item = 0;
            bool intersect = false;
            double maxOffset = 0.0, minOffset = 0.0;
            // The extreme offsets and the closed state are prepared because GetDrawEntities builds
            // the segments if they are not cached yet.
            GetMaxMinOffsetElement(false, out minOffset);
            GetMaxMinOffsetElement(true, out maxOffset);
            mIsClosed = isClosed();
            foreach (var element in MultilineStyle.Elements)
            {
                foreach (MultilineSegmentLine entitie in GetDrawEntities(Item, maxOffset, minOffset))
                {
                   foreach (vdLine l in entitie.GetLinesOfElement())
                       intersect |= l.IntersectWith(pEntity, VdConstInters.VdIntOnBothOperands, intPoints);
                }
                Item++;
            }
            // Cap arcs come back as curves from GetLinesOfElement, so they are intersected as
            // vdCurve.
            Item = 0;
            for (int i = 0; i < MultilineStyle.Elements.Count; i++)
            {
                foreach (MultilineSegmentArc entitie in this.DrawSecondaryArcEntities(i))
                {
                    foreach (vdCurve l in entitie.GetLinesOfElement())
                        intersect |= l.IntersectWith(pEntity, VdConstInters.VdIntOnBothOperands, intPoints);
                }
                Item++;
            }
            Item = 0;
            for (int i = 0; i < MultilineStyle.Elements.Count; i++)
            {
                foreach (MultilineSegmentLine entitie in this.DrawSecondaryLineEntities(i))
                {
                    foreach (vdLine l in entitie.GetLinesOfElement())
                        intersect |= l.IntersectWith(pEntity, VdConstInters.VdIntOnBothOperands, intPoints);
                }
                Item++;
            }
            return intersect;
        }

        /// <summary>
        /// Removes a portion of the vdMultiline Entity on the specified points
        /// </summary>
        /// <param name="p1">The start point to trim the vdMultiline object.</param>
        /// <param name="p2">The end point to trim the vdMultiline object.</param>
        /// <param name="newEntity">The return object if a polyline segment is removed. If not it is null </param>
        /// <returns>The operation status</returns>
        /// <remarks>
        /// </remarks>
        /// 
        /// <seealso cref="vdEntity Class">vdEntity Class</seealso>
        /// <seealso cref="MiviTro.Professional.vdFigures">MiviTro.Professional.vdFigures</seealso>
        /// <example>This sample shows how to break a vdMultiline object.
        /// <code>
        ///   :
        ///   vdDocument vdoc.ActiveDocument;
        ///   :
        ///   vdcommandaction vdCommandAction =vdoc.CommandAction;
        ///   :
        ///   vdMultiline ent = new vdMultiline();
        ///   vdoc.ActiveLayOut.Entities.AddItem(ent);
        ///   :
        ///   : (add various points)
        ///   : 
        ///   gPoint p1 = vdCommandAction.Pointer.CurrentInputPoint;
        ///   :
        ///   : (add various points) 
        ///   : 
        ///   gPoint p2 = vdCommandAction.Pointer.CurrentInputPoint;
        ///   :
        ///   ent.Break(p1, p2,out newEntity);
        ///   :
        ///   
        /// </code>
        /// </example>
        public override bool Break(gPoint p1, gPoint p2, out vdFigure newEntity)
        {
            // The path is broken as a polyline between p1 and p2. The polyline keeps one part, and
            // polyent receives any other part.
            newEntity = null;
            vdPolyline polyline = this.AsPolyline();
            vdFigure polyent = null;
            bool broke = polyline.Break(p1, p2, out polyent);
            if (broke)
            {
                if (polyent != null)
                {
                    vdPolyline br = polyent as vdPolyline;
                    if (br != null)
                    {
                        // A second part becomes a new open multiline with this entity's
                        // properties. It is added to the same owner collection when the owner is a
                        // vdEntities. A part of zero length is dropped instead.
                        vdMultiline mline = new vdMultiline();
                        if (Globals.AreEqual(br.Length(), 0, Globals.DefaultLinearEquality))
                        {
                            newEntity = null;
                        }
                        else
                        {
                            mline.MatchProperties(this, this.Document);
                            mline.VertexList.RemoveAll();
                            mline.VertexList.AddRange(br.VertexList);
                            mline.Flags = mline.Flags & (~VdConstMultilineFlags.IsClosed);
                            newEntity = mline;
                            vdEntities newOwner = Owner as vdEntities;
                            if (newOwner != null)
                                if (newEntity != null)
                                    newOwner.AddItem(newEntity);
                        }
                    }
                }
                // This entity takes the remaining polyline part and loses IsClosed. It is marked
                // deleted if that part has zero length, and its caches are then refreshed.
                VertexList.RemoveAll();
                VertexList.AddRange(polyline.VertexList);
                this.Flags = this.Flags & (~VdConstMultilineFlags.IsClosed);
                if (Globals.AreEqual(this.Length(), 0.0, Globals.DefaultLinearEquality))
                    this.Deleted = true;
                this.Update();
            }
            return broke;
        }
        #endregion
        #region Param/dist/points Stuff

        /// <summary>
        /// Returns the start point of this vdMultiline
        /// </summary>
        /// <returns>The computed start point</returns>
        public override gPoint getStartPoint()
        {
            // Null when there are no vertexes; otherwise a copy of the first vertex point.
            if (VertexList.Count == 0)
                return null;
            return new gPoint(VertexList[0].VertexPoint);
        }

        /// <summary>
        /// Returns the end point of this vdMultiline
        /// </summary>
        /// <returns>The computed end point</returns>
        public override gPoint getEndPoint()
        {
            if (VertexList.Count == 0)
                return null;
            // A closed multiline ends where it starts.
            if ((this.Flags & VdConstMultilineFlags.IsClosed) != 0)
                return getStartPoint();
            return new gPoint(VertexList.Last().VertexPoint);
        }

        /// <summary>
        /// Returns the start parameter  of this vdMultiline
        /// </summary>
        /// <returns>0</returns>
        public override double getStartParam()
        {
            // The parameter range runs from 0 at the start to Length() at the end.
            return 0;
        }

        /// <summary>
        /// Returns the end parameter of this vdMultiline
        /// </summary>
        /// <returns>The parameter of the end point of the vdMultiline </returns>
        public override double getEndParam()
        {
            return Length();
        }

        /// <summary>
        /// Returns true if the pt is on this vdMultiline, otherwise false.
        /// </summary>
        /// <param name="pt">The point to validate it is on this vdMultiline</param>
        /// <returns>True if the point is on the curve</returns>
        public override bool PointOnCurve(gPoint pt, bool IsInECS)
        {
            // The point must lie on the path when tested as a world point, and again under the
            // requested IsInECS setting.
            vdPolyline polyline = new vdPolyline();
            polyline.VertexList.AddRange(VertexList);
            if (polyline.PointOnCurve(pt, false) == false) return false;
            return polyline.PointOnCurve(pt, IsInECS);
        }

        /// <summary>
        /// Returns the closet point on this vdMultiline
        /// </summary>
        /// <param name="givenPoint"></param>
        /// <returns>A copy of givenPoint if it is not on this vdCurve, otherwise the closet point.</returns>
        public override gPoint getClosestPointTo(gPoint givenPoint)
        {
            // The closest point is computed only for points already on the path; any other point
            // comes back as a copy of itself.
            vdPolyline polyline = new vdPolyline();
            polyline.VertexList.AddRange(VertexList);
            if (!polyline.PointOnCurve(givenPoint, false))
                return new gPoint(givenPoint);
            return polyline.getClosestPointTo(givenPoint);
        }

        /// <summary>
        /// Returns distance of the given parameter
        /// </summary>
        /// <param name="param"> The parameter</param>
        /// <returns>The computed distance</returns>
        public override double getDistAtParam(double param)
        {
            // Distance and parameter queries build a temporary polyline from the vertex list and
            // delegate to it. The point-based ones return 0 for a point off the path.
            vdPolyline polyline = new vdPolyline();
            polyline.VertexList.AddRange(VertexList);
            return polyline.getDistAtParam(param);
        }

        /// <summary>
        /// Returns the distance of the given point
        /// </summary>
        /// <param name="pt"></param>
        /// <returns>The computed distance</returns>
        public override double getDistAtPoint(gPoint pt)
        {
            vdPolyline polyline = new vdPolyline();
            polyline.VertexList.AddRange(VertexList);
            if (!polyline.PointOnCurve(pt, false))
                return 0;
            return polyline.getDistAtPoint(pt);
        }

        /// <summary>
        /// Returns the parameter  of the given distance
        /// </summary>
        /// <param name="dist"></param>
        /// <returns>The parameter  of the given distance</returns>
        public override double getParamAtDist(double dist)
        {
            vdPolyline polyline = new vdPolyline();
            polyline.VertexList.AddRange(VertexList);
            return polyline.getParamAtDist(dist);
        }

        /// <summary>
        /// Returns the parameter  of the given point
        /// </summary>
        /// <param name="pt">The point to get the parameter</param>
        /// <returns>The parameter  of the given point or 0 if the point is not on this vdMultiline</returns>
        public override double getParamAtPoint(gPoint pt)
        {
            vdPolyline polyline = new vdPolyline();
            polyline.VertexList.AddRange(VertexList);
            if (!polyline.PointOnCurve(pt, false))
                return 0;
            return polyline.getParamAtPoint(pt);
        }

        /// <summary>
        /// Returns the point at the given distance length
        /// </summary>
        /// <param name="dist">The distance length to get the point</param>
        /// <returns>The computed point</returns>
        public override gPoint getPointAtDist(double dist)
        {
            vdPolyline polyline = new vdPolyline();
            polyline.VertexList.AddRange(VertexList);
            return polyline.getPointAtDist(dist);
        }

        /// <summary>
        /// Returns the point at the given parameter
        /// </summary>
        /// <param name="param">The parameter to get the point</param>
        /// <returns>The computed point</returns>
        public override gPoint getPointAtParam(double param)
        {
            vdPolyline polyline = new vdPolyline();
            polyline.VertexList.AddRange(VertexList);
            return polyline.getPointAtParam(param);
        }

        /// <summary>
        /// Validates if the given parameter is valid
        /// </summary>
        /// <param name="param">The parameter to validate</param>
        /// <returns>True if the parameter is valid</returns>
        public override bool IsParamValid(double param)
        {
            // Valid parameters are those the polyline accepts for the same vertexes.
            vdPolyline polyline = new vdPolyline();
            polyline.VertexList.AddRange(VertexList);
            return polyline.IsParamValid(param);
        }
        #endregion
        #region As polyline Support
        /// <summary>
        /// Sample points of the vertex list. With the IsClosed flag set and an open sampling, a
        /// copy of the first point is appended so the last span returns to the start.
        /// </summary>
        public override gPoints GetSamplePoints(Int32 CurveResolution, double PixelSize)
        {
            gPoints pts = new gPoints();
            if (mVertexList == null)
                return pts;
            pts = mVertexList.GetSamplePoints(CurveResolution, PixelSize);
            if ((this.Flags & VdConstMultilineFlags.IsClosed) != 0)
            {
                if (pts.IsClosed() == false)
                {
                    if (pts.Count > 0)
                        pts.Add(pts[0].Clone());
                }
            }
            //convert to WCS
            Matrix ecs2world = new Matrix(this.ECSMatrix);
            // The inverse of ECSMatrix is applied to the points before they are returned.
            ecs2world.Invert();
            ecs2world.Transform(pts);
            return pts;
        }
        #endregion
        #region Multiline Support
        /// <summary>
        /// True when the style asks for miters or for any start or end cap. Draw uses it to decide
        /// whether to draw the cap arcs and the cap and miter lines.
        /// </summary>
        bool HasSecondaryElements()
        {
            return (MultilineStyle.Flags & VdMultilineFlags.DisplayMiters) != 0 || (MultilineStyle.Flags & VdMultilineFlags.End_Inner_Arc) != 0 || (MultilineStyle.Flags & VdMultilineFlags.End_Outer_Arc) != 0 || (MultilineStyle.Flags & VdMultilineFlags.End_Square_Line) != 0 || (MultilineStyle.Flags & VdMultilineFlags.Start_Inner_Arc) != 0 || (MultilineStyle.Flags & VdMultilineFlags.Start_Outer_Arc) != 0 || (MultilineStyle.Flags & VdMultilineFlags.Start_Square_Line) != 0;
        }
        bool HasJoints()
        {
            // GetDrawEntities looks joints up only when this is true.
            return mJoints != null;
        }
        /// <summary>
        /// For internal use only.
        /// </summary>
        public void FixJoints(MultiLineJoints joints)
        {
            // Stores the given joints by reference and rewrites each joint offset in place into
            // style units, relative to the justification. Nothing happens with fewer than two
            // vertexes, with no style, or when any vertex has a bulge.
            if (this.VertexList.Count < 2)
                return;
            if (this.MultilineStyle == null)
                return;
            if (VertexList.HasBulges())
                return;
            this.mJoints = joints;
            double maxOffset = 0.0,minOffset = 0.0;
            GetMaxMinOffsetElement(false,out minOffset );
            GetMaxMinOffsetElement(true,out maxOffset );
            foreach (MultiLineJoint joint in this.mJoints)
            {
                double offs = joint.Offset;
                switch (mJustification)
                {
                    case VdConstMultilineJustification.Middle:
                        // With joint offset 10, ScaleFactor 20 and a first-element offset of 0.5,
                        // Middle gives 0.5, Bottom gives 0.0 and Top gives 1.0.
                        offs = (offs / ScaleFactor);
                        break;
                    case VdConstMultilineJustification.Bottom:
                        offs = (offs / ScaleFactor) - maxOffset;
                        break;
                    case VdConstMultilineJustification.Top:
                        offs = (offs / ScaleFactor) + maxOffset;
                        break;
                }
                joint.Offset = offs;
            }
        }
        /// <summary>
        /// Returns one point per style element at the start of span index. An index equal to the
        /// span count gives each element's last end point instead: with 3 sample points, indexes 0
        /// and 1 give starts and index 2 gives ends. Segments are calculated first if none are
        /// cached.
        /// </summary>
        public gPoints GetSegmentPoints(Int32 index)
        {
            if (mMultilineSegments == null)
            {
                // A fresh resolution-0 sampling comes first, because CalculateMultilineSegments
                // reads mSamplePoints.
                mSamplePoints = GetSamplePointsThis(0, 0);
                //find the high and low offset
                double maxOffset = 0.0,minOffset = 0.0;
                GetMaxMinOffsetElement(false, out minOffset );
                GetMaxMinOffsetElement(true, out maxOffset );
                //end
                //calculate the multiline segments
                CalculateMultilineSegments(maxOffset, minOffset);
                //end
            }
            gPoints pts = new gPoints();
            int styleItem = 0;
            foreach (vdMultilineStyleElement element in MultilineStyle.Elements)
            {
                if (mMultilineSegments[styleItem].Count > index)
                    pts.Add(mMultilineSegments[styleItem][index].Start);
                else
                    pts.Add(mMultilineSegments[styleItem][index - 1].End);
                styleItem++;
            }
            return pts;
        }
        /// <summary>
        /// Joint values for a vertex, element offset and segment start point; null when there are
        /// no joints or no match.
        /// </summary>
        public DoubleArray GetJoints(double offset, gPoint vertex, gPoint mitterpoint)
        {
            if (mJoints == null)
                return null;
            MultiLineJoint joint = mJoints.Find(vertex, offset, mitterpoint);
            if (joint != null)
                return joint.Joints;
            return null;

        }
        /// <summary>
        /// Join point between span pt1→pt2 and span pt2→pt3. Both spans are shifted by offset along
        /// their own angle plus HALF_PI, and the crossing of the two shifted lines is returned.
        /// When they do not cross in exactly one point, as with collinear spans, the shifted pt2 is
        /// returned.
        /// </summary>
        gPoint CalculateBisectorPoint(gPoint pt1, gPoint pt2, gPoint pt3, double offset)
        {
            gPoint res = new gPoint();
			//calcul angle de ligne par rapport à X
            double Alp1 = Globals.GetAngle(pt1, pt2) + Globals.HALF_PI;
            double Alp2 = Globals.GetAngle(pt2, pt3) + Globals.HALF_PI;
			//calcul des 2 nouveaux points de lignes par rapport a l'offset
            gPoint MPt11 = pt1.Polar(Alp1, offset);
            gPoint MPt12 = pt2.Polar(Alp1, offset);
            gPoint MPt21 = pt2.Polar(Alp2, offset);
            gPoint MPt22 = pt3.Polar(Alp2, offset);
			//calcul coord point d'intersection des nouvelles lignes
            int nb = Globals.IntersectionLL2D(MPt11, MPt12, MPt21, MPt22, res);
            if (nb == 1)
                return res;
            return MPt12;
        }
        /// <summary>
        /// Same as the three-point form, but for two separate spans pt1→pt2 and pt3→pt4. It is used
        /// at the start of a closed multiline, where the first span meets the closing span. Without
        /// a single crossing it returns the shifted pt2.
        /// </summary>
        gPoint CalculateBisectorPoint(gPoint pt1, gPoint pt2, gPoint pt3, gPoint pt4, double offset)
        {
            gPoint res = new gPoint();
			//calcul angle de ligne par rapport à X
            double Alp1 = Globals.GetAngle(pt1, pt2) + Globals.HALF_PI;
            double Alp2 = Globals.GetAngle(pt3, pt4) + Globals.HALF_PI;
			//calcul des 2 nouveaux points de lignes par rapport a l'offset
            gPoint MPt11 = pt1.Polar(Alp1, offset);
            gPoint MPt12 = pt2.Polar(Alp1, offset);
            gPoint MPt21 = pt3.Polar(Alp2, offset);
            gPoint MPt22 = pt4.Polar(Alp2, offset);
			//calcul coord point d'intersection des nouvelles lignes
            int nb = Globals.IntersectionLL2D(MPt11, MPt12, MPt21, MPt22, res);
            if (nb == 1)
                return res;
            return MPt12;
        }
        /// <summary>
        /// Takes the first element's offset as the maximum and the last element's as the minimum,
        /// so it relies on the style listing elements from highest to lowest offset. It returns
        /// that element's index, or -1 with offset 0 when there is no style or no element.
        /// </summary>
        int GetMaxMinOffsetElement(bool returnmax, out double offset)
        {
            int res = -1;
            offset = 0;
            if (this.MultilineStyle == null)
                return res;
            if (this.MultilineStyle.Elements.Count == 0)
                return res;

            if (returnmax)
            {
                offset = this.MultilineStyle.Elements[0].Offset;
                res = 0;
            }
            else
            {
                offset = this.MultilineStyle.Elements[this.MultilineStyle.Elements.Count - 1].Offset;
                res = this.MultilineStyle.Elements.Count - 1;
            }
            return res;
        }
        /// <summary>
        /// For internal use only.
        /// </summary>
        /// <returns></returns>
        private vdArray<MultilineSegmentLine> GetDrawEntities(Int32 element, double maxoffset, double minoffset)
        {
            // Makes sure the outer list has a slot for element, adding empty lists for any missing
            // ones. The element's segments are built only if its list is empty; a filled list is
            // returned as cached.
            if (mMultilineSegments == null)
                mMultilineSegments = new vdArray<vdArray<MultilineSegmentLine>>();
            if (mMultilineSegments.Count <= element)
            {
                do
                {
                    mMultilineSegments.AddItem(new vdArray<MultilineSegmentLine>());
                } while (mMultilineSegments.Count - 1 != element);
            }
            if (mMultilineSegments[element].Count == 0)
            {
                mMultilineSegments[element] = new vdArray<MultilineSegmentLine>();
                double dif = 0;
                // dif is the signed distance of this element from the path. With offsets 0.5 and
                // -0.5 and ScaleFactor 20: Middle gives 10 and -10, Bottom gives 20 and 0 (lowest
                // element on the path), Top gives 0 and -20 (highest element on the path).
                switch (this.mJustification)
                {
                    case VdConstMultilineJustification.Middle:
                        dif = MultilineStyle.Elements[element].Offset * ScaleFactor;
                        break;
                    case VdConstMultilineJustification.Bottom:
                        dif = (minoffset * ScaleFactor - MultilineStyle.Elements[element].Offset * ScaleFactor) * -1;
                        break;
                    case VdConstMultilineJustification.Top:
                        dif = (maxoffset * ScaleFactor - MultilineStyle.Elements[element].Offset * ScaleFactor) * -1;
                        break;
                }
                double mStartAngle = 0;
                double mEndAngle = 0;
                gPoint currentVtx;
                gPoint currentMitterPoint;
                // Sample points are taken only when none are cached, so the segments follow
                // whatever sampling the caller left in mSamplePoints.
                if (mSamplePoints == null)
                    mSamplePoints = GetSamplePointsThis(0, 0);
                // One segment per span, running from a start point (currentMitterPoint) to an end
                // point (currentVtx).
                for (int v = 0; v < mSamplePoints.Count - 1; v++)
                {
                    // An interior end is the join with the next span. A closed multiline ends its
                    // last span at this element's first segment start. An open one ends on the
                    // line through the last sample point at the span angle plus the style
                    // EndAngle.
                    if (v < mSamplePoints.Count - 2)
                        currentVtx = CalculateBisectorPoint(mSamplePoints[v], mSamplePoints[v + 1], mSamplePoints[v + 2], dif);
                    else
                        if (mIsClosed)
                        currentVtx = mMultilineSegments[element][0].Start;
                    else
                    {
                        mEndAngle = Globals.GetAngle(mSamplePoints[v], mSamplePoints[v + 1]) + this.MultilineStyle.EndAngle;
                        double Alp = Globals.GetAngle(mSamplePoints[v], mSamplePoints[v + 1]) + Globals.HALF_PI;
                        gPoint Ptt22 = mSamplePoints[v + 1].Polar(mEndAngle, dif);
                        gPoint MPtt11 = mSamplePoints[v].Polar(Alp, dif);
                        gPoint MPtt12 = mSamplePoints[v + 1].Polar(Alp, dif);
                        currentVtx = new gPoint();
                        // If the end-angle line does not cross the offset line, the end falls back
                        // to the sample point itself.
                        int nb = Globals.IntersectionLL2D(MPtt11, MPtt12, Ptt22, mSamplePoints[v + 1], currentVtx);
                        if (nb == 0)
                            currentVtx = mSamplePoints[v + 1];
                    }//end get draw vertex

                    if (currentVtx != null)
                    {
                        // The first start is found like the end: a closed multiline joins the
                        // first span with the closing span, an open one uses the style StartAngle.
                        // Every later start reuses the previous segment's end, so consecutive
                        // segments share a point.
                        if (v == 0)
                        {
                            if (mIsClosed)
                                currentMitterPoint = CalculateBisectorPoint(mSamplePoints[0], mSamplePoints[1], mSamplePoints[mSamplePoints.Count - 2], mSamplePoints[0], dif);
                            else
                            {
                                mStartAngle = Globals.GetAngle(mSamplePoints[0], mSamplePoints[1]) + this.MultilineStyle.StartAngle;
                                double Alp = Globals.GetAngle(mSamplePoints[0], mSamplePoints[1]) + Globals.HALF_PI;
                                gPoint Ptt22 = mSamplePoints[0].Polar(mStartAngle, dif);
                                gPoint MPtt11 = mSamplePoints[0].Polar(Alp, dif);
                                gPoint MPtt12 = mSamplePoints[1].Polar(Alp, dif);
                                currentMitterPoint = new gPoint();
                                int nb = Globals.IntersectionLL2D(MPtt11, MPtt12, Ptt22, mSamplePoints[0], currentMitterPoint);
                                if (nb == 0)
                                    currentMitterPoint = mSamplePoints[0];
                            }
                        }
                        else
                            currentMitterPoint = mMultilineSegments[element][mMultilineSegments[element].Count - 1].End;
                        //Add joints!
                        if (HasJoints())
                        {
                            // Joints are matched by sample vertex, element offset and segment
                            // start, and a match passes its values into the segment.
                            MultiLineJoint joint = mJoints.Find(mSamplePoints[v], MultilineStyle.Elements[element].Offset, currentMitterPoint);
                            if (joint != null)
                                mMultilineSegments[element].AddItem(new MultilineSegmentLine(currentMitterPoint, currentVtx, joint.Joints));
                            else
                                mMultilineSegments[element].AddItem(new MultilineSegmentLine(currentMitterPoint, currentVtx));
                        }
                        //end
                        else
                            mMultilineSegments[element].AddItem(new MultilineSegmentLine(currentMitterPoint, currentVtx));
                    }
                }
            }
            return mMultilineSegments[element];

        }
        /// <summary>
        /// For internal use only.
        /// </summary>
        /// <returns></returns>
        private vdArray<MultilineSegmentArc> DrawSecondaryArcEntities(Int32 element)
        {
            // Builds the cap arcs of one element on first request from the first and last sample
            // spans and from the primary segments of all elements, which must already exist.
            // Closed multilines and single-element styles get none.
            if (mSecondaryArcSegments == null)
                mSecondaryArcSegments = new vdArray<vdArray<MultilineSegmentArc>>();
            if (mSecondaryArcSegments.Count <= element)
            {
                do
                {
                    mSecondaryArcSegments.AddItem(new vdArray<MultilineSegmentArc>());
                } while (mSecondaryArcSegments.Count - 1 != element);
            }
            if (mSecondaryArcSegments[element].Count == 0)
            {
                gPoint vertex1 = null;
                gPoint vertex2 = null;
                // isClosed here may also replace mSamplePoints.
                if (!this.isClosed() && MultilineStyle.Elements.Count > 1)
                {
                    // Arc caps depend only on the style flags; this entity's SupressStartCaps and
                    // SupressEndCaps affect the square lines only.
                    if ((MultilineStyle.Flags & VdMultilineFlags.Start_Outer_Arc) != 0)
                    {
                        // The outer start arc is built in two halves, one owned by the last
                        // element and one by the first. Both are centred on the midpoint between
                        // the two outermost segment starts, with half their distance as radius.
                        // They sweep between the reverse of the first span's angle and that angle
                        // plus StartAngle.
                        if (element == MultilineStyle.Elements.Count - 1)
                        {
                            vertex1 = mMultilineSegments[0][0].Start;
                            vertex2 = mMultilineSegments[mMultilineSegments.Count - 1][0].Start;
                            vertex2 = gPoint.MidPoint(vertex1, vertex2);
                            // Outermost starts 20 apart put the center 10 from each, so the radius
                            // is 10.
                            double dist = vertex2.Distance2D(vertex1);
                            double mStartAngle = Globals.GetAngle(mSamplePoints[1], mSamplePoints[0]);
                            double mEndAngle = mStartAngle + this.MultilineStyle.StartAngle;
                            mSecondaryArcSegments[element].AddItem(new MultilineSegmentArc(vertex2, mStartAngle, mEndAngle, dist));
                        }
                        else if (element == 0)
                        {
                            vertex1 = mMultilineSegments[0][0].Start;
                            vertex2 = mMultilineSegments[mMultilineSegments.Count - 1][0].Start;
                            vertex2 = gPoint.MidPoint(vertex1, vertex2);
                            double dist = vertex2.Distance2D(vertex1);
                            double mStartAngle = Globals.GetAngle(mSamplePoints[0], mSamplePoints[1]) + this.MultilineStyle.StartAngle;
                            double mEndAngle = Globals.GetAngle(mSamplePoints[1], mSamplePoints[0]);
                            mSecondaryArcSegments[element].AddItem(new MultilineSegmentArc(vertex2, mStartAngle, mEndAngle, dist));
                        }
                    }
                    // The outer end arc is built the same way from the outermost segment ends, the
                    // last span's angle and EndAngle.
                    if ((MultilineStyle.Flags & VdMultilineFlags.End_Outer_Arc) != 0)
                    {
                        if (element == MultilineStyle.Elements.Count - 1)
                        {
                            vertex1 = mMultilineSegments[0][mMultilineSegments[0].Count - 1].End;
                            vertex2 = mMultilineSegments[mMultilineSegments.Count - 1][mMultilineSegments[mMultilineSegments.Count - 1].Count - 1].End;
                            vertex2 = gPoint.MidPoint(vertex1, vertex2);
                            double dist = vertex2.Distance2D(vertex1);
                            double mStartAngle = Globals.GetAngle(mSamplePoints[mSamplePoints.Count - 1], mSamplePoints[mSamplePoints.Count - 2]) + this.MultilineStyle.EndAngle;
                            double mEndAngle = Globals.GetAngle(mSamplePoints[mSamplePoints.Count - 2], mSamplePoints[mSamplePoints.Count - 1]);
                            mSecondaryArcSegments[element].AddItem(new MultilineSegmentArc(vertex2, mStartAngle, mEndAngle, dist));
                        }
                        else if (element == 0)
                        {
                            vertex1 = mMultilineSegments[0][mMultilineSegments[0].Count - 1].End;
                            vertex2 = mMultilineSegments[mMultilineSegments.Count - 1][mMultilineSegments[mMultilineSegments.Count - 1].Count - 1].End;

                            vertex2 = gPoint.MidPoint(vertex1, vertex2);
                            double dist = vertex2.Distance2D(vertex1);
                            double mStartAngle = Globals.GetAngle(mSamplePoints[mSamplePoints.Count - 2], mSamplePoints[mSamplePoints.Count - 1]);
                            double mEndAngle = mStartAngle + this.MultilineStyle.EndAngle;
                            mSecondaryArcSegments[element].AddItem(new MultilineSegmentArc(vertex2, mStartAngle, mEndAngle, dist));
                        }
                    }
                    // Inner arcs join each middle element to its mirror element (count - element -
                    // 1), with swapped angle pairs for the first and second half so the two halves
                    // form one arc. With 5 elements, element 1 pairs with 3, and element 2 pairs
                    // with itself, giving radius 0, which is skipped.
                    if (element != 0 && element != MultilineStyle.Elements.Count - 1)
                    {
                        if ((MultilineStyle.Flags & VdMultilineFlags.Start_Inner_Arc) != 0)
                        {
                            if (mMultilineSegments.Count / 2 > element)
                            {
                                if (mMultilineSegments.Count - element - 1 > -1)
                                {
                                    vertex1 = mMultilineSegments[element][0].Start;
                                    vertex2 = mMultilineSegments[mMultilineSegments.Count - element - 1][0].Start;
                                    vertex2 = gPoint.MidPoint(vertex1, vertex2);
                                    double dist = vertex2.Distance2D(vertex1);
                                    if (!Globals.AreEqualLength(dist, 0))
                                    {
                                        double mStartAngle = Globals.GetAngle(mSamplePoints[0], mSamplePoints[1]) + this.MultilineStyle.StartAngle;
                                        double mEndAngle = Globals.GetAngle(mSamplePoints[1], mSamplePoints[0]);
                                        mSecondaryArcSegments[element].AddItem(new MultilineSegmentArc(vertex2, mStartAngle, mEndAngle, dist));
                                    }
                                }
                            }
                            else
                            {
                                if (mMultilineSegments.Count - element - 1 > -1)
                                {
                                    vertex1 = mMultilineSegments[element][0].Start;
                                    vertex2 = mMultilineSegments[mMultilineSegments.Count - element - 1][0].Start;
                                    vertex2 = gPoint.MidPoint(vertex1, vertex2);
                                    double dist = vertex2.Distance2D(vertex1);
                                    if (!Globals.AreEqualLength(dist, 0))
                                    {
                                        double mStartAngle = Globals.GetAngle(mSamplePoints[1], mSamplePoints[0]);
                                        double mEndAngle = mStartAngle + this.MultilineStyle.StartAngle;
                                        mSecondaryArcSegments[element].AddItem(new MultilineSegmentArc(vertex2, mStartAngle, mEndAngle, dist));
                                    }
                                }
                            }
                        }
                        if ((MultilineStyle.Flags & VdMultilineFlags.End_Inner_Arc) != 0)
                        {
                            if (mMultilineSegments.Count / 2 > element)
                            {
                                if (mMultilineSegments.Count - element - 1 > -1)
                                {
                                    vertex1 = mMultilineSegments[element][mMultilineSegments[element].Count - 1].End;
                                    vertex2 = mMultilineSegments[mMultilineSegments.Count - element - 1][mMultilineSegments[mMultilineSegments.Count - element - 1].Count - 1].End;
                                    vertex2 = gPoint.MidPoint(vertex1, vertex2);
                                    double dist = vertex2.Distance2D(vertex1);
                                    if (!Globals.AreEqualLength(dist, 0))
                                    {
                                        double mStartAngle = Globals.GetAngle(mSamplePoints[mSamplePoints.Count - 2], mSamplePoints[mSamplePoints.Count - 1]);
                                        double mEndAngle = mStartAngle + this.MultilineStyle.EndAngle;
                                        mSecondaryArcSegments[element].AddItem(new MultilineSegmentArc(vertex2, mStartAngle, mEndAngle, dist));
                                    }
                                }
                            }
                            else
                            {
                                if (mMultilineSegments.Count - element - 1 > -1)
                                {
                                    vertex1 = mMultilineSegments[element][mMultilineSegments[element].Count - 1].End;
                                    vertex2 = mMultilineSegments[mMultilineSegments.Count - element - 1][mMultilineSegments[mMultilineSegments.Count - element - 1].Count - 1].End;

                                    vertex2 = gPoint.MidPoint(vertex1, vertex2);
                                    double dist = vertex2.Distance2D(vertex1);
                                    if (!Globals.AreEqualLength(dist, 0))
                                    {
                                        double mStartAngle = Globals.GetAngle(mSamplePoints[mSamplePoints.Count - 1], mSamplePoints[mSamplePoints.Count - 2]) + this.MultilineStyle.EndAngle;
                                        double mEndAngle = Globals.GetAngle(mSamplePoints[mSamplePoints.Count - 2], mSamplePoints[mSamplePoints.Count - 1]);
                                        mSecondaryArcSegments[element].AddItem(new MultilineSegmentArc(vertex2, mStartAngle, mEndAngle, dist));
                                    }
                                }
                            }
                        }
                    }
                }
            }
            return mSecondaryArcSegments[element];

        }
        /// <summary>
        /// For internal use only.
        /// </summary>
        /// <returns></returns>
        private vdArray<MultilineSegmentLine> DrawSecondaryLineEntities(Int32 element)
        {
            // Builds square cap lines and miter lines for one element. Only element 0 and the last
            // element get any, each running from its own side to the midpoint between the two
            // outermost lines, so the two halves together span the whole width.
            if (mSecondaryLineSegments == null)
                mSecondaryLineSegments = new vdArray<vdArray<MultilineSegmentLine>>();
            if (mSecondaryLineSegments.Count <= element)
            {
                do
                {
                    mSecondaryLineSegments.AddItem(new vdArray<MultilineSegmentLine>());
                } while (mSecondaryLineSegments.Count - 1 != element);
            }
            if (mSecondaryLineSegments[element].Count == 0)
            {
                gPoint vertex1 = null;
                gPoint vertex2 = null;
                if (MultilineStyle.Elements.Count > 1)
                {
                    if (element == 0)
                    {
                        // A square start cap needs the style flag and no SupressStartCaps on this
                        // entity; the end cap follows the same rule with the end flags.
                        if ((this.Flags & VdConstMultilineFlags.SupressStartCaps) == 0 && (MultilineStyle.Flags & VdMultilineFlags.Start_Square_Line) != 0)
                        {
                            vertex1 = mMultilineSegments[0][0].Start;
                            vertex2 = mMultilineSegments[mMultilineSegments.Count - 1][0].Start;
                            vertex2 = gPoint.MidPoint(vertex1, vertex2);
                            mSecondaryLineSegments[element].AddItem(new MultilineSegmentLine(vertex1, vertex2));
                        }
                        if ((this.Flags & VdConstMultilineFlags.SupressEndCaps) == 0 && (MultilineStyle.Flags & VdMultilineFlags.End_Square_Line) != 0)
                        {
                            vertex1 = mMultilineSegments[0][mMultilineSegments[0].Count - 1].End;
                            vertex2 = mMultilineSegments[mMultilineSegments.Count - 1][mMultilineSegments[mMultilineSegments.Count - 1].Count - 1].End;
                            vertex2 = gPoint.MidPoint(vertex1, vertex2);
                            mSecondaryLineSegments[element].AddItem(new MultilineSegmentLine(vertex1, vertex2));
                        }
                        if ((MultilineStyle.Flags & VdMultilineFlags.DisplayMiters) != 0)
                        {
                            // Miters are drawn at interior joins only, from index 1, using the
                            // shared start point of each segment.
                            for (int i = 1; i < mMultilineSegments[0].Count; i++)
                            {
                                vertex1 = mMultilineSegments[0][i].Start;
                                vertex2 = mMultilineSegments[mMultilineSegments.Count - 1][i].Start;
                                vertex2 = gPoint.MidPoint(vertex1, vertex2);
                                mSecondaryLineSegments[element].AddItem(new MultilineSegmentLine(vertex1, vertex2));
                            }
                        }
                    }
                    else if (element == MultilineStyle.Elements.Count - 1)
                    {
                        if ((this.Flags & VdConstMultilineFlags.SupressStartCaps) == 0 && (MultilineStyle.Flags & VdMultilineFlags.Start_Square_Line) != 0)
                        {
                            vertex1 = mMultilineSegments[mMultilineSegments.Count - 1][0].Start;
                            vertex2 = mMultilineSegments[0][0].Start;
                            vertex2 = gPoint.MidPoint(vertex1, vertex2);
                            mSecondaryLineSegments[element].AddItem(new MultilineSegmentLine(vertex1, vertex2));
                        }
                        if ((this.Flags & VdConstMultilineFlags.SupressEndCaps) == 0 && (MultilineStyle.Flags & VdMultilineFlags.End_Square_Line) != 0)
                        {
                            vertex1 = mMultilineSegments[mMultilineSegments.Count - 1][mMultilineSegments[mMultilineSegments.Count - 1].Count - 1].End;
                            vertex2 = mMultilineSegments[0][mMultilineSegments[0].Count - 1].End;
                            vertex2 = gPoint.MidPoint(vertex1, vertex2);
                            mSecondaryLineSegments[element].AddItem(new MultilineSegmentLine(vertex1, vertex2));
                        }
                        if ((MultilineStyle.Flags & VdMultilineFlags.DisplayMiters) != 0)
                        {
                            for (int i = 1; i < mMultilineSegments[mMultilineSegments.Count - 1].Count; i++)
                            {
                                vertex1 = mMultilineSegments[mMultilineSegments.Count - 1][i].Start;
                                vertex2 = mMultilineSegments[0][i].Start;
                                vertex2 = gPoint.MidPoint(vertex1, vertex2);
                                mSecondaryLineSegments[element].AddItem(new MultilineSegmentLine(vertex1, vertex2));
                            }
                        }
                    }
                }
            }
            return mSecondaryLineSegments[element];
        }
        /// <summary>
        /// ByLayer takes the layer's pen color, ByBlock takes this entity's own pen color, and
        /// anything else is the element's color. The pen, line type and line weight helpers below
        /// follow the same three-way rule.
        /// </summary>
        vdColor GetvdColor(Int32 element)
        {
            vdMultilineStyleElement style = MultilineStyle.Elements[element];
            if (style.ElementColor.ByLayer)
            {
                return this.Layer.PenColor;
            }
            else if (style.ElementColor.ByBlock)
            {
                return PenColor;
            }
            return style.ElementColor;
        }
        /// <summary>
        /// Same rule as GetvdColor, but copies the chosen color into a pen style for rendering.
        /// </summary>
        void GetColor(vdGdiPenStyle pen, Int32 element)
        {
            vdMultilineStyleElement style = MultilineStyle.Elements[element];
            if (style.ElementColor.ByLayer)
            {
                this.Layer.PenColor.CopyToPenStyle(pen);
            }
            else if (style.ElementColor.ByBlock)
            {
                this.PenColor.CopyToPenStyle(pen);
            }
            else
                style.ElementColor.CopyToPenStyle(pen);
        }
        /// <summary>
        /// Resolves the vdLineType object given to exploded pieces.
        /// </summary>
        vdLineType GetvdLinetype(Int32 element)
        {
            vdMultilineStyleElement style = MultilineStyle.Elements[element];
            if (style.ElementLineType.IsByLayer())
            {
                return this.Layer.LineType;
            }
            else if (style.ElementLineType.IsByBlock())
            {
                return LineType;
            }
            return style.ElementLineType;
        }
        /// <summary>
        /// Same rule, converted into the render line type form that pen styles use.
        /// </summary>
        LineType GetLinetype(Int32 element)
        {
            vdMultilineStyleElement style = MultilineStyle.Elements[element];
            if (style.ElementLineType.IsByLayer())
            {
                return this.Layer.LineType.GetgrLineType();
            }
            else if (style.ElementLineType.IsByBlock())
            {
                return LineType.GetgrLineType();
            }
            return style.ElementLineType.GetgrLineType();
        }
        /// <summary>
        /// LW_BYLAYER and LW_BYBLOCK map to the layer's and to this entity's line weight.
        /// </summary>
        VdConstLineWeight GetLineWeight(Int32 element)
        {
            vdMultilineStyleElement style = MultilineStyle.Elements[element];
            if (style.ElementLineWeight == VdConstLineWeight.LW_BYLAYER)
            {
                return this.Layer.LineWeight;
            }
            else if (style.ElementLineWeight == VdConstLineWeight.LW_BYBLOCK)
            {
                return LineWeight;
            }
            return style.ElementLineWeight;
        }
        /// <summary>
        /// Pen for one element: resolved color, line type and weight, with ScaleFactor also used as
        /// the line type scale. The line weight value is passed as an integer width.
        /// </summary>
        vdGdiPenStyle GetElementPenStyle(Int32 element)
        {
            vdGdiPenStyle style = new vdGdiPenStyle();
            GetColor(style, element);
            style.LineType = GetLinetype(element);
            style.LineTypeScale = this.ScaleFactor;
            style.SetLwWidth((int)this.GetLineWeight(element), null);
            return style;
        }
        /// <summary>
        /// Builds the primary segments of every element and, if the style fills, one ring per span
        /// from the first and last elements. It relies on mSamplePoints and mIsClosed already set
        /// by the caller.
        /// </summary>
        internal void CalculateMultilineSegments(double maxoffset, double minoffset)
        {
            int Item = 0;
            foreach (vdMultilineStyleElement element in MultilineStyle.Elements)
            {
                GetDrawEntities((Int32)Item, maxoffset, minoffset);
                Item++;
            }
            if ((MultilineStyle.Flags & VdMultilineFlags.Fill_on) != 0)
            {
                    mFillpts = new vdArray<gPoints>();
                    gPoints fillpts=new gPoints();
                    //take care, this solid hatch will create the background shape
                    //with the use of the first and the last items of mMultilineSegments
                    for (int srt = 0; srt < mSamplePoints.Count - 1; srt++)
                    {
                        fillpts = new gPoints();
                        // Ring order: first element start and end, last element end and start,
                        // then back to the first start, so the ring closes.
                        fillpts.Add(mMultilineSegments[0][srt].Start);
                        fillpts.Add(mMultilineSegments[0][srt].End);
                        fillpts.Add(mMultilineSegments[mMultilineSegments.Count - 1][srt].End);
                        fillpts.Add(mMultilineSegments[mMultilineSegments.Count - 1][srt].Start);
                        fillpts.Add(mMultilineSegments[0][srt].Start);
                        mFillpts.AddItem(fillpts);
                    }
            }
        }
        #endregion
        #region Draw Methods
        /// <summary>
        /// For internal use only.
        /// </summary>
        public override vdRender.DrawStatus Draw(vdRender render)
        {
            // BoundingBox calls Draw while holding the lock on this same object; the lock is
            // re-entrant, so that call does not block, and other threads wait until drawing ends.
            lock (this)
            {
                //check if the entity is in the list to apply history style
                if (this.ListStart(render)) return render.StatusDraw;
                //end
                vdRender.DrawStatus returnValue = base.Draw(render);//this will draw the entity (not the contained in entities) if the status is the following
                // Geometry is drawn only after a successful base draw, and sample points use the
                // render's curve resolution.
                if (returnValue == MiviTro.Render.vdRender.DrawStatus.Successed)
                {
                    mSamplePoints = GetSamplePointsThis(render.CurveResolution,render.CurveResPixelSize);

                    // With fewer than two sample points nothing of the multiline itself is drawn.
                    if (mSamplePoints.Count > 1)
                    {
                        RenderSelect selectrender = render as RenderSelect;
                        bool doTransform = !this.ECSMatrix.IsUnitMatrix();
                        // Geometry is in the entity's coordinate system, so the ECS matrix is
                        // pushed for the whole drawing and popped at the end.
                        if (doTransform)
                            render.PushMatrix(ECSMatrix);

                        int metrvertexcount = 0;
                        if (MultilineStyle != null)
                        {
                            if (MultilineStyle.Elements.Count > 0)
                            {
                                mIsClosed = isClosed();
                                double maxoffset, minoffset;
                                GetMaxMinOffsetElement(false, out minoffset);
                                GetMaxMinOffsetElement(true, out maxoffset);
                                int Item = 0;
                                // Segments are calculated when missing, or when fill is on but its
                                // rings are missing.
                                if (mMultilineSegments == null || ((MultilineStyle.Flags & VdMultilineFlags.Fill_on) != 0 && mFillpts == null))
                                    CalculateMultilineSegments(maxoffset, minoffset);

                                // Also serves as the pick id of fills, caps and miters: one past
                                // the last primary segment index.
                                mMaxSegment = (mMultilineSegments[mMultilineSegments.Count - 1].Count * mMultilineSegments.Count);
                                if ((MultilineStyle.Flags & VdMultilineFlags.Fill_on) != 0)
                                {
                                    // During selection, fill pieces report mMaxSegment as their
                                    // element id, and the id goes back to -1 afterwards.
                                    if (selectrender != null)
                                        selectrender.ElementUserId = mMaxSegment;
                                    // Without a style hatch each ring is drawn as a solid polygon
                                    // in the fill color. With a hatch, a copy owned by this entity
                                    // fills the region with no boundary drawn.
                                    if(MultilineStyle.HatchProperties == null)
                                    {
                                        foreach (gPoints pts in mFillpts)
                                        {
                                            render.PushPenstyle(this.MultilineStyle.FillColor.AsSystemColor(), true);
                                            render.DrawSolidPolygon(this, pts, vdRender.PolygonType.Simple);
                                            render.PopPenstyle();
                                        }
                                    }
                                    else
                                    {
                                        vdHatchProperties hproperties = new vdHatchProperties();
                                        hproperties.CopyFrom(MultilineStyle.HatchProperties);
                                        hproperties.DrawBoundary = false;
                                        hproperties.InternalSetOwner(this);
                                        hproperties.FillRegion(render);
                                    }
                                    if (selectrender != null)
                                        selectrender.ElementUserId = -1;
                                }
                                Item = 0;
                                foreach (vdMultilineStyleElement element in MultilineStyle.Elements)
                                {
                                    vdGdiPenStyle pen = GetElementPenStyle(Item);
                                    render.PushPenstyle(pen);
                                    // metrvertexcount runs across all elements, so each segment
                                    // gets the id element × spans + span that getOsnapPoints
                                    // decodes.
                                    foreach (MultilineSegmentLine line in GetDrawEntities(Item, maxoffset, minoffset))
                                    {
                                        line.Draw(render, this, metrvertexcount++);
                                    }
                                    Item++;
                                    render.PopPenstyle();
                                }

                                if (selectrender != null)
                                    selectrender.ElementUserId = mMaxSegment;
                                // Under fill, the cap arcs are also filled solid in the fill
                                // color.
                                if ((MultilineStyle.Flags & VdMultilineFlags.Fill_on) != 0)
                                for (int i = 0; i < MultilineStyle.Elements.Count; i++)
                                {
                                    vdArray<MultilineSegmentArc> ent = this.DrawSecondaryArcEntities(i);
                                    render.PushPenstyle(MultilineStyle.FillColor.AsSystemColor(), true);
                                    foreach (MultilineSegmentArc arc in ent)
                                    {
                                        render.DrawSolidArc(this, arc.Center, arc.StartAngle, arc.EndAngle, arc.Radius);
                                    }
                                    render.PopPenstyle();
                                }
                                // Cap arcs and cap and miter lines are drawn with each element's
                                // own pen.
                                if (HasSecondaryElements())
                                {
                                    for (int i = 0; i < MultilineStyle.Elements.Count; i++)
                                    {
                                        vdArray<MultilineSegmentArc> entities1 = this.DrawSecondaryArcEntities(i);
                                        vdArray<MultilineSegmentLine> entities2 = this.DrawSecondaryLineEntities(i);
                                        vdGdiPenStyle pen = GetElementPenStyle(i);
                                        render.PushPenstyle(pen);
                                        foreach (MultilineSegmentArc arc in entities1)
                                        {
                                            arc.Draw(render, this);
                                        }
                                        foreach (MultilineSegmentLine line in entities2)
                                        {
                                            line.Draw(render, this);
                                        }
                                        render.PopPenstyle();
                                    }
                                }
                                if (selectrender != null)
                                    selectrender.ElementUserId = -1;
                            }
                        }
                        if (doTransform)
                            render.PopMatrix();
                    }
                    // Once the multiline has been drawn, the render's status replaces the base
                    // result.
                    returnValue = render.StatusDraw;
                }
                AfterDraw(render);
                if (ListEnd(render)) returnValue = render.StatusDraw;
                return returnValue;
            }
        }
        #endregion
        #region Serialization
        /// <summary>
        /// For internal use only.
        /// </summary>
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            // Flags and Justification are written only when not at their defaults, so on load a
            // missing field keeps the constructor values. The other fields, joints included, are
            // always written.
            if (mFlags != VdConstMultilineFlags.None)
                serializer.Serialize(mFlags, "Flags");
            if (mJustification != VdConstMultilineJustification.Middle)
                serializer.Serialize(mJustification, "Justification");
            serializer.Serialize(mVertexList, "VertexList");
            serializer.Serialize(mMultilineStyle, "MultilineStyle");
            serializer.Serialize(mScaleFactor, "ScaleFactor");
            serializer.Serialize(mJoints, "Joints");
        }
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // Fields are read back by name and assigned directly, bypassing the setters: no
            // events, no history, and the joints are not cleared. Unknown names return false.
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            if (fieldname == "Flags")
                mFlags = (VdConstMultilineFlags)value;
            else if (fieldname == "Justification")
                mJustification = (VdConstMultilineJustification)value;
            else if (fieldname == "MultilineStyle")
                mMultilineStyle = (vdMultilineStyle)value;
            else if (fieldname == "ScaleFactor")
                mScaleFactor = (double)value;
            else if (fieldname == "VertexList")
                mVertexList = (Vertexes)value;
            else if (fieldname == "Joints")
                mJoints = (MultiLineJoints)value;
            else
                return false;
            return true;
        }

        #endregion
        public override int GetCompareHash()
        {
            // Multiply-and-add hash over type, flags, justification, style (when present), scale
            // factor and vertexes. A vertex hash of 0 makes the whole result 0.
            int hash = 17;
            hash = hash * 23 + this.GetType().GetHashCode();
            hash = hash * 23 + this.Flags.GetHashCode();
            hash = hash * 23 + this.Justification.GetHashCode();
            if (this.MultilineStyle != null)
            {
                hash = hash * 23 + this.MultilineStyle.GetCompareHashCode();
            }
            hash = hash * 23 + Globals.GetCompareHash(ScaleFactor, -1);
            int vHash = VertexList.GetCompareHashCode();
            if (vHash == 0) return 0;
            hash = hash * 23 + vHash;
            return hash;
        }
    }

}
