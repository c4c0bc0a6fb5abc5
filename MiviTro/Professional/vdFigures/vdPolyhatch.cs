/*
 * A hatched figure whose geometry is a list of curve groups (vdPolyCurves, each a vdCurves) stored
 * in an entity coordinate system defined by ExtrusionVector; ECSMatrix maps that system to world
 * coordinates, and BoundingBox, grip points, Explode, Draw and Transformby all apply it. Optional
 * hatch properties control the fill, and null means no fill with the boundary drawn. Thickness
 * extrudes the figure: Draw repeats the fill shifted along the ECS z axis, the boundary is drawn
 * as extruded polylines, and ToMesh passes the thickness on. Public setters raise before/after
 * events and record undo history, while InitializeProperties and DeSerialize write fields
 * directly. Document and owner links are passed down to the curves and hatch properties through
 * SetDocument and InternalSetOwner.
 */
using System;
using System.Collections.Generic;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Professional.vdCollections;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Constants;
using MiviTro.Render;

namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// This class represents a hatched object made of curve loops in the drawing space.
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("CED53D3C-EDA2-4D16-A163-33CDAB9C2497")]
    [ComDefaultInterface(typeof(IvdPolyhatch))]
    public class vdPolyhatch : vdFigure, IvdHatchFigure, IvdPolyhatch, IvdToMesh
    {
        public const string classname = "vdPolyhatch";
        [IgnoreFromObjectWalker]
        private vdHatchProperties mHatchProperties = null;
        [IgnoreFromObjectWalker]
        private vdPolyCurves mPolyCurves = new vdPolyCurves();
        /// <summary>
        /// Created lazily by the ExtrusionVector getter, so other members read it through the
        /// property rather than this field.
        /// </summary>
        private Vector mExtrusionVector;
        private double mThickness = 0;

        /// <summary>
        /// Constructor. Creates a new instance of vdPolyhatch.
        /// </summary>
        /// <param name="doc">vdDocument owner.</param>
        public vdPolyhatch(vdDocument doc)
            : this()
        {
            // The document is attached before defaults are applied, because setDocumentDefaults
            // works from that document.
            this.SetUnRegisterDocument(doc);
            this.setDocumentDefaults();
        }

        /// <summary>
        /// Constructor. Creates a new instance of vdPolyhatch.
        /// </summary>
        public vdPolyhatch()
        {
            if (mHatchProperties != null) mHatchProperties.InternalSetOwner(this);
            // Makes this figure the owner of the curve collection. InternalSetOwner and
            // InitializeProperties keep this link in place later.
            this.mPolyCurves.InternalSetOwner(this);
        }

        /// <summary>
        /// Builds a new vdCurves for each input group and passes each input curve to its AddItem. A
        /// group's Operation is not carried over. The hatch is then set to solid fill with the
        /// given color and boundary flag, replacing any document default applied by this(doc).
        /// </summary>
        public vdPolyhatch(vdDocument doc, vdPolyCurves polycurves, vdColor SolidFillColor, bool DrawBoundary)
            : this(doc)
        {
            // A null polycurves gives a figure with no curves that still gets the solid hatch
            // properties.
            if (polycurves != null)
                foreach (vdCurves curve in polycurves)
                {
                    vdCurves newCurve = new vdCurves();
                    foreach (vdCurve entity in curve)
                        newCurve.AddItem(entity);
                    this.mPolyCurves.AddItem(newCurve);
                }
            // The setter copies this value into the stored instance, so the next two lines change
            // the stored copy.
            this.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeSolid);
            this.HatchProperties.FillColor = SolidFillColor;
            this.HatchProperties.DrawBoundary = DrawBoundary;
        }

        /// <summary>
        /// Gets the bounding box
        /// </summary>
        public override Box BoundingBox
        {
            get
            {
                // Reads without the lock when the box is cached, and checks again inside the lock
                // so only one thread rebuilds it.
                if (mBoundBox.IsEmpty == false) return mBoundBox;
                lock (this)
                {
                    if (mBoundBox.IsEmpty)
                    {
                        // Curve boxes are in ECS. Deleted groups are skipped, the box grows by
                        // Thickness, and only then is it transformed to world coordinates.
                        foreach (vdCurves curves in PolyCurves)
                        {
                            if (curves.Deleted) continue;
                            foreach (vdCurve curve in curves)
                                mBoundBox.AddBox(curve.BoundingBox);
                        }
                        mBoundBox.ExpandBy(Thickness);
                        mBoundBox.TransformBy(ECSMatrix);
                    }
                    return mBoundBox;
                }
            }
        }

        /// <summary>
        /// Get/Set the thickness of the vdPolyhatch object.
        /// </summary>
        [MiviTro.Serialize.GlobalizedCategory("Geometry"), GlobalizedDisplayName("Thickness"), GlobalizedDescription("Get/Set the object's thickness in Drawing Units."), ScriptSerialize(0.0)]
        [System.ComponentModel.EditorAttribute(typeof(MiviTro.Professional.PropertyList.getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
        [System.ComponentModel.TypeConverter(typeof(MiviTro.Geometry.DoubleLinearConverter))]
        public double Thickness
        {
            get { return mThickness; }
            set
            {
                // A value equal within length tolerance is ignored, so no events or history
                // entries are produced.
                if (MiviTro.Geometry.Globals.AreEqualLength(this.Thickness, value)) return;
                // A listener returning false cancels the change before history is recorded.
                if (this.RaiseOnBeforeModify("Thickness", value) == false) return;
                this.AddHistory("Thickness", value);
                mThickness = value;
                RaiseOnAfterModify("Thickness");
            }
        }
        /// <summary>
        /// Get/Set the 3D vector extrusion direction for the object.
        /// </summary>
        [MiviTro.Serialize.GlobalizedCategory("Geometry"), MiviTro.Serialize.GlobalizedDisplayName("ExtrusionVector"), MiviTro.Serialize.GlobalizedDescription("Get/Set the 3D vector extrusion direction for the object."), ScriptSerialize]
        public Vector ExtrusionVector
        {
            get
            {
                // An absent vector is created on first read, so the getter never returns null.
                if (this.mExtrusionVector == null) this.mExtrusionVector = new Vector();
                return this.mExtrusionVector;
            }
            set
            {
                // The value is copied into the existing vector by CopyFrom. The caller's instance
                // is never stored.
                if (this.ExtrusionVector.Equals(value)) return;
                if (this.RaiseOnBeforeModify("ExtrusionVector", value) == false) return;
                this.AddHistory("ExtrusionVector", value);
                this.ExtrusionVector.CopyFrom(value);
                RaiseOnAfterModify("ExtrusionVector");
            }
        }
        /// <summary>
        /// Get/Set the hatch properties of the vdPolyhatch object. Set it null for no hatch.
        /// </summary>
        [GlobalizedCategory("Geometry"), GlobalizedDisplayName("HatchProperties"), GlobalizedDescription("Get/Set the hatch properties of the vdPolyhatch object."), ScriptSerialize]
        public vdHatchProperties HatchProperties
        {
            get { return mHatchProperties; }
            set
            {
                // There is no equality check here, so assigning the same properties still raises
                // events and adds history.
                if (this.RaiseOnBeforeModify("HatchProperties", value) == false) return;
                this.AddHistory("HatchProperties", value);
                if (value != null)
                {
                    // Reuses the existing instance when there is one. It is attached to the
                    // document as unregistered when this figure is not document-registered, owned
                    // by this figure, and then filled from value.
                    if (this.mHatchProperties == null) this.mHatchProperties = new vdHatchProperties();
                    this.mHatchProperties.SetDocument(this.Document, !this.IsDocumentRegister);
                    this.mHatchProperties.InternalSetOwner(null);
                    this.mHatchProperties.InternalSetOwner(this);
                    this.mHatchProperties.CopyFrom(value);
                }
                else mHatchProperties = null;
                RaiseOnAfterModify("HatchProperties");
            }
        }

        /// <summary>
        /// Get the vdPolyCurves collection object.
        /// </summary>
        [MiviTro.Serialize.GlobalizedCategory("Geometry"), MiviTro.Serialize.GlobalizedDisplayName("PolyCurves"), MiviTro.Serialize.GlobalizedDescription("Get the collection of vdCurves consisting the vdPolyface object.")]
        public vdPolyCurves PolyCurves
        {
            get { return mPolyCurves; }
        }

        /// <summary>
        /// Determine the intersection points with a given vdEntity.
        /// </summary>
        /// <param name="pEntity">The vdEntity to intersect with the polyhatch object.</param>
        /// <param name="intersectOption">Extension settings to calculate the intersection points</param>
        public override bool IntersectWith(vdFigure pEntity, VdConstInters intersectOption, gPoints intPoints)
        {
            // A null entity returns false and adds no points.
            if (pEntity == null) return false;
            bool ret = false;
            foreach (vdCurves curves in this.PolyCurves)
                foreach (vdCurve curve in curves)
                    ret = curve.IntersectWith(pEntity, intersectOption, intPoints) || ret;
            return ret;
        }

        /// <summary>
        /// This method explodes the current entity to its boundary curves and hatch entities
        /// </summary>
        /// <returns>The expoded entities</returns>
        public override vdEntities Explode()
        {
            // The result collection is only linked to the document, not registered in it.
            vdEntities exp = new vdEntities(); exp.SetUnRegisterDocument(this.Document);
            if (this.Document != null)
            {
                // Property matching and undo recording are turned off while the clones are made.
                // The pops at the end restore both.
                this.Document.PushMatchXproperties(vdDocument.MatchXpropertiesFlag.None);
                this.Document.UndoHistory.PushEnable(false);
            }
            // Boundary curves are emitted when there is no hatch, or when the hatch asks for its
            // boundary to be drawn.
            if ( HatchProperties == null || (HatchProperties != null && HatchProperties.DrawBoundary ))
            {
                foreach (vdCurves curves in this.PolyCurves)
                {
                    if (curves.Deleted) continue;
                    foreach (vdCurve curve in curves)
                    {
                        vdCurve obj = curve.Clone(this.Document) as vdCurve;
                        if (obj != null)
                        {
                            // Clones are in ECS. Transforming them by ECSMatrix puts them into
                            // world coordinates before this figure's display properties are copied
                            // onto them.
                            obj.Transformby(this.ECSMatrix);
                            obj.Thickness = this.Thickness;
                            obj.LineType = this.LineType;
                            obj.LineTypeScale = this.LineTypeScale;
                            obj.Layer = this.Layer;
                            obj.LineWeight = this.LineWeight;
                            obj.PenColor = this.PenColor;
                            obj.PenWidth = this.PenWidth;
                            obj.TransparencyMethod = this.TransparencyMethod;
                            IvdHatchFigure hatched = obj as IvdHatchFigure;
                            // A cloned curve that is itself hatchable loses its hatch, so the
                            // exploded boundary is not filled a second time.
                            if (hatched != null) hatched.HatchProperties = null;
                            exp.AddItem(obj);
                        }
                    }
                }
            }
            // Fill entities come from the hatch's own Explode with this ECS, and are skipped when
            // the fill mode is none.
            if (this.HatchProperties != null && this.HatchProperties.FillMode != VdConstFill.VdFillModeNone)
                this.HatchProperties.Explode(this.ECSMatrix, exp);
            if (this.Document != null)
            {
                this.Document.PopMatchXproperties();
                this.Document.UndoHistory.PopEnable();
            }
            return exp;
        }
        /// <summary>
        /// Sets the current Document property. for internal use.
        /// </summary>
        /// <param name="document">the new document</param>
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            // Children are moved to the new document only when the base accepts the change.
            if (base.SetDocument(document, isDocumentUnregister) == false) return false;
            this.PolyCurves.SetDocument(document, isDocumentUnregister);
            if (this.mHatchProperties != null) this.mHatchProperties.SetDocument(document, isDocumentUnregister);
            return true;
        }
        /// <summary>
        /// This method initializes all properties of the object
        /// </summary>
        public override void InitializeProperties()
        {
            // Resets fields directly, with no modify events or history, and keeps the curve
            // collection owned by this figure.
            this.PolyCurves.RemoveAll();
            this.ExtrusionVector.CopyFrom(new Vector());
            this.mThickness = 0;
            this.PolyCurves.InternalSetOwner(this);
            this.mHatchProperties = null;
            base.InitializeProperties();
        }
        /// <summary>
        /// Initializes all owner properties depending to the document..
        /// </summary>
        internal override bool InternalsetDocumentDefaults()
        {
            if (base.InternalsetDocumentDefaults() == false) return false;
            // The document's active hatch is copied only when it actually fills. Thickness is set
            // through its property, so events fire.
            if (this.Document.ActiveHatchProperties.FillMode != VdConstFill.VdFillModeNone)
                this.HatchProperties = this.Document.ActiveHatchProperties;
            this.Thickness = this.Document.ActiveThickness;
            foreach (vdCurves curves in this.PolyCurves)
                foreach (vdCurve curve in curves)
                    curve.InternalsetDocumentDefaults();
            return true;
        }
        /// <summary>
        /// Maps an index into the combined grip list to the curve holding that grip and its local
        /// index. It walks the non-deleted groups in the same order as GetGripPoints. Example: for
        /// curves with 4 and 3 grips, index 5 fails against 4, then passes against 7, giving the
        /// second curve and subgripindex 5-4=1. An index past the end gives null and -1.
        /// </summary>
        private vdCurve GetSubCurveFromGrip(int index, out int subgripindex)
        {
            int gripspointsCount = 0;
            foreach (vdCurves curves in this.PolyCurves)
            {
                if (curves.Deleted) continue;
                foreach (vdCurve curve in curves)
                {
                    gPoints grips = curve.GetGripPoints();
                    gripspointsCount += grips.Count;
                    if (index < gripspointsCount)
                    {
                        int mgrpc = gripspointsCount - grips.Count;
                        subgripindex = index - mgrpc;
                        return curve;
                    }
                }
            }
            subgripindex = -1;
            return null;
        }
        /// <summary>
        /// Apply translation at the specific grip indexes.
        /// </summary>
        /// <param name="Indexes">Gripping node indexes</param>
        /// <param name="dx">x-axis translation</param>
        /// <param name="dy">y-axis translation</param>
        /// <param name="dz">z-axis translation</param>
        public override void MoveGripPointsAt(Int32Array Indexes, double dx, double dy, double dz)
        {
            // Nothing happens for an empty index list or a zero displacement.
            if (Indexes == null || Indexes.Count == 0 || (dx == 0.0 && dy == 0.0 && dz == 0.0)) return;
            // A handler that returns true has moved the grips itself, so the default handling is
            // skipped.
            if (this.RaiseOnMoveGripPointsAt(Indexes, dx, dy, dz) == true) return;
            // The cached grips are dropped when their count no longer matches the curves' current
            // valid grip count, so indexes refer to fresh grips.
            if (this.mGipPoints != null && this.mGipPoints.Count != this.GetValidGripPointsItems()) this.mGipPoints = null;
            gPoints gps = this.GetGripPoints();
            // When as many indexes as grips are given, the whole figure is translated instead of
            // moving grips one by one. Only the counts are compared.
            if (Indexes.Count == gps.Count)
            {
                Matrix mat = new Matrix();
                mat.TranslateMatrix(dx, dy, dz);
                Transformby(mat);
            }
            else 
                foreach (int idx in Indexes)
                {
                    int subgripidx;
                    vdCurve curve = this.GetSubCurveFromGrip(idx, out subgripidx);
                    // An index with no matching curve ends the loop and returns without calling
                    // Update.
                    if (curve == null) return;
                    Int32Array newindexes = new Int32Array();
                    newindexes.AddItem(subgripidx);
                    // The displacement is in world coordinates. Transforming both the origin and
                    // the displaced point by the inverse ECS and subtracting them removes any
                    // translation, leaving only the ECS direction of the move.
                    Matrix invMatrix = this.ECSMatrix.GetInvertion();
                    gPoint org = invMatrix.Transform(new gPoint());
                    gPoint dv = invMatrix.Transform(new gPoint(dx, dy, dz));
                    dv.x -= org.x; dv.y -= org.y; dv.z -= org.z;
                    curve.MoveGripPointsAt(newindexes, dv.x, dv.y, dv.z);
                }
            this.Update();
        }

        /// <summary>
        /// Gets the grip points of the vdPolyhatch
        /// </summary>
        /// <returns>Returns gripping nodes in world coordinates</returns>
        public override gPoints GetGripPoints()
        {
            // Grips are cached in world coordinates. Points filled in by a RaiseOnGetGripPoints
            // handler are returned as they are, without the ECS transform.
            if (this.mGipPoints != null) return this.mGipPoints;
            mGipPoints = new gPoints();
            if (RaiseOnGetGripPoints(mGipPoints) == true) return this.mGipPoints;
            foreach (vdCurves curves in this.PolyCurves)
            {
                if (curves.Deleted) continue;
                foreach (vdCurve curve in curves)
                {
                    gPoints pts = curve.GetGripPoints();
                    // Grips of non-deleted groups are concatenated in group and curve order.
                    // GetSubCurveFromGrip depends on this order.
                    this.mGipPoints.AddRange(pts);
                }
            }
            this.ECSMatrix.Transform(this.mGipPoints);
            return this.mGipPoints;
        }

        /// <summary>
        /// Sums the valid grip counts of curves in non-deleted groups. MoveGripPointsAt uses the
        /// total to decide whether the grip cache is stale.
        /// </summary>
        internal override int GetValidGripPointsItems()
        {
            int count = 0;
            foreach (vdCurves curves in this.PolyCurves)
            {
                if (curves.Deleted) continue;
                foreach (vdCurve curve in curves)
                    count += curve.GetValidGripPointsItems();
            }
            return count;
        }

        /// <summary>
        /// Returns the localized name of the object
        /// </summary>        
        public override string ToString()
        {
            // Looks up the localized name by the runtime type name.
            return MiviTro.Serialize.GlobalizedDictionary.Dictionary[this.GetType().Name];
        }
        /// <summary>
        /// Matches properties
        /// </summary>
        public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
        {
            // Matching an object with itself does nothing.
            if (this == _from) return;
            base.MatchProperties(_from, thisdocument);
            IvdHatchFigure hFrom = (vdPrimary)_from as IvdHatchFigure;
            // The hatch is taken from any hatch figure, including a null hatch, which removes this
            // figure's fill.
            if (hFrom != null) this.HatchProperties = hFrom.HatchProperties;
            // Geometry is copied only from another vdPolyhatch. Thickness and extrusion go through
            // their setters, and the curves are replaced by clones made for thisdocument, keeping
            // each group's Operation.
            vdPolyhatch from = (vdPrimary)_from as vdPolyhatch; if (from == null) return;
            this.Thickness = from.Thickness;
            this.ExtrusionVector = from.ExtrusionVector;
            this.PolyCurves.RemoveAll();
            foreach (vdCurves curves in from.PolyCurves)
            {
                vdCurves addcurves = new vdCurves();
                addcurves.Operation = curves.Operation;
                this.PolyCurves.AddItem(addcurves);
                foreach (vdCurve curve in curves)
                    addcurves.AddItem(curve.Clone(thisdocument) as vdCurve);
            }
        }
        /// <summary>
        /// A real owner makes this figure the owner of its children. Detaching this figure (null)
        /// detaches them too.
        /// </summary>
        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            vdBaseObject newowner = owner == null ? null : this;
            if (this.mHatchProperties != null) this.mHatchProperties.InternalSetOwner(newowner);
            this.PolyCurves.InternalSetOwner(newowner);
        }
        /// <summary>
        /// Gets the vdPolyhatch's ECS matrix.
        /// </summary>
        public override Matrix ECSMatrix
        {
            get
            {
                // An extrusion of (0,0,1) gives the shared identity matrix. Any other extrusion
                // builds the ECS-to-WCS matrix once and caches it.
                if (this.ExtrusionVector.Is001()) return Matrix.Identity;
                if (this.mEcsMatrix != null) return this.mEcsMatrix;
                this.mEcsMatrix = new Matrix();
                this.mEcsMatrix.ApplyECS2WCS(ExtrusionVector);
                return this.mEcsMatrix;
            }
        }
        /// <summary>
        /// Apply transformation to the object.
        /// </summary>
        /// <param name="mat">Transformation matrix in world coordinates</param>
        public override void Transformby(Matrix mat)
        {
            // The identity transform is skipped, so no events fire for it.
            if (mat.IsUnitMatrix()) return;
            // Uses the old ECS combined with mat. Its z scale rescales Thickness, and it is kept
            // for ownMatrix below.
            Matrix wcsMatrix = this.ECSMatrix * mat;
            MatrixProperties prop = wcsMatrix.Properties;
            Thickness *= prop.Scales.z;
            Vector newVect = (Vector)this.ExtrusionVector.Clone();
            mat.TransformVector(newVect);
            // The extrusion vector is updated before ownMatrix is built, so this.ECSMatrix there
            // describes the new frame.
            this.ExtrusionVector = newVect;
            base.Transformby(mat);
            // Old ECS, then mat, then the inverse of the new ECS: this carries curve coordinates
            // from the old entity frame into the new one, so the curves stay in ECS.
            Matrix ownMatrix = wcsMatrix * this.ECSMatrix.GetInvertion();
            foreach (vdCurves curves in this.PolyCurves)
                foreach (vdCurve curve in curves)
                    curve.Transformby(ownMatrix);
            if (this.HatchProperties != null)
            {
                this.HatchProperties.Transformby(ownMatrix);
                // HatchOrigin is transformed by mat alone, unlike the pattern, which uses
                // ownMatrix.
                this.HatchProperties.HatchOrigin = mat.Transform(this.HatchProperties.HatchOrigin);
            }
        }
        /// <summary>
        /// Creates a new hatched polyline from a vertexlist
        /// </summary>
        /// <param name="vertexList"></param>
        public static vdPolyhatch CreateHatchedPolyline(Vertexes vertexList)
        {
            // The de-duplicated copy is used only to find the plane normal from its first three
            // points. With fewer than three distinct points the default Vector is kept. The
            // polyline still receives the original vertexList.
            Vertexes newList = new Vertexes(vertexList);
            newList.RemoveEqualPoints();
            Vector ext = new Vector();
            if (newList.Count > 2)
                ext.CalculateExtrution(newList[0], newList[1], newList[2]);
            Matrix wcsToEcs = new Matrix();
            wcsToEcs.ApplyWCS2ECS(ext);
            // Built without a document, so no document defaults are applied.
            vdPolyhatch ret = new vdPolyhatch();
            vdPolyline pline = new vdPolyline();
            pline.Flag = VdConstPlineFlag.PlFlagCLOSE;
            pline.VertexList = vertexList;
            vdCurves curves = new vdCurves();
            ret.PolyCurves.AddItem(curves);
            // The single closed polyline goes into an XOr group and is moved into the ECS of the
            // computed normal.
            curves.Operation = MiviTro.Geometry.GpcWrapper.ClippingOperation.XOr;
            pline.Transformby(wcsToEcs);
            curves.AddItem(pline);
            ret.ExtrusionVector = ext;
            return ret;
        }

        /// <summary>
        /// Forces the object to redraw itself.
        /// </summary>
        public override void Update()
        {
            // Curves get InternalUpdate after this figure and its hatch are refreshed.
            this.InternalUpdate();
            foreach (vdCurves curves in this.PolyCurves)
                foreach (vdCurve curve in curves)
                    curve.InternalUpdate();
        }

        internal void InternalUpdate()
        {
            // The base refresh runs first, then the hatch refreshes its own state.
            base.Update();
            if (this.HatchProperties != null) this.HatchProperties.InternalUpdate();
        }

        /// <summary>
        /// Runs under a lock. When ListStart reports the figure as already handled, its status is
        /// returned at once.
        /// </summary>
        public override vdRender.DrawStatus Draw(vdRender render)
        {
            lock (this)
            {
                if (ListStart(render)) return render.StatusDraw;
                vdRender.DrawStatus status = base.Draw(render);
                if (status == vdRender.DrawStatus.Successed)
                {
                    // The ECS matrix is pushed only when it is not the identity, and it is popped
                    // after the curves are drawn.
                    bool intacSelection = !this.ECSMatrix.IsUnitMatrix();
                    if (intacSelection) render.PushMatrix(ECSMatrix);
                    bool drawBoundary = true;
                    if (this.HatchProperties != null) drawBoundary = this.HatchProperties.DrawBoundary;
                    // Bounding-box display always draws the boundary and never fills.
                    if (render.Display == vdRender.DisplayMode.BOUNDINGBOX) drawBoundary = true;
                    if (render.Display != vdRender.DisplayMode.BOUNDINGBOX && this.HatchProperties != null)
                    {
                        status = this.HatchProperties.FillRegion(render);
                        // With thickness, the fill is drawn again shifted by Thickness along the
                        // ECS z axis, giving a top face.
                        if (status != vdRender.DrawStatus.Break && this.Thickness != 0)
                        {
                            Matrix mat = new Matrix();
                            mat.TranslateMatrix(0, 0, this.Thickness);
                            render.PushMatrix(mat);
                            status = this.HatchProperties.FillRegion(render);
                            render.PopMatrix();
                        }
                    }
                    // Curves are also drawn for thickness and for selection rendering, so a figure
                    // with a hidden boundary can still be picked.
                    if (this.Thickness != 0 || drawBoundary == true || render is RenderSelect)
                    {
                        foreach (vdCurves curves in this.PolyCurves)
                        {
                            if (curves.Deleted) continue;
                            foreach (vdCurve curve in curves)
                            {
                                gPoints thispoints = curve.GetSamplePointsThis(render.CurveResolution, render.CurveResPixelSize);
                                render.PushDrawFigureList(curve);
                                render.PushMatrix(curve.ECSMatrix);
                                // Boundary polylines are drawn with NOHOLETEST only when the
                                // boundary is shown and the hatch fills.
                                render.DrawPLine(curve, thispoints, this.Thickness,
                                    (vdRender.PolylineFlag)(((drawBoundary == true && this.HatchProperties != null && this.HatchProperties.FillMode != VdConstFill.VdFillModeNone ? vdRender.PolylineFlag.PLFLAG_NOHOLETEST : vdRender.PolylineFlag.None))));
                                render.PopDrawFigureList();
                                render.PopMatrix();
                                status = render.StatusDraw;
                            }
                        }
                    }
                    if (intacSelection) render.PopMatrix();
                }
                AfterDraw(render);
                if (ListEnd(render)) status = render.StatusDraw;
                return status;
            }
        }

        /// <summary>
        /// Returns a mesh (vdPolyface) representation of the object.
        /// </summary>
        /// <param name="CurveResolution"></param>
        public vdPolyface ToMesh(int CurveResolution)
        {
            // Each group becomes one point list: sampled curve points taken through each curve's
            // own ECS. Deleted groups are included. Top faces are added only when the hatch fills.
            vdArray<gPoints> set = new vdArray<gPoints>();
            foreach (MiviTro.Professional.vdCollections.vdCurves curves in this.PolyCurves)
            {
                gPoints points = new gPoints();
                foreach (vdCurve curve in curves)
                {
                    gPoints p = (gPoints)curve.GetSamplePoints(CurveResolution, 0).Clone();
                    curve.ECSMatrix.Transform(p);
                    points.AddRange(p);
                }
                set.AddItem(points);
            }
            bool addTopFaces = this.HatchProperties != null && this.HatchProperties.FillMode != VdConstFill.VdFillModeNone;
            
            return vdFigure.ToMesh(this, set, this.Thickness, addTopFaces, false);
        }

        #region vdFigure Members
        /// <summary>
        /// Serializes the given vdPolyhatch object
        /// </summary>
        /// <param name="serializer"></param>
        public override void Serialize(MiviTro.Serialize.Serializer serializer)
        {
            // The hatch is written only when it fills, so a hatch with FillModeNone reloads as
            // null. Thickness and extrusion are written only when they differ from 0 and (0,0,1).
            base.Serialize(serializer);
            if (this.mHatchProperties != null && this.mHatchProperties.FillMode != VdConstFill.VdFillModeNone) serializer.Serialize(this.mHatchProperties, "HatchProperties");
            serializer.Serialize(this.mPolyCurves, "PolyCurves");
            if (this.Thickness != 0) serializer.Serialize(this.mThickness, "Thickness");
            if (!this.ExtrusionVector.Is001()) serializer.Serialize(this.mExtrusionVector, "ExtrusionVector");
        }
        /// <summary>
        /// Loads the given vdPolyhatch object or any of its properties.
        /// </summary>
        /// <param name="deserializer"></param>
        /// <param name="fieldname"></param>
        /// <param name="value"></param>
        public override bool DeSerialize(MiviTro.Serialize.DeSerializer deserializer, string fieldname, object value)
        {
            // The base class gets the first chance. Fields are then assigned directly, with no
            // owner or document setup and no events.
            if (base.DeSerialize(deserializer, fieldname, value)) return true;
            if (fieldname == "HatchProperties") this.mHatchProperties = (vdHatchProperties)value;
            else
                if (fieldname == "Thickness") this.mThickness = (double)value;
                else
                    if (fieldname == "ExtrusionVector") this.mExtrusionVector = (Vector)value;
                    else
                        if (fieldname == "PolyCurves") this.mPolyCurves = (vdPolyCurves)value;
                        else return false;
            return true;

        }
        internal override bool IsCurveDepend
        {
            get
            {
                // Delegates to the curve collection.
                return PolyCurves.IsCurveDepend;
            }
        }
        #endregion

        #region ApplyAutoNormal
        /// <summary>
        /// Finds a normal from the first group where one is available: first from a single curve's
        /// sample points, otherwise from all points of the group combined. A normal of (0,0,-1)
        /// becomes (0,0,1). The method returns false when no normal is found, when the normal
        /// already equals ExtrusionVector, or when any sample point lies off the plane of the first
        /// one after the WCS-to-ECS transform. In the non-planar case nothing is changed. Otherwise
        /// it moves the curves into the new ECS, sets the extrusion and returns true.
        /// </summary>
        public bool ApplyAutoNormal()
        {
            Vector normal = null;
            foreach (vdCurves curves in this.PolyCurves)
            {
                MiviTro.Geometry.gPoints pts = new gPoints();
                foreach (vdCurve curve in curves)
                {
                    MiviTro.Geometry.gPoints points = curve.GetSamplePoints(0, 0);
                    normal = points.GetNormal();
                    if (normal != null) break;
                    foreach (gPoint pt in points)
                        pts.Add(pt);
                }
                if (normal != null) break;
                normal = pts.GetNormal();
                if (normal != null) break;
            }
            if (normal == null)  return false;
            if (normal.Equals(new Vector(0, 0, -1))) normal = new Vector(0, 0, 1);
            if (this.ExtrusionVector.Equals(normal)) return false;
            Matrix mat = new Matrix();
            mat.ApplyWCS2ECS(normal);
            double firstelevation = 0;
            int count = 0;
            foreach (vdCurves curves in this.PolyCurves)
                foreach (vdCurve curve in curves)
                {
                    MiviTro.Geometry.gPoints points = curve.GetSamplePoints(0, 0);
                    foreach (MiviTro.Geometry.gPoint pt in points)
                    {
                        MiviTro.Geometry.gPoint newpt = pt;
                        newpt = mat.Transform(pt);
                        if (count == 0) firstelevation = newpt.z;
                        else 
                            if (!MiviTro.Geometry.Globals.AreEqual(newpt.z, firstelevation, MiviTro.Geometry.Globals.DefaultCompareZEquality))
                                return false;
                        count++;
                    }
                }
            foreach (vdCurves curves in this.PolyCurves)
                foreach (vdCurve curve in curves)
                    curve.Transformby(mat);
            this.ExtrusionVector = normal;
            return true;
        }

        /// <summary>
        /// Combines the type, the hatch and the curves with the 17/23 scheme. A zero hash from the
        /// curves makes the whole result 0, whatever the hatch is.
        /// </summary>
        public override int GetCompareHash()
        {
            int hash = 17;
            hash = hash * 23 + this.GetType().GetHashCode();
            if (this.HatchProperties != null) hash = hash * 23 + this.HatchProperties.GetCompareHashCode();
            int curveHash = this.PolyCurves.GetCompareHashCode();
            if (curveHash == 0) return 0;
            hash = hash * 23 + curveHash;
            return hash;
        }
        #endregion
    }
}
